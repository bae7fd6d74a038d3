<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SprayJobFormPartial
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
        Me.mainLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.ProductGroupBox = New System.Windows.Forms.GroupBox()
        Me.ProductComboBox = New System.Windows.Forms.ComboBox()
        Me.TargetRateGroupBox = New System.Windows.Forms.GroupBox()
        Me.TargetRateInput = New System.Windows.Forms.TextBox()
        Me.TotalAmountGroupBox = New System.Windows.Forms.GroupBox()
        Me.TotalAmountInput = New System.Windows.Forms.TextBox()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.ReasonGroupBox = New System.Windows.Forms.GroupBox()
        Me.ReasonInput = New System.Windows.Forms.TextBox()
        Me.SprayProductObjectList = New BrightIdeasSoftware.ObjectListView()
        Me.ProductAppliedColumn = New BrightIdeasSoftware.OLVColumn()
        Me.TargetRateColumn = New BrightIdeasSoftware.OLVColumn()
        Me.TotalAmountColumn = New BrightIdeasSoftware.OLVColumn()
        Me.ReasonColumn = New BrightIdeasSoftware.OLVColumn()
        Me.ActionColumn = New BrightIdeasSoftware.OLVColumn()
        Me.SprayLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.WaterRateGroupBox = New System.Windows.Forms.GroupBox()
        Me.WaterRateInput = New System.Windows.Forms.TextBox()
        Me.SprayQualityGroupBox = New System.Windows.Forms.GroupBox()
        Me.SprayQualityComboBox = New System.Windows.Forms.ComboBox()
        Me.mainLayoutPanel.SuspendLayout()
        Me.ProductGroupBox.SuspendLayout()
        Me.TargetRateGroupBox.SuspendLayout()
        Me.TotalAmountGroupBox.SuspendLayout()
        Me.ReasonGroupBox.SuspendLayout()
        CType(Me.SprayProductObjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SprayLayoutPanel.SuspendLayout()
        Me.WaterRateGroupBox.SuspendLayout()
        Me.SprayQualityGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'mainLayoutPanel
        '
        Me.mainLayoutPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mainLayoutPanel.ColumnCount = 5
        Me.mainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.0!))
        Me.mainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.0!))
        Me.mainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.0!))
        Me.mainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.0!))
        Me.mainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.0!))
        Me.mainLayoutPanel.Controls.Add(Me.ProductGroupBox, 0, 0)
        Me.mainLayoutPanel.Controls.Add(Me.TargetRateGroupBox, 1, 0)
        Me.mainLayoutPanel.Controls.Add(Me.TotalAmountGroupBox, 2, 0)
        Me.mainLayoutPanel.Controls.Add(Me.AddButton, 4, 0)
        Me.mainLayoutPanel.Controls.Add(Me.ReasonGroupBox, 3, 0)
        Me.mainLayoutPanel.Location = New System.Drawing.Point(3, 93)
        Me.mainLayoutPanel.Name = "mainLayoutPanel"
        Me.mainLayoutPanel.RowCount = 2
        Me.mainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.mainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.mainLayoutPanel.Size = New System.Drawing.Size(1621, 83)
        Me.mainLayoutPanel.TabIndex = 1
        '
        'ProductGroupBox
        '
        Me.ProductGroupBox.Controls.Add(Me.ProductComboBox)
        Me.ProductGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProductGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProductGroupBox.Location = New System.Drawing.Point(3, 3)
        Me.ProductGroupBox.Name = "ProductGroupBox"
        Me.ProductGroupBox.Size = New System.Drawing.Size(350, 54)
        Me.ProductGroupBox.TabIndex = 0
        Me.ProductGroupBox.TabStop = False
        Me.ProductGroupBox.Text = "Product Applied*"
        '
        'ProductComboBox
        '
        Me.ProductComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProductComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ProductComboBox.FormattingEnabled = True
        Me.ProductComboBox.Location = New System.Drawing.Point(3, 22)
        Me.ProductComboBox.Name = "ProductComboBox"
        Me.ProductComboBox.Size = New System.Drawing.Size(344, 28)
        Me.ProductComboBox.TabIndex = 0
        '
        'TargetRateGroupBox
        '
        Me.TargetRateGroupBox.Controls.Add(Me.TargetRateInput)
        Me.TargetRateGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TargetRateGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TargetRateGroupBox.Location = New System.Drawing.Point(359, 3)
        Me.TargetRateGroupBox.Name = "TargetRateGroupBox"
        Me.TargetRateGroupBox.Size = New System.Drawing.Size(350, 54)
        Me.TargetRateGroupBox.TabIndex = 1
        Me.TargetRateGroupBox.TabStop = False
        Me.TargetRateGroupBox.Text = "Target Rate* (kg/ha)"
        '
        'TargetRateInput
        '
        Me.TargetRateInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TargetRateInput.Location = New System.Drawing.Point(3, 22)
        Me.TargetRateInput.Name = "TargetRateInput"
        Me.TargetRateInput.Size = New System.Drawing.Size(344, 26)
        Me.TargetRateInput.TabIndex = 0
        '
        'TotalAmountGroupBox
        '
        Me.TotalAmountGroupBox.Controls.Add(Me.TotalAmountInput)
        Me.TotalAmountGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TotalAmountGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalAmountGroupBox.Location = New System.Drawing.Point(715, 3)
        Me.TotalAmountGroupBox.Name = "TotalAmountGroupBox"
        Me.TotalAmountGroupBox.Size = New System.Drawing.Size(350, 54)
        Me.TotalAmountGroupBox.TabIndex = 2
        Me.TotalAmountGroupBox.TabStop = False
        Me.TotalAmountGroupBox.Text = "Total Amount of Product*"
        '
        'TotalAmountInput
        '
        Me.TotalAmountInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TotalAmountInput.Location = New System.Drawing.Point(3, 22)
        Me.TotalAmountInput.Name = "TotalAmountInput"
        Me.TotalAmountInput.Size = New System.Drawing.Size(344, 26)
        Me.TotalAmountInput.TabIndex = 0
        '
        'AddButton
        '
        Me.AddButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.AddButton.FlatAppearance.BorderColor = System.Drawing.SystemColors.ActiveBorder
        Me.AddButton.FlatAppearance.BorderSize = 2
        Me.AddButton.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ControlDark
        Me.AddButton.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.AddButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AddButton.Location = New System.Drawing.Point(1427, 12)
        Me.AddButton.Name = "AddButton"
        Me.AddButton.Size = New System.Drawing.Size(191, 45)
        Me.AddButton.TabIndex = 0
        Me.AddButton.Text = "Add"
        Me.AddButton.UseVisualStyleBackColor = True
        '
        'ReasonGroupBox
        '
        Me.ReasonGroupBox.Controls.Add(Me.ReasonInput)
        Me.ReasonGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReasonGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReasonGroupBox.Location = New System.Drawing.Point(1071, 3)
        Me.ReasonGroupBox.Name = "ReasonGroupBox"
        Me.ReasonGroupBox.Size = New System.Drawing.Size(350, 54)
        Me.ReasonGroupBox.TabIndex = 3
        Me.ReasonGroupBox.TabStop = False
        Me.ReasonGroupBox.Text = "Reason"
        '
        'ReasonInput
        '
        Me.ReasonInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReasonInput.Location = New System.Drawing.Point(3, 22)
        Me.ReasonInput.Name = "ReasonInput"
        Me.ReasonInput.Size = New System.Drawing.Size(344, 26)
        Me.ReasonInput.TabIndex = 0
        '
        'SprayProductObjectList
        '
        Me.SprayProductObjectList.AllColumns.Add(Me.ProductAppliedColumn)
        Me.SprayProductObjectList.AllColumns.Add(Me.TargetRateColumn)
        Me.SprayProductObjectList.AllColumns.Add(Me.TotalAmountColumn)
        Me.SprayProductObjectList.AllColumns.Add(Me.ReasonColumn)
        Me.SprayProductObjectList.AllColumns.Add(Me.ActionColumn)
        Me.SprayProductObjectList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SprayProductObjectList.CellEditUseWholeCell = False
        Me.SprayProductObjectList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ProductAppliedColumn, Me.TargetRateColumn, Me.TotalAmountColumn, Me.ReasonColumn, Me.ActionColumn})
        Me.SprayProductObjectList.Cursor = System.Windows.Forms.Cursors.Default
        Me.SprayProductObjectList.EmptyListMsg = "Please add a product"
        Me.SprayProductObjectList.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SprayProductObjectList.FullRowSelect = True
        Me.SprayProductObjectList.HeaderUsesThemes = True
        Me.SprayProductObjectList.HideSelection = False
        Me.SprayProductObjectList.Location = New System.Drawing.Point(3, 175)
        Me.SprayProductObjectList.Name = "SprayProductObjectList"
        Me.SprayProductObjectList.RowHeight = 30
        Me.SprayProductObjectList.SelectedBackColor = System.Drawing.Color.RoyalBlue
        Me.SprayProductObjectList.SelectedForeColor = System.Drawing.Color.White
        Me.SprayProductObjectList.ShowGroups = False
        Me.SprayProductObjectList.Size = New System.Drawing.Size(1621, 112)
        Me.SprayProductObjectList.TabIndex = 2
        Me.SprayProductObjectList.UseCompatibleStateImageBehavior = False
        Me.SprayProductObjectList.View = System.Windows.Forms.View.Details
        '
        'ProductAppliedColumn
        '
        Me.ProductAppliedColumn.AspectName = "Product.name"
        Me.ProductAppliedColumn.FillsFreeSpace = True
        Me.ProductAppliedColumn.Groupable = False
        Me.ProductAppliedColumn.Text = "Product Name"
        Me.ProductAppliedColumn.Width = 118
        '
        'TargetRateColumn
        '
        Me.TargetRateColumn.AspectName = "TargetRate"
        Me.TargetRateColumn.FillsFreeSpace = True
        Me.TargetRateColumn.Groupable = False
        Me.TargetRateColumn.Text = "Target Rate kg/ha"
        Me.TargetRateColumn.Width = 155
        '
        'TotalAmountColumn
        '
        Me.TotalAmountColumn.AspectName = "TotalAmount"
        Me.TotalAmountColumn.FillsFreeSpace = True
        Me.TotalAmountColumn.Groupable = False
        Me.TotalAmountColumn.Text = "Total Amount of Product"
        Me.TotalAmountColumn.Width = 191
        '
        'ReasonColumn
        '
        Me.ReasonColumn.AspectName = "Reason"
        Me.ReasonColumn.FillsFreeSpace = True
        Me.ReasonColumn.Text = "Reason"
        '
        'ActionColumn
        '
        Me.ActionColumn.AspectName = "CanDelete"
        Me.ActionColumn.ButtonSizing = BrightIdeasSoftware.OLVColumn.ButtonSizingMode.CellBounds
        Me.ActionColumn.Groupable = False
        Me.ActionColumn.IsButton = True
        Me.ActionColumn.IsEditable = False
        Me.ActionColumn.Text = ""
        '
        'SprayLayoutPanel
        '
        Me.SprayLayoutPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SprayLayoutPanel.ColumnCount = 3
        Me.SprayLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.SprayLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.SprayLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.SprayLayoutPanel.Controls.Add(Me.WaterRateGroupBox, 0, 0)
        Me.SprayLayoutPanel.Controls.Add(Me.SprayQualityGroupBox, 1, 0)
        Me.SprayLayoutPanel.Location = New System.Drawing.Point(3, 3)
        Me.SprayLayoutPanel.Name = "SprayLayoutPanel"
        Me.SprayLayoutPanel.RowCount = 2
        Me.SprayLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.SprayLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.SprayLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.SprayLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.SprayLayoutPanel.Size = New System.Drawing.Size(1621, 84)
        Me.SprayLayoutPanel.TabIndex = 3
        '
        'WaterRateGroupBox
        '
        Me.WaterRateGroupBox.Controls.Add(Me.WaterRateInput)
        Me.WaterRateGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WaterRateGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WaterRateGroupBox.Location = New System.Drawing.Point(3, 3)
        Me.WaterRateGroupBox.Name = "WaterRateGroupBox"
        Me.WaterRateGroupBox.Size = New System.Drawing.Size(534, 54)
        Me.WaterRateGroupBox.TabIndex = 0
        Me.WaterRateGroupBox.TabStop = False
        Me.WaterRateGroupBox.Text = "Water Rate l/ha*"
        '
        'WaterRateInput
        '
        Me.WaterRateInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WaterRateInput.Location = New System.Drawing.Point(3, 22)
        Me.WaterRateInput.Name = "WaterRateInput"
        Me.WaterRateInput.Size = New System.Drawing.Size(528, 26)
        Me.WaterRateInput.TabIndex = 1
        '
        'SprayQualityGroupBox
        '
        Me.SprayQualityGroupBox.Controls.Add(Me.SprayQualityComboBox)
        Me.SprayQualityGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SprayQualityGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SprayQualityGroupBox.Location = New System.Drawing.Point(543, 3)
        Me.SprayQualityGroupBox.Name = "SprayQualityGroupBox"
        Me.SprayQualityGroupBox.Size = New System.Drawing.Size(534, 54)
        Me.SprayQualityGroupBox.TabIndex = 1
        Me.SprayQualityGroupBox.TabStop = False
        Me.SprayQualityGroupBox.Text = "Spray Quality*"
        '
        'SprayQualityComboBox
        '
        Me.SprayQualityComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SprayQualityComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SprayQualityComboBox.FormattingEnabled = True
        Me.SprayQualityComboBox.Location = New System.Drawing.Point(3, 22)
        Me.SprayQualityComboBox.Name = "SprayQualityComboBox"
        Me.SprayQualityComboBox.Size = New System.Drawing.Size(528, 28)
        Me.SprayQualityComboBox.TabIndex = 0
        '
        'SprayJobFormPartial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.Controls.Add(Me.SprayLayoutPanel)
        Me.Controls.Add(Me.SprayProductObjectList)
        Me.Controls.Add(Me.mainLayoutPanel)
        Me.Name = "SprayJobFormPartial"
        Me.Size = New System.Drawing.Size(1627, 290)
        Me.mainLayoutPanel.ResumeLayout(False)
        Me.ProductGroupBox.ResumeLayout(False)
        Me.TargetRateGroupBox.ResumeLayout(False)
        Me.TargetRateGroupBox.PerformLayout()
        Me.TotalAmountGroupBox.ResumeLayout(False)
        Me.TotalAmountGroupBox.PerformLayout()
        Me.ReasonGroupBox.ResumeLayout(False)
        Me.ReasonGroupBox.PerformLayout()
        CType(Me.SprayProductObjectList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SprayLayoutPanel.ResumeLayout(False)
        Me.WaterRateGroupBox.ResumeLayout(False)
        Me.WaterRateGroupBox.PerformLayout()
        Me.SprayQualityGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents mainLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ProductGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ProductComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents TargetRateGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents TargetRateInput As System.Windows.Forms.TextBox
    Friend WithEvents TotalAmountGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents TotalAmountInput As System.Windows.Forms.TextBox
    Friend WithEvents AddButton As System.Windows.Forms.Button
    Friend WithEvents ReasonGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ReasonInput As System.Windows.Forms.TextBox
    Friend WithEvents SprayProductObjectList As BrightIdeasSoftware.ObjectListView
    Friend WithEvents ProductAppliedColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents TargetRateColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents TotalAmountColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents ActionColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents SprayLayoutPanel As TableLayoutPanel
    Friend WithEvents WaterRateGroupBox As GroupBox
    Friend WithEvents WaterRateInput As TextBox
    Friend WithEvents SprayQualityGroupBox As GroupBox
    Friend WithEvents ReasonColumn As BrightIdeasSoftware.OLVColumn
    Friend WithEvents SprayQualityComboBox As ComboBox
End Class
