Partial Class MainView
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim MapMainForm1 As SolriNo.MapMainForm = New SolriNo.MapMainForm()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainView))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.CustomerView = New SolriNo.CustomerView()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tabMap = New System.Windows.Forms.TabPage()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.MapTablePanel = New SolriNo.MapTablePanel()
        Me.JobGrid = New System.Windows.Forms.DataGridView()
        Me.toolJob = New System.Windows.Forms.ToolStrip()
        Me.MultiSelectButton = New System.Windows.Forms.ToolStripSplitButton()
        Me.DeleteSelectedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportSelectedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransferSelectedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.JobsByFieldOpButton = New System.Windows.Forms.ToolStripButton()
        Me.CreateNewButton = New System.Windows.Forms.ToolStripSplitButton()
        Me.SamplePlanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoneMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConductivityMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolJobZoomLayer = New System.Windows.Forms.ToolStripButton()
        Me.toolJobPrintReport = New System.Windows.Forms.ToolStripButton()
        Me.toolJobCreateOffsetBoundary = New System.Windows.Forms.ToolStripButton()
        Me.tabFieldRecords = New System.Windows.Forms.TabPage()
        Me.RecordingLayout = New SolriNo.RecordingLayout()
        Me.tabDataExchange = New System.Windows.Forms.TabPage()
        Me.DataExchangeLayout = New SolriNo.DataExchangeLayout()
        Me.tabReports = New System.Windows.Forms.TabPage()
        Me.ReportLayout = New SolriNo.ReportLayout()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.miniToolStrip = New System.Windows.Forms.ToolStrip()
        Me.MapViewContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MapViewMenuShowFieldNames = New System.Windows.Forms.ToolStripMenuItem()
        Me.MapViewMenuShowWorkingBoundaries = New System.Windows.Forms.ToolStripMenuItem()
        Me.MapViewMenuShowFieldBoundaries = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.tabMap.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.JobGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.toolJob.SuspendLayout()
        Me.tabFieldRecords.SuspendLayout()
        Me.tabDataExchange.SuspendLayout()
        Me.tabReports.SuspendLayout()
        Me.MapViewContextMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.CustomerView)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.tabMain)
        Me.SplitContainer1.Size = New System.Drawing.Size(1021, 592)
        Me.SplitContainer1.SplitterDistance = 219
        Me.SplitContainer1.TabIndex = 3
        '
        'CustomerView
        '
        Me.CustomerView.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CustomerView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CustomerView.Location = New System.Drawing.Point(0, 0)
        Me.CustomerView.Name = "CustomerView"
        Me.CustomerView.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.CustomerView.Size = New System.Drawing.Size(219, 592)
        Me.CustomerView.TabIndex = 1
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabMap)
        Me.tabMain.Controls.Add(Me.tabFieldRecords)
        Me.tabMain.Controls.Add(Me.tabDataExchange)
        Me.tabMain.Controls.Add(Me.tabReports)
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabMain.ItemSize = New System.Drawing.Size(120, 40)
        Me.tabMain.Location = New System.Drawing.Point(0, 0)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(798, 592)
        Me.tabMain.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tabMain.TabIndex = 0
        '
        'tabMap
        '
        Me.tabMap.Controls.Add(Me.SplitContainer3)
        Me.tabMap.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabMap.Location = New System.Drawing.Point(4, 44)
        Me.tabMap.Name = "tabMap"
        Me.tabMap.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMap.Size = New System.Drawing.Size(790, 544)
        Me.tabMap.TabIndex = 0
        Me.tabMap.Text = "Mapping"
        Me.tabMap.UseVisualStyleBackColor = True
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.MapTablePanel)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer3.Panel2.Controls.Add(Me.JobGrid)
        Me.SplitContainer3.Panel2.Controls.Add(Me.toolJob)
        Me.SplitContainer3.Size = New System.Drawing.Size(784, 538)
        Me.SplitContainer3.SplitterDistance = 352
        Me.SplitContainer3.TabIndex = 0
        '
        'MapTablePanel
        '
        Me.MapTablePanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MapTablePanel.Location = New System.Drawing.Point(0, 0)
        Me.MapTablePanel.MainMapDisplay = MapMainForm1
        Me.MapTablePanel.Margin = New System.Windows.Forms.Padding(4)
        Me.MapTablePanel.Name = "MapTablePanel"
        Me.MapTablePanel.Size = New System.Drawing.Size(784, 352)
        Me.MapTablePanel.TabIndex = 0
        '
        'JobGrid
        '
        Me.JobGrid.AllowUserToAddRows = False
        Me.JobGrid.AllowUserToDeleteRows = False
        Me.JobGrid.AllowUserToResizeRows = False
        Me.JobGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JobGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.JobGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.JobGrid.DefaultCellStyle = DataGridViewCellStyle4
        Me.JobGrid.Location = New System.Drawing.Point(0, 71)
        Me.JobGrid.Name = "JobGrid"
        Me.JobGrid.ReadOnly = True
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.JobGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.JobGrid.RowHeadersVisible = False
        Me.JobGrid.Size = New System.Drawing.Size(784, 100)
        Me.JobGrid.TabIndex = 1
        '
        'toolJob
        '
        Me.toolJob.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.toolJob.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MultiSelectButton, Me.ToolStripSeparator5, Me.JobsByFieldOpButton, Me.CreateNewButton, Me.toolJobZoomLayer, Me.toolJobPrintReport, Me.toolJobCreateOffsetBoundary})
        Me.toolJob.Location = New System.Drawing.Point(0, 0)
        Me.toolJob.Name = "toolJob"
        Me.toolJob.Size = New System.Drawing.Size(784, 27)
        Me.toolJob.TabIndex = 5
        Me.toolJob.Text = "ToolStrip1"
        '
        'MultiSelectButton
        '
        Me.MultiSelectButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteSelectedToolStripMenuItem, Me.ExportSelectedToolStripMenuItem, Me.TransferSelectedToolStripMenuItem})
        Me.MultiSelectButton.Enabled = False
        Me.MultiSelectButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MultiSelectButton.Name = "MultiSelectButton"
        Me.MultiSelectButton.Size = New System.Drawing.Size(89, 24)
        Me.MultiSelectButton.Text = "Bulk Actions"
        '
        'DeleteSelectedToolStripMenuItem
        '
        Me.DeleteSelectedToolStripMenuItem.Enabled = False
        Me.DeleteSelectedToolStripMenuItem.Image = My.Resources.Resources.jobgrid_delete
        Me.DeleteSelectedToolStripMenuItem.Name = "DeleteSelectedToolStripMenuItem"
        Me.DeleteSelectedToolStripMenuItem.Size = New System.Drawing.Size(167, 26)
        Me.DeleteSelectedToolStripMenuItem.Text = "Delete Selected"
        '
        'ExportSelectedToolStripMenuItem
        '
        Me.ExportSelectedToolStripMenuItem.Enabled = False
        Me.ExportSelectedToolStripMenuItem.Image = My.Resources.Resources.jobgrid_export
        Me.ExportSelectedToolStripMenuItem.Name = "ExportSelectedToolStripMenuItem"
        Me.ExportSelectedToolStripMenuItem.Size = New System.Drawing.Size(167, 26)
        Me.ExportSelectedToolStripMenuItem.Text = "Export Selected"
        '
        'TransferSelectedToolStripMenuItem
        '
        Me.TransferSelectedToolStripMenuItem.Enabled = False
        Me.TransferSelectedToolStripMenuItem.Image = My.Resources.Resources.move_right
        Me.TransferSelectedToolStripMenuItem.Name = "TransferSelectedToolStripMenuItem"
        Me.TransferSelectedToolStripMenuItem.Size = New System.Drawing.Size(167, 26)
        Me.TransferSelectedToolStripMenuItem.Text = "Transfer Selected"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 27)
        '
        'JobsByFieldOpButton
        '
        Me.JobsByFieldOpButton.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.JobsByFieldOpButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.JobsByFieldOpButton.Image = My.Resources.Resources.jobgrid_sync
        Me.JobsByFieldOpButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.JobsByFieldOpButton.Name = "JobsByFieldOpButton"
        Me.JobsByFieldOpButton.Size = New System.Drawing.Size(148, 24)
        Me.JobsByFieldOpButton.Text = "Jobs by Field Operator"
        '
        'toolJobZoomLayer
        '
        Me.toolJobZoomLayer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.toolJobZoomLayer.Name = "toolJobZoomLayer"
        Me.toolJobZoomLayer.Size = New System.Drawing.Size(80, 24)
        Me.toolJobZoomLayer.Text = "Zoom Layer"
        '
        'toolJobPrintReport
        '
        Me.toolJobPrintReport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.toolJobPrintReport.Name = "toolJobPrintReport"
        Me.toolJobPrintReport.Size = New System.Drawing.Size(94, 24)
        Me.toolJobPrintReport.Text = "Print Report"
        '
        'toolJobCreateOffsetBoundary
        '
        Me.toolJobCreateOffsetBoundary.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.toolJobCreateOffsetBoundary.Name = "toolJobCreateOffsetBoundary"
        Me.toolJobCreateOffsetBoundary.Size = New System.Drawing.Size(164, 24)
        Me.toolJobCreateOffsetBoundary.Text = "Create Offset Boundary"
        '
        'CreateNewButton
        '
        Me.CreateNewButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SamplePlanToolStripMenuItem, Me.ZoneMapToolStripMenuItem, Me.ConductivityMapToolStripMenuItem})
        Me.CreateNewButton.Enabled = False
        Me.CreateNewButton.Image = My.Resources.Resources.Add
        Me.CreateNewButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CreateNewButton.Name = "CreateNewButton"
        Me.CreateNewButton.Size = New System.Drawing.Size(104, 24)
        Me.CreateNewButton.Text = "Create New"
        '
        'SamplePlanToolStripMenuItem
        '
        Me.SamplePlanToolStripMenuItem.Name = "SamplePlanToolStripMenuItem"
        Me.SamplePlanToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.SamplePlanToolStripMenuItem.Text = "Sample Plan"
        '
        'ZoneMapToolStripMenuItem
        '
        Me.ZoneMapToolStripMenuItem.Name = "ZoneMapToolStripMenuItem"
        Me.ZoneMapToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.ZoneMapToolStripMenuItem.Text = "Zone Map"
        '
        'ConductivityMapToolStripMenuItem
        '
        Me.ConductivityMapToolStripMenuItem.Name = "ConductivityMapToolStripMenuItem"
        Me.ConductivityMapToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.ConductivityMapToolStripMenuItem.Text = "Conductivity Map"
        '
        'tabFieldRecords
        '
        Me.tabFieldRecords.Controls.Add(Me.RecordingLayout)
        Me.tabFieldRecords.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabFieldRecords.Location = New System.Drawing.Point(4, 44)
        Me.tabFieldRecords.Name = "tabFieldRecords"
        Me.tabFieldRecords.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFieldRecords.Size = New System.Drawing.Size(790, 544)
        Me.tabFieldRecords.TabIndex = 1
        Me.tabFieldRecords.Text = "Field Records"
        Me.tabFieldRecords.UseVisualStyleBackColor = True
        '
        'RecordingLayout
        '
        Me.RecordingLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RecordingLayout.Location = New System.Drawing.Point(3, 3)
        Me.RecordingLayout.Margin = New System.Windows.Forms.Padding(0)
        Me.RecordingLayout.Name = "RecordingLayout"
        Me.RecordingLayout.Size = New System.Drawing.Size(784, 538)
        Me.RecordingLayout.TabIndex = 0
        '
        'tabDataExchange
        '
        Me.tabDataExchange.Controls.Add(Me.DataExchangeLayout)
        Me.tabDataExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabDataExchange.Location = New System.Drawing.Point(4, 44)
        Me.tabDataExchange.Name = "tabDataExchange"
        Me.tabDataExchange.Size = New System.Drawing.Size(790, 544)
        Me.tabDataExchange.TabIndex = 3
        Me.tabDataExchange.Text = "Data Exchange"
        Me.tabDataExchange.UseVisualStyleBackColor = True
        '
        'DataExchangeLayout
        '
        Me.DataExchangeLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataExchangeLayout.Location = New System.Drawing.Point(0, 0)
        Me.DataExchangeLayout.Name = "DataExchangeLayout"
        Me.DataExchangeLayout.Size = New System.Drawing.Size(790, 544)
        Me.DataExchangeLayout.TabIndex = 0
        '
        'tabReports
        '
        Me.tabReports.Controls.Add(Me.ReportLayout)
        Me.tabReports.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabReports.Location = New System.Drawing.Point(4, 44)
        Me.tabReports.Name = "tabReports"
        Me.tabReports.Size = New System.Drawing.Size(790, 544)
        Me.tabReports.TabIndex = 4
        Me.tabReports.Text = "Reports"
        Me.tabReports.UseVisualStyleBackColor = True
        '
        'ReportLayout
        '
        Me.ReportLayout.BackColor = System.Drawing.Color.AliceBlue
        Me.ReportLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReportLayout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReportLayout.Location = New System.Drawing.Point(0, 0)
        Me.ReportLayout.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportLayout.Name = "ReportLayout"
        Me.ReportLayout.Size = New System.Drawing.Size(790, 544)
        Me.ReportLayout.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "customer.bmp")
        Me.ImageList1.Images.SetKeyName(1, "fh.bmp")
        Me.ImageList1.Images.SetKeyName(2, "fn.bmp")
        Me.ImageList1.Images.SetKeyName(3, "customer-sync.bmp")
        Me.ImageList1.Images.SetKeyName(4, "fh-sync.bmp")
        Me.ImageList1.Images.SetKeyName(5, "fn-sync.bmp")
        '
        'miniToolStrip
        '
        Me.miniToolStrip.AccessibleName = "New item selection"
        Me.miniToolStrip.AccessibleRole = System.Windows.Forms.AccessibleRole.ButtonDropDown
        Me.miniToolStrip.AutoSize = False
        Me.miniToolStrip.CanOverflow = False
        Me.miniToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.miniToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.miniToolStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.miniToolStrip.Location = New System.Drawing.Point(33, 4)
        Me.miniToolStrip.Name = "miniToolStrip"
        Me.miniToolStrip.Size = New System.Drawing.Size(219, 27)
        Me.miniToolStrip.TabIndex = 1
        '
        'MapViewContextMenu
        '
        Me.MapViewContextMenu.BackColor = System.Drawing.SystemColors.Control
        Me.MapViewContextMenu.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.MapViewContextMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MapViewContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MapViewMenuShowFieldNames, Me.MapViewMenuShowWorkingBoundaries, Me.MapViewMenuShowFieldBoundaries})
        Me.MapViewContextMenu.Name = "ctxCustomer"
        Me.MapViewContextMenu.Size = New System.Drawing.Size(248, 88)
        '
        'MapViewMenuShowFieldNames
        '
        Me.MapViewMenuShowFieldNames.Checked = True
        Me.MapViewMenuShowFieldNames.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MapViewMenuShowFieldNames.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.MapViewMenuShowFieldNames.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.MapViewMenuShowFieldNames.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MapViewMenuShowFieldNames.Name = "MapViewMenuShowFieldNames"
        Me.MapViewMenuShowFieldNames.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.MapViewMenuShowFieldNames.Size = New System.Drawing.Size(247, 28)
        Me.MapViewMenuShowFieldNames.Text = "Show Field Names"
        '
        'MapViewMenuShowWorkingBoundaries
        '
        Me.MapViewMenuShowWorkingBoundaries.Checked = True
        Me.MapViewMenuShowWorkingBoundaries.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MapViewMenuShowWorkingBoundaries.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.MapViewMenuShowWorkingBoundaries.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MapViewMenuShowWorkingBoundaries.Name = "MapViewMenuShowWorkingBoundaries"
        Me.MapViewMenuShowWorkingBoundaries.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.MapViewMenuShowWorkingBoundaries.Size = New System.Drawing.Size(247, 28)
        Me.MapViewMenuShowWorkingBoundaries.Text = "Display working boundaries"
        '
        'MapViewMenuShowFieldBoundaries
        '
        Me.MapViewMenuShowFieldBoundaries.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.MapViewMenuShowFieldBoundaries.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MapViewMenuShowFieldBoundaries.Name = "MapViewMenuShowFieldBoundaries"
        Me.MapViewMenuShowFieldBoundaries.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.MapViewMenuShowFieldBoundaries.Size = New System.Drawing.Size(247, 28)
        Me.MapViewMenuShowFieldBoundaries.Text = "Display field boundaries"
        '
        'MainView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "MainView"
        Me.Size = New System.Drawing.Size(1021, 592)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.tabMain.ResumeLayout(False)
        Me.tabMap.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.Panel2.PerformLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        CType(Me.JobGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.toolJob.ResumeLayout(False)
        Me.toolJob.PerformLayout()
        Me.tabFieldRecords.ResumeLayout(False)
        Me.tabDataExchange.ResumeLayout(False)
        Me.tabReports.ResumeLayout(False)
        Me.MapViewContextMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>Main Spilit Container</summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents CustomerView As SolriNo.CustomerView
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabMap As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Container splitting the data grid and the rest from the map.
    ''' </summary>
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents JobGrid As System.Windows.Forms.DataGridView
    Friend WithEvents tabFieldRecords As System.Windows.Forms.TabPage
    Friend WithEvents RecordingLayout As SolriNo.RecordingLayout
    Friend WithEvents tabDataExchange As System.Windows.Forms.TabPage
    Friend WithEvents DataExchangeLayout As SolriNo.DataExchangeLayout
    Friend WithEvents toolJobZoomLayer As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolJobPrintReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolJobCreateOffsetBoundary As System.Windows.Forms.ToolStripButton
    Friend WithEvents tabReports As System.Windows.Forms.TabPage
End Class
