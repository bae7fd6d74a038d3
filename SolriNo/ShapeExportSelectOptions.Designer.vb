<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ShapeExportSelectOptions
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
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.DeleteTemplateButton = New System.Windows.Forms.Button()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.ExportTemplateComboBox = New System.Windows.Forms.ComboBox()
        Me.ErrorLabel = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ExportSeperateFilesCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.ShapefileJohnDeereButton = New System.Windows.Forms.Button()
        Me.ShapefileButton = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.VRTOptionsTableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.pHProductCheckBox = New System.Windows.Forms.CheckBox()
        Me.PProductCheckBox = New System.Windows.Forms.CheckBox()
        Me.KProductCheckBox = New System.Windows.Forms.CheckBox()
        Me.MgProductCheckBox = New System.Windows.Forms.CheckBox()
        Me.Year1CheckBox = New System.Windows.Forms.CheckBox()
        Me.Year2CheckBox = New System.Windows.Forms.CheckBox()
        Me.Year3CheckBox = New System.Windows.Forms.CheckBox()
        Me.Year4CheckBox = New System.Windows.Forms.CheckBox()
        Me.SeedCheckBox = New System.Windows.Forms.CheckBox()
        Me.NCheckBox = New System.Windows.Forms.CheckBox()
        Me.N5appCheckBox = New System.Windows.Forms.CheckBox()
        Me.N4appCheckBox = New System.Windows.Forms.CheckBox()
        Me.N3appCheckBox = New System.Windows.Forms.CheckBox()
        Me.N2appCheckBox = New System.Windows.Forms.CheckBox()
        Me.N1appCheckBox = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.ContourMapsCheckBox = New System.Windows.Forms.CheckBox()
        Me.WorkingBoundariesCheckBox = New System.Windows.Forms.CheckBox()
        Me.ECDataCheckBox = New System.Windows.Forms.CheckBox()
        Me.PCNCheckBox = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.PMapCheckBox = New System.Windows.Forms.CheckBox()
        Me.SamplePlansCheckBox = New System.Windows.Forms.CheckBox()
        Me.ECShallowCheckBox = New System.Windows.Forms.CheckBox()
        Me.PCNCystsCheckBox = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.FieldBoundariesCheckBox = New System.Windows.Forms.CheckBox()
        Me.pHMapCheckBox = New System.Windows.Forms.CheckBox()
        Me.ECRawDataCheckBox = New System.Windows.Forms.CheckBox()
        Me.PCNEggsCheckBox = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.KMapCheckBox = New System.Windows.Forms.CheckBox()
        Me.ZoneMapsCheckBox = New System.Windows.Forms.CheckBox()
        Me.ECShallow3ColourCheckBox = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.MgMapCheckBox = New System.Windows.Forms.CheckBox()
        Me.ECDeepCheckBox = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.ECAltitudeCheckBox = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.VRTPlansCheckBox = New System.Windows.Forms.CheckBox()
        Me.VRTPlansOtherCheckBox = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.IncludeIDInVRTCheckBox = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.TableLayoutPanel12.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.VRTOptionsTableLayoutPanel.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.TableLayoutPanel15.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.ColumnCount = 2
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 558.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.TableLayoutPanel9, 0, 0)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(35, 20)
        Me.TableLayoutPanel11.Margin = New System.Windows.Forms.Padding(30, 15, 30, 3)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(928, 72)
        Me.TableLayoutPanel11.TabIndex = 4
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 2
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.DeleteTemplateButton, 1, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.TableLayoutPanel12, 0, 0)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel9.Margin = New System.Windows.Forms.Padding(3, 3, 18, 3)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(537, 66)
        Me.TableLayoutPanel9.TabIndex = 16
        '
        'DeleteTemplateButton
        '
        Me.DeleteTemplateButton.BackColor = System.Drawing.SystemColors.Control
        Me.DeleteTemplateButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DeleteTemplateButton.FlatAppearance.BorderColor = System.Drawing.Color.Maroon
        Me.DeleteTemplateButton.FlatAppearance.BorderSize = 2
        Me.DeleteTemplateButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkRed
        Me.DeleteTemplateButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Maroon
        Me.DeleteTemplateButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DeleteTemplateButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeleteTemplateButton.ForeColor = System.Drawing.Color.Maroon
        Me.DeleteTemplateButton.Location = New System.Drawing.Point(460, 22)
        Me.DeleteTemplateButton.Margin = New System.Windows.Forms.Padding(3, 22, 3, 18)
        Me.DeleteTemplateButton.Name = "DeleteTemplateButton"
        Me.DeleteTemplateButton.Size = New System.Drawing.Size(74, 26)
        Me.DeleteTemplateButton.TabIndex = 9
        Me.DeleteTemplateButton.Text = "Delete"
        Me.DeleteTemplateButton.UseVisualStyleBackColor = False
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.ColumnCount = 1
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.Controls.Add(Me.ExportTemplateComboBox, 0, 1)
        Me.TableLayoutPanel12.Controls.Add(Me.ErrorLabel, 0, 2)
        Me.TableLayoutPanel12.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 3
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 18.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(451, 60)
        Me.TableLayoutPanel12.TabIndex = 16
        '
        'ExportTemplateComboBox
        '
        Me.ExportTemplateComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExportTemplateComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ExportTemplateComboBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExportTemplateComboBox.FormattingEnabled = True
        Me.ExportTemplateComboBox.Location = New System.Drawing.Point(3, 21)
        Me.ExportTemplateComboBox.Name = "ExportTemplateComboBox"
        Me.ExportTemplateComboBox.Size = New System.Drawing.Size(445, 24)
        Me.ExportTemplateComboBox.TabIndex = 8
        '
        'ErrorLabel
        '
        Me.ErrorLabel.AutoSize = True
        Me.ErrorLabel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ErrorLabel.ForeColor = System.Drawing.Color.Red
        Me.ErrorLabel.Location = New System.Drawing.Point(3, 47)
        Me.ErrorLabel.Name = "ErrorLabel"
        Me.ErrorLabel.Size = New System.Drawing.Size(445, 13)
        Me.ErrorLabel.TabIndex = 17
        Me.ErrorLabel.Text = "Label9"
        Me.ErrorLabel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.ErrorLabel.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Green
        Me.Label4.Location = New System.Drawing.Point(3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(99, 17)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Saved Exports"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoScroll = True
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel5, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel11, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel6, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 0, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(30, 30, 30, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(5)
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 390.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(998, 795)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 570.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.Panel2, 0, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(8, 598)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(982, 34)
        Me.TableLayoutPanel5.TabIndex = 11
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.ExportSeperateFilesCheckBox)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(33, 3)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(33, 3, 3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(534, 28)
        Me.Panel2.TabIndex = 9
        '
        'ExportSeperateFilesCheckBox
        '
        Me.ExportSeperateFilesCheckBox.AutoSize = True
        Me.ExportSeperateFilesCheckBox.BackColor = System.Drawing.Color.White
        Me.ExportSeperateFilesCheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExportSeperateFilesCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExportSeperateFilesCheckBox.Location = New System.Drawing.Point(0, 0)
        Me.ExportSeperateFilesCheckBox.Name = "ExportSeperateFilesCheckBox"
        Me.ExportSeperateFilesCheckBox.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
        Me.ExportSeperateFilesCheckBox.Size = New System.Drawing.Size(532, 26)
        Me.ExportSeperateFilesCheckBox.TabIndex = 0
        Me.ExportSeperateFilesCheckBox.Text = "Export separate files for each field"
        Me.ExportSeperateFilesCheckBox.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Green
        Me.Label1.Location = New System.Drawing.Point(38, 185)
        Me.Label1.Margin = New System.Windows.Forms.Padding(33, 10, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(140, 17)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Select export options"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 4
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 270.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 270.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.ShapefileJohnDeereButton, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.ShapefileButton, 1, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(8, 128)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(982, 44)
        Me.TableLayoutPanel6.TabIndex = 5
        '
        'ShapefileJohnDeereButton
        '
        Me.ShapefileJohnDeereButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ShapefileJohnDeereButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ShapefileJohnDeereButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShapefileJohnDeereButton.Image = My.Resources.Resources.export_32
        Me.ShapefileJohnDeereButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ShapefileJohnDeereButton.Location = New System.Drawing.Point(306, 0)
        Me.ShapefileJohnDeereButton.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.ShapefileJohnDeereButton.Name = "ShapefileJohnDeereButton"
        Me.ShapefileJohnDeereButton.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.ShapefileJohnDeereButton.Size = New System.Drawing.Size(260, 41)
        Me.ShapefileJohnDeereButton.TabIndex = 3
        Me.ShapefileJohnDeereButton.Text = "John Deere Shapefile"
        Me.ShapefileJohnDeereButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ShapefileJohnDeereButton.UseVisualStyleBackColor = True
        '
        'ShapefileButton
        '
        Me.ShapefileButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ShapefileButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(41, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.ShapefileButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ShapefileButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShapefileButton.ForeColor = System.Drawing.Color.White
        Me.ShapefileButton.Image = My.Resources.Resources.export_32
        Me.ShapefileButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ShapefileButton.Location = New System.Drawing.Point(36, 0)
        Me.ShapefileButton.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.ShapefileButton.Name = "ShapefileButton"
        Me.ShapefileButton.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.ShapefileButton.Size = New System.Drawing.Size(260, 41)
        Me.ShapefileButton.TabIndex = 2
        Me.ShapefileButton.Text = "Shapefile"
        Me.ShapefileButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ShapefileButton.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Green
        Me.Label3.Location = New System.Drawing.Point(38, 105)
        Me.Label3.Margin = New System.Windows.Forms.Padding(33, 10, 3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(134, 17)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Select export format"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 800.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(8, 208)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(982, 384)
        Me.TableLayoutPanel4.TabIndex = 10
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(33, 3)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(33, 3, 3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(764, 378)
        Me.Panel1.TabIndex = 9
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.VRTOptionsTableLayoutPanel, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel7, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel10, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel8, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel13, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel14, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel15, 0, 6)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.Padding = New System.Windows.Forms.Padding(10, 3, 0, 0)
        Me.TableLayoutPanel2.RowCount = 9
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(762, 376)
        Me.TableLayoutPanel2.TabIndex = 10
        '
        'VRTOptionsTableLayoutPanel
        '
        Me.VRTOptionsTableLayoutPanel.ColumnCount = 4
        Me.VRTOptionsTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 153.0!))
        Me.VRTOptionsTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.VRTOptionsTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.VRTOptionsTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 223.0!))
        Me.VRTOptionsTableLayoutPanel.Controls.Add(Me.pHProductCheckBox, 0, 0)
        Me.VRTOptionsTableLayoutPanel.Controls.Add(Me.PProductCheckBox, 0, 1)
        Me.VRTOptionsTableLayoutPanel.Controls.Add(Me.KProductCheckBox, 0, 2)
        Me.VRTOptionsTableLayoutPanel.Controls.Add(Me.MgProductCheckBox, 0, 3)
        Me.VRTOptionsTableLayoutPanel.Controls.Add(Me.Year1CheckBox, 1, 0)
        Me.VRTOptionsTableLayoutPanel.Controls.Add(Me.Year2CheckBox, 1, 1)
        Me.VRTOptionsTableLayoutPanel.Controls.Add(Me.Year3CheckBox, 1, 2)
        Me.VRTOptionsTableLayoutPanel.Controls.Add(Me.Year4CheckBox, 1, 3)
        Me.VRTOptionsTableLayoutPanel.Controls.Add(Me.SeedCheckBox, 2, 0)
        Me.VRTOptionsTableLayoutPanel.Controls.Add(Me.NCheckBox, 2, 1)
        Me.VRTOptionsTableLayoutPanel.Controls.Add(Me.N5appCheckBox, 3, 5)
        Me.VRTOptionsTableLayoutPanel.Controls.Add(Me.N4appCheckBox, 3, 4)
        Me.VRTOptionsTableLayoutPanel.Controls.Add(Me.N3appCheckBox, 3, 3)
        Me.VRTOptionsTableLayoutPanel.Controls.Add(Me.N2appCheckBox, 3, 2)
        Me.VRTOptionsTableLayoutPanel.Controls.Add(Me.N1appCheckBox, 3, 1)
        Me.VRTOptionsTableLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VRTOptionsTableLayoutPanel.Location = New System.Drawing.Point(13, 226)
        Me.VRTOptionsTableLayoutPanel.Name = "VRTOptionsTableLayoutPanel"
        Me.VRTOptionsTableLayoutPanel.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.VRTOptionsTableLayoutPanel.RowCount = 6
        Me.VRTOptionsTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.VRTOptionsTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.VRTOptionsTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.VRTOptionsTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.VRTOptionsTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.VRTOptionsTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.VRTOptionsTableLayoutPanel.Size = New System.Drawing.Size(746, 144)
        Me.VRTOptionsTableLayoutPanel.TabIndex = 4
        '
        'pHProductCheckBox
        '
        Me.pHProductCheckBox.AutoSize = True
        Me.pHProductCheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pHProductCheckBox.Enabled = False
        Me.pHProductCheckBox.Location = New System.Drawing.Point(23, 3)
        Me.pHProductCheckBox.Name = "pHProductCheckBox"
        Me.pHProductCheckBox.Size = New System.Drawing.Size(147, 19)
        Me.pHProductCheckBox.TabIndex = 0
        Me.pHProductCheckBox.Text = "pH Product"
        Me.pHProductCheckBox.UseVisualStyleBackColor = True
        '
        'PProductCheckBox
        '
        Me.PProductCheckBox.AutoSize = True
        Me.PProductCheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PProductCheckBox.Enabled = False
        Me.PProductCheckBox.Location = New System.Drawing.Point(23, 28)
        Me.PProductCheckBox.Name = "PProductCheckBox"
        Me.PProductCheckBox.Size = New System.Drawing.Size(147, 19)
        Me.PProductCheckBox.TabIndex = 1
        Me.PProductCheckBox.Text = "P205 Product"
        Me.PProductCheckBox.UseVisualStyleBackColor = True
        '
        'KProductCheckBox
        '
        Me.KProductCheckBox.AutoSize = True
        Me.KProductCheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KProductCheckBox.Enabled = False
        Me.KProductCheckBox.Location = New System.Drawing.Point(23, 53)
        Me.KProductCheckBox.Name = "KProductCheckBox"
        Me.KProductCheckBox.Size = New System.Drawing.Size(147, 19)
        Me.KProductCheckBox.TabIndex = 2
        Me.KProductCheckBox.Text = "K2O Product"
        Me.KProductCheckBox.UseVisualStyleBackColor = True
        '
        'MgProductCheckBox
        '
        Me.MgProductCheckBox.AutoSize = True
        Me.MgProductCheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MgProductCheckBox.Enabled = False
        Me.MgProductCheckBox.Location = New System.Drawing.Point(23, 78)
        Me.MgProductCheckBox.Name = "MgProductCheckBox"
        Me.MgProductCheckBox.Size = New System.Drawing.Size(147, 19)
        Me.MgProductCheckBox.TabIndex = 3
        Me.MgProductCheckBox.Text = "MgO Product"
        Me.MgProductCheckBox.UseVisualStyleBackColor = True
        '
        'Year1CheckBox
        '
        Me.Year1CheckBox.AutoSize = True
        Me.Year1CheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Year1CheckBox.Enabled = False
        Me.Year1CheckBox.Location = New System.Drawing.Point(176, 3)
        Me.Year1CheckBox.Name = "Year1CheckBox"
        Me.Year1CheckBox.Size = New System.Drawing.Size(169, 19)
        Me.Year1CheckBox.TabIndex = 4
        Me.Year1CheckBox.Text = "Year 1 application"
        Me.Year1CheckBox.UseVisualStyleBackColor = True
        '
        'Year2CheckBox
        '
        Me.Year2CheckBox.AutoSize = True
        Me.Year2CheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Year2CheckBox.Enabled = False
        Me.Year2CheckBox.Location = New System.Drawing.Point(176, 28)
        Me.Year2CheckBox.Name = "Year2CheckBox"
        Me.Year2CheckBox.Size = New System.Drawing.Size(169, 19)
        Me.Year2CheckBox.TabIndex = 5
        Me.Year2CheckBox.Text = "Year 2 application"
        Me.Year2CheckBox.UseVisualStyleBackColor = True
        '
        'Year3CheckBox
        '
        Me.Year3CheckBox.AutoSize = True
        Me.Year3CheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Year3CheckBox.Enabled = False
        Me.Year3CheckBox.Location = New System.Drawing.Point(176, 53)
        Me.Year3CheckBox.Name = "Year3CheckBox"
        Me.Year3CheckBox.Size = New System.Drawing.Size(169, 19)
        Me.Year3CheckBox.TabIndex = 6
        Me.Year3CheckBox.Text = "Year 3 application"
        Me.Year3CheckBox.UseVisualStyleBackColor = True
        '
        'Year4CheckBox
        '
        Me.Year4CheckBox.AutoSize = True
        Me.Year4CheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Year4CheckBox.Enabled = False
        Me.Year4CheckBox.Location = New System.Drawing.Point(176, 78)
        Me.Year4CheckBox.Name = "Year4CheckBox"
        Me.Year4CheckBox.Size = New System.Drawing.Size(169, 19)
        Me.Year4CheckBox.TabIndex = 7
        Me.Year4CheckBox.Text = "Year 4 application"
        Me.Year4CheckBox.UseVisualStyleBackColor = True
        '
        'SeedCheckBox
        '
        Me.SeedCheckBox.AutoSize = True
        Me.SeedCheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SeedCheckBox.Enabled = False
        Me.SeedCheckBox.Location = New System.Drawing.Point(351, 3)
        Me.SeedCheckBox.Name = "SeedCheckBox"
        Me.SeedCheckBox.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.SeedCheckBox.Size = New System.Drawing.Size(169, 19)
        Me.SeedCheckBox.TabIndex = 8
        Me.SeedCheckBox.Text = "Seed"
        Me.SeedCheckBox.UseVisualStyleBackColor = True
        '
        'NCheckBox
        '
        Me.NCheckBox.AutoSize = True
        Me.NCheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NCheckBox.Enabled = False
        Me.NCheckBox.Location = New System.Drawing.Point(351, 28)
        Me.NCheckBox.Name = "NCheckBox"
        Me.NCheckBox.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.NCheckBox.Size = New System.Drawing.Size(169, 19)
        Me.NCheckBox.TabIndex = 9
        Me.NCheckBox.Text = "N"
        Me.NCheckBox.UseVisualStyleBackColor = True
        '
        'N5appCheckBox
        '
        Me.N5appCheckBox.AutoSize = True
        Me.N5appCheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.N5appCheckBox.Enabled = False
        Me.N5appCheckBox.Location = New System.Drawing.Point(526, 128)
        Me.N5appCheckBox.Name = "N5appCheckBox"
        Me.N5appCheckBox.Size = New System.Drawing.Size(217, 19)
        Me.N5appCheckBox.TabIndex = 14
        Me.N5appCheckBox.Text = "5th application"
        Me.N5appCheckBox.UseVisualStyleBackColor = True
        '
        'N4appCheckBox
        '
        Me.N4appCheckBox.AutoSize = True
        Me.N4appCheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.N4appCheckBox.Enabled = False
        Me.N4appCheckBox.Location = New System.Drawing.Point(526, 103)
        Me.N4appCheckBox.Name = "N4appCheckBox"
        Me.N4appCheckBox.Size = New System.Drawing.Size(217, 19)
        Me.N4appCheckBox.TabIndex = 13
        Me.N4appCheckBox.Text = "4th application"
        Me.N4appCheckBox.UseVisualStyleBackColor = True
        '
        'N3appCheckBox
        '
        Me.N3appCheckBox.AutoSize = True
        Me.N3appCheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.N3appCheckBox.Enabled = False
        Me.N3appCheckBox.Location = New System.Drawing.Point(526, 78)
        Me.N3appCheckBox.Name = "N3appCheckBox"
        Me.N3appCheckBox.Size = New System.Drawing.Size(217, 19)
        Me.N3appCheckBox.TabIndex = 12
        Me.N3appCheckBox.Text = "3rd application"
        Me.N3appCheckBox.UseVisualStyleBackColor = True
        '
        'N2appCheckBox
        '
        Me.N2appCheckBox.AutoSize = True
        Me.N2appCheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.N2appCheckBox.Enabled = False
        Me.N2appCheckBox.Location = New System.Drawing.Point(526, 53)
        Me.N2appCheckBox.Name = "N2appCheckBox"
        Me.N2appCheckBox.Size = New System.Drawing.Size(217, 19)
        Me.N2appCheckBox.TabIndex = 11
        Me.N2appCheckBox.Text = "2nd application"
        Me.N2appCheckBox.UseVisualStyleBackColor = True
        '
        'N1appCheckBox
        '
        Me.N1appCheckBox.AutoSize = True
        Me.N1appCheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.N1appCheckBox.Enabled = False
        Me.N1appCheckBox.Location = New System.Drawing.Point(526, 28)
        Me.N1appCheckBox.Name = "N1appCheckBox"
        Me.N1appCheckBox.Size = New System.Drawing.Size(217, 19)
        Me.N1appCheckBox.TabIndex = 10
        Me.N1appCheckBox.Text = "1st application"
        Me.N1appCheckBox.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 227.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.ContourMapsCheckBox, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.WorkingBoundariesCheckBox, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ECDataCheckBox, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.PCNCheckBox, 3, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(10, 3)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(752, 30)
        Me.TableLayoutPanel3.TabIndex = 5
        '
        'ContourMapsCheckBox
        '
        Me.ContourMapsCheckBox.AutoSize = True
        Me.ContourMapsCheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContourMapsCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContourMapsCheckBox.Location = New System.Drawing.Point(178, 3)
        Me.ContourMapsCheckBox.Name = "ContourMapsCheckBox"
        Me.ContourMapsCheckBox.Size = New System.Drawing.Size(169, 24)
        Me.ContourMapsCheckBox.TabIndex = 5
        Me.ContourMapsCheckBox.Text = "Contour Maps"
        Me.ContourMapsCheckBox.UseVisualStyleBackColor = True
        '
        'WorkingBoundariesCheckBox
        '
        Me.WorkingBoundariesCheckBox.AutoSize = True
        Me.WorkingBoundariesCheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WorkingBoundariesCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WorkingBoundariesCheckBox.Location = New System.Drawing.Point(3, 3)
        Me.WorkingBoundariesCheckBox.Name = "WorkingBoundariesCheckBox"
        Me.WorkingBoundariesCheckBox.Size = New System.Drawing.Size(169, 24)
        Me.WorkingBoundariesCheckBox.TabIndex = 1
        Me.WorkingBoundariesCheckBox.Text = "Working Boundaries"
        Me.WorkingBoundariesCheckBox.UseVisualStyleBackColor = True
        '
        'ECDataCheckBox
        '
        Me.ECDataCheckBox.AutoSize = True
        Me.ECDataCheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ECDataCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ECDataCheckBox.Location = New System.Drawing.Point(353, 3)
        Me.ECDataCheckBox.Name = "ECDataCheckBox"
        Me.ECDataCheckBox.Size = New System.Drawing.Size(169, 24)
        Me.ECDataCheckBox.TabIndex = 6
        Me.ECDataCheckBox.Text = "EC Data"
        Me.ECDataCheckBox.UseVisualStyleBackColor = True
        '
        'PCNCheckBox
        '
        Me.PCNCheckBox.AutoSize = True
        Me.PCNCheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PCNCheckBox.Location = New System.Drawing.Point(528, 3)
        Me.PCNCheckBox.Name = "PCNCheckBox"
        Me.PCNCheckBox.Size = New System.Drawing.Size(221, 24)
        Me.PCNCheckBox.TabIndex = 7
        Me.PCNCheckBox.Text = "PCN"
        Me.PCNCheckBox.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 4
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 227.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.PMapCheckBox, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.SamplePlansCheckBox, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.ECShallowCheckBox, 2, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.PCNCystsCheckBox, 3, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(10, 63)
        Me.TableLayoutPanel7.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(752, 30)
        Me.TableLayoutPanel7.TabIndex = 6
        '
        'PMapCheckBox
        '
        Me.PMapCheckBox.AutoSize = True
        Me.PMapCheckBox.Enabled = False
        Me.PMapCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PMapCheckBox.Location = New System.Drawing.Point(191, 3)
        Me.PMapCheckBox.Margin = New System.Windows.Forms.Padding(16, 3, 3, 3)
        Me.PMapCheckBox.Name = "PMapCheckBox"
        Me.PMapCheckBox.Size = New System.Drawing.Size(55, 19)
        Me.PMapCheckBox.TabIndex = 1
        Me.PMapCheckBox.Text = "P205"
        Me.PMapCheckBox.UseVisualStyleBackColor = True
        '
        'SamplePlansCheckBox
        '
        Me.SamplePlansCheckBox.AutoSize = True
        Me.SamplePlansCheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SamplePlansCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SamplePlansCheckBox.Location = New System.Drawing.Point(3, 3)
        Me.SamplePlansCheckBox.Name = "SamplePlansCheckBox"
        Me.SamplePlansCheckBox.Size = New System.Drawing.Size(169, 24)
        Me.SamplePlansCheckBox.TabIndex = 4
        Me.SamplePlansCheckBox.Text = "Sample Plans"
        Me.SamplePlansCheckBox.UseVisualStyleBackColor = True
        '
        'ECShallowCheckBox
        '
        Me.ECShallowCheckBox.AutoSize = True
        Me.ECShallowCheckBox.Enabled = False
        Me.ECShallowCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ECShallowCheckBox.Location = New System.Drawing.Point(366, 3)
        Me.ECShallowCheckBox.Margin = New System.Windows.Forms.Padding(16, 3, 3, 3)
        Me.ECShallowCheckBox.Name = "ECShallowCheckBox"
        Me.ECShallowCheckBox.Size = New System.Drawing.Size(70, 19)
        Me.ECShallowCheckBox.TabIndex = 5
        Me.ECShallowCheckBox.Text = "Shallow"
        Me.ECShallowCheckBox.UseVisualStyleBackColor = True
        '
        'PCNCystsCheckBox
        '
        Me.PCNCystsCheckBox.AutoSize = True
        Me.PCNCystsCheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PCNCystsCheckBox.Enabled = False
        Me.PCNCystsCheckBox.Location = New System.Drawing.Point(528, 3)
        Me.PCNCystsCheckBox.Name = "PCNCystsCheckBox"
        Me.PCNCystsCheckBox.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.PCNCystsCheckBox.Size = New System.Drawing.Size(221, 24)
        Me.PCNCystsCheckBox.TabIndex = 6
        Me.PCNCystsCheckBox.Text = "PCN Total Cysts / 100g"
        Me.PCNCystsCheckBox.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.ColumnCount = 4
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 227.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.FieldBoundariesCheckBox, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.pHMapCheckBox, 1, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.ECRawDataCheckBox, 2, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.PCNEggsCheckBox, 3, 0)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(10, 33)
        Me.TableLayoutPanel10.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(752, 30)
        Me.TableLayoutPanel10.TabIndex = 8
        '
        'FieldBoundariesCheckBox
        '
        Me.FieldBoundariesCheckBox.AutoSize = True
        Me.FieldBoundariesCheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FieldBoundariesCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FieldBoundariesCheckBox.Location = New System.Drawing.Point(3, 3)
        Me.FieldBoundariesCheckBox.Name = "FieldBoundariesCheckBox"
        Me.FieldBoundariesCheckBox.Size = New System.Drawing.Size(169, 24)
        Me.FieldBoundariesCheckBox.TabIndex = 3
        Me.FieldBoundariesCheckBox.Text = "Field Boundaries"
        Me.FieldBoundariesCheckBox.UseVisualStyleBackColor = True
        '
        'pHMapCheckBox
        '
        Me.pHMapCheckBox.AutoSize = True
        Me.pHMapCheckBox.Enabled = False
        Me.pHMapCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pHMapCheckBox.Location = New System.Drawing.Point(191, 3)
        Me.pHMapCheckBox.Margin = New System.Windows.Forms.Padding(16, 3, 3, 3)
        Me.pHMapCheckBox.Name = "pHMapCheckBox"
        Me.pHMapCheckBox.Size = New System.Drawing.Size(42, 19)
        Me.pHMapCheckBox.TabIndex = 0
        Me.pHMapCheckBox.Text = "pH"
        Me.pHMapCheckBox.UseVisualStyleBackColor = True
        '
        'ECRawDataCheckBox
        '
        Me.ECRawDataCheckBox.AutoSize = True
        Me.ECRawDataCheckBox.Enabled = False
        Me.ECRawDataCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ECRawDataCheckBox.Location = New System.Drawing.Point(366, 3)
        Me.ECRawDataCheckBox.Margin = New System.Windows.Forms.Padding(16, 3, 3, 3)
        Me.ECRawDataCheckBox.Name = "ECRawDataCheckBox"
        Me.ECRawDataCheckBox.Size = New System.Drawing.Size(117, 19)
        Me.ECRawDataCheckBox.TabIndex = 4
        Me.ECRawDataCheckBox.Text = "Raw Data Points"
        Me.ECRawDataCheckBox.UseVisualStyleBackColor = True
        '
        'PCNEggsCheckBox
        '
        Me.PCNEggsCheckBox.AutoSize = True
        Me.PCNEggsCheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PCNEggsCheckBox.Enabled = False
        Me.PCNEggsCheckBox.Location = New System.Drawing.Point(528, 3)
        Me.PCNEggsCheckBox.Name = "PCNEggsCheckBox"
        Me.PCNEggsCheckBox.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.PCNEggsCheckBox.Size = New System.Drawing.Size(221, 24)
        Me.PCNEggsCheckBox.TabIndex = 5
        Me.PCNEggsCheckBox.Text = "PCN Eggs / g"
        Me.PCNEggsCheckBox.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 4
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 227.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.KMapCheckBox, 1, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.ZoneMapsCheckBox, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.ECShallow3ColourCheckBox, 2, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(10, 93)
        Me.TableLayoutPanel8.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(752, 30)
        Me.TableLayoutPanel8.TabIndex = 9
        '
        'KMapCheckBox
        '
        Me.KMapCheckBox.AutoSize = True
        Me.KMapCheckBox.Enabled = False
        Me.KMapCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KMapCheckBox.Location = New System.Drawing.Point(191, 3)
        Me.KMapCheckBox.Margin = New System.Windows.Forms.Padding(16, 3, 3, 3)
        Me.KMapCheckBox.Name = "KMapCheckBox"
        Me.KMapCheckBox.Size = New System.Drawing.Size(50, 19)
        Me.KMapCheckBox.TabIndex = 2
        Me.KMapCheckBox.Text = "K2O"
        Me.KMapCheckBox.UseVisualStyleBackColor = True
        '
        'ZoneMapsCheckBox
        '
        Me.ZoneMapsCheckBox.AutoSize = True
        Me.ZoneMapsCheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ZoneMapsCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ZoneMapsCheckBox.Location = New System.Drawing.Point(3, 3)
        Me.ZoneMapsCheckBox.Name = "ZoneMapsCheckBox"
        Me.ZoneMapsCheckBox.Size = New System.Drawing.Size(169, 24)
        Me.ZoneMapsCheckBox.TabIndex = 2
        Me.ZoneMapsCheckBox.Text = "Zone Maps"
        Me.ZoneMapsCheckBox.UseVisualStyleBackColor = True
        '
        'ECShallow3ColourCheckBox
        '
        Me.ECShallow3ColourCheckBox.AutoSize = True
        Me.ECShallow3ColourCheckBox.Enabled = False
        Me.ECShallow3ColourCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ECShallow3ColourCheckBox.Location = New System.Drawing.Point(366, 3)
        Me.ECShallow3ColourCheckBox.Margin = New System.Windows.Forms.Padding(16, 3, 3, 3)
        Me.ECShallow3ColourCheckBox.Name = "ECShallow3ColourCheckBox"
        Me.ECShallow3ColourCheckBox.Size = New System.Drawing.Size(117, 19)
        Me.ECShallow3ColourCheckBox.TabIndex = 3
        Me.ECShallow3ColourCheckBox.Text = "Shallow 3 colour"
        Me.ECShallow3ColourCheckBox.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.ColumnCount = 4
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 227.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.MgMapCheckBox, 1, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.ECDeepCheckBox, 2, 0)
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(10, 123)
        Me.TableLayoutPanel13.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 1
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(752, 30)
        Me.TableLayoutPanel13.TabIndex = 10
        '
        'MgMapCheckBox
        '
        Me.MgMapCheckBox.AutoSize = True
        Me.MgMapCheckBox.Enabled = False
        Me.MgMapCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MgMapCheckBox.Location = New System.Drawing.Point(191, 3)
        Me.MgMapCheckBox.Margin = New System.Windows.Forms.Padding(16, 3, 3, 3)
        Me.MgMapCheckBox.Name = "MgMapCheckBox"
        Me.MgMapCheckBox.Size = New System.Drawing.Size(53, 19)
        Me.MgMapCheckBox.TabIndex = 3
        Me.MgMapCheckBox.Text = "MgO"
        Me.MgMapCheckBox.UseVisualStyleBackColor = True
        '
        'ECDeepCheckBox
        '
        Me.ECDeepCheckBox.AutoSize = True
        Me.ECDeepCheckBox.Enabled = False
        Me.ECDeepCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ECDeepCheckBox.Location = New System.Drawing.Point(366, 3)
        Me.ECDeepCheckBox.Margin = New System.Windows.Forms.Padding(16, 3, 3, 3)
        Me.ECDeepCheckBox.Name = "ECDeepCheckBox"
        Me.ECDeepCheckBox.Size = New System.Drawing.Size(56, 19)
        Me.ECDeepCheckBox.TabIndex = 4
        Me.ECDeepCheckBox.Text = "Deep"
        Me.ECDeepCheckBox.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.ColumnCount = 4
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 227.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.ECAltitudeCheckBox, 2, 0)
        Me.TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(10, 153)
        Me.TableLayoutPanel14.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 1
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(752, 30)
        Me.TableLayoutPanel14.TabIndex = 11
        '
        'ECAltitudeCheckBox
        '
        Me.ECAltitudeCheckBox.AutoSize = True
        Me.ECAltitudeCheckBox.Enabled = False
        Me.ECAltitudeCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ECAltitudeCheckBox.Location = New System.Drawing.Point(366, 3)
        Me.ECAltitudeCheckBox.Margin = New System.Windows.Forms.Padding(16, 3, 3, 3)
        Me.ECAltitudeCheckBox.Name = "ECAltitudeCheckBox"
        Me.ECAltitudeCheckBox.Size = New System.Drawing.Size(66, 19)
        Me.ECAltitudeCheckBox.TabIndex = 0
        Me.ECAltitudeCheckBox.Text = "Altitude"
        Me.ECAltitudeCheckBox.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel15
        '
        Me.TableLayoutPanel15.ColumnCount = 4
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel15.Controls.Add(Me.PictureBox1, 0, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.VRTPlansCheckBox, 0, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.VRTPlansOtherCheckBox, 3, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.IncludeIDInVRTCheckBox, 2, 0)
        Me.TableLayoutPanel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel15.Location = New System.Drawing.Point(10, 193)
        Me.TableLayoutPanel15.Margin = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.RowCount = 1
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(752, 30)
        Me.TableLayoutPanel15.TabIndex = 12
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.info
        Me.PictureBox1.Location = New System.Drawing.Point(93, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(34, 24)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 6
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "When exporting VRT plans, any plans that have a zero total product requirement ar" & _
        "e excluded from the export." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'VRTPlansCheckBox
        '
        Me.VRTPlansCheckBox.AutoSize = True
        Me.VRTPlansCheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VRTPlansCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VRTPlansCheckBox.Location = New System.Drawing.Point(3, 3)
        Me.VRTPlansCheckBox.Name = "VRTPlansCheckBox"
        Me.VRTPlansCheckBox.Size = New System.Drawing.Size(84, 24)
        Me.VRTPlansCheckBox.TabIndex = 4
        Me.VRTPlansCheckBox.Text = "VRT Plans"
        Me.VRTPlansCheckBox.UseVisualStyleBackColor = True
        '
        'VRTPlansOtherCheckBox
        '
        Me.VRTPlansOtherCheckBox.AutoSize = True
        Me.VRTPlansOtherCheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VRTPlansOtherCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VRTPlansOtherCheckBox.Location = New System.Drawing.Point(353, 3)
        Me.VRTPlansOtherCheckBox.Name = "VRTPlansOtherCheckBox"
        Me.VRTPlansOtherCheckBox.Size = New System.Drawing.Size(396, 24)
        Me.VRTPlansOtherCheckBox.TabIndex = 5
        Me.VRTPlansOtherCheckBox.Text = "VRT Plans (other)"
        Me.VRTPlansOtherCheckBox.UseVisualStyleBackColor = True
        '
        'IncludeIDInVRTCheckBox
        '
        Me.IncludeIDInVRTCheckBox.AutoSize = True
        Me.IncludeIDInVRTCheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IncludeIDInVRTCheckBox.Location = New System.Drawing.Point(178, 3)
        Me.IncludeIDInVRTCheckBox.Name = "IncludeIDInVRTCheckBox"
        Me.IncludeIDInVRTCheckBox.Size = New System.Drawing.Size(169, 24)
        Me.IncludeIDInVRTCheckBox.TabIndex = 7
        Me.IncludeIDInVRTCheckBox.Text = "Include ID in VRT Jobs"
        Me.IncludeIDInVRTCheckBox.UseVisualStyleBackColor = True
        '
        'ShapeExportSelectOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ShapeExportSelectOptions"
        Me.Size = New System.Drawing.Size(998, 795)
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.TableLayoutPanel12.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.VRTOptionsTableLayoutPanel.ResumeLayout(False)
        Me.VRTOptionsTableLayoutPanel.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel13.PerformLayout()
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel14.PerformLayout()
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.TableLayoutPanel15.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel11 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DeleteTemplateButton As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel12 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ExportTemplateComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ErrorLabel As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ShapefileButton As System.Windows.Forms.Button
    Friend WithEvents ShapefileJohnDeereButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ExportSeperateFilesCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents VRTOptionsTableLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pHProductCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PProductCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents KProductCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents MgProductCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Year1CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Year2CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Year3CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Year4CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents WorkingBoundariesCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ZoneMapsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents pHMapCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PMapCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents KMapCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents MgMapCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ContourMapsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SamplePlansCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel13 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FieldBoundariesCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ECDataCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ECShallowCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ECRawDataCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ECShallow3ColourCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ECDeepCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel14 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ECAltitudeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SeedCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents NCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents N1appCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents N2appCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents N3appCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents N4appCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents N5appCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel15 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents VRTPlansCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents VRTPlansOtherCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PCNCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PCNCystsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PCNEggsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents IncludeIDInVRTCheckBox As System.Windows.Forms.CheckBox

End Class
