<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddResults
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.AddResultsLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.CreateContourMapsCheckBox = New System.Windows.Forms.CheckBox()
        Me.CreateVRRecommendationsCheckBox = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.SampleGrid = New System.Windows.Forms.DataGridView()
        Me.VRLimingTemplateGroupBox = New System.Windows.Forms.GroupBox()
        Me.VRLimingTemplateComboBox = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.SamplePlanGroupBox = New System.Windows.Forms.GroupBox()
        Me.IncludePlannedCheckBox = New System.Windows.Forms.CheckBox()
        Me.SamplePlanComboBox = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.ResultDateGroupBox = New System.Windows.Forms.GroupBox()
        Me.ResultDate = New System.Windows.Forms.DateTimePicker()
        Me.SoilAnalysisTemplateGroupBox = New System.Windows.Forms.GroupBox()
        Me.SoilAnalysisTemplateComboBox = New System.Windows.Forms.ComboBox()
        Me.ImportResultsPanel = New System.Windows.Forms.Panel()
        Me.openFile = New System.Windows.Forms.OpenFileDialog()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AddResultsLayoutPanel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.SampleGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.VRLimingTemplateGroupBox.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SamplePlanGroupBox.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.ResultDateGroupBox.SuspendLayout()
        Me.SoilAnalysisTemplateGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'AddResultsLayoutPanel
        '
        Me.AddResultsLayoutPanel.BackColor = System.Drawing.SystemColors.Control
        Me.AddResultsLayoutPanel.ColumnCount = 1
        Me.AddResultsLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.AddResultsLayoutPanel.Controls.Add(Me.CreateContourMapsCheckBox, 0, 4)
        Me.AddResultsLayoutPanel.Controls.Add(Me.CreateVRRecommendationsCheckBox, 0, 5)
        Me.AddResultsLayoutPanel.Controls.Add(Me.Panel1, 0, 7)
        Me.AddResultsLayoutPanel.Controls.Add(Me.SampleGrid, 0, 3)
        Me.AddResultsLayoutPanel.Controls.Add(Me.VRLimingTemplateGroupBox, 0, 6)
        Me.AddResultsLayoutPanel.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.AddResultsLayoutPanel.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.AddResultsLayoutPanel.Controls.Add(Me.ImportResultsPanel, 0, 2)
        Me.AddResultsLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AddResultsLayoutPanel.Location = New System.Drawing.Point(0, 0)
        Me.AddResultsLayoutPanel.Name = "AddResultsLayoutPanel"
        Me.AddResultsLayoutPanel.RowCount = 9
        Me.AddResultsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 89.0!))
        Me.AddResultsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
        Me.AddResultsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 71.0!))
        Me.AddResultsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 203.0!))
        Me.AddResultsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.AddResultsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.AddResultsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.AddResultsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.AddResultsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.AddResultsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.AddResultsLayoutPanel.Size = New System.Drawing.Size(562, 753)
        Me.AddResultsLayoutPanel.TabIndex = 15
        '
        'CreateContourMapsCheckBox
        '
        Me.CreateContourMapsCheckBox.AutoSize = True
        Me.CreateContourMapsCheckBox.Checked = True
        Me.CreateContourMapsCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CreateContourMapsCheckBox.Enabled = False
        Me.CreateContourMapsCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.CreateContourMapsCheckBox.Location = New System.Drawing.Point(3, 433)
        Me.CreateContourMapsCheckBox.Name = "CreateContourMapsCheckBox"
        Me.CreateContourMapsCheckBox.Size = New System.Drawing.Size(180, 24)
        Me.CreateContourMapsCheckBox.TabIndex = 1
        Me.CreateContourMapsCheckBox.Text = "Create Contour Maps"
        Me.CreateContourMapsCheckBox.UseVisualStyleBackColor = True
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
        '
        'Panel1
        '
        Me.AddResultsLayoutPanel.SetColumnSpan(Me.Panel1, 2)
        Me.Panel1.Controls.Add(Me.CancelButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 555)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(562, 40)
        Me.Panel1.TabIndex = 3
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
        Me.SaveButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(41, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(160, Byte), Integer))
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
        'SampleGrid
        '
        Me.SampleGrid.AllowUserToAddRows = False
        Me.SampleGrid.AllowUserToDeleteRows = False
        Me.SampleGrid.AllowUserToResizeColumns = False
        Me.SampleGrid.AllowUserToResizeRows = False
        Me.SampleGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.SampleGrid.BackgroundColor = System.Drawing.SystemColors.Control
        Me.SampleGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.DarkGray
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SampleGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.SampleGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SampleGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1})
        Me.AddResultsLayoutPanel.SetColumnSpan(Me.SampleGrid, 2)
        Me.SampleGrid.Cursor = System.Windows.Forms.Cursors.IBeam
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SampleGrid.DefaultCellStyle = DataGridViewCellStyle1
        Me.SampleGrid.EnableHeadersVisualStyles = False
        Me.SampleGrid.GridColor = System.Drawing.SystemColors.ControlDarkDark
        Me.SampleGrid.Location = New System.Drawing.Point(3, 230)
        Me.SampleGrid.MultiSelect = False
        Me.SampleGrid.Name = "SampleGrid"
        Me.SampleGrid.RowHeadersVisible = False
        Me.SampleGrid.RowHeadersWidth = 82
        Me.SampleGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.SampleGrid.Size = New System.Drawing.Size(106, 197)
        Me.SampleGrid.TabIndex = 16
        '
        'VRLimingTemplateGroupBox
        '
        Me.VRLimingTemplateGroupBox.Controls.Add(Me.VRLimingTemplateComboBox)
        Me.VRLimingTemplateGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VRLimingTemplateGroupBox.Location = New System.Drawing.Point(5, 495)
        Me.VRLimingTemplateGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.VRLimingTemplateGroupBox.Name = "VRLimingTemplateGroupBox"
        Me.VRLimingTemplateGroupBox.Size = New System.Drawing.Size(552, 55)
        Me.VRLimingTemplateGroupBox.TabIndex = 20
        Me.VRLimingTemplateGroupBox.TabStop = False
        Me.VRLimingTemplateGroupBox.Text = "Select VR Liming Template"
        Me.VRLimingTemplateGroupBox.Visible = False
        '
        'VRLimingTemplateComboBox
        '
        Me.VRLimingTemplateComboBox.BackColor = System.Drawing.SystemColors.Window
        Me.VRLimingTemplateComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VRLimingTemplateComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.VRLimingTemplateComboBox.FormattingEnabled = True
        Me.VRLimingTemplateComboBox.Location = New System.Drawing.Point(3, 22)
        Me.VRLimingTemplateComboBox.Name = "VRLimingTemplateComboBox"
        Me.VRLimingTemplateComboBox.Size = New System.Drawing.Size(546, 28)
        Me.VRLimingTemplateComboBox.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.SamplePlanGroupBox, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(562, 89)
        Me.TableLayoutPanel2.TabIndex = 23
        '
        'SamplePlanGroupBox
        '
        Me.SamplePlanGroupBox.Controls.Add(Me.IncludePlannedCheckBox)
        Me.SamplePlanGroupBox.Controls.Add(Me.SamplePlanComboBox)
        Me.SamplePlanGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SamplePlanGroupBox.Location = New System.Drawing.Point(5, 5)
        Me.SamplePlanGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.SamplePlanGroupBox.Name = "SamplePlanGroupBox"
        Me.SamplePlanGroupBox.Size = New System.Drawing.Size(271, 79)
        Me.SamplePlanGroupBox.TabIndex = 18
        Me.SamplePlanGroupBox.TabStop = False
        Me.SamplePlanGroupBox.Text = "Select whole field or multi-sample*"
        '
        'IncludePlannedCheckBox
        '
        Me.IncludePlannedCheckBox.AutoSize = True
        Me.IncludePlannedCheckBox.Location = New System.Drawing.Point(4, 55)
        Me.IncludePlannedCheckBox.Name = "IncludePlannedCheckBox"
        Me.IncludePlannedCheckBox.Size = New System.Drawing.Size(238, 24)
        Me.IncludePlannedCheckBox.TabIndex = 1
        Me.IncludePlannedCheckBox.Text = "Include Planned Sample Jobs"
        Me.IncludePlannedCheckBox.UseVisualStyleBackColor = True
        '
        'SamplePlanComboBox
        '
        Me.SamplePlanComboBox.BackColor = System.Drawing.SystemColors.Window
        Me.SamplePlanComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SamplePlanComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SamplePlanComboBox.FormattingEnabled = True
        Me.SamplePlanComboBox.Location = New System.Drawing.Point(3, 22)
        Me.SamplePlanComboBox.Name = "SamplePlanComboBox"
        Me.SamplePlanComboBox.Size = New System.Drawing.Size(265, 28)
        Me.SamplePlanComboBox.TabIndex = 0
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.ResultDateGroupBox, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.SoilAnalysisTemplateGroupBox, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 89)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(562, 67)
        Me.TableLayoutPanel3.TabIndex = 24
        '
        'ResultDateGroupBox
        '
        Me.ResultDateGroupBox.Controls.Add(Me.ResultDate)
        Me.ResultDateGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.ResultDateGroupBox.Location = New System.Drawing.Point(284, 3)
        Me.ResultDateGroupBox.Name = "ResultDateGroupBox"
        Me.ResultDateGroupBox.Size = New System.Drawing.Size(272, 59)
        Me.ResultDateGroupBox.TabIndex = 6
        Me.ResultDateGroupBox.TabStop = False
        Me.ResultDateGroupBox.Text = "Result Date"
        '
        'ResultDate
        '
        Me.ResultDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResultDate.Enabled = False
        Me.ResultDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.ResultDate.Location = New System.Drawing.Point(3, 22)
        Me.ResultDate.Name = "ResultDate"
        Me.ResultDate.Size = New System.Drawing.Size(266, 26)
        Me.ResultDate.TabIndex = 4
        Me.ResultDate.Value = New Date(2023, 9, 6, 0, 0, 0, 0)
        '
        'SoilAnalysisTemplateGroupBox
        '
        Me.SoilAnalysisTemplateGroupBox.Controls.Add(Me.SoilAnalysisTemplateComboBox)
        Me.SoilAnalysisTemplateGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SoilAnalysisTemplateGroupBox.Location = New System.Drawing.Point(5, 5)
        Me.SoilAnalysisTemplateGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.SoilAnalysisTemplateGroupBox.Name = "SoilAnalysisTemplateGroupBox"
        Me.SoilAnalysisTemplateGroupBox.Size = New System.Drawing.Size(271, 57)
        Me.SoilAnalysisTemplateGroupBox.TabIndex = 17
        Me.SoilAnalysisTemplateGroupBox.TabStop = False
        Me.SoilAnalysisTemplateGroupBox.Text = "Select Soil Analysis Template*"
        '
        'SoilAnalysisTemplateComboBox
        '
        Me.SoilAnalysisTemplateComboBox.BackColor = System.Drawing.SystemColors.Window
        Me.SoilAnalysisTemplateComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SoilAnalysisTemplateComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SoilAnalysisTemplateComboBox.FormattingEnabled = True
        Me.SoilAnalysisTemplateComboBox.Location = New System.Drawing.Point(3, 22)
        Me.SoilAnalysisTemplateComboBox.Name = "SoilAnalysisTemplateComboBox"
        Me.SoilAnalysisTemplateComboBox.Size = New System.Drawing.Size(265, 28)
        Me.SoilAnalysisTemplateComboBox.TabIndex = 0
        '
        'ImportResultsPanel
        '
        Me.ImportResultsPanel.AllowDrop = True
        Me.ImportResultsPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ImportResultsPanel.Location = New System.Drawing.Point(3, 159)
        Me.ImportResultsPanel.Name = "ImportResultsPanel"
        Me.ImportResultsPanel.Size = New System.Drawing.Size(556, 65)
        Me.ImportResultsPanel.TabIndex = 25
        '
        'openFile
        '
        Me.openFile.FileName = "OpenCSVFile"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "SampleNumber"
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.DarkGray
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Transparent
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn1.HeaderText = "Sample No."
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AddResults
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.AddResultsLayoutPanel)
        Me.Name = "AddResults"
        Me.Size = New System.Drawing.Size(562, 753)
        Me.AddResultsLayoutPanel.ResumeLayout(False)
        Me.AddResultsLayoutPanel.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.SampleGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.VRLimingTemplateGroupBox.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.SamplePlanGroupBox.ResumeLayout(False)
        Me.SamplePlanGroupBox.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.ResultDateGroupBox.ResumeLayout(False)
        Me.SoilAnalysisTemplateGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AddResultsLayoutPanel As TableLayoutPanel
    Friend WithEvents CreateContourMapsCheckBox As CheckBox
    Friend WithEvents CreateVRRecommendationsCheckBox As CheckBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents SampleGrid As DataGridView
    Friend WithEvents SoilAnalysisTemplateGroupBox As GroupBox
    Friend WithEvents SoilAnalysisTemplateComboBox As ComboBox
    Friend WithEvents SamplePlanGroupBox As GroupBox
    Friend WithEvents SamplePlanComboBox As ComboBox
    Friend WithEvents VRLimingTemplateGroupBox As GroupBox
    Friend WithEvents VRLimingTemplateComboBox As ComboBox
    Friend WithEvents SaveButton As Button
    Friend WithEvents CancelButton As Button
    Friend WithEvents ResultDateGroupBox As GroupBox
    Friend WithEvents ResultDate As DateTimePicker
    Friend WithEvents openFile As OpenFileDialog
    Friend WithEvents IncludePlannedCheckBox As CheckBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents ImportResultsPanel As Panel
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
End Class
