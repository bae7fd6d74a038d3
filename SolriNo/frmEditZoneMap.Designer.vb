<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditZoneMap
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.EditZoneButton = New System.Windows.Forms.Button()
        Me.DeleteZoneButton = New System.Windows.Forms.Button()
        Me.SplitZoneButton = New System.Windows.Forms.Button()
        Me.NewPolygonButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.DiscardButton = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.HelperText = New System.Windows.Forms.Label()
        Me.ZoneMapNameGroupBox = New System.Windows.Forms.GroupBox()
        Me.ZoneMapNameInput = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.DeleteZonePanel = New System.Windows.Forms.Panel()
        Me.MergeZonePanel = New System.Windows.Forms.Panel()
        Me.MergeZoneButton = New System.Windows.Forms.Button()
        Me.EditZonePanel = New System.Windows.Forms.Panel()
        Me.NewPolygonPanel = New System.Windows.Forms.Panel()
        Me.SplitZonePanel = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.ZoneSizeText = New System.Windows.Forms.Label()
        Me.txtSelectedZone = New System.Windows.Forms.Label()
        Me.txtNumberOfZones = New System.Windows.Forms.Label()
        Me.NextZoneButton = New System.Windows.Forms.Button()
        Me.PreviousZoneButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ZoneMapNameGroupBox.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.DeleteZonePanel.SuspendLayout()
        Me.MergeZonePanel.SuspendLayout()
        Me.EditZonePanel.SuspendLayout()
        Me.NewPolygonPanel.SuspendLayout()
        Me.SplitZonePanel.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'EditZoneButton
        '
        Me.EditZoneButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EditZoneButton.Location = New System.Drawing.Point(0, 0)
        Me.EditZoneButton.Name = "EditZoneButton"
        Me.EditZoneButton.Size = New System.Drawing.Size(284, 40)
        Me.EditZoneButton.TabIndex = 9
        Me.EditZoneButton.Text = "Edit Zone"
        Me.EditZoneButton.UseVisualStyleBackColor = True
        '
        'DeleteZoneButton
        '
        Me.DeleteZoneButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DeleteZoneButton.Location = New System.Drawing.Point(0, 0)
        Me.DeleteZoneButton.Name = "DeleteZoneButton"
        Me.DeleteZoneButton.Size = New System.Drawing.Size(284, 40)
        Me.DeleteZoneButton.TabIndex = 6
        Me.DeleteZoneButton.Text = "Delete Zone"
        Me.DeleteZoneButton.UseVisualStyleBackColor = True
        '
        'SplitZoneButton
        '
        Me.SplitZoneButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitZoneButton.Location = New System.Drawing.Point(0, 0)
        Me.SplitZoneButton.Name = "SplitZoneButton"
        Me.SplitZoneButton.Size = New System.Drawing.Size(284, 40)
        Me.SplitZoneButton.TabIndex = 5
        Me.SplitZoneButton.Text = "Split Zone"
        Me.SplitZoneButton.UseVisualStyleBackColor = True
        '
        'NewPolygonButton
        '
        Me.NewPolygonButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NewPolygonButton.Location = New System.Drawing.Point(0, 0)
        Me.NewPolygonButton.Name = "NewPolygonButton"
        Me.NewPolygonButton.Size = New System.Drawing.Size(284, 40)
        Me.NewPolygonButton.TabIndex = 4
        Me.NewPolygonButton.Text = "New Polygon"
        Me.NewPolygonButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(41, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.SaveButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SaveButton.Enabled = False
        Me.SaveButton.FlatAppearance.BorderSize = 0
        Me.SaveButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SaveButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.SaveButton.ForeColor = System.Drawing.Color.White
        Me.SaveButton.Location = New System.Drawing.Point(145, 3)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(136, 34)
        Me.SaveButton.TabIndex = 13
        Me.SaveButton.Text = "Save Changes"
        Me.SaveButton.UseVisualStyleBackColor = False
        '
        'DiscardButton
        '
        Me.DiscardButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DiscardButton.Enabled = False
        Me.DiscardButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DiscardButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.DiscardButton.Location = New System.Drawing.Point(3, 3)
        Me.DiscardButton.Name = "DiscardButton"
        Me.DiscardButton.Size = New System.Drawing.Size(136, 34)
        Me.DiscardButton.TabIndex = 12
        Me.DiscardButton.Text = "Discard Changes"
        Me.DiscardButton.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.HelperText, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ZoneMapNameGroupBox, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel7, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(5)
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 47.82609!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 52.17391!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 116.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(294, 494)
        Me.TableLayoutPanel1.TabIndex = 14
        '
        'HelperText
        '
        Me.HelperText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelperText.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.HelperText.Location = New System.Drawing.Point(8, 336)
        Me.HelperText.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.HelperText.Name = "HelperText"
        Me.HelperText.Size = New System.Drawing.Size(278, 113)
        Me.HelperText.TabIndex = 22
        '
        'ZoneMapNameGroupBox
        '
        Me.ZoneMapNameGroupBox.Controls.Add(Me.ZoneMapNameInput)
        Me.ZoneMapNameGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ZoneMapNameGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ZoneMapNameGroupBox.Location = New System.Drawing.Point(10, 10)
        Me.ZoneMapNameGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.ZoneMapNameGroupBox.Name = "ZoneMapNameGroupBox"
        Me.ZoneMapNameGroupBox.Padding = New System.Windows.Forms.Padding(0)
        Me.ZoneMapNameGroupBox.Size = New System.Drawing.Size(274, 51)
        Me.ZoneMapNameGroupBox.TabIndex = 21
        Me.ZoneMapNameGroupBox.TabStop = False
        Me.ZoneMapNameGroupBox.Text = "Zone Map Name"
        '
        'ZoneMapNameInput
        '
        Me.ZoneMapNameInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ZoneMapNameInput.Location = New System.Drawing.Point(0, 19)
        Me.ZoneMapNameInput.Name = "ZoneMapNameInput"
        Me.ZoneMapNameInput.Size = New System.Drawing.Size(274, 26)
        Me.ZoneMapNameInput.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.DeleteZonePanel, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.MergeZonePanel, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.EditZonePanel, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.NewPolygonPanel, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.SplitZonePanel, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(5, 133)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 5
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(284, 200)
        Me.TableLayoutPanel2.TabIndex = 24
        '
        'DeleteZonePanel
        '
        Me.DeleteZonePanel.Controls.Add(Me.DeleteZoneButton)
        Me.DeleteZonePanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DeleteZonePanel.Location = New System.Drawing.Point(0, 160)
        Me.DeleteZonePanel.Margin = New System.Windows.Forms.Padding(0)
        Me.DeleteZonePanel.Name = "DeleteZonePanel"
        Me.DeleteZonePanel.Size = New System.Drawing.Size(284, 40)
        Me.DeleteZonePanel.TabIndex = 5
        '
        'MergeZonePanel
        '
        Me.MergeZonePanel.Controls.Add(Me.MergeZoneButton)
        Me.MergeZonePanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MergeZonePanel.Location = New System.Drawing.Point(0, 120)
        Me.MergeZonePanel.Margin = New System.Windows.Forms.Padding(0)
        Me.MergeZonePanel.Name = "MergeZonePanel"
        Me.MergeZonePanel.Size = New System.Drawing.Size(284, 40)
        Me.MergeZonePanel.TabIndex = 4
        '
        'MergeZoneButton
        '
        Me.MergeZoneButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MergeZoneButton.Location = New System.Drawing.Point(0, 0)
        Me.MergeZoneButton.Name = "MergeZoneButton"
        Me.MergeZoneButton.Size = New System.Drawing.Size(284, 40)
        Me.MergeZoneButton.TabIndex = 10
        Me.MergeZoneButton.Text = "Merge Zone"
        Me.MergeZoneButton.UseVisualStyleBackColor = True
        '
        'EditZonePanel
        '
        Me.EditZonePanel.Controls.Add(Me.EditZoneButton)
        Me.EditZonePanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EditZonePanel.Location = New System.Drawing.Point(0, 80)
        Me.EditZonePanel.Margin = New System.Windows.Forms.Padding(0)
        Me.EditZonePanel.Name = "EditZonePanel"
        Me.EditZonePanel.Size = New System.Drawing.Size(284, 40)
        Me.EditZonePanel.TabIndex = 3
        '
        'NewPolygonPanel
        '
        Me.NewPolygonPanel.Controls.Add(Me.NewPolygonButton)
        Me.NewPolygonPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NewPolygonPanel.Location = New System.Drawing.Point(0, 40)
        Me.NewPolygonPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.NewPolygonPanel.Name = "NewPolygonPanel"
        Me.NewPolygonPanel.Size = New System.Drawing.Size(284, 40)
        Me.NewPolygonPanel.TabIndex = 2
        '
        'SplitZonePanel
        '
        Me.SplitZonePanel.Controls.Add(Me.SplitZoneButton)
        Me.SplitZonePanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitZonePanel.Location = New System.Drawing.Point(0, 0)
        Me.SplitZonePanel.Margin = New System.Windows.Forms.Padding(0)
        Me.SplitZonePanel.Name = "SplitZonePanel"
        Me.SplitZonePanel.Size = New System.Drawing.Size(284, 40)
        Me.SplitZonePanel.TabIndex = 0
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.ZoneSizeText)
        Me.Panel7.Controls.Add(Me.txtSelectedZone)
        Me.Panel7.Controls.Add(Me.txtNumberOfZones)
        Me.Panel7.Controls.Add(Me.NextZoneButton)
        Me.Panel7.Controls.Add(Me.PreviousZoneButton)
        Me.Panel7.Controls.Add(Me.Label2)
        Me.Panel7.Controls.Add(Me.Label1)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Panel7.Location = New System.Drawing.Point(5, 66)
        Me.Panel7.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(284, 67)
        Me.Panel7.TabIndex = 25
        '
        'ZoneSizeText
        '
        Me.ZoneSizeText.AutoSize = True
        Me.ZoneSizeText.Location = New System.Drawing.Point(203, 39)
        Me.ZoneSizeText.Name = "ZoneSizeText"
        Me.ZoneSizeText.Size = New System.Drawing.Size(81, 20)
        Me.ZoneSizeText.TabIndex = 13
        Me.ZoneSizeText.Text = "(80.78 ha)"
        Me.ZoneSizeText.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtSelectedZone
        '
        Me.txtSelectedZone.Location = New System.Drawing.Point(151, 39)
        Me.txtSelectedZone.Name = "txtSelectedZone"
        Me.txtSelectedZone.Size = New System.Drawing.Size(27, 20)
        Me.txtSelectedZone.TabIndex = 12
        Me.txtSelectedZone.Text = "88"
        Me.txtSelectedZone.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtNumberOfZones
        '
        Me.txtNumberOfZones.Location = New System.Drawing.Point(151, 12)
        Me.txtNumberOfZones.Name = "txtNumberOfZones"
        Me.txtNumberOfZones.Size = New System.Drawing.Size(27, 20)
        Me.txtNumberOfZones.TabIndex = 11
        Me.txtNumberOfZones.Text = "88"
        Me.txtNumberOfZones.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NextZoneButton
        '
        Me.NextZoneButton.Location = New System.Drawing.Point(177, 35)
        Me.NextZoneButton.Name = "NextZoneButton"
        Me.NextZoneButton.Size = New System.Drawing.Size(27, 27)
        Me.NextZoneButton.TabIndex = 10
        Me.NextZoneButton.Text = ">"
        Me.NextZoneButton.UseVisualStyleBackColor = True
        '
        'PreviousZoneButton
        '
        Me.PreviousZoneButton.Location = New System.Drawing.Point(125, 35)
        Me.PreviousZoneButton.Name = "PreviousZoneButton"
        Me.PreviousZoneButton.Size = New System.Drawing.Size(27, 27)
        Me.PreviousZoneButton.TabIndex = 9
        Me.PreviousZoneButton.Text = "<"
        Me.PreviousZoneButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(111, 20)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Selected zone"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 20)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "No. of zones"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.DiscardButton, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.SaveButton, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(5, 449)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(284, 40)
        Me.TableLayoutPanel3.TabIndex = 26
        '
        'frmEditZoneMap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(294, 494)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEditZoneMap"
        Me.ShowIcon = False
        Me.Text = "Zone Mapping"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ZoneMapNameGroupBox.ResumeLayout(False)
        Me.ZoneMapNameGroupBox.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.DeleteZonePanel.ResumeLayout(False)
        Me.MergeZonePanel.ResumeLayout(False)
        Me.EditZonePanel.ResumeLayout(False)
        Me.NewPolygonPanel.ResumeLayout(False)
        Me.SplitZonePanel.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DeleteZoneButton As System.Windows.Forms.Button
    Friend WithEvents SplitZoneButton As System.Windows.Forms.Button
    Friend WithEvents NewPolygonButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents DiscardButton As System.Windows.Forms.Button
    Friend WithEvents EditZoneButton As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ZoneMapNameGroupBox As GroupBox
    Friend WithEvents ZoneMapNameInput As TextBox
    Friend WithEvents HelperText As Label
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents DeleteZonePanel As Panel
    Friend WithEvents MergeZonePanel As Panel
    Friend WithEvents EditZonePanel As Panel
    Friend WithEvents MergeZoneButton As Button
    Friend WithEvents NewPolygonPanel As Panel
    Friend WithEvents SplitZonePanel As Panel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents NextZoneButton As Button
    Friend WithEvents PreviousZoneButton As Button
    Friend WithEvents ZoneSizeText As Label
    Friend WithEvents txtSelectedZone As Label
    Friend WithEvents txtNumberOfZones As Label
End Class
