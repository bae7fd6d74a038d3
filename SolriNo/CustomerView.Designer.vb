<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomerView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomerView))
        Me.TreeCustomerList = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.CustomerSearchPanel = New System.Windows.Forms.Panel()
        Me.RefreshButton = New System.Windows.Forms.Button()
        Me.ClearButton = New System.Windows.Forms.Button()
        Me.InputSearchBox = New System.Windows.Forms.TextBox()
        Me.InputSearchButton = New System.Windows.Forms.Button()
        Me.CustomerContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CustomerContextMenuAddFarm = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.CustomerContextMenuEditCustomer = New System.Windows.Forms.ToolStripMenuItem()
        Me.FarmContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.FarmContextMenuAddField = New System.Windows.Forms.ToolStripMenuItem()
        Me.FarmContextMenuImportField = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.FarmContextMenuEditFarm = New System.Windows.Forms.ToolStripMenuItem()
        Me.FieldContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.FieldContextMenuEditField = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator()
        Me.FieldContextMenuDrawBoundary = New System.Windows.Forms.ToolStripMenuItem()
        Me.FieldContextMenuImportBoundary = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.FieldContextMenuViewAddSampleResults = New System.Windows.Forms.ToolStripMenuItem()
        Me.FieldContextMenuCreateSamplePlan = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolCustomer = New System.Windows.Forms.ToolStrip()
        Me.toolCustomerRefresh = New System.Windows.Forms.ToolStripButton()
        Me.CustomerSearchPanel.SuspendLayout()
        Me.CustomerContextMenu.SuspendLayout()
        Me.FarmContextMenu.SuspendLayout()
        Me.FieldContextMenu.SuspendLayout()
        Me.toolCustomer.SuspendLayout()
        Me.SuspendLayout()
        '
        'TreeCustomerList
        '
        Me.TreeCustomerList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeCustomerList.BackColor = System.Drawing.SystemColors.Window
        Me.TreeCustomerList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TreeCustomerList.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawAll
        Me.TreeCustomerList.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeCustomerList.FullRowSelect = True
        Me.TreeCustomerList.ImageIndex = 9
        Me.TreeCustomerList.ImageList = Me.ImageList1
        Me.TreeCustomerList.ItemHeight = 30
        Me.TreeCustomerList.Location = New System.Drawing.Point(3, 42)
        Me.TreeCustomerList.Name = "TreeCustomerList"
        Me.TreeCustomerList.SelectedImageIndex = 9
        Me.TreeCustomerList.ShowLines = False
        Me.TreeCustomerList.Size = New System.Drawing.Size(383, 467)
        Me.TreeCustomerList.TabIndex = 1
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
        Me.ImageList1.Images.SetKeyName(6, "Mediamodifier-Design (17).png")
        Me.ImageList1.Images.SetKeyName(7, "Mediamodifier-Design (16).png")
        Me.ImageList1.Images.SetKeyName(8, "Mediamodifier-Design (18).png")
        Me.ImageList1.Images.SetKeyName(9, "blank.png")
        '
        'CustomerSearchPanel
        '
        Me.CustomerSearchPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomerSearchPanel.BackColor = System.Drawing.Color.White
        Me.CustomerSearchPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomerSearchPanel.Controls.Add(Me.RefreshButton)
        Me.CustomerSearchPanel.Controls.Add(Me.ClearButton)
        Me.CustomerSearchPanel.Controls.Add(Me.InputSearchBox)
        Me.CustomerSearchPanel.Controls.Add(Me.InputSearchButton)
        Me.CustomerSearchPanel.Location = New System.Drawing.Point(3, 3)
        Me.CustomerSearchPanel.Name = "CustomerSearchPanel"
        Me.CustomerSearchPanel.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.CustomerSearchPanel.Size = New System.Drawing.Size(383, 42)
        Me.CustomerSearchPanel.TabIndex = 2
        '
        'RefreshButton
        '
        Me.RefreshButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RefreshButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.RefreshButton.BackColor = System.Drawing.Color.White
        Me.RefreshButton.FlatAppearance.BorderSize = 0
        Me.RefreshButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RefreshButton.Image = My.Resources.Resources.icon_refresh_128
        Me.RefreshButton.Location = New System.Drawing.Point(350, 6)
        Me.RefreshButton.Name = "RefreshButton"
        Me.RefreshButton.Size = New System.Drawing.Size(24, 26)
        Me.RefreshButton.TabIndex = 7
        Me.RefreshButton.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.RefreshButton.UseVisualStyleBackColor = False
        '
        'ClearButton
        '
        Me.ClearButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClearButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClearButton.BackColor = System.Drawing.Color.White
        Me.ClearButton.FlatAppearance.BorderSize = 0
        Me.ClearButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ClearButton.Image = My.Resources.Resources.cross
        Me.ClearButton.Location = New System.Drawing.Point(238, 7)
        Me.ClearButton.Name = "ClearButton"
        Me.ClearButton.Size = New System.Drawing.Size(24, 22)
        Me.ClearButton.TabIndex = 6
        Me.ClearButton.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ClearButton.UseVisualStyleBackColor = False
        '
        'InputSearchBox
        '
        Me.InputSearchBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InputSearchBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputSearchBox.Location = New System.Drawing.Point(5, 6)
        Me.InputSearchBox.Name = "InputSearchBox"
        Me.InputSearchBox.Size = New System.Drawing.Size(258, 26)
        Me.InputSearchBox.TabIndex = 5
        Me.InputSearchBox.Text = "Search for a customer..."
        '
        'InputSearchButton
        '
        Me.InputSearchButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InputSearchButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.InputSearchButton.Location = New System.Drawing.Point(269, 6)
        Me.InputSearchButton.Name = "InputSearchButton"
        Me.InputSearchButton.Size = New System.Drawing.Size(75, 26)
        Me.InputSearchButton.TabIndex = 4
        Me.InputSearchButton.Text = "Search"
        Me.InputSearchButton.UseVisualStyleBackColor = True
        '
        'CustomerContextMenu
        '
        Me.CustomerContextMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.CustomerContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CustomerContextMenuAddFarm, Me.ToolStripMenuItem8, Me.CustomerContextMenuEditCustomer})
        Me.CustomerContextMenu.Name = "ctxCustomer"
        Me.CustomerContextMenu.Size = New System.Drawing.Size(181, 76)
        '
        'CustomerContextMenuAddFarm
        '
        Me.CustomerContextMenuAddFarm.Name = "CustomerContextMenuAddFarm"
        Me.CustomerContextMenuAddFarm.Size = New System.Drawing.Size(180, 22)
        Me.CustomerContextMenuAddFarm.Text = "Add Farm"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(177, 6)
        '
        'CustomerContextMenuEditCustomer
        '
        Me.CustomerContextMenuEditCustomer.Name = "CustomerContextMenuEditCustomer"
        Me.CustomerContextMenuEditCustomer.Size = New System.Drawing.Size(180, 22)
        Me.CustomerContextMenuEditCustomer.Text = "Edit Customer"
        '
        'FarmContextMenu
        '
        Me.FarmContextMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.FarmContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FarmContextMenuAddField, Me.FarmContextMenuImportField, Me.ToolStripMenuItem6, Me.FarmContextMenuEditFarm})
        Me.FarmContextMenu.Name = "ctxFarm"
        Me.FarmContextMenu.Size = New System.Drawing.Size(139, 76)
        '
        'FarmContextMenuAddField
        '
        Me.FarmContextMenuAddField.Name = "FarmContextMenuAddField"
        Me.FarmContextMenuAddField.Size = New System.Drawing.Size(138, 22)
        Me.FarmContextMenuAddField.Text = "Add Field"
        '
        'FarmContextMenuImportField
        '
        Me.FarmContextMenuImportField.Name = "FarmContextMenuImportField"
        Me.FarmContextMenuImportField.Size = New System.Drawing.Size(138, 22)
        Me.FarmContextMenuImportField.Text = "Import Field"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(135, 6)
        '
        'FarmContextMenuEditFarm
        '
        Me.FarmContextMenuEditFarm.Name = "FarmContextMenuEditFarm"
        Me.FarmContextMenuEditFarm.Size = New System.Drawing.Size(138, 22)
        Me.FarmContextMenuEditFarm.Text = "Edit Farm"
        '
        'FieldContextMenu
        '
        Me.FieldContextMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.FieldContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FieldContextMenuEditField, Me.ToolStripMenuItem14, Me.FieldContextMenuDrawBoundary, Me.FieldContextMenuImportBoundary, Me.FieldContextMenuCreateSamplePlan, Me.ToolStripMenuItem11, Me.FieldContextMenuViewAddSampleResults})
        Me.FieldContextMenu.Name = "ctxField"
        Me.FieldContextMenu.Size = New System.Drawing.Size(209, 126)
        '
        'FieldContextMenuEditField
        '
        Me.FieldContextMenuEditField.Name = "FieldContextMenuEditField"
        Me.FieldContextMenuEditField.Size = New System.Drawing.Size(208, 22)
        Me.FieldContextMenuEditField.Text = "Edit Field"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(205, 6)
        '
        'FieldContextMenuDrawBoundary
        '
        Me.FieldContextMenuDrawBoundary.Name = "FieldContextMenuDrawBoundary"
        Me.FieldContextMenuDrawBoundary.Size = New System.Drawing.Size(208, 22)
        Me.FieldContextMenuDrawBoundary.Text = "Draw Boundary"
        '
        'FieldContextMenuImportBoundary
        '
        Me.FieldContextMenuImportBoundary.Name = "FieldContextMenuImportBoundary"
        Me.FieldContextMenuImportBoundary.Size = New System.Drawing.Size(208, 22)
        Me.FieldContextMenuImportBoundary.Text = "Import Boundary"
        '
        'FieldContextMenuCreateSamplePlan
        '
        Me.FieldContextMenuCreateSamplePlan.Name = "FieldContextMenuCreateSamplePlan"
        Me.FieldContextMenuCreateSamplePlan.Size = New System.Drawing.Size(208, 22)
        Me.FieldContextMenuCreateSamplePlan.Text = "Create Sample Plan"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(205, 6)
        '
        'FieldContextMenuViewAddSampleResults
        '
        Me.FieldContextMenuViewAddSampleResults.Name = "FieldContextMenuViewAddSampleResults"
        Me.FieldContextMenuViewAddSampleResults.Size = New System.Drawing.Size(208, 22)
        Me.FieldContextMenuViewAddSampleResults.Text = "View/Add Sample Results"
        '
        'toolCustomer
        '
        Me.toolCustomer.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.toolCustomer.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolCustomer.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolCustomerRefresh})
        Me.toolCustomer.Location = New System.Drawing.Point(0, 512)
        Me.toolCustomer.Name = "toolCustomer"
        Me.toolCustomer.Size = New System.Drawing.Size(389, 25)
        Me.toolCustomer.TabIndex = 3
        Me.toolCustomer.Text = "toolCustomer"
        '
        'toolCustomerRefresh
        '
        Me.toolCustomerRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.toolCustomerRefresh.Name = "toolCustomerRefresh"
        Me.toolCustomerRefresh.Size = New System.Drawing.Size(50, 22)
        Me.toolCustomerRefresh.Text = "Refresh"
        '
        'CustomerView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.CustomerSearchPanel)
        Me.Controls.Add(Me.TreeCustomerList)
        Me.Controls.Add(Me.toolCustomer)
        Me.Name = "CustomerView"
        Me.Size = New System.Drawing.Size(389, 537)
        Me.CustomerSearchPanel.ResumeLayout(False)
        Me.CustomerSearchPanel.PerformLayout()
        Me.CustomerContextMenu.ResumeLayout(False)
        Me.FarmContextMenu.ResumeLayout(False)
        Me.FieldContextMenu.ResumeLayout(False)
        Me.toolCustomer.ResumeLayout(False)
        Me.toolCustomer.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TreeCustomerList As System.Windows.Forms.TreeView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents CustomerSearchPanel As System.Windows.Forms.Panel
    Friend WithEvents CustomerContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CustomerContextMenuAddFarm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CustomerContextMenuEditCustomer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FarmContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents FarmContextMenuAddField As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FarmContextMenuEditFarm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FieldContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents FieldContextMenuDrawBoundary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FieldContextMenuEditField As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FarmContextMenuImportField As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FieldContextMenuImportBoundary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FieldContextMenuViewAddSampleResults As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearButton As System.Windows.Forms.Button
    Friend WithEvents InputSearchBox As System.Windows.Forms.TextBox
    Friend WithEvents InputSearchButton As System.Windows.Forms.Button
    Friend WithEvents RefreshButton As System.Windows.Forms.Button
    Friend WithEvents FieldContextMenuCreateSamplePlan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolCustomer As System.Windows.Forms.ToolStrip
    Friend WithEvents toolCustomerRefresh As System.Windows.Forms.ToolStripButton

End Class
