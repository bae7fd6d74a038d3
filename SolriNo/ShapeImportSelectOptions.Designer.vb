<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ShapeImportSelectOptions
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
        Me.MapTypeComboBox = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.MapPanel = New System.Windows.Forms.Panel()
        Me.OptionsTableLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.Column2Label = New System.Windows.Forms.Label()
        Me.SelectedFarmLabel = New System.Windows.Forms.Label()
        Me.SelectFarmFieldLabel = New System.Windows.Forms.Label()
        Me.DataTypeListBox = New System.Windows.Forms.ListBox()
        Me.DataTypeLabel = New System.Windows.Forms.Label()
        Me.ShapeFileTableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.ShapeFilenameTextBox = New System.Windows.Forms.TextBox()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.Column1Label = New System.Windows.Forms.Label()
        Me.Column3Label = New System.Windows.Forms.Label()
        Me.BoundaryGroupBox = New System.Windows.Forms.GroupBox()
        Me.FieldBoundaryRadioButton = New System.Windows.Forms.RadioButton()
        Me.WorkingBoundaryRadioButton = New System.Windows.Forms.RadioButton()
        Me.ErrorPanel = New System.Windows.Forms.Panel()
        Me.ErrorLabel = New System.Windows.Forms.Label()
        Me.Column1ComboBox = New System.Windows.Forms.ComboBox()
        Me.Column2ComboBox = New System.Windows.Forms.ComboBox()
        Me.Column3ComboBox = New System.Windows.Forms.ComboBox()
        Me.PanelLicenseError = New System.Windows.Forms.Panel()
        Me.OpenAdminPanelButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.ShapefileLabel = New System.Windows.Forms.Label()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.OptionsTableLayout.SuspendLayout()
        Me.ShapeFileTableLayoutPanel.SuspendLayout()
        Me.BoundaryGroupBox.SuspendLayout()
        Me.ErrorPanel.SuspendLayout()
        Me.PanelLicenseError.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.SuspendLayout()
        '
        'MapTypeComboBox
        '
        Me.MapTypeComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MapTypeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MapTypeComboBox.FormattingEnabled = True
        Me.MapTypeComboBox.Items.AddRange(New Object() {"Road Map", "Satellite Map"})
        Me.MapTypeComboBox.Location = New System.Drawing.Point(885, 30)
        Me.MapTypeComboBox.Name = "MapTypeComboBox"
        Me.MapTypeComboBox.Size = New System.Drawing.Size(94, 21)
        Me.MapTypeComboBox.TabIndex = 17
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoScroll = True
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel10, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(30, 30, 30, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(5)
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 461.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(998, 900)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 475.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.MapPanel, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.OptionsTableLayout, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(8, 68)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(982, 824)
        Me.TableLayoutPanel3.TabIndex = 8
        '
        'MapPanel
        '
        Me.MapPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MapPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MapPanel.Location = New System.Drawing.Point(478, 3)
        Me.MapPanel.Name = "MapPanel"
        Me.MapPanel.Size = New System.Drawing.Size(501, 818)
        Me.MapPanel.TabIndex = 0
        '
        'OptionsTableLayout
        '
        Me.OptionsTableLayout.ColumnCount = 1
        Me.OptionsTableLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OptionsTableLayout.Controls.Add(Me.Column2Label, 0, 7)
        Me.OptionsTableLayout.Controls.Add(Me.SelectedFarmLabel, 0, 4)
        Me.OptionsTableLayout.Controls.Add(Me.SelectFarmFieldLabel, 0, 3)
        Me.OptionsTableLayout.Controls.Add(Me.DataTypeListBox, 0, 2)
        Me.OptionsTableLayout.Controls.Add(Me.DataTypeLabel, 0, 1)
        Me.OptionsTableLayout.Controls.Add(Me.ShapeFileTableLayoutPanel, 0, 0)
        Me.OptionsTableLayout.Controls.Add(Me.Column1Label, 0, 5)
        Me.OptionsTableLayout.Controls.Add(Me.Column3Label, 0, 9)
        Me.OptionsTableLayout.Controls.Add(Me.BoundaryGroupBox, 0, 11)
        Me.OptionsTableLayout.Controls.Add(Me.ErrorPanel, 0, 13)
        Me.OptionsTableLayout.Controls.Add(Me.Column1ComboBox, 0, 6)
        Me.OptionsTableLayout.Controls.Add(Me.Column2ComboBox, 0, 8)
        Me.OptionsTableLayout.Controls.Add(Me.Column3ComboBox, 0, 10)
        Me.OptionsTableLayout.Controls.Add(Me.PanelLicenseError, 0, 12)
        Me.OptionsTableLayout.Location = New System.Drawing.Point(3, 3)
        Me.OptionsTableLayout.Name = "OptionsTableLayout"
        Me.OptionsTableLayout.RowCount = 14
        Me.OptionsTableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.OptionsTableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.OptionsTableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.OptionsTableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.OptionsTableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.OptionsTableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.OptionsTableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.OptionsTableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.OptionsTableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.OptionsTableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.OptionsTableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.OptionsTableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.OptionsTableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 130.0!))
        Me.OptionsTableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.OptionsTableLayout.Size = New System.Drawing.Size(419, 818)
        Me.OptionsTableLayout.TabIndex = 1
        '
        'Column2Label
        '
        Me.Column2Label.AutoSize = True
        Me.Column2Label.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Column2Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Column2Label.Location = New System.Drawing.Point(3, 305)
        Me.Column2Label.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Column2Label.Name = "Column2Label"
        Me.Column2Label.Size = New System.Drawing.Size(413, 25)
        Me.Column2Label.TabIndex = 21
        Me.Column2Label.Text = "Please select the rate column"
        '
        'SelectedFarmLabel
        '
        Me.SelectedFarmLabel.AutoSize = True
        Me.SelectedFarmLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectedFarmLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SelectedFarmLabel.Location = New System.Drawing.Point(3, 205)
        Me.SelectedFarmLabel.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.SelectedFarmLabel.Name = "SelectedFarmLabel"
        Me.SelectedFarmLabel.Size = New System.Drawing.Size(174, 24)
        Me.SelectedFarmLabel.TabIndex = 3
        Me.SelectedFarmLabel.Text = "Selected Farm: abc"
        '
        'SelectFarmFieldLabel
        '
        Me.SelectFarmFieldLabel.AutoSize = True
        Me.SelectFarmFieldLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectFarmFieldLabel.Location = New System.Drawing.Point(3, 175)
        Me.SelectFarmFieldLabel.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.SelectFarmFieldLabel.Name = "SelectFarmFieldLabel"
        Me.SelectFarmFieldLabel.Size = New System.Drawing.Size(177, 24)
        Me.SelectFarmFieldLabel.TabIndex = 2
        Me.SelectFarmFieldLabel.Text = "Please select a farm"
        '
        'DataTypeListBox
        '
        Me.DataTypeListBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataTypeListBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataTypeListBox.FormattingEnabled = True
        Me.DataTypeListBox.ItemHeight = 20
        Me.DataTypeListBox.Items.AddRange(New Object() {"Field Boundary", "Multi Field Boundary", "Zone Map", "Sample Points", "VRT Map"})
        Me.DataTypeListBox.Location = New System.Drawing.Point(3, 63)
        Me.DataTypeListBox.Name = "DataTypeListBox"
        Me.DataTypeListBox.Size = New System.Drawing.Size(413, 104)
        Me.DataTypeListBox.TabIndex = 1
        '
        'DataTypeLabel
        '
        Me.DataTypeLabel.AutoSize = True
        Me.DataTypeLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataTypeLabel.Location = New System.Drawing.Point(3, 35)
        Me.DataTypeLabel.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.DataTypeLabel.Name = "DataTypeLabel"
        Me.DataTypeLabel.Size = New System.Drawing.Size(295, 24)
        Me.DataTypeLabel.TabIndex = 0
        Me.DataTypeLabel.Text = "Please select the type of Shapefile"
        '
        'ShapeFileTableLayoutPanel
        '
        Me.ShapeFileTableLayoutPanel.ColumnCount = 2
        Me.ShapeFileTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ShapeFileTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.ShapeFileTableLayoutPanel.Controls.Add(Me.ShapeFilenameTextBox, 0, 0)
        Me.ShapeFileTableLayoutPanel.Controls.Add(Me.BrowseButton, 1, 0)
        Me.ShapeFileTableLayoutPanel.Location = New System.Drawing.Point(3, 3)
        Me.ShapeFileTableLayoutPanel.Name = "ShapeFileTableLayoutPanel"
        Me.ShapeFileTableLayoutPanel.RowCount = 1
        Me.ShapeFileTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.ShapeFileTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.ShapeFileTableLayoutPanel.Size = New System.Drawing.Size(411, 24)
        Me.ShapeFileTableLayoutPanel.TabIndex = 17
        '
        'ShapeFilenameTextBox
        '
        Me.ShapeFilenameTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShapeFilenameTextBox.Location = New System.Drawing.Point(3, 3)
        Me.ShapeFilenameTextBox.Name = "ShapeFilenameTextBox"
        Me.ShapeFilenameTextBox.ReadOnly = True
        Me.ShapeFilenameTextBox.Size = New System.Drawing.Size(325, 20)
        Me.ShapeFilenameTextBox.TabIndex = 1
        '
        'BrowseButton
        '
        Me.BrowseButton.Location = New System.Drawing.Point(331, 0)
        Me.BrowseButton.Margin = New System.Windows.Forms.Padding(0)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(80, 23)
        Me.BrowseButton.TabIndex = 2
        Me.BrowseButton.Text = "Browse"
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'Column1Label
        '
        Me.Column1Label.AutoSize = True
        Me.Column1Label.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Column1Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Column1Label.Location = New System.Drawing.Point(3, 235)
        Me.Column1Label.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Column1Label.Name = "Column1Label"
        Me.Column1Label.Size = New System.Drawing.Size(413, 25)
        Me.Column1Label.TabIndex = 19
        Me.Column1Label.Text = "Please select the rate column"
        '
        'Column3Label
        '
        Me.Column3Label.AutoSize = True
        Me.Column3Label.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Column3Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Column3Label.Location = New System.Drawing.Point(3, 375)
        Me.Column3Label.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Column3Label.Name = "Column3Label"
        Me.Column3Label.Size = New System.Drawing.Size(413, 25)
        Me.Column3Label.TabIndex = 23
        Me.Column3Label.Text = "Please select the rate column"
        '
        'BoundaryGroupBox
        '
        Me.BoundaryGroupBox.Controls.Add(Me.FieldBoundaryRadioButton)
        Me.BoundaryGroupBox.Controls.Add(Me.WorkingBoundaryRadioButton)
        Me.BoundaryGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BoundaryGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoundaryGroupBox.Location = New System.Drawing.Point(0, 440)
        Me.BoundaryGroupBox.Margin = New System.Windows.Forms.Padding(0)
        Me.BoundaryGroupBox.Name = "BoundaryGroupBox"
        Me.BoundaryGroupBox.Size = New System.Drawing.Size(419, 100)
        Me.BoundaryGroupBox.TabIndex = 26
        Me.BoundaryGroupBox.TabStop = False
        Me.BoundaryGroupBox.Text = "Import Boundary As"
        '
        'FieldBoundaryRadioButton
        '
        Me.FieldBoundaryRadioButton.AutoSize = True
        Me.FieldBoundaryRadioButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FieldBoundaryRadioButton.Location = New System.Drawing.Point(31, 58)
        Me.FieldBoundaryRadioButton.Name = "FieldBoundaryRadioButton"
        Me.FieldBoundaryRadioButton.Size = New System.Drawing.Size(133, 24)
        Me.FieldBoundaryRadioButton.TabIndex = 1
        Me.FieldBoundaryRadioButton.Text = "Field Boundary"
        Me.FieldBoundaryRadioButton.UseVisualStyleBackColor = True
        '
        'WorkingBoundaryRadioButton
        '
        Me.WorkingBoundaryRadioButton.AutoSize = True
        Me.WorkingBoundaryRadioButton.Checked = True
        Me.WorkingBoundaryRadioButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WorkingBoundaryRadioButton.Location = New System.Drawing.Point(31, 28)
        Me.WorkingBoundaryRadioButton.Name = "WorkingBoundaryRadioButton"
        Me.WorkingBoundaryRadioButton.Size = New System.Drawing.Size(157, 24)
        Me.WorkingBoundaryRadioButton.TabIndex = 0
        Me.WorkingBoundaryRadioButton.TabStop = True
        Me.WorkingBoundaryRadioButton.Text = "Working Boundary"
        Me.WorkingBoundaryRadioButton.UseVisualStyleBackColor = True
        '
        'ErrorPanel
        '
        Me.ErrorPanel.Controls.Add(Me.ErrorLabel)
        Me.ErrorPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrorPanel.Location = New System.Drawing.Point(0, 670)
        Me.ErrorPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.ErrorPanel.Name = "ErrorPanel"
        Me.ErrorPanel.Size = New System.Drawing.Size(419, 148)
        Me.ErrorPanel.TabIndex = 27
        '
        'ErrorLabel
        '
        Me.ErrorLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ErrorLabel.Location = New System.Drawing.Point(0, 0)
        Me.ErrorLabel.Name = "ErrorLabel"
        Me.ErrorLabel.Size = New System.Drawing.Size(416, 58)
        Me.ErrorLabel.TabIndex = 26
        Me.ErrorLabel.Text = "Label1"
        Me.ErrorLabel.Visible = False
        '
        'Column1ComboBox
        '
        Me.Column1ComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Column1ComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Column1ComboBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Column1ComboBox.FormattingEnabled = True
        Me.Column1ComboBox.Location = New System.Drawing.Point(3, 263)
        Me.Column1ComboBox.Name = "Column1ComboBox"
        Me.Column1ComboBox.Size = New System.Drawing.Size(413, 28)
        Me.Column1ComboBox.TabIndex = 28
        '
        'Column2ComboBox
        '
        Me.Column2ComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Column2ComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Column2ComboBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Column2ComboBox.FormattingEnabled = True
        Me.Column2ComboBox.Location = New System.Drawing.Point(3, 333)
        Me.Column2ComboBox.Name = "Column2ComboBox"
        Me.Column2ComboBox.Size = New System.Drawing.Size(413, 28)
        Me.Column2ComboBox.TabIndex = 29
        '
        'Column3ComboBox
        '
        Me.Column3ComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Column3ComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Column3ComboBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Column3ComboBox.FormattingEnabled = True
        Me.Column3ComboBox.Location = New System.Drawing.Point(3, 403)
        Me.Column3ComboBox.Name = "Column3ComboBox"
        Me.Column3ComboBox.Size = New System.Drawing.Size(413, 28)
        Me.Column3ComboBox.TabIndex = 30
        '
        'PanelLicenseError
        '
        Me.PanelLicenseError.Controls.Add(Me.OpenAdminPanelButton)
        Me.PanelLicenseError.Controls.Add(Me.Label1)
        Me.PanelLicenseError.Controls.Add(Me.Label2)
        Me.PanelLicenseError.Controls.Add(Me.Label4)
        Me.PanelLicenseError.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLicenseError.Location = New System.Drawing.Point(0, 540)
        Me.PanelLicenseError.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelLicenseError.Name = "PanelLicenseError"
        Me.PanelLicenseError.Size = New System.Drawing.Size(419, 130)
        Me.PanelLicenseError.TabIndex = 31
        '
        'OpenAdminPanelButton
        '
        Me.OpenAdminPanelButton.BackColor = System.Drawing.Color.Transparent
        Me.OpenAdminPanelButton.FlatAppearance.BorderSize = 0
        Me.OpenAdminPanelButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OpenAdminPanelButton.Image = My.Resources.Resources.open_in_new_FILL0_wght400_GRAD0_opsz20
        Me.OpenAdminPanelButton.Location = New System.Drawing.Point(132, 91)
        Me.OpenAdminPanelButton.Name = "OpenAdminPanelButton"
        Me.OpenAdminPanelButton.Size = New System.Drawing.Size(16, 16)
        Me.OpenAdminPanelButton.TabIndex = 32
        Me.OpenAdminPanelButton.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 76)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(327, 47)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "Add-on modules are managed within your company account admin panel."
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(275, 35)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "• pH Mapping" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "• P, K && Mg Mapping" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(381, 39)
        Me.Label4.TabIndex = 34
        Me.Label4.Text = "To import Zone Map or Sample data, you must have one of the following add-on modu" &
    "les activated within your Company Account"
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.ColumnCount = 2
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.MapTypeComboBox, 1, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.ShapefileLabel, 0, 0)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(8, 8)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(982, 54)
        Me.TableLayoutPanel10.TabIndex = 3
        '
        'ShapefileLabel
        '
        Me.ShapefileLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShapefileLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShapefileLabel.Location = New System.Drawing.Point(3, 30)
        Me.ShapefileLabel.Margin = New System.Windows.Forms.Padding(3, 30, 30, 0)
        Me.ShapefileLabel.Name = "ShapefileLabel"
        Me.ShapefileLabel.Size = New System.Drawing.Size(849, 24)
        Me.ShapefileLabel.TabIndex = 8
        Me.ShapefileLabel.Text = "Please select a Shapefile to preview"
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.DefaultExt = "shp"
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        Me.OpenFileDialog.Filter = "Shapefiles|*.shp"
        Me.OpenFileDialog.Title = "Please select a shapefile"
        '
        'ShapeImportSelectOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ShapeImportSelectOptions"
        Me.Size = New System.Drawing.Size(998, 900)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.OptionsTableLayout.ResumeLayout(False)
        Me.OptionsTableLayout.PerformLayout()
        Me.ShapeFileTableLayoutPanel.ResumeLayout(False)
        Me.ShapeFileTableLayoutPanel.PerformLayout()
        Me.BoundaryGroupBox.ResumeLayout(False)
        Me.BoundaryGroupBox.PerformLayout()
        Me.ErrorPanel.ResumeLayout(False)
        Me.PanelLicenseError.ResumeLayout(False)
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel10 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents MapPanel As Panel
    Friend WithEvents OptionsTableLayout As TableLayoutPanel
    Friend WithEvents DataTypeLabel As Label
    Friend WithEvents DataTypeListBox As ListBox
    Friend WithEvents SelectFarmFieldLabel As Label
    Friend WithEvents SelectedFarmLabel As Label
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MapTypeComboBox As ComboBox
    Friend WithEvents ShapeFileTableLayoutPanel As TableLayoutPanel
    Friend WithEvents ShapeFilenameTextBox As TextBox
    Friend WithEvents BrowseButton As Button
    Friend WithEvents Column1Label As Label
    Friend WithEvents Column2Label As Label
    Friend WithEvents Column3Label As Label
    Friend WithEvents BoundaryGroupBox As GroupBox
    Friend WithEvents FieldBoundaryRadioButton As RadioButton
    Friend WithEvents WorkingBoundaryRadioButton As RadioButton
    Friend WithEvents ErrorPanel As Panel
    Friend WithEvents ErrorLabel As Label
    Friend WithEvents Column1ComboBox As ComboBox
    Friend WithEvents Column2ComboBox As ComboBox
    Friend WithEvents Column3ComboBox As ComboBox
    Friend WithEvents PanelLicenseError As Panel
    Friend WithEvents OpenAdminPanelButton As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents ShapefileLabel As Label
End Class
