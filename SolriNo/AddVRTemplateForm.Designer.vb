<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AddVRTemplateForm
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.MainLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.TemplateNameGroupBox = New System.Windows.Forms.GroupBox()
        Me.TemplateNameInput = New System.Windows.Forms.TextBox()
        Me.TargetPHGroupBox = New System.Windows.Forms.GroupBox()
        Me.TargetPHNumeric = New System.Windows.Forms.NumericUpDown()
        Me.LimeInputGroupBox = New System.Windows.Forms.GroupBox()
        Me.LimeInputDropDown = New System.Windows.Forms.ComboBox()
        Me.BandLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.MaxLimeGroupBox = New System.Windows.Forms.GroupBox()
        Me.MaxLimeRateNumeric = New System.Windows.Forms.NumericUpDown()
        Me.phDataGrid = New System.Windows.Forms.DataGridView()
        Me.pHValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Rate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Range = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Colour = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UpdateButton = New System.Windows.Forms.Button()
        Me.NumberOfBands = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ShowRangeCheckBox = New System.Windows.Forms.CheckBox()
        Me.MainLayoutPanel.SuspendLayout()
        Me.TemplateNameGroupBox.SuspendLayout()
        Me.TargetPHGroupBox.SuspendLayout()
        CType(Me.TargetPHNumeric, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LimeInputGroupBox.SuspendLayout()
        Me.BandLayoutPanel.SuspendLayout()
        Me.MaxLimeGroupBox.SuspendLayout()
        CType(Me.MaxLimeRateNumeric, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.phDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumberOfBands, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainLayoutPanel
        '
        Me.MainLayoutPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainLayoutPanel.ColumnCount = 3
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.MainLayoutPanel.Controls.Add(Me.TemplateNameGroupBox, 0, 0)
        Me.MainLayoutPanel.Controls.Add(Me.TargetPHGroupBox, 1, 0)
        Me.MainLayoutPanel.Controls.Add(Me.LimeInputGroupBox, 2, 0)
        Me.MainLayoutPanel.Location = New System.Drawing.Point(3, 3)
        Me.MainLayoutPanel.Name = "MainLayoutPanel"
        Me.MainLayoutPanel.RowCount = 2
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.MainLayoutPanel.Size = New System.Drawing.Size(1499, 119)
        Me.MainLayoutPanel.TabIndex = 2
        '
        'TemplateNameGroupBox
        '
        Me.TemplateNameGroupBox.Controls.Add(Me.TemplateNameInput)
        Me.TemplateNameGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TemplateNameGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TemplateNameGroupBox.Location = New System.Drawing.Point(5, 5)
        Me.TemplateNameGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.TemplateNameGroupBox.Name = "TemplateNameGroupBox"
        Me.TemplateNameGroupBox.Size = New System.Drawing.Size(589, 55)
        Me.TemplateNameGroupBox.TabIndex = 1
        Me.TemplateNameGroupBox.TabStop = False
        Me.TemplateNameGroupBox.Text = "Template Name*"
        '
        'TemplateNameInput
        '
        Me.TemplateNameInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TemplateNameInput.Location = New System.Drawing.Point(3, 22)
        Me.TemplateNameInput.Name = "TemplateNameInput"
        Me.TemplateNameInput.Size = New System.Drawing.Size(583, 26)
        Me.TemplateNameInput.TabIndex = 0
        '
        'TargetPHGroupBox
        '
        Me.TargetPHGroupBox.Controls.Add(Me.TargetPHNumeric)
        Me.TargetPHGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TargetPHGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TargetPHGroupBox.Location = New System.Drawing.Point(604, 5)
        Me.TargetPHGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.TargetPHGroupBox.Name = "TargetPHGroupBox"
        Me.TargetPHGroupBox.Size = New System.Drawing.Size(289, 55)
        Me.TargetPHGroupBox.TabIndex = 2
        Me.TargetPHGroupBox.TabStop = False
        Me.TargetPHGroupBox.Text = "Target pH*"
        '
        'TargetPHNumeric
        '
        Me.TargetPHNumeric.DecimalPlaces = 2
        Me.TargetPHNumeric.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TargetPHNumeric.Location = New System.Drawing.Point(3, 22)
        Me.TargetPHNumeric.Maximum = New Decimal(New Integer() {14, 0, 0, 0})
        Me.TargetPHNumeric.Name = "TargetPHNumeric"
        Me.TargetPHNumeric.Size = New System.Drawing.Size(283, 26)
        Me.TargetPHNumeric.TabIndex = 1
        Me.TargetPHNumeric.Value = New Decimal(New Integer() {65, 0, 0, 65536})
        '
        'LimeInputGroupBox
        '
        Me.LimeInputGroupBox.Controls.Add(Me.LimeInputDropDown)
        Me.LimeInputGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LimeInputGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LimeInputGroupBox.Location = New System.Drawing.Point(903, 5)
        Me.LimeInputGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.LimeInputGroupBox.Name = "LimeInputGroupBox"
        Me.LimeInputGroupBox.Size = New System.Drawing.Size(591, 55)
        Me.LimeInputGroupBox.TabIndex = 3
        Me.LimeInputGroupBox.TabStop = False
        Me.LimeInputGroupBox.Text = "Lime Input*"
        '
        'LimeInputDropDown
        '
        Me.LimeInputDropDown.BackColor = System.Drawing.SystemColors.Window
        Me.LimeInputDropDown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LimeInputDropDown.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LimeInputDropDown.FormattingEnabled = True
        Me.LimeInputDropDown.Location = New System.Drawing.Point(3, 22)
        Me.LimeInputDropDown.Name = "LimeInputDropDown"
        Me.LimeInputDropDown.Size = New System.Drawing.Size(585, 28)
        Me.LimeInputDropDown.TabIndex = 1
        '
        'BandLayoutPanel
        '
        Me.BandLayoutPanel.ColumnCount = 1
        Me.BandLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BandLayoutPanel.Controls.Add(Me.MaxLimeGroupBox, 0, 2)
        Me.BandLayoutPanel.Controls.Add(Me.phDataGrid, 0, 0)
        Me.BandLayoutPanel.Location = New System.Drawing.Point(11, 226)
        Me.BandLayoutPanel.Name = "BandLayoutPanel"
        Me.BandLayoutPanel.RowCount = 4
        Me.BandLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BandLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.BandLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 64.0!))
        Me.BandLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.BandLayoutPanel.Size = New System.Drawing.Size(576, 558)
        Me.BandLayoutPanel.TabIndex = 14
        '
        'MaxLimeGroupBox
        '
        Me.MaxLimeGroupBox.Controls.Add(Me.MaxLimeRateNumeric)
        Me.MaxLimeGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MaxLimeGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaxLimeGroupBox.Location = New System.Drawing.Point(5, 447)
        Me.MaxLimeGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.MaxLimeGroupBox.Name = "MaxLimeGroupBox"
        Me.MaxLimeGroupBox.Size = New System.Drawing.Size(566, 54)
        Me.MaxLimeGroupBox.TabIndex = 6
        Me.MaxLimeGroupBox.TabStop = False
        Me.MaxLimeGroupBox.Text = "Max Lime Rate for single application"
        '
        'MaxLimeRateNumeric
        '
        Me.MaxLimeRateNumeric.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MaxLimeRateNumeric.Location = New System.Drawing.Point(3, 22)
        Me.MaxLimeRateNumeric.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.MaxLimeRateNumeric.Name = "MaxLimeRateNumeric"
        Me.MaxLimeRateNumeric.Size = New System.Drawing.Size(560, 26)
        Me.MaxLimeRateNumeric.TabIndex = 0
        Me.MaxLimeRateNumeric.Value = New Decimal(New Integer() {7500, 0, 0, 0})
        '
        'phDataGrid
        '
        Me.phDataGrid.AllowUserToAddRows = False
        Me.phDataGrid.AllowUserToDeleteRows = False
        Me.phDataGrid.AllowUserToResizeColumns = False
        Me.phDataGrid.AllowUserToResizeRows = False
        Me.phDataGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.phDataGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.phDataGrid.BackgroundColor = System.Drawing.Color.AliceBlue
        Me.phDataGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.phDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.phDataGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.pHValue, Me.Rate, Me.Range, Me.Colour})
        Me.phDataGrid.Cursor = System.Windows.Forms.Cursors.IBeam
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.phDataGrid.DefaultCellStyle = DataGridViewCellStyle1
        Me.phDataGrid.Location = New System.Drawing.Point(3, 3)
        Me.phDataGrid.MultiSelect = False
        Me.phDataGrid.Name = "phDataGrid"
        Me.phDataGrid.RowHeadersVisible = False
        Me.phDataGrid.RowHeadersWidth = 82
        Me.phDataGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.phDataGrid.Size = New System.Drawing.Size(570, 396)
        Me.phDataGrid.TabIndex = 5
        '
        'pHValue
        '
        Me.pHValue.DataPropertyName = "PhValue"
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        Me.pHValue.DefaultCellStyle = DataGridViewCellStyle2
        Me.pHValue.HeaderText = "pH Value"
        Me.pHValue.MinimumWidth = 10
        Me.pHValue.Name = "pHValue"
        Me.pHValue.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.pHValue.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Rate
        '
        Me.Rate.DataPropertyName = "Rate"
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        Me.Rate.DefaultCellStyle = DataGridViewCellStyle3
        Me.Rate.HeaderText = "Rate (kg/ha)"
        Me.Rate.MinimumWidth = 10
        Me.Rate.Name = "Rate"
        Me.Rate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Rate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Range
        '
        Me.Range.DataPropertyName = "Range"
        Me.Range.HeaderText = "Range"
        Me.Range.MinimumWidth = 10
        Me.Range.Name = "Range"
        Me.Range.ReadOnly = True
        Me.Range.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Range.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Range.Visible = False
        '
        'Colour
        '
        Me.Colour.DataPropertyName = "Colour"
        Me.Colour.HeaderText = "Rate Colour"
        Me.Colour.MinimumWidth = 10
        Me.Colour.Name = "Colour"
        Me.Colour.ReadOnly = True
        Me.Colour.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Colour.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'UpdateButton
        '
        Me.UpdateButton.Location = New System.Drawing.Point(198, 171)
        Me.UpdateButton.Name = "UpdateButton"
        Me.UpdateButton.Size = New System.Drawing.Size(75, 23)
        Me.UpdateButton.TabIndex = 12
        Me.UpdateButton.Text = "Update"
        Me.UpdateButton.UseVisualStyleBackColor = True
        '
        'NumberOfBands
        '
        Me.NumberOfBands.Location = New System.Drawing.Point(125, 171)
        Me.NumberOfBands.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.NumberOfBands.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.NumberOfBands.Name = "NumberOfBands"
        Me.NumberOfBands.Size = New System.Drawing.Size(67, 20)
        Me.NumberOfBands.TabIndex = 11
        Me.NumberOfBands.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 171)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(111, 16)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Number of bands"
        Me.Label3.UseMnemonic = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(7, 117)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(222, 20)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Application Rate Bandings"
        Me.Label2.UseMnemonic = False
        '
        'ShowRangeCheckBox
        '
        Me.ShowRangeCheckBox.AutoSize = True
        Me.ShowRangeCheckBox.Location = New System.Drawing.Point(14, 203)
        Me.ShowRangeCheckBox.Name = "ShowRangeCheckBox"
        Me.ShowRangeCheckBox.Size = New System.Drawing.Size(88, 17)
        Me.ShowRangeCheckBox.TabIndex = 15
        Me.ShowRangeCheckBox.Text = "Show Range"
        Me.ShowRangeCheckBox.UseVisualStyleBackColor = True
        '
        'AddVRTemplateForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ShowRangeCheckBox)
        Me.Controls.Add(Me.BandLayoutPanel)
        Me.Controls.Add(Me.UpdateButton)
        Me.Controls.Add(Me.NumberOfBands)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.MainLayoutPanel)
        Me.Name = "AddVRTemplateForm"
        Me.Size = New System.Drawing.Size(1505, 812)
        Me.MainLayoutPanel.ResumeLayout(False)
        Me.TemplateNameGroupBox.ResumeLayout(False)
        Me.TemplateNameGroupBox.PerformLayout()
        Me.TargetPHGroupBox.ResumeLayout(False)
        CType(Me.TargetPHNumeric, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LimeInputGroupBox.ResumeLayout(False)
        Me.BandLayoutPanel.ResumeLayout(False)
        Me.MaxLimeGroupBox.ResumeLayout(False)
        CType(Me.MaxLimeRateNumeric, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.phDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumberOfBands, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MainLayoutPanel As TableLayoutPanel
    Friend WithEvents TemplateNameGroupBox As GroupBox
    Friend WithEvents TemplateNameInput As TextBox
    Friend WithEvents TargetPHGroupBox As GroupBox
    Friend WithEvents LimeInputGroupBox As GroupBox
    Friend WithEvents BandLayoutPanel As TableLayoutPanel
    Friend WithEvents phDataGrid As DataGridView
    Friend WithEvents UpdateButton As Button
    Friend WithEvents NumberOfBands As NumericUpDown
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents ShowRangeCheckBox As CheckBox
    Friend WithEvents MaxLimeGroupBox As GroupBox
    Friend WithEvents MaxLimeRateNumeric As NumericUpDown
    Friend WithEvents TargetPHNumeric As NumericUpDown
    Friend WithEvents LimeInputDropDown As ComboBox
    Friend WithEvents pHValue As DataGridViewTextBoxColumn
    Friend WithEvents Rate As DataGridViewTextBoxColumn
    Friend WithEvents Range As DataGridViewTextBoxColumn
    Friend WithEvents Colour As DataGridViewTextBoxColumn
End Class
