<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class BoundaryReportSelectFields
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BoundaryReportSelectFields))
        Me.MapPanel = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.FieldSelectionLabel = New System.Windows.Forms.Label()
        Me.ReportOptions = New System.Windows.Forms.CheckedListBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckedListBoxOfFields = New System.Windows.Forms.CheckedListBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.SelectAllButton = New System.Windows.Forms.Button()
        Me.SelectNoneButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.MapTypeDropdown = New System.Windows.Forms.ComboBox()
        Me.ImportImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.InfoToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'MapPanel
        '
        Me.MapPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MapPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MapPanel.Location = New System.Drawing.Point(453, 3)
        Me.MapPanel.Name = "MapPanel"
        Me.MapPanel.Size = New System.Drawing.Size(542, 789)
        Me.MapPanel.TabIndex = 0
        Me.MapPanel.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 400.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.MapPanel, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(998, 795)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.StatusLabel, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.FieldSelectionLabel, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ReportOptions, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel5, 0, 3)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.Padding = New System.Windows.Forms.Padding(15, 0, 0, 0)
        Me.TableLayoutPanel2.RowCount = 5
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(444, 789)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'StatusLabel
        '
        Me.StatusLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.StatusLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.Green
        Me.StatusLabel.Location = New System.Drawing.Point(15, 75)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0, 15, 10, 0)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(419, 23)
        Me.StatusLabel.TabIndex = 10
        Me.StatusLabel.Text = "Report Options"
        '
        'FieldSelectionLabel
        '
        Me.FieldSelectionLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FieldSelectionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FieldSelectionLabel.Location = New System.Drawing.Point(15, 30)
        Me.FieldSelectionLabel.Margin = New System.Windows.Forms.Padding(0, 30, 30, 0)
        Me.FieldSelectionLabel.Name = "FieldSelectionLabel"
        Me.FieldSelectionLabel.Size = New System.Drawing.Size(399, 30)
        Me.FieldSelectionLabel.TabIndex = 9
        Me.FieldSelectionLabel.Text = "Please select a field from the panel on the left"
        '
        'ReportOptions
        '
        Me.ReportOptions.BackColor = System.Drawing.Color.AliceBlue
        Me.ReportOptions.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ReportOptions.CheckOnClick = True
        Me.ReportOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReportOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReportOptions.FormattingEnabled = True
        Me.ReportOptions.Items.AddRange(New Object() {"Display Working Boundaries", "Display Field Boundaries", "Display Field Names on Map"})
        Me.ReportOptions.Location = New System.Drawing.Point(18, 103)
        Me.ReportOptions.Name = "ReportOptions"
        Me.ReportOptions.Size = New System.Drawing.Size(423, 74)
        Me.ReportOptions.TabIndex = 5
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.CheckedListBoxOfFields, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(15, 240)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(429, 549)
        Me.TableLayoutPanel3.TabIndex = 2
        '
        'CheckedListBoxOfFields
        '
        Me.CheckedListBoxOfFields.CheckOnClick = True
        Me.CheckedListBoxOfFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckedListBoxOfFields.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckedListBoxOfFields.FormattingEnabled = True
        Me.CheckedListBoxOfFields.Location = New System.Drawing.Point(3, 43)
        Me.CheckedListBoxOfFields.Name = "CheckedListBoxOfFields"
        Me.CheckedListBoxOfFields.Size = New System.Drawing.Size(423, 443)
        Me.CheckedListBoxOfFields.Sorted = True
        Me.CheckedListBoxOfFields.TabIndex = 1
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.SelectAllButton, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.SelectNoneButton, 1, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 489)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(429, 60)
        Me.TableLayoutPanel4.TabIndex = 3
        '
        'SelectAllButton
        '
        Me.SelectAllButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SelectAllButton.Location = New System.Drawing.Point(3, 3)
        Me.SelectAllButton.Name = "SelectAllButton"
        Me.SelectAllButton.Size = New System.Drawing.Size(208, 54)
        Me.SelectAllButton.TabIndex = 0
        Me.SelectAllButton.Text = "Select All"
        Me.SelectAllButton.UseVisualStyleBackColor = True
        '
        'SelectNoneButton
        '
        Me.SelectNoneButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SelectNoneButton.Location = New System.Drawing.Point(217, 3)
        Me.SelectNoneButton.Name = "SelectNoneButton"
        Me.SelectNoneButton.Size = New System.Drawing.Size(209, 54)
        Me.SelectNoneButton.TabIndex = 1
        Me.SelectNoneButton.Text = "Select None"
        Me.SelectNoneButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Green
        Me.Label1.Location = New System.Drawing.Point(0, 15)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0, 15, 10, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(419, 25)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Select Fields"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.MapTypeDropdown, 0, 1)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(15, 183)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 2
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(429, 54)
        Me.TableLayoutPanel5.TabIndex = 11
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Green
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(419, 27)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Map Type"
        '
        'MapTypeDropdown
        '
        Me.MapTypeDropdown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MapTypeDropdown.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MapTypeDropdown.FormattingEnabled = True
        Me.MapTypeDropdown.Items.AddRange(New Object() {"Road Map", "Satellite", "None"})
        Me.MapTypeDropdown.Location = New System.Drawing.Point(3, 30)
        Me.MapTypeDropdown.Name = "MapTypeDropdown"
        Me.MapTypeDropdown.Size = New System.Drawing.Size(423, 21)
        Me.MapTypeDropdown.TabIndex = 1
        '
        'ImportImageList
        '
        Me.ImportImageList.ImageStream = CType(resources.GetObject("ImportImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImportImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImportImageList.Images.SetKeyName(0, "tick")
        Me.ImportImageList.Images.SetKeyName(1, "untick")
        '
        'InfoToolTip
        '
        Me.InfoToolTip.AutoPopDelay = 10000
        Me.InfoToolTip.InitialDelay = 250
        Me.InfoToolTip.ReshowDelay = 100
        Me.InfoToolTip.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.InfoToolTip.ToolTipTitle = "Info"
        '
        'BoundaryReportSelectFields
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "BoundaryReportSelectFields"
        Me.Size = New System.Drawing.Size(998, 795)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MapPanel As Panel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ImportImageList As ImageList
    Friend WithEvents InfoToolTip As ToolTip
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents ReportOptions As CheckedListBox
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents CheckedListBoxOfFields As CheckedListBox
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents SelectAllButton As Button
    Friend WithEvents SelectNoneButton As Button
    Friend WithEvents FieldSelectionLabel As Label
    Friend WithEvents StatusLabel As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents Label2 As Label
    Friend WithEvents MapTypeDropdown As ComboBox
End Class
