<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditInputForm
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
        Me.Na2OAvailInput = New System.Windows.Forms.NumericUpDown()
        Me.InputUnitCombo = New System.Windows.Forms.ComboBox()
        Me.LimeNVGroupBox = New System.Windows.Forms.GroupBox()
        Me.LimeNVInput = New System.Windows.Forms.NumericUpDown()
        Me.NutrientAvailTable = New System.Windows.Forms.TableLayoutPanel()
        Me.MnAvailGroupBox = New System.Windows.Forms.GroupBox()
        Me.MnAvailInput = New System.Windows.Forms.NumericUpDown()
        Me.FeAvailGroupBox = New System.Windows.Forms.GroupBox()
        Me.FeAvailInput = New System.Windows.Forms.NumericUpDown()
        Me.CuAvailGroupBox = New System.Windows.Forms.GroupBox()
        Me.CuAvailInput = New System.Windows.Forms.NumericUpDown()
        Me.ZnAvailGroupBox = New System.Windows.Forms.GroupBox()
        Me.ZnAvailInput = New System.Windows.Forms.NumericUpDown()
        Me.MoAvailGroupBox = New System.Windows.Forms.GroupBox()
        Me.MoAvailInput = New System.Windows.Forms.NumericUpDown()
        Me.SeAvailGroupBox = New System.Windows.Forms.GroupBox()
        Me.SeAvailInput = New System.Windows.Forms.NumericUpDown()
        Me.CaAvailGroupBox = New System.Windows.Forms.GroupBox()
        Me.CaAvailInput = New System.Windows.Forms.NumericUpDown()
        Me.BAvailGroupBox = New System.Windows.Forms.GroupBox()
        Me.BAvailInput = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.NAvailInput = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.P2O5AvailInput = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.K2OAvailInput = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.MgAvailInput = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.SO3AvailInput = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.NutrientAvailLabel = New System.Windows.Forms.Label()
        Me.InputUnitGroupBox = New System.Windows.Forms.GroupBox()
        Me.InputTypeCombo = New System.Windows.Forms.ComboBox()
        Me.NutrientTable = New System.Windows.Forms.TableLayoutPanel()
        Me.MnGroupBox = New System.Windows.Forms.GroupBox()
        Me.MnInput = New System.Windows.Forms.NumericUpDown()
        Me.FeGroupBox = New System.Windows.Forms.GroupBox()
        Me.FeInput = New System.Windows.Forms.NumericUpDown()
        Me.CuGroupBox = New System.Windows.Forms.GroupBox()
        Me.CuInput = New System.Windows.Forms.NumericUpDown()
        Me.ZnGroupBox = New System.Windows.Forms.GroupBox()
        Me.ZnInput = New System.Windows.Forms.NumericUpDown()
        Me.MoGroupBox = New System.Windows.Forms.GroupBox()
        Me.MoInput = New System.Windows.Forms.NumericUpDown()
        Me.SeGroupBox = New System.Windows.Forms.GroupBox()
        Me.SeInput = New System.Windows.Forms.NumericUpDown()
        Me.CaGroupBox = New System.Windows.Forms.GroupBox()
        Me.CaInput = New System.Windows.Forms.NumericUpDown()
        Me.BGroupBox = New System.Windows.Forms.GroupBox()
        Me.BInput = New System.Windows.Forms.NumericUpDown()
        Me.nGroupBox = New System.Windows.Forms.GroupBox()
        Me.NInput = New System.Windows.Forms.NumericUpDown()
        Me.P2O5GroupBox = New System.Windows.Forms.GroupBox()
        Me.P2O5Input = New System.Windows.Forms.NumericUpDown()
        Me.K2OGroupBox = New System.Windows.Forms.GroupBox()
        Me.K2OInput = New System.Windows.Forms.NumericUpDown()
        Me.MgGroupBox = New System.Windows.Forms.GroupBox()
        Me.MgInput = New System.Windows.Forms.NumericUpDown()
        Me.SO3GroupBox = New System.Windows.Forms.GroupBox()
        Me.SO3Input = New System.Windows.Forms.NumericUpDown()
        Me.Na2OGroupBox = New System.Windows.Forms.GroupBox()
        Me.Na2OInput = New System.Windows.Forms.NumericUpDown()
        Me.InputNameInput = New System.Windows.Forms.TextBox()
        Me.InputNameGroupBox = New System.Windows.Forms.GroupBox()
        Me.NutrientValuesLabel = New System.Windows.Forms.Label()
        Me.MainLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.InputTypeGroupBox = New System.Windows.Forms.GroupBox()
        CType(Me.Na2OAvailInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LimeNVGroupBox.SuspendLayout()
        CType(Me.LimeNVInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NutrientAvailTable.SuspendLayout()
        Me.MnAvailGroupBox.SuspendLayout()
        CType(Me.MnAvailInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FeAvailGroupBox.SuspendLayout()
        CType(Me.FeAvailInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CuAvailGroupBox.SuspendLayout()
        CType(Me.CuAvailInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ZnAvailGroupBox.SuspendLayout()
        CType(Me.ZnAvailInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MoAvailGroupBox.SuspendLayout()
        CType(Me.MoAvailInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SeAvailGroupBox.SuspendLayout()
        CType(Me.SeAvailInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CaAvailGroupBox.SuspendLayout()
        CType(Me.CaAvailInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BAvailGroupBox.SuspendLayout()
        CType(Me.BAvailInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        CType(Me.NAvailInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        CType(Me.P2O5AvailInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox11.SuspendLayout()
        CType(Me.K2OAvailInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox12.SuspendLayout()
        CType(Me.MgAvailInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox13.SuspendLayout()
        CType(Me.SO3AvailInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox14.SuspendLayout()
        Me.InputUnitGroupBox.SuspendLayout()
        Me.NutrientTable.SuspendLayout()
        Me.MnGroupBox.SuspendLayout()
        CType(Me.MnInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FeGroupBox.SuspendLayout()
        CType(Me.FeInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CuGroupBox.SuspendLayout()
        CType(Me.CuInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ZnGroupBox.SuspendLayout()
        CType(Me.ZnInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MoGroupBox.SuspendLayout()
        CType(Me.MoInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SeGroupBox.SuspendLayout()
        CType(Me.SeInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CaGroupBox.SuspendLayout()
        CType(Me.CaInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BGroupBox.SuspendLayout()
        CType(Me.BInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.nGroupBox.SuspendLayout()
        CType(Me.NInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.P2O5GroupBox.SuspendLayout()
        CType(Me.P2O5Input, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.K2OGroupBox.SuspendLayout()
        CType(Me.K2OInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MgGroupBox.SuspendLayout()
        CType(Me.MgInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SO3GroupBox.SuspendLayout()
        CType(Me.SO3Input, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Na2OGroupBox.SuspendLayout()
        CType(Me.Na2OInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InputNameGroupBox.SuspendLayout()
        Me.MainLayoutPanel.SuspendLayout()
        Me.InputTypeGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'Na2OAvailInput
        '
        Me.Na2OAvailInput.DecimalPlaces = 1
        Me.Na2OAvailInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Na2OAvailInput.Location = New System.Drawing.Point(3, 22)
        Me.Na2OAvailInput.Name = "Na2OAvailInput"
        Me.Na2OAvailInput.Size = New System.Drawing.Size(166, 26)
        Me.Na2OAvailInput.TabIndex = 0
        '
        'InputUnitCombo
        '
        Me.InputUnitCombo.BackColor = System.Drawing.SystemColors.Window
        Me.InputUnitCombo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InputUnitCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.InputUnitCombo.FormattingEnabled = True
        Me.InputUnitCombo.Location = New System.Drawing.Point(3, 22)
        Me.InputUnitCombo.Name = "InputUnitCombo"
        Me.InputUnitCombo.Size = New System.Drawing.Size(197, 28)
        Me.InputUnitCombo.TabIndex = 0
        '
        'LimeNVGroupBox
        '
        Me.LimeNVGroupBox.Controls.Add(Me.LimeNVInput)
        Me.LimeNVGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LimeNVGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LimeNVGroupBox.Location = New System.Drawing.Point(1254, 5)
        Me.LimeNVGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.LimeNVGroupBox.Name = "LimeNVGroupBox"
        Me.LimeNVGroupBox.Size = New System.Drawing.Size(205, 55)
        Me.LimeNVGroupBox.TabIndex = 3
        Me.LimeNVGroupBox.TabStop = False
        Me.LimeNVGroupBox.Text = "Lime NV %"
        '
        'LimeNVInput
        '
        Me.LimeNVInput.DecimalPlaces = 1
        Me.LimeNVInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LimeNVInput.Location = New System.Drawing.Point(3, 22)
        Me.LimeNVInput.Name = "LimeNVInput"
        Me.LimeNVInput.Size = New System.Drawing.Size(199, 26)
        Me.LimeNVInput.TabIndex = 0
        '
        'NutrientAvailTable
        '
        Me.NutrientAvailTable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NutrientAvailTable.ColumnCount = 8
        Me.NutrientAvailTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.NutrientAvailTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.NutrientAvailTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.NutrientAvailTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.NutrientAvailTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.NutrientAvailTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.NutrientAvailTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.NutrientAvailTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.NutrientAvailTable.Controls.Add(Me.MnAvailGroupBox, 0, 1)
        Me.NutrientAvailTable.Controls.Add(Me.FeAvailGroupBox, 0, 1)
        Me.NutrientAvailTable.Controls.Add(Me.CuAvailGroupBox, 0, 1)
        Me.NutrientAvailTable.Controls.Add(Me.ZnAvailGroupBox, 0, 1)
        Me.NutrientAvailTable.Controls.Add(Me.MoAvailGroupBox, 0, 1)
        Me.NutrientAvailTable.Controls.Add(Me.SeAvailGroupBox, 0, 1)
        Me.NutrientAvailTable.Controls.Add(Me.CaAvailGroupBox, 0, 1)
        Me.NutrientAvailTable.Controls.Add(Me.BAvailGroupBox, 0, 1)
        Me.NutrientAvailTable.Controls.Add(Me.GroupBox9, 0, 0)
        Me.NutrientAvailTable.Controls.Add(Me.GroupBox10, 1, 0)
        Me.NutrientAvailTable.Controls.Add(Me.GroupBox11, 2, 0)
        Me.NutrientAvailTable.Controls.Add(Me.GroupBox12, 3, 0)
        Me.NutrientAvailTable.Controls.Add(Me.GroupBox13, 4, 0)
        Me.NutrientAvailTable.Controls.Add(Me.GroupBox14, 5, 0)
        Me.NutrientAvailTable.Location = New System.Drawing.Point(3, 335)
        Me.NutrientAvailTable.Name = "NutrientAvailTable"
        Me.NutrientAvailTable.RowCount = 2
        Me.NutrientAvailTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.NutrientAvailTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.NutrientAvailTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.NutrientAvailTable.Size = New System.Drawing.Size(1459, 133)
        Me.NutrientAvailTable.TabIndex = 38
        '
        'MnAvailGroupBox
        '
        Me.MnAvailGroupBox.Controls.Add(Me.MnAvailInput)
        Me.MnAvailGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MnAvailGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnAvailGroupBox.Location = New System.Drawing.Point(5, 70)
        Me.MnAvailGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.MnAvailGroupBox.Name = "MnAvailGroupBox"
        Me.MnAvailGroupBox.Size = New System.Drawing.Size(172, 58)
        Me.MnAvailGroupBox.TabIndex = 6
        Me.MnAvailGroupBox.TabStop = False
        Me.MnAvailGroupBox.Text = "Mn %"
        '
        'MnAvailInput
        '
        Me.MnAvailInput.DecimalPlaces = 1
        Me.MnAvailInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MnAvailInput.Location = New System.Drawing.Point(3, 22)
        Me.MnAvailInput.Name = "MnAvailInput"
        Me.MnAvailInput.Size = New System.Drawing.Size(166, 26)
        Me.MnAvailInput.TabIndex = 0
        '
        'FeAvailGroupBox
        '
        Me.FeAvailGroupBox.Controls.Add(Me.FeAvailInput)
        Me.FeAvailGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FeAvailGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FeAvailGroupBox.Location = New System.Drawing.Point(733, 70)
        Me.FeAvailGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.FeAvailGroupBox.Name = "FeAvailGroupBox"
        Me.FeAvailGroupBox.Size = New System.Drawing.Size(172, 58)
        Me.FeAvailGroupBox.TabIndex = 10
        Me.FeAvailGroupBox.TabStop = False
        Me.FeAvailGroupBox.Text = "Fe %"
        '
        'FeAvailInput
        '
        Me.FeAvailInput.DecimalPlaces = 1
        Me.FeAvailInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FeAvailInput.Location = New System.Drawing.Point(3, 22)
        Me.FeAvailInput.Name = "FeAvailInput"
        Me.FeAvailInput.Size = New System.Drawing.Size(166, 26)
        Me.FeAvailInput.TabIndex = 0
        '
        'CuAvailGroupBox
        '
        Me.CuAvailGroupBox.Controls.Add(Me.CuAvailInput)
        Me.CuAvailGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CuAvailGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CuAvailGroupBox.Location = New System.Drawing.Point(551, 70)
        Me.CuAvailGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.CuAvailGroupBox.Name = "CuAvailGroupBox"
        Me.CuAvailGroupBox.Size = New System.Drawing.Size(172, 58)
        Me.CuAvailGroupBox.TabIndex = 9
        Me.CuAvailGroupBox.TabStop = False
        Me.CuAvailGroupBox.Text = "Cu %"
        '
        'CuAvailInput
        '
        Me.CuAvailInput.DecimalPlaces = 1
        Me.CuAvailInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CuAvailInput.Location = New System.Drawing.Point(3, 22)
        Me.CuAvailInput.Name = "CuAvailInput"
        Me.CuAvailInput.Size = New System.Drawing.Size(166, 26)
        Me.CuAvailInput.TabIndex = 0
        '
        'ZnAvailGroupBox
        '
        Me.ZnAvailGroupBox.Controls.Add(Me.ZnAvailInput)
        Me.ZnAvailGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ZnAvailGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ZnAvailGroupBox.Location = New System.Drawing.Point(369, 70)
        Me.ZnAvailGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.ZnAvailGroupBox.Name = "ZnAvailGroupBox"
        Me.ZnAvailGroupBox.Size = New System.Drawing.Size(172, 58)
        Me.ZnAvailGroupBox.TabIndex = 8
        Me.ZnAvailGroupBox.TabStop = False
        Me.ZnAvailGroupBox.Text = "Zn %"
        '
        'ZnAvailInput
        '
        Me.ZnAvailInput.DecimalPlaces = 1
        Me.ZnAvailInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ZnAvailInput.Location = New System.Drawing.Point(3, 22)
        Me.ZnAvailInput.Name = "ZnAvailInput"
        Me.ZnAvailInput.Size = New System.Drawing.Size(166, 26)
        Me.ZnAvailInput.TabIndex = 0
        '
        'MoAvailGroupBox
        '
        Me.MoAvailGroupBox.Controls.Add(Me.MoAvailInput)
        Me.MoAvailGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MoAvailGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MoAvailGroupBox.Location = New System.Drawing.Point(1279, 70)
        Me.MoAvailGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.MoAvailGroupBox.Name = "MoAvailGroupBox"
        Me.MoAvailGroupBox.Size = New System.Drawing.Size(175, 58)
        Me.MoAvailGroupBox.TabIndex = 13
        Me.MoAvailGroupBox.TabStop = False
        Me.MoAvailGroupBox.Text = "Mo %"
        '
        'MoAvailInput
        '
        Me.MoAvailInput.DecimalPlaces = 1
        Me.MoAvailInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MoAvailInput.Location = New System.Drawing.Point(3, 22)
        Me.MoAvailInput.Name = "MoAvailInput"
        Me.MoAvailInput.Size = New System.Drawing.Size(169, 26)
        Me.MoAvailInput.TabIndex = 0
        '
        'SeAvailGroupBox
        '
        Me.SeAvailGroupBox.Controls.Add(Me.SeAvailInput)
        Me.SeAvailGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SeAvailGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SeAvailGroupBox.Location = New System.Drawing.Point(1097, 70)
        Me.SeAvailGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.SeAvailGroupBox.Name = "SeAvailGroupBox"
        Me.SeAvailGroupBox.Size = New System.Drawing.Size(172, 58)
        Me.SeAvailGroupBox.TabIndex = 12
        Me.SeAvailGroupBox.TabStop = False
        Me.SeAvailGroupBox.Text = "Se %"
        '
        'SeAvailInput
        '
        Me.SeAvailInput.DecimalPlaces = 1
        Me.SeAvailInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SeAvailInput.Location = New System.Drawing.Point(3, 22)
        Me.SeAvailInput.Name = "SeAvailInput"
        Me.SeAvailInput.Size = New System.Drawing.Size(166, 26)
        Me.SeAvailInput.TabIndex = 0
        '
        'CaAvailGroupBox
        '
        Me.CaAvailGroupBox.Controls.Add(Me.CaAvailInput)
        Me.CaAvailGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CaAvailGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CaAvailGroupBox.Location = New System.Drawing.Point(915, 70)
        Me.CaAvailGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.CaAvailGroupBox.Name = "CaAvailGroupBox"
        Me.CaAvailGroupBox.Size = New System.Drawing.Size(172, 58)
        Me.CaAvailGroupBox.TabIndex = 11
        Me.CaAvailGroupBox.TabStop = False
        Me.CaAvailGroupBox.Text = "Ca %"
        '
        'CaAvailInput
        '
        Me.CaAvailInput.DecimalPlaces = 1
        Me.CaAvailInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CaAvailInput.Location = New System.Drawing.Point(3, 22)
        Me.CaAvailInput.Name = "CaAvailInput"
        Me.CaAvailInput.Size = New System.Drawing.Size(166, 26)
        Me.CaAvailInput.TabIndex = 0
        '
        'BAvailGroupBox
        '
        Me.BAvailGroupBox.Controls.Add(Me.BAvailInput)
        Me.BAvailGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BAvailGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BAvailGroupBox.Location = New System.Drawing.Point(187, 70)
        Me.BAvailGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.BAvailGroupBox.Name = "BAvailGroupBox"
        Me.BAvailGroupBox.Size = New System.Drawing.Size(172, 58)
        Me.BAvailGroupBox.TabIndex = 7
        Me.BAvailGroupBox.TabStop = False
        Me.BAvailGroupBox.Text = "B %"
        '
        'BAvailInput
        '
        Me.BAvailInput.DecimalPlaces = 1
        Me.BAvailInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BAvailInput.Location = New System.Drawing.Point(3, 22)
        Me.BAvailInput.Name = "BAvailInput"
        Me.BAvailInput.Size = New System.Drawing.Size(166, 26)
        Me.BAvailInput.TabIndex = 0
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.NAvailInput)
        Me.GroupBox9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox9.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox9.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(172, 55)
        Me.GroupBox9.TabIndex = 0
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "N %"
        '
        'NAvailInput
        '
        Me.NAvailInput.DecimalPlaces = 1
        Me.NAvailInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NAvailInput.Location = New System.Drawing.Point(3, 22)
        Me.NAvailInput.Name = "NAvailInput"
        Me.NAvailInput.Size = New System.Drawing.Size(166, 26)
        Me.NAvailInput.TabIndex = 0
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.P2O5AvailInput)
        Me.GroupBox10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox10.Location = New System.Drawing.Point(187, 5)
        Me.GroupBox10.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(172, 55)
        Me.GroupBox10.TabIndex = 1
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "P2O5 %"
        '
        'P2O5AvailInput
        '
        Me.P2O5AvailInput.DecimalPlaces = 1
        Me.P2O5AvailInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.P2O5AvailInput.Location = New System.Drawing.Point(3, 22)
        Me.P2O5AvailInput.Name = "P2O5AvailInput"
        Me.P2O5AvailInput.Size = New System.Drawing.Size(166, 26)
        Me.P2O5AvailInput.TabIndex = 0
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.K2OAvailInput)
        Me.GroupBox11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox11.Location = New System.Drawing.Point(369, 5)
        Me.GroupBox11.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(172, 55)
        Me.GroupBox11.TabIndex = 2
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "K2O %"
        '
        'K2OAvailInput
        '
        Me.K2OAvailInput.DecimalPlaces = 1
        Me.K2OAvailInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.K2OAvailInput.Location = New System.Drawing.Point(3, 22)
        Me.K2OAvailInput.Name = "K2OAvailInput"
        Me.K2OAvailInput.Size = New System.Drawing.Size(166, 26)
        Me.K2OAvailInput.TabIndex = 0
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.MgAvailInput)
        Me.GroupBox12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox12.Location = New System.Drawing.Point(551, 5)
        Me.GroupBox12.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(172, 55)
        Me.GroupBox12.TabIndex = 3
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Mg %"
        '
        'MgAvailInput
        '
        Me.MgAvailInput.DecimalPlaces = 1
        Me.MgAvailInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MgAvailInput.Location = New System.Drawing.Point(3, 22)
        Me.MgAvailInput.Name = "MgAvailInput"
        Me.MgAvailInput.Size = New System.Drawing.Size(166, 26)
        Me.MgAvailInput.TabIndex = 0
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.SO3AvailInput)
        Me.GroupBox13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox13.Location = New System.Drawing.Point(733, 5)
        Me.GroupBox13.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(172, 55)
        Me.GroupBox13.TabIndex = 4
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "SO3 %"
        '
        'SO3AvailInput
        '
        Me.SO3AvailInput.DecimalPlaces = 1
        Me.SO3AvailInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SO3AvailInput.Location = New System.Drawing.Point(3, 22)
        Me.SO3AvailInput.Name = "SO3AvailInput"
        Me.SO3AvailInput.Size = New System.Drawing.Size(166, 26)
        Me.SO3AvailInput.TabIndex = 0
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.Na2OAvailInput)
        Me.GroupBox14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox14.Location = New System.Drawing.Point(915, 5)
        Me.GroupBox14.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(172, 55)
        Me.GroupBox14.TabIndex = 5
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Na2O %"
        '
        'NutrientAvailLabel
        '
        Me.NutrientAvailLabel.AutoSize = True
        Me.NutrientAvailLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NutrientAvailLabel.Location = New System.Drawing.Point(6, 307)
        Me.NutrientAvailLabel.Name = "NutrientAvailLabel"
        Me.NutrientAvailLabel.Size = New System.Drawing.Size(213, 25)
        Me.NutrientAvailLabel.TabIndex = 39
        Me.NutrientAvailLabel.Text = "Nutrient Availability (%)"
        '
        'InputUnitGroupBox
        '
        Me.InputUnitGroupBox.Controls.Add(Me.InputUnitCombo)
        Me.InputUnitGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InputUnitGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputUnitGroupBox.Location = New System.Drawing.Point(1041, 5)
        Me.InputUnitGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.InputUnitGroupBox.Name = "InputUnitGroupBox"
        Me.InputUnitGroupBox.Size = New System.Drawing.Size(203, 55)
        Me.InputUnitGroupBox.TabIndex = 2
        Me.InputUnitGroupBox.TabStop = False
        Me.InputUnitGroupBox.Text = "Unit*"
        '
        'InputTypeCombo
        '
        Me.InputTypeCombo.BackColor = System.Drawing.SystemColors.Window
        Me.InputTypeCombo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InputTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.InputTypeCombo.Enabled = False
        Me.InputTypeCombo.FormattingEnabled = True
        Me.InputTypeCombo.Location = New System.Drawing.Point(3, 22)
        Me.InputTypeCombo.Name = "InputTypeCombo"
        Me.InputTypeCombo.Size = New System.Drawing.Size(502, 28)
        Me.InputTypeCombo.TabIndex = 0
        '
        'NutrientTable
        '
        Me.NutrientTable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NutrientTable.ColumnCount = 8
        Me.NutrientTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.NutrientTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.NutrientTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.NutrientTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.NutrientTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.NutrientTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.NutrientTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.NutrientTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.NutrientTable.Controls.Add(Me.MnGroupBox, 0, 1)
        Me.NutrientTable.Controls.Add(Me.FeGroupBox, 0, 1)
        Me.NutrientTable.Controls.Add(Me.CuGroupBox, 0, 1)
        Me.NutrientTable.Controls.Add(Me.ZnGroupBox, 0, 1)
        Me.NutrientTable.Controls.Add(Me.MoGroupBox, 0, 1)
        Me.NutrientTable.Controls.Add(Me.SeGroupBox, 0, 1)
        Me.NutrientTable.Controls.Add(Me.CaGroupBox, 0, 1)
        Me.NutrientTable.Controls.Add(Me.BGroupBox, 0, 1)
        Me.NutrientTable.Controls.Add(Me.nGroupBox, 0, 0)
        Me.NutrientTable.Controls.Add(Me.P2O5GroupBox, 1, 0)
        Me.NutrientTable.Controls.Add(Me.K2OGroupBox, 2, 0)
        Me.NutrientTable.Controls.Add(Me.MgGroupBox, 3, 0)
        Me.NutrientTable.Controls.Add(Me.SO3GroupBox, 4, 0)
        Me.NutrientTable.Controls.Add(Me.Na2OGroupBox, 5, 0)
        Me.NutrientTable.Location = New System.Drawing.Point(3, 147)
        Me.NutrientTable.Name = "NutrientTable"
        Me.NutrientTable.RowCount = 2
        Me.NutrientTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.NutrientTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.NutrientTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.NutrientTable.Size = New System.Drawing.Size(1464, 135)
        Me.NutrientTable.TabIndex = 37
        '
        'MnGroupBox
        '
        Me.MnGroupBox.Controls.Add(Me.MnInput)
        Me.MnGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MnGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnGroupBox.Location = New System.Drawing.Point(5, 70)
        Me.MnGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.MnGroupBox.Name = "MnGroupBox"
        Me.MnGroupBox.Size = New System.Drawing.Size(173, 60)
        Me.MnGroupBox.TabIndex = 6
        Me.MnGroupBox.TabStop = False
        Me.MnGroupBox.Text = "Mn %"
        '
        'MnInput
        '
        Me.MnInput.DecimalPlaces = 1
        Me.MnInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MnInput.Location = New System.Drawing.Point(3, 22)
        Me.MnInput.Name = "MnInput"
        Me.MnInput.Size = New System.Drawing.Size(167, 26)
        Me.MnInput.TabIndex = 0
        '
        'FeGroupBox
        '
        Me.FeGroupBox.Controls.Add(Me.FeInput)
        Me.FeGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FeGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FeGroupBox.Location = New System.Drawing.Point(737, 70)
        Me.FeGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.FeGroupBox.Name = "FeGroupBox"
        Me.FeGroupBox.Size = New System.Drawing.Size(173, 60)
        Me.FeGroupBox.TabIndex = 10
        Me.FeGroupBox.TabStop = False
        Me.FeGroupBox.Text = "Fe %"
        '
        'FeInput
        '
        Me.FeInput.DecimalPlaces = 1
        Me.FeInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FeInput.Location = New System.Drawing.Point(3, 22)
        Me.FeInput.Name = "FeInput"
        Me.FeInput.Size = New System.Drawing.Size(167, 26)
        Me.FeInput.TabIndex = 0
        '
        'CuGroupBox
        '
        Me.CuGroupBox.Controls.Add(Me.CuInput)
        Me.CuGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CuGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CuGroupBox.Location = New System.Drawing.Point(554, 70)
        Me.CuGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.CuGroupBox.Name = "CuGroupBox"
        Me.CuGroupBox.Size = New System.Drawing.Size(173, 60)
        Me.CuGroupBox.TabIndex = 9
        Me.CuGroupBox.TabStop = False
        Me.CuGroupBox.Text = "Cu %"
        '
        'CuInput
        '
        Me.CuInput.DecimalPlaces = 1
        Me.CuInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CuInput.Location = New System.Drawing.Point(3, 22)
        Me.CuInput.Name = "CuInput"
        Me.CuInput.Size = New System.Drawing.Size(167, 26)
        Me.CuInput.TabIndex = 0
        '
        'ZnGroupBox
        '
        Me.ZnGroupBox.Controls.Add(Me.ZnInput)
        Me.ZnGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ZnGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ZnGroupBox.Location = New System.Drawing.Point(371, 70)
        Me.ZnGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.ZnGroupBox.Name = "ZnGroupBox"
        Me.ZnGroupBox.Size = New System.Drawing.Size(173, 60)
        Me.ZnGroupBox.TabIndex = 8
        Me.ZnGroupBox.TabStop = False
        Me.ZnGroupBox.Text = "Zn %"
        '
        'ZnInput
        '
        Me.ZnInput.DecimalPlaces = 1
        Me.ZnInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ZnInput.Location = New System.Drawing.Point(3, 22)
        Me.ZnInput.Name = "ZnInput"
        Me.ZnInput.Size = New System.Drawing.Size(167, 26)
        Me.ZnInput.TabIndex = 0
        '
        'MoGroupBox
        '
        Me.MoGroupBox.Controls.Add(Me.MoInput)
        Me.MoGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MoGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MoGroupBox.Location = New System.Drawing.Point(1286, 70)
        Me.MoGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.MoGroupBox.Name = "MoGroupBox"
        Me.MoGroupBox.Size = New System.Drawing.Size(173, 60)
        Me.MoGroupBox.TabIndex = 13
        Me.MoGroupBox.TabStop = False
        Me.MoGroupBox.Text = "Mo %"
        '
        'MoInput
        '
        Me.MoInput.DecimalPlaces = 1
        Me.MoInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MoInput.Location = New System.Drawing.Point(3, 22)
        Me.MoInput.Name = "MoInput"
        Me.MoInput.Size = New System.Drawing.Size(167, 26)
        Me.MoInput.TabIndex = 0
        '
        'SeGroupBox
        '
        Me.SeGroupBox.Controls.Add(Me.SeInput)
        Me.SeGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SeGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SeGroupBox.Location = New System.Drawing.Point(1103, 70)
        Me.SeGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.SeGroupBox.Name = "SeGroupBox"
        Me.SeGroupBox.Size = New System.Drawing.Size(173, 60)
        Me.SeGroupBox.TabIndex = 12
        Me.SeGroupBox.TabStop = False
        Me.SeGroupBox.Text = "Se %"
        '
        'SeInput
        '
        Me.SeInput.DecimalPlaces = 1
        Me.SeInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SeInput.Location = New System.Drawing.Point(3, 22)
        Me.SeInput.Name = "SeInput"
        Me.SeInput.Size = New System.Drawing.Size(167, 26)
        Me.SeInput.TabIndex = 0
        '
        'CaGroupBox
        '
        Me.CaGroupBox.Controls.Add(Me.CaInput)
        Me.CaGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CaGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CaGroupBox.Location = New System.Drawing.Point(920, 70)
        Me.CaGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.CaGroupBox.Name = "CaGroupBox"
        Me.CaGroupBox.Size = New System.Drawing.Size(173, 60)
        Me.CaGroupBox.TabIndex = 11
        Me.CaGroupBox.TabStop = False
        Me.CaGroupBox.Text = "Ca %"
        '
        'CaInput
        '
        Me.CaInput.DecimalPlaces = 1
        Me.CaInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CaInput.Location = New System.Drawing.Point(3, 22)
        Me.CaInput.Name = "CaInput"
        Me.CaInput.Size = New System.Drawing.Size(167, 26)
        Me.CaInput.TabIndex = 0
        '
        'BGroupBox
        '
        Me.BGroupBox.Controls.Add(Me.BInput)
        Me.BGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BGroupBox.Location = New System.Drawing.Point(188, 70)
        Me.BGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.BGroupBox.Name = "BGroupBox"
        Me.BGroupBox.Size = New System.Drawing.Size(173, 60)
        Me.BGroupBox.TabIndex = 7
        Me.BGroupBox.TabStop = False
        Me.BGroupBox.Text = "B %"
        '
        'BInput
        '
        Me.BInput.DecimalPlaces = 1
        Me.BInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BInput.Location = New System.Drawing.Point(3, 22)
        Me.BInput.Name = "BInput"
        Me.BInput.Size = New System.Drawing.Size(167, 26)
        Me.BInput.TabIndex = 0
        '
        'nGroupBox
        '
        Me.nGroupBox.Controls.Add(Me.NInput)
        Me.nGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nGroupBox.Location = New System.Drawing.Point(5, 5)
        Me.nGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.nGroupBox.Name = "nGroupBox"
        Me.nGroupBox.Size = New System.Drawing.Size(173, 55)
        Me.nGroupBox.TabIndex = 0
        Me.nGroupBox.TabStop = False
        Me.nGroupBox.Text = "N %"
        '
        'NInput
        '
        Me.NInput.DecimalPlaces = 1
        Me.NInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NInput.Location = New System.Drawing.Point(3, 22)
        Me.NInput.Name = "NInput"
        Me.NInput.Size = New System.Drawing.Size(167, 26)
        Me.NInput.TabIndex = 0
        '
        'P2O5GroupBox
        '
        Me.P2O5GroupBox.Controls.Add(Me.P2O5Input)
        Me.P2O5GroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.P2O5GroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.P2O5GroupBox.Location = New System.Drawing.Point(188, 5)
        Me.P2O5GroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.P2O5GroupBox.Name = "P2O5GroupBox"
        Me.P2O5GroupBox.Size = New System.Drawing.Size(173, 55)
        Me.P2O5GroupBox.TabIndex = 1
        Me.P2O5GroupBox.TabStop = False
        Me.P2O5GroupBox.Text = "P2O5 %"
        '
        'P2O5Input
        '
        Me.P2O5Input.DecimalPlaces = 1
        Me.P2O5Input.Dock = System.Windows.Forms.DockStyle.Fill
        Me.P2O5Input.Location = New System.Drawing.Point(3, 22)
        Me.P2O5Input.Name = "P2O5Input"
        Me.P2O5Input.Size = New System.Drawing.Size(167, 26)
        Me.P2O5Input.TabIndex = 0
        '
        'K2OGroupBox
        '
        Me.K2OGroupBox.Controls.Add(Me.K2OInput)
        Me.K2OGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.K2OGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.K2OGroupBox.Location = New System.Drawing.Point(371, 5)
        Me.K2OGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.K2OGroupBox.Name = "K2OGroupBox"
        Me.K2OGroupBox.Size = New System.Drawing.Size(173, 55)
        Me.K2OGroupBox.TabIndex = 2
        Me.K2OGroupBox.TabStop = False
        Me.K2OGroupBox.Text = "K2O %"
        '
        'K2OInput
        '
        Me.K2OInput.DecimalPlaces = 1
        Me.K2OInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.K2OInput.Location = New System.Drawing.Point(3, 22)
        Me.K2OInput.Name = "K2OInput"
        Me.K2OInput.Size = New System.Drawing.Size(167, 26)
        Me.K2OInput.TabIndex = 0
        '
        'MgGroupBox
        '
        Me.MgGroupBox.Controls.Add(Me.MgInput)
        Me.MgGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MgGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MgGroupBox.Location = New System.Drawing.Point(554, 5)
        Me.MgGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.MgGroupBox.Name = "MgGroupBox"
        Me.MgGroupBox.Size = New System.Drawing.Size(173, 55)
        Me.MgGroupBox.TabIndex = 3
        Me.MgGroupBox.TabStop = False
        Me.MgGroupBox.Text = "Mg %"
        '
        'MgInput
        '
        Me.MgInput.DecimalPlaces = 1
        Me.MgInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MgInput.Location = New System.Drawing.Point(3, 22)
        Me.MgInput.Name = "MgInput"
        Me.MgInput.Size = New System.Drawing.Size(167, 26)
        Me.MgInput.TabIndex = 0
        '
        'SO3GroupBox
        '
        Me.SO3GroupBox.Controls.Add(Me.SO3Input)
        Me.SO3GroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SO3GroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SO3GroupBox.Location = New System.Drawing.Point(737, 5)
        Me.SO3GroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.SO3GroupBox.Name = "SO3GroupBox"
        Me.SO3GroupBox.Size = New System.Drawing.Size(173, 55)
        Me.SO3GroupBox.TabIndex = 4
        Me.SO3GroupBox.TabStop = False
        Me.SO3GroupBox.Text = "SO3 %"
        '
        'SO3Input
        '
        Me.SO3Input.DecimalPlaces = 1
        Me.SO3Input.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SO3Input.Location = New System.Drawing.Point(3, 22)
        Me.SO3Input.Name = "SO3Input"
        Me.SO3Input.Size = New System.Drawing.Size(167, 26)
        Me.SO3Input.TabIndex = 0
        '
        'Na2OGroupBox
        '
        Me.Na2OGroupBox.Controls.Add(Me.Na2OInput)
        Me.Na2OGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Na2OGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Na2OGroupBox.Location = New System.Drawing.Point(920, 5)
        Me.Na2OGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.Na2OGroupBox.Name = "Na2OGroupBox"
        Me.Na2OGroupBox.Size = New System.Drawing.Size(173, 55)
        Me.Na2OGroupBox.TabIndex = 5
        Me.Na2OGroupBox.TabStop = False
        Me.Na2OGroupBox.Text = "Na2O %"
        '
        'Na2OInput
        '
        Me.Na2OInput.DecimalPlaces = 1
        Me.Na2OInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Na2OInput.Location = New System.Drawing.Point(3, 22)
        Me.Na2OInput.Name = "Na2OInput"
        Me.Na2OInput.Size = New System.Drawing.Size(167, 26)
        Me.Na2OInput.TabIndex = 0
        '
        'InputNameInput
        '
        Me.InputNameInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InputNameInput.Location = New System.Drawing.Point(3, 22)
        Me.InputNameInput.Name = "InputNameInput"
        Me.InputNameInput.Size = New System.Drawing.Size(502, 26)
        Me.InputNameInput.TabIndex = 0
        '
        'InputNameGroupBox
        '
        Me.InputNameGroupBox.Controls.Add(Me.InputNameInput)
        Me.InputNameGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InputNameGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputNameGroupBox.Location = New System.Drawing.Point(523, 5)
        Me.InputNameGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.InputNameGroupBox.Name = "InputNameGroupBox"
        Me.InputNameGroupBox.Size = New System.Drawing.Size(508, 55)
        Me.InputNameGroupBox.TabIndex = 1
        Me.InputNameGroupBox.TabStop = False
        Me.InputNameGroupBox.Text = "Input Name*"
        '
        'NutrientValuesLabel
        '
        Me.NutrientValuesLabel.AutoSize = True
        Me.NutrientValuesLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NutrientValuesLabel.Location = New System.Drawing.Point(6, 119)
        Me.NutrientValuesLabel.Name = "NutrientValuesLabel"
        Me.NutrientValuesLabel.Size = New System.Drawing.Size(182, 25)
        Me.NutrientValuesLabel.TabIndex = 36
        Me.NutrientValuesLabel.Text = "Nutrient Values (%)"
        '
        'MainLayoutPanel
        '
        Me.MainLayoutPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainLayoutPanel.ColumnCount = 4
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.41891!))
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.41893!))
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.58108!))
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.58108!))
        Me.MainLayoutPanel.Controls.Add(Me.InputNameGroupBox, 1, 0)
        Me.MainLayoutPanel.Controls.Add(Me.InputTypeGroupBox, 0, 0)
        Me.MainLayoutPanel.Controls.Add(Me.InputUnitGroupBox, 2, 0)
        Me.MainLayoutPanel.Controls.Add(Me.LimeNVGroupBox, 3, 0)
        Me.MainLayoutPanel.Location = New System.Drawing.Point(3, 3)
        Me.MainLayoutPanel.Name = "MainLayoutPanel"
        Me.MainLayoutPanel.RowCount = 2
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.MainLayoutPanel.Size = New System.Drawing.Size(1464, 99)
        Me.MainLayoutPanel.TabIndex = 35
        '
        'InputTypeGroupBox
        '
        Me.InputTypeGroupBox.Controls.Add(Me.InputTypeCombo)
        Me.InputTypeGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InputTypeGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputTypeGroupBox.Location = New System.Drawing.Point(5, 5)
        Me.InputTypeGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.InputTypeGroupBox.Name = "InputTypeGroupBox"
        Me.InputTypeGroupBox.Size = New System.Drawing.Size(508, 55)
        Me.InputTypeGroupBox.TabIndex = 0
        Me.InputTypeGroupBox.TabStop = False
        Me.InputTypeGroupBox.Text = "Input Type*"
        '
        'EditInputForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.NutrientAvailTable)
        Me.Controls.Add(Me.NutrientAvailLabel)
        Me.Controls.Add(Me.NutrientTable)
        Me.Controls.Add(Me.NutrientValuesLabel)
        Me.Controls.Add(Me.MainLayoutPanel)
        Me.Name = "EditInputForm"
        Me.Size = New System.Drawing.Size(1470, 672)
        CType(Me.Na2OAvailInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LimeNVGroupBox.ResumeLayout(False)
        CType(Me.LimeNVInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NutrientAvailTable.ResumeLayout(False)
        Me.MnAvailGroupBox.ResumeLayout(False)
        CType(Me.MnAvailInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FeAvailGroupBox.ResumeLayout(False)
        CType(Me.FeAvailInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CuAvailGroupBox.ResumeLayout(False)
        CType(Me.CuAvailInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ZnAvailGroupBox.ResumeLayout(False)
        CType(Me.ZnAvailInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MoAvailGroupBox.ResumeLayout(False)
        CType(Me.MoAvailInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SeAvailGroupBox.ResumeLayout(False)
        CType(Me.SeAvailInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CaAvailGroupBox.ResumeLayout(False)
        CType(Me.CaAvailInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BAvailGroupBox.ResumeLayout(False)
        CType(Me.BAvailInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        CType(Me.NAvailInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox10.ResumeLayout(False)
        CType(Me.P2O5AvailInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox11.ResumeLayout(False)
        CType(Me.K2OAvailInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox12.ResumeLayout(False)
        CType(Me.MgAvailInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox13.ResumeLayout(False)
        CType(Me.SO3AvailInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox14.ResumeLayout(False)
        Me.InputUnitGroupBox.ResumeLayout(False)
        Me.NutrientTable.ResumeLayout(False)
        Me.MnGroupBox.ResumeLayout(False)
        CType(Me.MnInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FeGroupBox.ResumeLayout(False)
        CType(Me.FeInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CuGroupBox.ResumeLayout(False)
        CType(Me.CuInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ZnGroupBox.ResumeLayout(False)
        CType(Me.ZnInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MoGroupBox.ResumeLayout(False)
        CType(Me.MoInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SeGroupBox.ResumeLayout(False)
        CType(Me.SeInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CaGroupBox.ResumeLayout(False)
        CType(Me.CaInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BGroupBox.ResumeLayout(False)
        CType(Me.BInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.nGroupBox.ResumeLayout(False)
        CType(Me.NInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.P2O5GroupBox.ResumeLayout(False)
        CType(Me.P2O5Input, System.ComponentModel.ISupportInitialize).EndInit()
        Me.K2OGroupBox.ResumeLayout(False)
        CType(Me.K2OInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MgGroupBox.ResumeLayout(False)
        CType(Me.MgInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SO3GroupBox.ResumeLayout(False)
        CType(Me.SO3Input, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Na2OGroupBox.ResumeLayout(False)
        CType(Me.Na2OInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.InputNameGroupBox.ResumeLayout(False)
        Me.InputNameGroupBox.PerformLayout()
        Me.MainLayoutPanel.ResumeLayout(False)
        Me.InputTypeGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Na2OAvailInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents InputUnitCombo As System.Windows.Forms.ComboBox
    Friend WithEvents LimeNVGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents LimeNVInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents NutrientAvailTable As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents MnAvailGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents MnAvailInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents FeAvailGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents FeAvailInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents CuAvailGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents CuAvailInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents ZnAvailGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ZnAvailInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents MoAvailGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents MoAvailInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents SeAvailGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents SeAvailInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents CaAvailGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents CaAvailInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents BAvailGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents BAvailInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents NAvailInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents P2O5AvailInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents K2OAvailInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents MgAvailInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents SO3AvailInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents NutrientAvailLabel As System.Windows.Forms.Label
    Friend WithEvents InputUnitGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents InputTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents NutrientTable As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents MnGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents MnInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents FeGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents FeInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents CuGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents CuInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents ZnGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ZnInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents MoGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents MoInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents SeGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents SeInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents CaGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents CaInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents BGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents BInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents nGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents NInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents P2O5GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents P2O5Input As System.Windows.Forms.NumericUpDown
    Friend WithEvents K2OGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents K2OInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents MgGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents MgInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents SO3GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents SO3Input As System.Windows.Forms.NumericUpDown
    Friend WithEvents Na2OGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Na2OInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents InputNameInput As System.Windows.Forms.TextBox
    Friend WithEvents InputNameGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents NutrientValuesLabel As System.Windows.Forms.Label
    Friend WithEvents MainLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents InputTypeGroupBox As System.Windows.Forms.GroupBox

End Class
