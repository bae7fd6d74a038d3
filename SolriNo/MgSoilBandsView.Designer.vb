<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MgSoilBandsView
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
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MgSoilBandsView))
        Me.mgDataGrid = New System.Windows.Forms.DataGridView()
        Me.mgMin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mgMax = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mgIndex = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Colour = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.MainLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.ResetButton = New System.Windows.Forms.Button()
        Me.UpdateButton = New System.Windows.Forms.Button()
        Me.NumberOfBands = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        CType(Me.mgDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.MainLayoutPanel.SuspendLayout()
        CType(Me.NumberOfBands, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'mgDataGrid
        '
        Me.mgDataGrid.AllowUserToAddRows = False
        Me.mgDataGrid.AllowUserToDeleteRows = False
        Me.mgDataGrid.AllowUserToResizeColumns = False
        Me.mgDataGrid.AllowUserToResizeRows = False
        Me.mgDataGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.mgDataGrid.BackgroundColor = System.Drawing.Color.AliceBlue
        Me.mgDataGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.mgDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.mgDataGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.mgMin, Me.mgMax, Me.mgIndex, Me.Colour})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.mgDataGrid.DefaultCellStyle = DataGridViewCellStyle6
        Me.mgDataGrid.Location = New System.Drawing.Point(3, 3)
        Me.mgDataGrid.MultiSelect = False
        Me.mgDataGrid.Name = "mgDataGrid"
        Me.mgDataGrid.RowHeadersVisible = False
        Me.mgDataGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.mgDataGrid.Size = New System.Drawing.Size(549, 345)
        Me.mgDataGrid.TabIndex = 5
        '
        'mgMin
        '
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.White
        Me.mgMin.DefaultCellStyle = DataGridViewCellStyle7
        Me.mgMin.HeaderText = "Mg Min value (ppm or mg/l)"
        Me.mgMin.Name = "mgMin"
        Me.mgMin.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.mgMin.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.mgMin.Width = 145
        '
        'mgMax
        '
        Me.mgMax.HeaderText = "Mg Max value (ppm or mg/l)"
        Me.mgMax.Name = "mgMax"
        Me.mgMax.ReadOnly = True
        Me.mgMax.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.mgMax.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.mgMax.Width = 145
        '
        'mgIndex
        '
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.White
        Me.mgIndex.DefaultCellStyle = DataGridViewCellStyle8
        Me.mgIndex.HeaderText = "Mg Index"
        Me.mgIndex.Name = "mgIndex"
        Me.mgIndex.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.mgIndex.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.mgIndex.Width = 127
        '
        'Colour
        '
        Me.Colour.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Colour.HeaderText = "Colour"
        Me.Colour.Name = "Colour"
        Me.Colour.ReadOnly = True
        Me.Colour.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Colour.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.mgDataGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.ColumnHeaderSelect
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel2.AutoSize = True
        Me.Panel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.MainLayoutPanel)
        Me.Panel2.Controls.Add(Me.ResetButton)
        Me.Panel2.Controls.Add(Me.UpdateButton)
        Me.Panel2.Controls.Add(Me.NumberOfBands)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Location = New System.Drawing.Point(3, 30)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(895, 400)
        Me.Panel2.TabIndex = 29
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(304, 172)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'MainLayoutPanel
        '
        Me.MainLayoutPanel.ColumnCount = 1
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MainLayoutPanel.Controls.Add(Me.mgDataGrid, 0, 0)
        Me.MainLayoutPanel.Location = New System.Drawing.Point(337, 13)
        Me.MainLayoutPanel.Name = "MainLayoutPanel"
        Me.MainLayoutPanel.RowCount = 2
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.MainLayoutPanel.Size = New System.Drawing.Size(555, 384)
        Me.MainLayoutPanel.TabIndex = 8
        '
        'ResetButton
        '
        Me.ResetButton.Location = New System.Drawing.Point(197, 217)
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton.Size = New System.Drawing.Size(93, 23)
        Me.ResetButton.TabIndex = 6
        Me.ResetButton.Text = "Reset to Default"
        Me.ResetButton.UseVisualStyleBackColor = True
        '
        'UpdateButton
        '
        Me.UpdateButton.Location = New System.Drawing.Point(215, 188)
        Me.UpdateButton.Name = "UpdateButton"
        Me.UpdateButton.Size = New System.Drawing.Size(75, 23)
        Me.UpdateButton.TabIndex = 5
        Me.UpdateButton.Text = "Update"
        Me.UpdateButton.UseVisualStyleBackColor = True
        '
        'NumberOfBands
        '
        Me.NumberOfBands.Location = New System.Drawing.Point(142, 188)
        Me.NumberOfBands.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.NumberOfBands.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.NumberOfBands.Name = "NumberOfBands"
        Me.NumberOfBands.Size = New System.Drawing.Size(67, 20)
        Me.NumberOfBands.TabIndex = 2
        Me.NumberOfBands.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 188)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(133, 16)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Number of Mg bands"
        Me.Label3.UseMnemonic = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(293, 20)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Magnesium Band & Colour Settings"
        Me.Label2.UseMnemonic = False
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.Label2)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel2)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(901, 433)
        Me.FlowLayoutPanel1.TabIndex = 33
        '
        'MgSoilBandsView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Name = "MgSoilBandsView"
        Me.Size = New System.Drawing.Size(927, 443)
        CType(Me.mgDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.MainLayoutPanel.ResumeLayout(False)
        CType(Me.NumberOfBands, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mgDataGrid As DataGridView
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents MainLayoutPanel As TableLayoutPanel
    Friend WithEvents ResetButton As Button
    Friend WithEvents UpdateButton As Button
    Friend WithEvents NumberOfBands As NumericUpDown
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents mgMin As DataGridViewTextBoxColumn
    Friend WithEvents mgMax As DataGridViewTextBoxColumn
    Friend WithEvents mgIndex As DataGridViewTextBoxColumn
    Friend WithEvents Colour As DataGridViewTextBoxColumn
End Class
