<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FarmReportpHOnlySelectSections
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
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.BackPageTextBox = New System.Windows.Forms.TextBox()
        Me.BackPageButton = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.MapStyleComboBox = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.FarmReportOptionsCheckBoxes = New System.Windows.Forms.CheckedListBox()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.FieldSelectionLabel = New System.Windows.Forms.Label()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.SaveAsTemplateButton = New System.Windows.Forms.Button()
        Me.ClearTemplateButton = New System.Windows.Forms.Button()
        Me.SaveTemplateButton = New System.Windows.Forms.Button()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.ReportTemplateComboBox = New System.Windows.Forms.ComboBox()
        Me.ErrorLabel = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.FrontPageButton = New System.Windows.Forms.Button()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.FrontPageTextBox = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.FileListPanel = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.FarmReportProductsCheckBoxes = New System.Windows.Forms.CheckedListBox()
        Me.FarmReportNutrientCheckBoxes = New System.Windows.Forms.CheckedListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.FarmReportYearCheckBoxes = New System.Windows.Forms.CheckedListBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.FarmReportSectionCheckBoxes = New System.Windows.Forms.CheckedListBox()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.TableLayoutPanel12.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FileListPanel.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.BackPageTextBox, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.BackPageButton, 1, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(3, 78)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(394, 29)
        Me.TableLayoutPanel8.TabIndex = 5
        '
        'BackPageTextBox
        '
        Me.BackPageTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BackPageTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BackPageTextBox.Location = New System.Drawing.Point(3, 3)
        Me.BackPageTextBox.Name = "BackPageTextBox"
        Me.BackPageTextBox.Size = New System.Drawing.Size(338, 23)
        Me.BackPageTextBox.TabIndex = 0
        '
        'BackPageButton
        '
        Me.BackPageButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BackPageButton.Location = New System.Drawing.Point(347, 3)
        Me.BackPageButton.Name = "BackPageButton"
        Me.BackPageButton.Size = New System.Drawing.Size(44, 23)
        Me.BackPageButton.TabIndex = 1
        Me.BackPageButton.Text = "..."
        Me.BackPageButton.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label7.Location = New System.Drawing.Point(3, 117)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(394, 13)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Map Style"
        '
        'MapStyleComboBox
        '
        Me.MapStyleComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MapStyleComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MapStyleComboBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MapStyleComboBox.FormattingEnabled = True
        Me.MapStyleComboBox.Items.AddRange(New Object() {"Road Map", "Satallite Image"})
        Me.MapStyleComboBox.Location = New System.Drawing.Point(3, 133)
        Me.MapStyleComboBox.Name = "MapStyleComboBox"
        Me.MapStyleComboBox.Size = New System.Drawing.Size(394, 24)
        Me.MapStyleComboBox.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label5.Location = New System.Drawing.Point(3, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(394, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Front Page(s)"
        '
        'FarmReportOptionsCheckBoxes
        '
        Me.FarmReportOptionsCheckBoxes.CheckOnClick = True
        Me.FarmReportOptionsCheckBoxes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FarmReportOptionsCheckBoxes.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FarmReportOptionsCheckBoxes.FormattingEnabled = True
        Me.FarmReportOptionsCheckBoxes.Items.AddRange(New Object() {"Display Field Names on Maps", "Display pH on Maps"})
        Me.FarmReportOptionsCheckBoxes.Location = New System.Drawing.Point(3, 168)
        Me.FarmReportOptionsCheckBoxes.Name = "FarmReportOptionsCheckBoxes"
        Me.FarmReportOptionsCheckBoxes.Size = New System.Drawing.Size(394, 123)
        Me.FarmReportOptionsCheckBoxes.TabIndex = 11
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.ColumnCount = 1
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.FieldSelectionLabel, 0, 0)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(8, 8)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(908, 54)
        Me.TableLayoutPanel10.TabIndex = 3
        '
        'FieldSelectionLabel
        '
        Me.FieldSelectionLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FieldSelectionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FieldSelectionLabel.Location = New System.Drawing.Point(30, 30)
        Me.FieldSelectionLabel.Margin = New System.Windows.Forms.Padding(30, 30, 30, 0)
        Me.FieldSelectionLabel.Name = "FieldSelectionLabel"
        Me.FieldSelectionLabel.Size = New System.Drawing.Size(848, 24)
        Me.FieldSelectionLabel.TabIndex = 8
        Me.FieldSelectionLabel.Text = "Please select a field from the panel on the left"
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.ColumnCount = 2
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.TableLayoutPanel9, 0, 0)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(38, 80)
        Me.TableLayoutPanel11.Margin = New System.Windows.Forms.Padding(33, 15, 30, 3)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(851, 72)
        Me.TableLayoutPanel11.TabIndex = 4
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 4
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.SaveAsTemplateButton, 3, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.ClearTemplateButton, 1, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.SaveTemplateButton, 2, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.TableLayoutPanel12, 0, 0)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel9.Margin = New System.Windows.Forms.Padding(3, 3, 18, 3)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(404, 66)
        Me.TableLayoutPanel9.TabIndex = 16
        '
        'SaveAsTemplateButton
        '
        Me.SaveAsTemplateButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SaveAsTemplateButton.Location = New System.Drawing.Point(327, 17)
        Me.SaveAsTemplateButton.Margin = New System.Windows.Forms.Padding(3, 17, 3, 3)
        Me.SaveAsTemplateButton.Name = "SaveAsTemplateButton"
        Me.SaveAsTemplateButton.Size = New System.Drawing.Size(74, 46)
        Me.SaveAsTemplateButton.TabIndex = 11
        Me.SaveAsTemplateButton.Text = "Save As"
        Me.SaveAsTemplateButton.UseVisualStyleBackColor = True
        '
        'ClearTemplateButton
        '
        Me.ClearTemplateButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ClearTemplateButton.Location = New System.Drawing.Point(207, 17)
        Me.ClearTemplateButton.Margin = New System.Windows.Forms.Padding(3, 17, 3, 3)
        Me.ClearTemplateButton.Name = "ClearTemplateButton"
        Me.ClearTemplateButton.Size = New System.Drawing.Size(54, 46)
        Me.ClearTemplateButton.TabIndex = 9
        Me.ClearTemplateButton.Text = "New"
        Me.ClearTemplateButton.UseVisualStyleBackColor = True
        '
        'SaveTemplateButton
        '
        Me.SaveTemplateButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SaveTemplateButton.Location = New System.Drawing.Point(267, 17)
        Me.SaveTemplateButton.Margin = New System.Windows.Forms.Padding(3, 17, 3, 3)
        Me.SaveTemplateButton.Name = "SaveTemplateButton"
        Me.SaveTemplateButton.Size = New System.Drawing.Size(54, 46)
        Me.SaveTemplateButton.TabIndex = 15
        Me.SaveTemplateButton.Text = "Save"
        Me.SaveTemplateButton.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.ColumnCount = 1
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.Controls.Add(Me.ReportTemplateComboBox, 0, 1)
        Me.TableLayoutPanel12.Controls.Add(Me.ErrorLabel, 0, 2)
        Me.TableLayoutPanel12.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 3
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 13.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(198, 60)
        Me.TableLayoutPanel12.TabIndex = 16
        '
        'ReportTemplateComboBox
        '
        Me.ReportTemplateComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReportTemplateComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ReportTemplateComboBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReportTemplateComboBox.FormattingEnabled = True
        Me.ReportTemplateComboBox.Location = New System.Drawing.Point(3, 16)
        Me.ReportTemplateComboBox.Name = "ReportTemplateComboBox"
        Me.ReportTemplateComboBox.Size = New System.Drawing.Size(192, 24)
        Me.ReportTemplateComboBox.TabIndex = 8
        '
        'ErrorLabel
        '
        Me.ErrorLabel.AutoSize = True
        Me.ErrorLabel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ErrorLabel.ForeColor = System.Drawing.Color.Red
        Me.ErrorLabel.Location = New System.Drawing.Point(3, 47)
        Me.ErrorLabel.Name = "ErrorLabel"
        Me.ErrorLabel.Size = New System.Drawing.Size(192, 13)
        Me.ErrorLabel.TabIndex = 17
        Me.ErrorLabel.Text = "Label9"
        Me.ErrorLabel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.ErrorLabel.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(86, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Report Template"
        '
        'FrontPageButton
        '
        Me.FrontPageButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrontPageButton.Location = New System.Drawing.Point(347, 3)
        Me.FrontPageButton.Name = "FrontPageButton"
        Me.FrontPageButton.Size = New System.Drawing.Size(44, 23)
        Me.FrontPageButton.TabIndex = 0
        Me.FrontPageButton.Text = "..."
        Me.FrontPageButton.UseVisualStyleBackColor = True
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog"
        '
        'FrontPageTextBox
        '
        Me.FrontPageTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrontPageTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrontPageTextBox.Location = New System.Drawing.Point(3, 3)
        Me.FrontPageTextBox.Name = "FrontPageTextBox"
        Me.FrontPageTextBox.Size = New System.Drawing.Size(338, 23)
        Me.FrontPageTextBox.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoScroll = True
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.FileListPanel, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel10, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel11, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(30, 30, 30, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(5)
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(941, 711)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'FileListPanel
        '
        Me.FileListPanel.Controls.Add(Me.TableLayoutPanel2)
        Me.FileListPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FileListPanel.Location = New System.Drawing.Point(8, 158)
        Me.FileListPanel.Name = "FileListPanel"
        Me.FileListPanel.Size = New System.Drawing.Size(908, 545)
        Me.FileListPanel.TabIndex = 2
        Me.FileListPanel.Visible = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 545.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(908, 545)
        Me.TableLayoutPanel2.TabIndex = 8
        Me.TableLayoutPanel2.Visible = False
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel5, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 539.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(902, 539)
        Me.TableLayoutPanel3.TabIndex = 8
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.FarmReportProductsCheckBoxes, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.FarmReportNutrientCheckBoxes, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label8, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.FarmReportYearCheckBoxes, 0, 5)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(454, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 6
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(445, 533)
        Me.TableLayoutPanel4.TabIndex = 10
        '
        'FarmReportProductsCheckBoxes
        '
        Me.FarmReportProductsCheckBoxes.CheckOnClick = True
        Me.FarmReportProductsCheckBoxes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FarmReportProductsCheckBoxes.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FarmReportProductsCheckBoxes.FormattingEnabled = True
        Me.FarmReportProductsCheckBoxes.Items.AddRange(New Object() {"Lime"})
        Me.FarmReportProductsCheckBoxes.Location = New System.Drawing.Point(15, 217)
        Me.FarmReportProductsCheckBoxes.Margin = New System.Windows.Forms.Padding(15, 0, 30, 10)
        Me.FarmReportProductsCheckBoxes.Name = "FarmReportProductsCheckBoxes"
        Me.FarmReportProductsCheckBoxes.Size = New System.Drawing.Size(400, 127)
        Me.FarmReportProductsCheckBoxes.TabIndex = 13
        '
        'FarmReportNutrientCheckBoxes
        '
        Me.FarmReportNutrientCheckBoxes.CheckOnClick = True
        Me.FarmReportNutrientCheckBoxes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FarmReportNutrientCheckBoxes.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FarmReportNutrientCheckBoxes.FormattingEnabled = True
        Me.FarmReportNutrientCheckBoxes.Items.AddRange(New Object() {"pH"})
        Me.FarmReportNutrientCheckBoxes.Location = New System.Drawing.Point(15, 40)
        Me.FarmReportNutrientCheckBoxes.Margin = New System.Windows.Forms.Padding(15, 0, 30, 10)
        Me.FarmReportNutrientCheckBoxes.Name = "FarmReportNutrientCheckBoxes"
        Me.FarmReportNutrientCheckBoxes.Size = New System.Drawing.Size(400, 127)
        Me.FarmReportNutrientCheckBoxes.TabIndex = 12
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Green
        Me.Label2.Location = New System.Drawing.Point(15, 192)
        Me.Label2.Margin = New System.Windows.Forms.Padding(15, 15, 10, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(420, 23)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Select the products"
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Green
        Me.Label1.Location = New System.Drawing.Point(15, 15)
        Me.Label1.Margin = New System.Windows.Forms.Padding(15, 15, 10, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(420, 23)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Select the nutrients"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Green
        Me.Label8.Location = New System.Drawing.Point(15, 369)
        Me.Label8.Margin = New System.Windows.Forms.Padding(15, 15, 10, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(420, 23)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Select the application years"
        '
        'FarmReportYearCheckBoxes
        '
        Me.FarmReportYearCheckBoxes.CheckOnClick = True
        Me.FarmReportYearCheckBoxes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FarmReportYearCheckBoxes.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FarmReportYearCheckBoxes.FormattingEnabled = True
        Me.FarmReportYearCheckBoxes.Items.AddRange(New Object() {"Year 1", "Year 2"})
        Me.FarmReportYearCheckBoxes.Location = New System.Drawing.Point(15, 394)
        Me.FarmReportYearCheckBoxes.Margin = New System.Windows.Forms.Padding(15, 0, 30, 10)
        Me.FarmReportYearCheckBoxes.Name = "FarmReportYearCheckBoxes"
        Me.FarmReportYearCheckBoxes.Size = New System.Drawing.Size(400, 129)
        Me.FarmReportYearCheckBoxes.TabIndex = 15
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.Label3, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.FarmReportSectionCheckBoxes, 0, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.StatusLabel, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel6, 0, 1)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 4
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(445, 533)
        Me.TableLayoutPanel5.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Green
        Me.Label3.Location = New System.Drawing.Point(30, 355)
        Me.Label3.Margin = New System.Windows.Forms.Padding(30, 15, 10, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(405, 23)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Select the sections required for the Farm Report"
        '
        'FarmReportSectionCheckBoxes
        '
        Me.FarmReportSectionCheckBoxes.CheckOnClick = True
        Me.FarmReportSectionCheckBoxes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FarmReportSectionCheckBoxes.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FarmReportSectionCheckBoxes.FormattingEnabled = True
        Me.FarmReportSectionCheckBoxes.Items.AddRange(New Object() {"Contents Page", "Farm Map", "Farm pH Maps", "Detailed pH Maps", "Application Maps", "Summary"})
        Me.FarmReportSectionCheckBoxes.Location = New System.Drawing.Point(30, 380)
        Me.FarmReportSectionCheckBoxes.Margin = New System.Windows.Forms.Padding(30, 0, 15, 10)
        Me.FarmReportSectionCheckBoxes.Name = "FarmReportSectionCheckBoxes"
        Me.FarmReportSectionCheckBoxes.Size = New System.Drawing.Size(400, 143)
        Me.FarmReportSectionCheckBoxes.TabIndex = 11
        '
        'StatusLabel
        '
        Me.StatusLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.StatusLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.Green
        Me.StatusLabel.Location = New System.Drawing.Point(30, 15)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(30, 15, 10, 0)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(405, 23)
        Me.StatusLabel.TabIndex = 9
        Me.StatusLabel.Text = "Report Options"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.Label6, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel7, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel8, 0, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.Label7, 0, 4)
        Me.TableLayoutPanel6.Controls.Add(Me.MapStyleComboBox, 0, 5)
        Me.TableLayoutPanel6.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.FarmReportOptionsCheckBoxes, 0, 6)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(30, 43)
        Me.TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(30, 3, 15, 3)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 7
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(400, 294)
        Me.TableLayoutPanel6.TabIndex = 13
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label6.Location = New System.Drawing.Point(3, 62)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(394, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Back Page(s)"
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.FrontPageButton, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.FrontPageTextBox, 0, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(3, 23)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(394, 29)
        Me.TableLayoutPanel7.TabIndex = 4
        '
        'FarmReportpHOnlySelectSections
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "FarmReportpHOnlySelectSections"
        Me.Size = New System.Drawing.Size(941, 711)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.TableLayoutPanel12.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.FileListPanel.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents BackPageTextBox As TextBox
    Friend WithEvents BackPageButton As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents MapStyleComboBox As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents FarmReportOptionsCheckBoxes As CheckedListBox
    Friend WithEvents TableLayoutPanel10 As TableLayoutPanel
    Friend WithEvents FieldSelectionLabel As Label
    Friend WithEvents TableLayoutPanel11 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel9 As TableLayoutPanel
    Friend WithEvents SaveAsTemplateButton As Button
    Friend WithEvents ClearTemplateButton As Button
    Friend WithEvents SaveTemplateButton As Button
    Friend WithEvents TableLayoutPanel12 As TableLayoutPanel
    Friend WithEvents ReportTemplateComboBox As ComboBox
    Friend WithEvents ErrorLabel As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents FrontPageButton As Button
    Friend WithEvents OpenFileDialog As OpenFileDialog
    Friend WithEvents FrontPageTextBox As TextBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents FileListPanel As Panel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents FarmReportProductsCheckBoxes As CheckedListBox
    Friend WithEvents FarmReportNutrientCheckBoxes As CheckedListBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents FarmReportYearCheckBoxes As CheckedListBox
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents Label3 As Label
    Friend WithEvents FarmReportSectionCheckBoxes As CheckedListBox
    Friend WithEvents StatusLabel As Label
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents Label6 As Label
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents SaveFileDialog As SaveFileDialog
End Class
