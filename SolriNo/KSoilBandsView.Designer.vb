<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KSoilBandsView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(KSoilBandsView))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.MainLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.kDataGrid = New System.Windows.Forms.DataGridView()
        Me.kMin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.kMax = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KIndex = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Colour = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ResetButton = New System.Windows.Forms.Button()
        Me.UpdateButton = New System.Windows.Forms.Button()
        Me.NumberOfBands = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel2.SuspendLayout()
        Me.MainLayoutPanel.SuspendLayout()
        CType(Me.kDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumberOfBands, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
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
        Me.Label1.Location = New System.Drawing.Point(1, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(304, 172)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'MainLayoutPanel
        '
        Me.MainLayoutPanel.ColumnCount = 1
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MainLayoutPanel.Controls.Add(Me.kDataGrid, 0, 0)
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
        Me.MainLayoutPanel.Size = New System.Drawing.Size(555, 384)
        Me.MainLayoutPanel.TabIndex = 8
        '
        'kDataGrid
        '
        Me.kDataGrid.AllowUserToAddRows = False
        Me.kDataGrid.AllowUserToDeleteRows = False
        Me.kDataGrid.AllowUserToResizeColumns = False
        Me.kDataGrid.AllowUserToResizeRows = False
        Me.kDataGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.kDataGrid.BackgroundColor = System.Drawing.Color.AliceBlue
        Me.kDataGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.kDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.kDataGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.kMin, Me.kMax, Me.KIndex, Me.Colour})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.kDataGrid.DefaultCellStyle = DataGridViewCellStyle1
        Me.kDataGrid.Location = New System.Drawing.Point(3, 3)
        Me.kDataGrid.MultiSelect = False
        Me.kDataGrid.Name = "kDataGrid"
        Me.kDataGrid.RowHeadersVisible = False
        Me.kDataGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.kDataGrid.Size = New System.Drawing.Size(549, 345)
        Me.kDataGrid.TabIndex = 5
        '
        'kMin
        '
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        Me.kMin.DefaultCellStyle = DataGridViewCellStyle2
        Me.kMin.HeaderText = "K Min value (ppm or mg/l)"
        Me.kMin.Name = "kMin"
        Me.kMin.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.kMin.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.kMin.Width = 140
        '
        'kMax
        '
        Me.kMax.HeaderText = "K Max value (ppm or mg/l)"
        Me.kMax.Name = "kMax"
        Me.kMax.ReadOnly = True
        Me.kMax.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.kMax.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.kMax.Width = 140
        '
        'KIndex
        '
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        Me.KIndex.DefaultCellStyle = DataGridViewCellStyle3
        Me.KIndex.HeaderText = "K Index"
        Me.KIndex.Name = "KIndex"
        Me.KIndex.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.KIndex.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.KIndex.Width = 127
        '
        'Colour
        '
        Me.Colour.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Colour.HeaderText = "Colour"
        Me.Colour.Name = "Colour"
        Me.Colour.ReadOnly = True
        Me.Colour.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Colour.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.kDataGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.ColumnHeaderSelect
        '
        'ResetButton
        '
        Me.ResetButton.Location = New System.Drawing.Point(184, 217)
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton.Size = New System.Drawing.Size(93, 23)
        Me.ResetButton.TabIndex = 6
        Me.ResetButton.Text = "Reset to Default"
        Me.ResetButton.UseVisualStyleBackColor = True
        '
        'UpdateButton
        '
        Me.UpdateButton.Location = New System.Drawing.Point(202, 188)
        Me.UpdateButton.Name = "UpdateButton"
        Me.UpdateButton.Size = New System.Drawing.Size(75, 23)
        Me.UpdateButton.TabIndex = 5
        Me.UpdateButton.Text = "Update"
        Me.UpdateButton.UseVisualStyleBackColor = True
        '
        'NumberOfBands
        '
        Me.NumberOfBands.Location = New System.Drawing.Point(129, 188)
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
        Me.Label3.Location = New System.Drawing.Point(1, 188)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(122, 16)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Number of K bands"
        Me.Label3.UseMnemonic = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(285, 20)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Potassium Band & Colour Settings"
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
        Me.FlowLayoutPanel1.TabIndex = 32
        '
        'KSoilBandsView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Name = "KSoilBandsView"
        Me.Size = New System.Drawing.Size(913, 444)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.MainLayoutPanel.ResumeLayout(False)
        CType(Me.kDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumberOfBands, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MainLayoutPanel As TableLayoutPanel
    Friend WithEvents kDataGrid As DataGridView
    Friend WithEvents ResetButton As Button
    Friend WithEvents UpdateButton As Button
    Friend WithEvents NumberOfBands As NumericUpDown
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents kMin As DataGridViewTextBoxColumn
    Friend WithEvents kMax As DataGridViewTextBoxColumn
    Friend WithEvents KIndex As DataGridViewTextBoxColumn
    Friend WithEvents Colour As DataGridViewTextBoxColumn
End Class
