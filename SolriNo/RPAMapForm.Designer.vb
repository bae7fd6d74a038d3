<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RPAMapForm
	Inherits System.Windows.Forms.UserControl

	'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RPAMapForm))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.MapPanel = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.RPABoundaryList = New BrightIdeasSoftware.ObjectListView()
        Me.RPAFieldRef = New BrightIdeasSoftware.OLVColumn()
        Me.FieldArea = New BrightIdeasSoftware.OLVColumn()
        Me.BBFieldName = New BrightIdeasSoftware.OLVColumn()
        Me.BBFieldArea = New BrightIdeasSoftware.OLVColumn()
        Me.Import = New BrightIdeasSoftware.OLVColumn()
        Me.Description = New BrightIdeasSoftware.OLVColumn()
        Me.ImportImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.FieldBoundaryRadioButton = New System.Windows.Forms.RadioButton()
        Me.WorkingBoundaryRadioButton = New System.Windows.Forms.RadioButton()
        Me.errorPanel = New System.Windows.Forms.Panel()
        Me.ImportAsLabel = New System.Windows.Forms.Label()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.MapTypeLabel = New System.Windows.Forms.Label()
        Me.InfoToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.RPABoundaryList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 425.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.MapPanel, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(809, 556)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'MapPanel
        '
        Me.MapPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MapPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MapPanel.Location = New System.Drawing.Point(428, 3)
        Me.MapPanel.Name = "MapPanel"
        Me.MapPanel.Size = New System.Drawing.Size(503, 550)
        Me.MapPanel.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.RPABoundaryList, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.errorPanel, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ImportAsLabel, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel4, 0, 3)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 5
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(419, 550)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'RPABoundaryList
        '
        Me.RPABoundaryList.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.RPABoundaryList.AllColumns.Add(Me.RPAFieldRef)
        Me.RPABoundaryList.AllColumns.Add(Me.FieldArea)
        Me.RPABoundaryList.AllColumns.Add(Me.BBFieldName)
        Me.RPABoundaryList.AllColumns.Add(Me.BBFieldArea)
        Me.RPABoundaryList.AllColumns.Add(Me.Import)
        Me.RPABoundaryList.AllColumns.Add(Me.Description)
        Me.RPABoundaryList.CellEditActivation = BrightIdeasSoftware.ObjectListView.CellEditActivateMode.SingleClick
        Me.RPABoundaryList.CellEditUseWholeCell = False
        Me.RPABoundaryList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.RPAFieldRef, Me.FieldArea, Me.BBFieldName, Me.BBFieldArea, Me.Import, Me.Description})
        Me.RPABoundaryList.Cursor = System.Windows.Forms.Cursors.Default
        Me.RPABoundaryList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RPABoundaryList.FullRowSelect = True
        Me.RPABoundaryList.HideSelection = False
        Me.RPABoundaryList.Location = New System.Drawing.Point(3, 3)
        Me.RPABoundaryList.Name = "RPABoundaryList"
        Me.RPABoundaryList.RowHeight = 20
        Me.RPABoundaryList.Size = New System.Drawing.Size(413, 329)
        Me.RPABoundaryList.SmallImageList = Me.ImportImageList
        Me.RPABoundaryList.TabIndex = 0
        Me.RPABoundaryList.UnfocusedSelectedBackColor = System.Drawing.SystemColors.Highlight
        Me.RPABoundaryList.UnfocusedSelectedForeColor = System.Drawing.SystemColors.HighlightText
        Me.RPABoundaryList.UseCompatibleStateImageBehavior = False
        Me.RPABoundaryList.View = System.Windows.Forms.View.Details
        '
        'RPAFieldRef
        '
        Me.RPAFieldRef.AspectName = "mapReference"
        Me.RPAFieldRef.Groupable = False
        Me.RPAFieldRef.IsEditable = False
        Me.RPAFieldRef.Sortable = False
        Me.RPAFieldRef.Text = "RPA Field Ref"
        Me.RPAFieldRef.Width = 100
        '
        'FieldArea
        '
        Me.FieldArea.AspectName = "getFieldArea"
        Me.FieldArea.Groupable = False
        Me.FieldArea.IsEditable = False
        Me.FieldArea.Sortable = False
        Me.FieldArea.Text = "Field Area"
        '
        'BBFieldName
        '
        Me.BBFieldName.AspectName = "bbFieldName"
        Me.BBFieldName.Groupable = False
        Me.BBFieldName.Sortable = False
        Me.BBFieldName.Text = "BB Field Name"
        Me.BBFieldName.Width = 100
        '
        'BBFieldArea
        '
        Me.BBFieldArea.AspectName = "getBBFieldArea"
        Me.BBFieldArea.Groupable = False
        Me.BBFieldArea.IsEditable = False
        Me.BBFieldArea.Sortable = False
        Me.BBFieldArea.Text = "BB Field Area"
        Me.BBFieldArea.Width = 80
        '
        'Import
        '
        Me.Import.AspectName = "getImport"
        Me.Import.Groupable = False
        Me.Import.IsEditable = False
        Me.Import.Sortable = False
        Me.Import.Text = "Import"
        Me.Import.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Import.Width = 50
        '
        'Description
        '
        Me.Description.AspectName = "getDesc"
        Me.Description.Groupable = False
        Me.Description.IsEditable = False
        Me.Description.Sortable = False
        Me.Description.Text = "Desc"
        '
        'ImportImageList
        '
        Me.ImportImageList.ImageStream = CType(resources.GetObject("ImportImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImportImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImportImageList.Images.SetKeyName(0, "tick")
        Me.ImportImageList.Images.SetKeyName(1, "untick")
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.FieldBoundaryRadioButton, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.WorkingBoundaryRadioButton, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 363)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(413, 34)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'FieldBoundaryRadioButton
        '
        Me.FieldBoundaryRadioButton.AutoSize = True
        Me.FieldBoundaryRadioButton.Checked = True
        Me.FieldBoundaryRadioButton.Location = New System.Drawing.Point(209, 3)
        Me.FieldBoundaryRadioButton.Name = "FieldBoundaryRadioButton"
        Me.FieldBoundaryRadioButton.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.FieldBoundaryRadioButton.Size = New System.Drawing.Size(103, 22)
        Me.FieldBoundaryRadioButton.TabIndex = 4
        Me.FieldBoundaryRadioButton.TabStop = True
        Me.FieldBoundaryRadioButton.Text = "Field Boundaries"
        Me.FieldBoundaryRadioButton.UseVisualStyleBackColor = True
        '
        'WorkingBoundaryRadioButton
        '
        Me.WorkingBoundaryRadioButton.AutoSize = True
        Me.WorkingBoundaryRadioButton.Location = New System.Drawing.Point(3, 3)
        Me.WorkingBoundaryRadioButton.Name = "WorkingBoundaryRadioButton"
        Me.WorkingBoundaryRadioButton.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.WorkingBoundaryRadioButton.Size = New System.Drawing.Size(121, 22)
        Me.WorkingBoundaryRadioButton.TabIndex = 3
        Me.WorkingBoundaryRadioButton.Text = "Working Boundaries"
        Me.WorkingBoundaryRadioButton.UseVisualStyleBackColor = True
        '
        'errorPanel
        '
        Me.errorPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.errorPanel.Location = New System.Drawing.Point(3, 513)
        Me.errorPanel.Name = "errorPanel"
        Me.errorPanel.Size = New System.Drawing.Size(413, 34)
        Me.errorPanel.TabIndex = 2
        '
        'ImportAsLabel
        '
        Me.ImportAsLabel.AutoSize = True
        Me.ImportAsLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.ImportAsLabel.Location = New System.Drawing.Point(3, 335)
        Me.ImportAsLabel.Name = "ImportAsLabel"
        Me.ImportAsLabel.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.ImportAsLabel.Size = New System.Drawing.Size(178, 22)
        Me.ImportAsLabel.TabIndex = 3
        Me.ImportAsLabel.Text = "Import RPA Boundaries as:"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.MapTypeLabel, 0, 2)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 403)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(413, 104)
        Me.TableLayoutPanel4.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(407, 50)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "The 'Working Area' of the field is the area that is typically cropped each year. " &
    " Working boundaries are sync'd to Blackbox devices and used to calculate worked " &
    "areas and product requirements." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(3, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(407, 35)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "RPA boundaries represent the whole field parcel and may therefore not be represen" &
    "tative of the worked area."
        '
        'MapTypeLabel
        '
        Me.MapTypeLabel.AutoSize = True
        Me.MapTypeLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MapTypeLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.MapTypeLabel.Location = New System.Drawing.Point(3, 85)
        Me.MapTypeLabel.Name = "MapTypeLabel"
        Me.MapTypeLabel.Size = New System.Drawing.Size(407, 20)
        Me.MapTypeLabel.TabIndex = 2
        Me.MapTypeLabel.Text = "Existing working areas will be overwritten with the RPA boundary areas." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'InfoToolTip
        '
        Me.InfoToolTip.AutoPopDelay = 10000
        Me.InfoToolTip.InitialDelay = 250
        Me.InfoToolTip.ReshowDelay = 100
        Me.InfoToolTip.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.InfoToolTip.ToolTipTitle = "Info"
        '
        'RPAMapForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "RPAMapForm"
        Me.Size = New System.Drawing.Size(809, 556)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.RPABoundaryList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents MapPanel As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents RPABoundaryList As BrightIdeasSoftware.ObjectListView
    Friend WithEvents RPAFieldRef As BrightIdeasSoftware.OLVColumn
    Friend WithEvents FieldArea As BrightIdeasSoftware.OLVColumn
    Friend WithEvents BBFieldName As BrightIdeasSoftware.OLVColumn
    Friend WithEvents BBFieldArea As BrightIdeasSoftware.OLVColumn
    Friend WithEvents Import As BrightIdeasSoftware.OLVColumn
    Friend WithEvents ImportImageList As System.Windows.Forms.ImageList
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents InfoToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents errorPanel As System.Windows.Forms.Panel
    Friend WithEvents Description As BrightIdeasSoftware.OLVColumn
    Friend WithEvents WorkingBoundaryRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents FieldBoundaryRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ImportAsLabel As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MapTypeLabel As System.Windows.Forms.Label
End Class
