<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ViewEditResults
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ViewEditResultsLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.titleLabel = New System.Windows.Forms.Label()
        Me.SampleGrid = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VRLimingTemplateGroupBox = New System.Windows.Forms.GroupBox()
        Me.VRTemplateComboBox = New System.Windows.Forms.ComboBox()
        Me.ResultDateGroupBox = New System.Windows.Forms.GroupBox()
        Me.ResultDate = New System.Windows.Forms.DateTimePicker()
        Me.SampleResultsGroupBox = New System.Windows.Forms.GroupBox()
        Me.AddResultsButton = New System.Windows.Forms.Button()
        Me.SampleResultsComboBox = New System.Windows.Forms.ComboBox()
        Me.CreateContourMapsCheckBox = New System.Windows.Forms.CheckBox()
        Me.CreateVRRecommendationsCheckBox = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SavePanel = New System.Windows.Forms.Panel()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.ViewEditResultsLayoutPanel.SuspendLayout()
        CType(Me.SampleGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.VRLimingTemplateGroupBox.SuspendLayout()
        Me.ResultDateGroupBox.SuspendLayout()
        Me.SampleResultsGroupBox.SuspendLayout()
        Me.SavePanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ViewEditResultsLayoutPanel
        '
        Me.ViewEditResultsLayoutPanel.ColumnCount = 1
        Me.ViewEditResultsLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ViewEditResultsLayoutPanel.Controls.Add(Me.titleLabel, 0, 0)
        Me.ViewEditResultsLayoutPanel.Controls.Add(Me.SampleGrid, 0, 4)
        Me.ViewEditResultsLayoutPanel.Controls.Add(Me.VRLimingTemplateGroupBox, 0, 7)
        Me.ViewEditResultsLayoutPanel.Controls.Add(Me.ResultDateGroupBox, 0, 3)
        Me.ViewEditResultsLayoutPanel.Controls.Add(Me.SampleResultsGroupBox, 0, 2)
        Me.ViewEditResultsLayoutPanel.Controls.Add(Me.CreateContourMapsCheckBox, 0, 5)
        Me.ViewEditResultsLayoutPanel.Controls.Add(Me.CreateVRRecommendationsCheckBox, 0, 6)
        Me.ViewEditResultsLayoutPanel.Controls.Add(Me.Panel1, 0, 1)
        Me.ViewEditResultsLayoutPanel.Controls.Add(Me.SavePanel, 0, 8)
        Me.ViewEditResultsLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ViewEditResultsLayoutPanel.Location = New System.Drawing.Point(0, 0)
        Me.ViewEditResultsLayoutPanel.Name = "ViewEditResultsLayoutPanel"
        Me.ViewEditResultsLayoutPanel.RowCount = 10
        Me.ViewEditResultsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 49.0!))
        Me.ViewEditResultsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.ViewEditResultsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.ViewEditResultsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.ViewEditResultsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 250.0!))
        Me.ViewEditResultsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.ViewEditResultsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.ViewEditResultsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.ViewEditResultsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.ViewEditResultsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ViewEditResultsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.ViewEditResultsLayoutPanel.Size = New System.Drawing.Size(562, 700)
        Me.ViewEditResultsLayoutPanel.TabIndex = 17
        '
        'titleLabel
        '
        Me.titleLabel.BackColor = System.Drawing.Color.Transparent
        Me.titleLabel.Dock = System.Windows.Forms.DockStyle.Left
        Me.titleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.titleLabel.Location = New System.Drawing.Point(3, 0)
        Me.titleLabel.Name = "titleLabel"
        Me.titleLabel.Size = New System.Drawing.Size(556, 49)
        Me.titleLabel.TabIndex = 25
        Me.titleLabel.Text = "Sample Results for .."
        Me.titleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.titleLabel.UseCompatibleTextRendering = True
        '
        'SampleGrid
        '
        Me.SampleGrid.AllowUserToAddRows = False
        Me.SampleGrid.AllowUserToDeleteRows = False
        Me.SampleGrid.AllowUserToResizeColumns = False
        Me.SampleGrid.AllowUserToResizeRows = False
        Me.SampleGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.SampleGrid.BackgroundColor = System.Drawing.SystemColors.Control
        Me.SampleGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.DarkGray
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SampleGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.SampleGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SampleGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1})
        Me.ViewEditResultsLayoutPanel.SetColumnSpan(Me.SampleGrid, 2)
        Me.SampleGrid.Cursor = System.Windows.Forms.Cursors.IBeam
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SampleGrid.DefaultCellStyle = DataGridViewCellStyle5
        Me.SampleGrid.EnableHeadersVisualStyles = False
        Me.SampleGrid.GridColor = System.Drawing.SystemColors.ControlDarkDark
        Me.SampleGrid.Location = New System.Drawing.Point(3, 183)
        Me.SampleGrid.MultiSelect = False
        Me.SampleGrid.Name = "SampleGrid"
        Me.SampleGrid.RowHeadersVisible = False
        Me.SampleGrid.RowHeadersWidth = 82
        Me.SampleGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.SampleGrid.Size = New System.Drawing.Size(106, 244)
        Me.SampleGrid.TabIndex = 24
        Me.SampleGrid.Visible = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "SampleNumber"
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.DarkGray
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.Transparent
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn1.HeaderText = "Sample No."
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'VRLimingTemplateGroupBox
        '
        Me.VRLimingTemplateGroupBox.Controls.Add(Me.VRTemplateComboBox)
        Me.VRLimingTemplateGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VRLimingTemplateGroupBox.Location = New System.Drawing.Point(5, 495)
        Me.VRLimingTemplateGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.VRLimingTemplateGroupBox.Name = "VRLimingTemplateGroupBox"
        Me.VRLimingTemplateGroupBox.Size = New System.Drawing.Size(552, 55)
        Me.VRLimingTemplateGroupBox.TabIndex = 23
        Me.VRLimingTemplateGroupBox.TabStop = False
        Me.VRLimingTemplateGroupBox.Text = "Select VR Liming Template"
        Me.VRLimingTemplateGroupBox.Visible = False
        '
        'VRTemplateComboBox
        '
        Me.VRTemplateComboBox.BackColor = System.Drawing.SystemColors.Window
        Me.VRTemplateComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VRTemplateComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.VRTemplateComboBox.FormattingEnabled = True
        Me.VRTemplateComboBox.Location = New System.Drawing.Point(3, 22)
        Me.VRTemplateComboBox.Name = "VRTemplateComboBox"
        Me.VRTemplateComboBox.Size = New System.Drawing.Size(546, 28)
        Me.VRTemplateComboBox.TabIndex = 0
        '
        'ResultDateGroupBox
        '
        Me.ResultDateGroupBox.Controls.Add(Me.ResultDate)
        Me.ResultDateGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.ResultDateGroupBox.Location = New System.Drawing.Point(3, 118)
        Me.ResultDateGroupBox.Name = "ResultDateGroupBox"
        Me.ResultDateGroupBox.Size = New System.Drawing.Size(215, 59)
        Me.ResultDateGroupBox.TabIndex = 21
        Me.ResultDateGroupBox.TabStop = False
        Me.ResultDateGroupBox.Text = "Result Date"
        Me.ResultDateGroupBox.Visible = False
        '
        'ResultDate
        '
        Me.ResultDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResultDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.ResultDate.Location = New System.Drawing.Point(3, 22)
        Me.ResultDate.Name = "ResultDate"
        Me.ResultDate.Size = New System.Drawing.Size(209, 26)
        Me.ResultDate.TabIndex = 4
        Me.ResultDate.Value = New Date(2023, 9, 6, 0, 0, 0, 0)
        '
        'SampleResultsGroupBox
        '
        Me.ViewEditResultsLayoutPanel.SetColumnSpan(Me.SampleResultsGroupBox, 2)
        Me.SampleResultsGroupBox.Controls.Add(Me.AddResultsButton)
        Me.SampleResultsGroupBox.Controls.Add(Me.SampleResultsComboBox)
        Me.SampleResultsGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SampleResultsGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SampleResultsGroupBox.Location = New System.Drawing.Point(5, 55)
        Me.SampleResultsGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.SampleResultsGroupBox.Name = "SampleResultsGroupBox"
        Me.SampleResultsGroupBox.Size = New System.Drawing.Size(552, 55)
        Me.SampleResultsGroupBox.TabIndex = 19
        Me.SampleResultsGroupBox.TabStop = False
        Me.SampleResultsGroupBox.Text = "Sample Results"
        '
        'AddResultsButton
        '
        Me.AddResultsButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(41, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.AddResultsButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.AddResultsButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AddResultsButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddResultsButton.ForeColor = System.Drawing.Color.White
        Me.AddResultsButton.Location = New System.Drawing.Point(414, 21)
        Me.AddResultsButton.Margin = New System.Windows.Forms.Padding(0)
        Me.AddResultsButton.Name = "AddResultsButton"
        Me.AddResultsButton.Size = New System.Drawing.Size(135, 30)
        Me.AddResultsButton.TabIndex = 6
        Me.AddResultsButton.Text = "Add New Result"
        Me.AddResultsButton.UseVisualStyleBackColor = False
        '
        'SampleResultsComboBox
        '
        Me.SampleResultsComboBox.BackColor = System.Drawing.SystemColors.Window
        Me.SampleResultsComboBox.Dock = System.Windows.Forms.DockStyle.Left
        Me.SampleResultsComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SampleResultsComboBox.FormattingEnabled = True
        Me.SampleResultsComboBox.Location = New System.Drawing.Point(3, 22)
        Me.SampleResultsComboBox.Name = "SampleResultsComboBox"
        Me.SampleResultsComboBox.Size = New System.Drawing.Size(408, 28)
        Me.SampleResultsComboBox.TabIndex = 0
        '
        'CreateContourMapsCheckBox
        '
        Me.CreateContourMapsCheckBox.AutoSize = True
        Me.CreateContourMapsCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.CreateContourMapsCheckBox.Location = New System.Drawing.Point(3, 433)
        Me.CreateContourMapsCheckBox.Name = "CreateContourMapsCheckBox"
        Me.CreateContourMapsCheckBox.Size = New System.Drawing.Size(180, 24)
        Me.CreateContourMapsCheckBox.TabIndex = 1
        Me.CreateContourMapsCheckBox.Text = "Create Contour Maps"
        Me.CreateContourMapsCheckBox.UseVisualStyleBackColor = True
        Me.CreateContourMapsCheckBox.Visible = False
        '
        'CreateVRRecommendationsCheckBox
        '
        Me.CreateVRRecommendationsCheckBox.AutoSize = True
        Me.CreateVRRecommendationsCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.CreateVRRecommendationsCheckBox.Location = New System.Drawing.Point(3, 463)
        Me.CreateVRRecommendationsCheckBox.Name = "CreateVRRecommendationsCheckBox"
        Me.CreateVRRecommendationsCheckBox.Size = New System.Drawing.Size(241, 24)
        Me.CreateVRRecommendationsCheckBox.TabIndex = 2
        Me.CreateVRRecommendationsCheckBox.Text = "Create VR Recommendations"
        Me.CreateVRRecommendationsCheckBox.UseVisualStyleBackColor = True
        Me.CreateVRRecommendationsCheckBox.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.ViewEditResultsLayoutPanel.SetColumnSpan(Me.Panel1, 2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 49)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(562, 1)
        Me.Panel1.TabIndex = 20
        '
        'SavePanel
        '
        Me.ViewEditResultsLayoutPanel.SetColumnSpan(Me.SavePanel, 2)
        Me.SavePanel.Controls.Add(Me.DeleteButton)
        Me.SavePanel.Controls.Add(Me.CancelButton)
        Me.SavePanel.Controls.Add(Me.SaveButton)
        Me.SavePanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SavePanel.Location = New System.Drawing.Point(0, 555)
        Me.SavePanel.Margin = New System.Windows.Forms.Padding(0)
        Me.SavePanel.Name = "SavePanel"
        Me.SavePanel.Padding = New System.Windows.Forms.Padding(0, 0, 30, 0)
        Me.SavePanel.Size = New System.Drawing.Size(562, 40)
        Me.SavePanel.TabIndex = 22
        Me.SavePanel.Visible = False
        '
        'DeleteButton
        '
        Me.DeleteButton.BackColor = System.Drawing.SystemColors.Control
        Me.DeleteButton.FlatAppearance.BorderColor = System.Drawing.Color.Maroon
        Me.DeleteButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkRed
        Me.DeleteButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Maroon
        Me.DeleteButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DeleteButton.ForeColor = System.Drawing.Color.Maroon
        Me.DeleteButton.Location = New System.Drawing.Point(8, 4)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(5, 20, 5, 15)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(110, 34)
        Me.DeleteButton.TabIndex = 6
        Me.DeleteButton.Text = "Delete"
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'CancelButton
        '
        Me.CancelButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CancelButton.Location = New System.Drawing.Point(444, 4)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(110, 34)
        Me.CancelButton.TabIndex = 5
        Me.CancelButton.Text = "Close"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.BackColor = System.Drawing.Color.Gray
        Me.SaveButton.Enabled = False
        Me.SaveButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.SaveButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SaveButton.ForeColor = System.Drawing.Color.White
        Me.SaveButton.Location = New System.Drawing.Point(326, 4)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(5, 20, 5, 15)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(110, 34)
        Me.SaveButton.TabIndex = 3
        Me.SaveButton.Text = "Save"
        Me.SaveButton.UseVisualStyleBackColor = False
        '
        'ViewEditResults
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ViewEditResultsLayoutPanel)
        Me.Name = "ViewEditResults"
        Me.Size = New System.Drawing.Size(562, 700)
        Me.ViewEditResultsLayoutPanel.ResumeLayout(False)
        Me.ViewEditResultsLayoutPanel.PerformLayout()
        CType(Me.SampleGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.VRLimingTemplateGroupBox.ResumeLayout(False)
        Me.ResultDateGroupBox.ResumeLayout(False)
        Me.SampleResultsGroupBox.ResumeLayout(False)
        Me.SavePanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ViewEditResultsLayoutPanel As TableLayoutPanel
    Friend WithEvents SampleResultsGroupBox As GroupBox
    Friend WithEvents SampleResultsComboBox As ComboBox
    Friend WithEvents CreateContourMapsCheckBox As CheckBox
    Friend WithEvents CreateVRRecommendationsCheckBox As CheckBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents ResultDateGroupBox As GroupBox
    Friend WithEvents ResultDate As DateTimePicker
    Friend WithEvents SavePanel As Panel
    Friend WithEvents CancelButton As Button
    Friend WithEvents SaveButton As Button
    Friend WithEvents VRLimingTemplateGroupBox As GroupBox
    Friend WithEvents VRTemplateComboBox As ComboBox
    Friend WithEvents SampleGrid As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents titleLabel As Label
    Friend WithEvents AddResultsButton As Button
    Friend WithEvents DeleteButton As Button
End Class
