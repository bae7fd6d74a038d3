<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FertiliserProductFormPartial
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
        mainLayoutPanel = New TableLayoutPanel()
        ProductGroupBox = New GroupBox()
        ProductComboBox = New ComboBox()
        TargetRateGroupBox = New GroupBox()
        TargetRateInput = New TextBox()
        TotalVolumeGroupBox = New GroupBox()
        TotalVolumeInput = New TextBox()
        AddButton = New Button()
        ProductAppliedColumn = New BrightIdeasSoftware.OLVColumn()
        TargetRateColumn = New BrightIdeasSoftware.OLVColumn()
        TotalVolumeColumn = New BrightIdeasSoftware.OLVColumn()
        ActionColumn = New BrightIdeasSoftware.OLVColumn()
        FertiliserProductObjectList = New BrightIdeasSoftware.ObjectListView()
        mainLayoutPanel.SuspendLayout()
        ProductGroupBox.SuspendLayout()
        TargetRateGroupBox.SuspendLayout()
        TotalVolumeGroupBox.SuspendLayout()
        CType(FertiliserProductObjectList, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' mainLayoutPanel
        ' 
        mainLayoutPanel.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        mainLayoutPanel.ColumnCount = 4
        mainLayoutPanel.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 30.30303F))
        mainLayoutPanel.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 30.30303F))
        mainLayoutPanel.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 30.30303F))
        mainLayoutPanel.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 9.090908F))
        mainLayoutPanel.Controls.Add(ProductGroupBox, 0, 0)
        mainLayoutPanel.Controls.Add(TargetRateGroupBox, 1, 0)
        mainLayoutPanel.Controls.Add(TotalVolumeGroupBox, 2, 0)
        mainLayoutPanel.Controls.Add(AddButton, 3, 0)
        mainLayoutPanel.Location = New Point(3, 3)
        mainLayoutPanel.Name = "mainLayoutPanel"
        mainLayoutPanel.RowCount = 2
        mainLayoutPanel.RowStyles.Add(New RowStyle(SizeType.Absolute, 60F))
        mainLayoutPanel.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        mainLayoutPanel.Size = New Size(1639, 83)
        mainLayoutPanel.TabIndex = 0
        ' 
        ' ProductGroupBox
        ' 
        ProductGroupBox.Controls.Add(ProductComboBox)
        ProductGroupBox.Dock = DockStyle.Fill
        ProductGroupBox.Font = New Font("Microsoft Sans Serif", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ProductGroupBox.Location = New Point(3, 3)
        ProductGroupBox.Name = "ProductGroupBox"
        ProductGroupBox.Size = New Size(490, 54)
        ProductGroupBox.TabIndex = 0
        ProductGroupBox.TabStop = False
        ProductGroupBox.Text = "Product Applied*"
        ' 
        ' ProductComboBox
        ' 
        ProductComboBox.Dock = DockStyle.Fill
        ProductComboBox.DropDownStyle = ComboBoxStyle.DropDownList
        ProductComboBox.FormattingEnabled = True
        ProductComboBox.Location = New Point(3, 22)
        ProductComboBox.Name = "ProductComboBox"
        ProductComboBox.Size = New Size(484, 28)
        ProductComboBox.TabIndex = 0
        ' 
        ' TargetRateGroupBox
        ' 
        TargetRateGroupBox.Controls.Add(TargetRateInput)
        TargetRateGroupBox.Dock = DockStyle.Fill
        TargetRateGroupBox.Font = New Font("Microsoft Sans Serif", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        TargetRateGroupBox.Location = New Point(499, 3)
        TargetRateGroupBox.Name = "TargetRateGroupBox"
        TargetRateGroupBox.Size = New Size(490, 54)
        TargetRateGroupBox.TabIndex = 1
        TargetRateGroupBox.TabStop = False
        TargetRateGroupBox.Text = "Target Rate* (kg/ha)"
        ' 
        ' TargetRateInput
        ' 
        TargetRateInput.Dock = DockStyle.Fill
        TargetRateInput.Location = New Point(3, 22)
        TargetRateInput.Name = "TargetRateInput"
        TargetRateInput.Size = New Size(484, 26)
        TargetRateInput.TabIndex = 0
        ' 
        ' TotalVolumeGroupBox
        ' 
        TotalVolumeGroupBox.Controls.Add(TotalVolumeInput)
        TotalVolumeGroupBox.Dock = DockStyle.Fill
        TotalVolumeGroupBox.Font = New Font("Microsoft Sans Serif", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        TotalVolumeGroupBox.Location = New Point(995, 3)
        TotalVolumeGroupBox.Name = "TotalVolumeGroupBox"
        TotalVolumeGroupBox.Size = New Size(490, 54)
        TotalVolumeGroupBox.TabIndex = 2
        TotalVolumeGroupBox.TabStop = False
        TotalVolumeGroupBox.Text = "Total Volume*"
        ' 
        ' TotalVolumeInput
        ' 
        TotalVolumeInput.Dock = DockStyle.Fill
        TotalVolumeInput.Location = New Point(3, 22)
        TotalVolumeInput.Name = "TotalVolumeInput"
        TotalVolumeInput.Size = New Size(484, 26)
        TotalVolumeInput.TabIndex = 0
        ' 
        ' AddButton
        ' 
        AddButton.Dock = DockStyle.Bottom
        AddButton.FlatAppearance.BorderColor = SystemColors.ActiveBorder
        AddButton.FlatAppearance.BorderSize = 2
        AddButton.FlatAppearance.MouseDownBackColor = SystemColors.ControlDark
        AddButton.FlatAppearance.MouseOverBackColor = SystemColors.ControlDarkDark
        AddButton.FlatStyle = FlatStyle.Flat
        AddButton.Location = New Point(1491, 12)
        AddButton.Name = "AddButton"
        AddButton.Size = New Size(145, 45)
        AddButton.TabIndex = 0
        AddButton.Text = "Add"
        AddButton.UseVisualStyleBackColor = True
        ' 
        ' ProductAppliedColumn
        ' 
        ProductAppliedColumn.AspectName = "Product.name"
        ProductAppliedColumn.FillsFreeSpace = True
        ProductAppliedColumn.Groupable = False
        ProductAppliedColumn.Text = "Product"
        ProductAppliedColumn.Width = 118
        ' 
        ' TargetRateColumn
        ' 
        TargetRateColumn.AspectName = "TargetRate"
        TargetRateColumn.FillsFreeSpace = True
        TargetRateColumn.Groupable = False
        TargetRateColumn.Text = "Target Rate kg/ha"
        TargetRateColumn.Width = 155
        ' 
        ' TotalVolumeColumn
        ' 
        TotalVolumeColumn.AspectName = "TotalVolume"
        TotalVolumeColumn.FillsFreeSpace = True
        TotalVolumeColumn.Groupable = False
        TotalVolumeColumn.Text = "Total Volume"
        TotalVolumeColumn.Width = 191
        ' 
        ' ActionColumn
        ' 
        ActionColumn.AspectName = "CanDelete"
        ActionColumn.ButtonSizing = BrightIdeasSoftware.OLVColumn.ButtonSizingMode.CellBounds
        ActionColumn.Groupable = False
        ActionColumn.IsButton = True
        ActionColumn.IsEditable = False
        ActionColumn.Text = ""
        ' 
        ' FertiliserProductObjectList
        ' 
        FertiliserProductObjectList.AllColumns.Add(ProductAppliedColumn)
        FertiliserProductObjectList.AllColumns.Add(TargetRateColumn)
        FertiliserProductObjectList.AllColumns.Add(TotalVolumeColumn)
        FertiliserProductObjectList.AllColumns.Add(ActionColumn)
        FertiliserProductObjectList.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        FertiliserProductObjectList.CellEditUseWholeCell = False
        FertiliserProductObjectList.Columns.AddRange(New ColumnHeader() {ProductAppliedColumn, TargetRateColumn, TotalVolumeColumn, ActionColumn})
        FertiliserProductObjectList.Cursor = Cursors.Default
        FertiliserProductObjectList.EmptyListMsg = "Please add a product"
        FertiliserProductObjectList.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FertiliserProductObjectList.FullRowSelect = True
        FertiliserProductObjectList.HeaderUsesThemes = True
        FertiliserProductObjectList.HideSelection = False
        FertiliserProductObjectList.Location = New Point(2, 92)
        FertiliserProductObjectList.Name = "FertiliserProductObjectList"
        FertiliserProductObjectList.RowHeight = 30
        FertiliserProductObjectList.SelectedBackColor = Color.RoyalBlue
        FertiliserProductObjectList.SelectedForeColor = Color.White
        FertiliserProductObjectList.ShowGroups = False
        FertiliserProductObjectList.Size = New Size(1640, 112)
        FertiliserProductObjectList.TabIndex = 1
        FertiliserProductObjectList.UseCompatibleStateImageBehavior = False
        FertiliserProductObjectList.View = View.Details
        ' 
        ' FertiliserProductFormPartial
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        AutoSize = True
        BackColor = Color.AliceBlue
        Controls.Add(FertiliserProductObjectList)
        Controls.Add(mainLayoutPanel)
        Name = "FertiliserProductFormPartial"
        Size = New Size(1645, 207)
        mainLayoutPanel.ResumeLayout(False)
        ProductGroupBox.ResumeLayout(False)
        TargetRateGroupBox.ResumeLayout(False)
        TargetRateGroupBox.PerformLayout()
        TotalVolumeGroupBox.ResumeLayout(False)
        TotalVolumeGroupBox.PerformLayout()
        CType(FertiliserProductObjectList, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub
    Friend WithEvents mainLayoutPanel As TableLayoutPanel
    Friend WithEvents ProductGroupBox As GroupBox
    Friend WithEvents ProductComboBox As ComboBox
    Friend WithEvents TargetRateGroupBox As GroupBox
    Friend WithEvents TargetRateInput As TextBox
    Friend WithEvents TotalVolumeGroupBox As GroupBox
    Friend WithEvents TotalVolumeInput As TextBox
    Friend WithEvents AddButton As Button
    Friend WithEvents ProductAppliedColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents TargetRateColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents TotalVolumeColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents ActionColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents FertiliserProductObjectList As BrightIdeasSoftware.ObjectListView
End Class
