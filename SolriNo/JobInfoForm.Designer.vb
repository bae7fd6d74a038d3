<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JobInfoForm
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
        Me.JobTypeGroupBox = New System.Windows.Forms.GroupBox()
        Me.JobTypeCombo = New System.Windows.Forms.ComboBox()
        Me.PlannedGroupBox = New System.Windows.Forms.GroupBox()
        Me.CompletedRadioButton = New System.Windows.Forms.RadioButton()
        Me.PlanRadioButton = New System.Windows.Forms.RadioButton()
        Me.DateGroupBox = New System.Windows.Forms.GroupBox()
        Me.DatePicker = New System.Windows.Forms.DateTimePicker()
        Me.AreaCoveredGroupBox = New System.Windows.Forms.GroupBox()
        Me.AreaCoveredTextBox = New System.Windows.Forms.TextBox()
        Me.MainLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.JobSubTypeGroupBox = New System.Windows.Forms.GroupBox()
        Me.JobSubType = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.NoteTextBox = New System.Windows.Forms.RichTextBox()
        Me.TemperatureGroupBox = New System.Windows.Forms.GroupBox()
        Me.Temperature = New System.Windows.Forms.TextBox()
        Me.HumidityGroupBox = New System.Windows.Forms.GroupBox()
        Me.Humidity = New System.Windows.Forms.TextBox()
        Me.WindDirectionGroupBox = New System.Windows.Forms.GroupBox()
        Me.WindDirectionComboBox = New System.Windows.Forms.ComboBox()
        Me.WindSpeedGroupBox = New System.Windows.Forms.GroupBox()
        Me.WindSpeed = New System.Windows.Forms.TextBox()
        Me.GrowthStageGroupBox = New System.Windows.Forms.GroupBox()
        Me.GrowthStage = New System.Windows.Forms.TextBox()
        Me.OperatorNameGroupBox = New System.Windows.Forms.GroupBox()
        Me.OperatorComboBox = New System.Windows.Forms.ComboBox()
        Me.VehicleNameGroupBox = New System.Windows.Forms.GroupBox()
        Me.VehicleComboBox = New System.Windows.Forms.ComboBox()
        Me.ImplementGroupBox = New System.Windows.Forms.GroupBox()
        Me.ImplementComboBox = New System.Windows.Forms.ComboBox()
        Me.JobTypeGroupBox.SuspendLayout()
        Me.PlannedGroupBox.SuspendLayout()
        Me.DateGroupBox.SuspendLayout()
        Me.AreaCoveredGroupBox.SuspendLayout()
        Me.MainLayoutPanel.SuspendLayout()
        Me.JobSubTypeGroupBox.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TemperatureGroupBox.SuspendLayout()
        Me.HumidityGroupBox.SuspendLayout()
        Me.WindDirectionGroupBox.SuspendLayout()
        Me.WindSpeedGroupBox.SuspendLayout()
        Me.GrowthStageGroupBox.SuspendLayout()
        Me.OperatorNameGroupBox.SuspendLayout()
        Me.VehicleNameGroupBox.SuspendLayout()
        Me.ImplementGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'JobTypeGroupBox
        '
        Me.JobTypeGroupBox.Controls.Add(Me.JobTypeCombo)
        Me.JobTypeGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JobTypeGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JobTypeGroupBox.Location = New System.Drawing.Point(5, 5)
        Me.JobTypeGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.JobTypeGroupBox.Name = "JobTypeGroupBox"
        Me.JobTypeGroupBox.Size = New System.Drawing.Size(569, 50)
        Me.JobTypeGroupBox.TabIndex = 0
        Me.JobTypeGroupBox.TabStop = False
        Me.JobTypeGroupBox.Text = "Job Type*"
        '
        'JobTypeCombo
        '
        Me.JobTypeCombo.BackColor = System.Drawing.SystemColors.Window
        Me.JobTypeCombo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JobTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JobTypeCombo.FormattingEnabled = True
        Me.JobTypeCombo.Location = New System.Drawing.Point(3, 22)
        Me.JobTypeCombo.Name = "JobTypeCombo"
        Me.JobTypeCombo.Size = New System.Drawing.Size(563, 28)
        Me.JobTypeCombo.TabIndex = 0
        '
        'PlannedGroupBox
        '
        Me.PlannedGroupBox.Controls.Add(Me.CompletedRadioButton)
        Me.PlannedGroupBox.Controls.Add(Me.PlanRadioButton)
        Me.PlannedGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PlannedGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PlannedGroupBox.Location = New System.Drawing.Point(5, 85)
        Me.PlannedGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.PlannedGroupBox.Name = "PlannedGroupBox"
        Me.PlannedGroupBox.Size = New System.Drawing.Size(569, 50)
        Me.PlannedGroupBox.TabIndex = 1
        Me.PlannedGroupBox.TabStop = False
        Me.PlannedGroupBox.Text = "Plan or Completed*"
        '
        'CompletedRadioButton
        '
        Me.CompletedRadioButton.AutoSize = True
        Me.CompletedRadioButton.Location = New System.Drawing.Point(71, 19)
        Me.CompletedRadioButton.Name = "CompletedRadioButton"
        Me.CompletedRadioButton.Size = New System.Drawing.Size(104, 24)
        Me.CompletedRadioButton.TabIndex = 1
        Me.CompletedRadioButton.TabStop = True
        Me.CompletedRadioButton.Text = "Completed"
        Me.CompletedRadioButton.UseVisualStyleBackColor = True
        '
        'PlanRadioButton
        '
        Me.PlanRadioButton.AutoSize = True
        Me.PlanRadioButton.Location = New System.Drawing.Point(7, 19)
        Me.PlanRadioButton.Name = "PlanRadioButton"
        Me.PlanRadioButton.Size = New System.Drawing.Size(58, 24)
        Me.PlanRadioButton.TabIndex = 0
        Me.PlanRadioButton.TabStop = True
        Me.PlanRadioButton.Text = "Plan"
        Me.PlanRadioButton.UseVisualStyleBackColor = True
        '
        'DateGroupBox
        '
        Me.DateGroupBox.Controls.Add(Me.DatePicker)
        Me.DateGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DateGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateGroupBox.Location = New System.Drawing.Point(584, 85)
        Me.DateGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.DateGroupBox.Name = "DateGroupBox"
        Me.DateGroupBox.Size = New System.Drawing.Size(569, 50)
        Me.DateGroupBox.TabIndex = 2
        Me.DateGroupBox.TabStop = False
        Me.DateGroupBox.Text = "Date*"
        '
        'DatePicker
        '
        Me.DatePicker.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DatePicker.Location = New System.Drawing.Point(7, 19)
        Me.DatePicker.Name = "DatePicker"
        Me.DatePicker.Size = New System.Drawing.Size(556, 26)
        Me.DatePicker.TabIndex = 0
        '
        'AreaCoveredGroupBox
        '
        Me.AreaCoveredGroupBox.Controls.Add(Me.AreaCoveredTextBox)
        Me.AreaCoveredGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AreaCoveredGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AreaCoveredGroupBox.Location = New System.Drawing.Point(1163, 85)
        Me.AreaCoveredGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.AreaCoveredGroupBox.Name = "AreaCoveredGroupBox"
        Me.AreaCoveredGroupBox.Size = New System.Drawing.Size(570, 50)
        Me.AreaCoveredGroupBox.TabIndex = 3
        Me.AreaCoveredGroupBox.TabStop = False
        Me.AreaCoveredGroupBox.Text = "Area Covered*"
        '
        'AreaCoveredTextBox
        '
        Me.AreaCoveredTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AreaCoveredTextBox.Location = New System.Drawing.Point(7, 19)
        Me.AreaCoveredTextBox.Name = "AreaCoveredTextBox"
        Me.AreaCoveredTextBox.Size = New System.Drawing.Size(557, 26)
        Me.AreaCoveredTextBox.TabIndex = 0
        '
        'MainLayoutPanel
        '
        Me.MainLayoutPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainLayoutPanel.ColumnCount = 3
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33332!))
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.MainLayoutPanel.Controls.Add(Me.JobSubTypeGroupBox, 1, 0)
        Me.MainLayoutPanel.Controls.Add(Me.JobTypeGroupBox, 0, 0)
        Me.MainLayoutPanel.Controls.Add(Me.GroupBox1, 0, 11)
        Me.MainLayoutPanel.Controls.Add(Me.TemperatureGroupBox, 0, 9)
        Me.MainLayoutPanel.Controls.Add(Me.HumidityGroupBox, 1, 9)
        Me.MainLayoutPanel.Controls.Add(Me.WindDirectionGroupBox, 2, 7)
        Me.MainLayoutPanel.Controls.Add(Me.WindSpeedGroupBox, 1, 7)
        Me.MainLayoutPanel.Controls.Add(Me.GrowthStageGroupBox, 0, 7)
        Me.MainLayoutPanel.Controls.Add(Me.OperatorNameGroupBox, 0, 5)
        Me.MainLayoutPanel.Controls.Add(Me.VehicleNameGroupBox, 1, 5)
        Me.MainLayoutPanel.Controls.Add(Me.ImplementGroupBox, 2, 5)
        Me.MainLayoutPanel.Controls.Add(Me.AreaCoveredGroupBox, 2, 3)
        Me.MainLayoutPanel.Controls.Add(Me.DateGroupBox, 1, 3)
        Me.MainLayoutPanel.Controls.Add(Me.PlannedGroupBox, 0, 3)
        Me.MainLayoutPanel.Location = New System.Drawing.Point(13, 13)
        Me.MainLayoutPanel.Name = "MainLayoutPanel"
        Me.MainLayoutPanel.RowCount = 12
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.MainLayoutPanel.Size = New System.Drawing.Size(1738, 831)
        Me.MainLayoutPanel.TabIndex = 8
        '
        'JobSubTypeGroupBox
        '
        Me.JobSubTypeGroupBox.Controls.Add(Me.JobSubType)
        Me.JobSubTypeGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JobSubTypeGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JobSubTypeGroupBox.Location = New System.Drawing.Point(584, 5)
        Me.JobSubTypeGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.JobSubTypeGroupBox.Name = "JobSubTypeGroupBox"
        Me.JobSubTypeGroupBox.Size = New System.Drawing.Size(569, 50)
        Me.JobSubTypeGroupBox.TabIndex = 12
        Me.JobSubTypeGroupBox.TabStop = False
        Me.JobSubTypeGroupBox.Text = "Job Sub Type*"
        Me.JobSubTypeGroupBox.Visible = False
        '
        'JobSubType
        '
        Me.JobSubType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JobSubType.Location = New System.Drawing.Point(3, 22)
        Me.JobSubType.Name = "JobSubType"
        Me.JobSubType.Size = New System.Drawing.Size(563, 26)
        Me.JobSubType.TabIndex = 0
        '
        'GroupBox1
        '
        Me.MainLayoutPanel.SetColumnSpan(Me.GroupBox1, 3)
        Me.GroupBox1.Controls.Add(Me.NoteTextBox)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(5, 405)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1728, 136)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Notes"
        '
        'NoteTextBox
        '
        Me.NoteTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NoteTextBox.Location = New System.Drawing.Point(3, 22)
        Me.NoteTextBox.Name = "NoteTextBox"
        Me.NoteTextBox.Size = New System.Drawing.Size(1722, 111)
        Me.NoteTextBox.TabIndex = 0
        Me.NoteTextBox.Text = ""
        '
        'TemperatureGroupBox
        '
        Me.TemperatureGroupBox.Controls.Add(Me.Temperature)
        Me.TemperatureGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TemperatureGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TemperatureGroupBox.Location = New System.Drawing.Point(5, 325)
        Me.TemperatureGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.TemperatureGroupBox.Name = "TemperatureGroupBox"
        Me.TemperatureGroupBox.Size = New System.Drawing.Size(569, 50)
        Me.TemperatureGroupBox.TabIndex = 9
        Me.TemperatureGroupBox.TabStop = False
        Me.TemperatureGroupBox.Text = "Temperature (℃)"
        '
        'Temperature
        '
        Me.Temperature.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Temperature.Location = New System.Drawing.Point(7, 19)
        Me.Temperature.Name = "Temperature"
        Me.Temperature.Size = New System.Drawing.Size(556, 26)
        Me.Temperature.TabIndex = 0
        '
        'HumidityGroupBox
        '
        Me.HumidityGroupBox.Controls.Add(Me.Humidity)
        Me.HumidityGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HumidityGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HumidityGroupBox.Location = New System.Drawing.Point(584, 325)
        Me.HumidityGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.HumidityGroupBox.Name = "HumidityGroupBox"
        Me.HumidityGroupBox.Size = New System.Drawing.Size(569, 50)
        Me.HumidityGroupBox.TabIndex = 8
        Me.HumidityGroupBox.TabStop = False
        Me.HumidityGroupBox.Text = "Humidity (%)"
        '
        'Humidity
        '
        Me.Humidity.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Humidity.Location = New System.Drawing.Point(7, 19)
        Me.Humidity.Name = "Humidity"
        Me.Humidity.Size = New System.Drawing.Size(556, 26)
        Me.Humidity.TabIndex = 0
        '
        'WindDirectionGroupBox
        '
        Me.WindDirectionGroupBox.Controls.Add(Me.WindDirectionComboBox)
        Me.WindDirectionGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindDirectionGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindDirectionGroupBox.Location = New System.Drawing.Point(1163, 245)
        Me.WindDirectionGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.WindDirectionGroupBox.Name = "WindDirectionGroupBox"
        Me.WindDirectionGroupBox.Size = New System.Drawing.Size(570, 50)
        Me.WindDirectionGroupBox.TabIndex = 8
        Me.WindDirectionGroupBox.TabStop = False
        Me.WindDirectionGroupBox.Text = "Wind Direction"
        '
        'WindDirectionComboBox
        '
        Me.WindDirectionComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindDirectionComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.WindDirectionComboBox.FormattingEnabled = True
        Me.WindDirectionComboBox.Location = New System.Drawing.Point(3, 22)
        Me.WindDirectionComboBox.Name = "WindDirectionComboBox"
        Me.WindDirectionComboBox.Size = New System.Drawing.Size(564, 28)
        Me.WindDirectionComboBox.TabIndex = 0
        '
        'WindSpeedGroupBox
        '
        Me.WindSpeedGroupBox.Controls.Add(Me.WindSpeed)
        Me.WindSpeedGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindSpeedGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindSpeedGroupBox.Location = New System.Drawing.Point(584, 245)
        Me.WindSpeedGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.WindSpeedGroupBox.Name = "WindSpeedGroupBox"
        Me.WindSpeedGroupBox.Size = New System.Drawing.Size(569, 50)
        Me.WindSpeedGroupBox.TabIndex = 8
        Me.WindSpeedGroupBox.TabStop = False
        Me.WindSpeedGroupBox.Text = "Wind speed (kph)"
        '
        'WindSpeed
        '
        Me.WindSpeed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WindSpeed.Location = New System.Drawing.Point(7, 19)
        Me.WindSpeed.Name = "WindSpeed"
        Me.WindSpeed.Size = New System.Drawing.Size(556, 26)
        Me.WindSpeed.TabIndex = 0
        '
        'GrowthStageGroupBox
        '
        Me.GrowthStageGroupBox.Controls.Add(Me.GrowthStage)
        Me.GrowthStageGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrowthStageGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrowthStageGroupBox.Location = New System.Drawing.Point(5, 245)
        Me.GrowthStageGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.GrowthStageGroupBox.Name = "GrowthStageGroupBox"
        Me.GrowthStageGroupBox.Size = New System.Drawing.Size(569, 50)
        Me.GrowthStageGroupBox.TabIndex = 7
        Me.GrowthStageGroupBox.TabStop = False
        Me.GrowthStageGroupBox.Text = "Growth stage"
        '
        'GrowthStage
        '
        Me.GrowthStage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrowthStage.Location = New System.Drawing.Point(7, 19)
        Me.GrowthStage.Name = "GrowthStage"
        Me.GrowthStage.Size = New System.Drawing.Size(556, 26)
        Me.GrowthStage.TabIndex = 0
        '
        'OperatorNameGroupBox
        '
        Me.OperatorNameGroupBox.Controls.Add(Me.OperatorComboBox)
        Me.OperatorNameGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OperatorNameGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OperatorNameGroupBox.Location = New System.Drawing.Point(5, 165)
        Me.OperatorNameGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.OperatorNameGroupBox.Name = "OperatorNameGroupBox"
        Me.OperatorNameGroupBox.Size = New System.Drawing.Size(569, 50)
        Me.OperatorNameGroupBox.TabIndex = 4
        Me.OperatorNameGroupBox.TabStop = False
        Me.OperatorNameGroupBox.Text = "Operator Name*"
        '
        'OperatorComboBox
        '
        Me.OperatorComboBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OperatorComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.OperatorComboBox.FormattingEnabled = True
        Me.OperatorComboBox.Location = New System.Drawing.Point(7, 19)
        Me.OperatorComboBox.Name = "OperatorComboBox"
        Me.OperatorComboBox.Size = New System.Drawing.Size(556, 28)
        Me.OperatorComboBox.TabIndex = 0
        '
        'VehicleNameGroupBox
        '
        Me.VehicleNameGroupBox.Controls.Add(Me.VehicleComboBox)
        Me.VehicleNameGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VehicleNameGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VehicleNameGroupBox.Location = New System.Drawing.Point(584, 165)
        Me.VehicleNameGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.VehicleNameGroupBox.Name = "VehicleNameGroupBox"
        Me.VehicleNameGroupBox.Size = New System.Drawing.Size(569, 50)
        Me.VehicleNameGroupBox.TabIndex = 5
        Me.VehicleNameGroupBox.TabStop = False
        Me.VehicleNameGroupBox.Text = "Vehicle Name"
        '
        'VehicleComboBox
        '
        Me.VehicleComboBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VehicleComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.VehicleComboBox.FormattingEnabled = True
        Me.VehicleComboBox.Location = New System.Drawing.Point(6, 18)
        Me.VehicleComboBox.Name = "VehicleComboBox"
        Me.VehicleComboBox.Size = New System.Drawing.Size(557, 28)
        Me.VehicleComboBox.TabIndex = 1
        '
        'ImplementGroupBox
        '
        Me.ImplementGroupBox.Controls.Add(Me.ImplementComboBox)
        Me.ImplementGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ImplementGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ImplementGroupBox.Location = New System.Drawing.Point(1163, 165)
        Me.ImplementGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.ImplementGroupBox.Name = "ImplementGroupBox"
        Me.ImplementGroupBox.Size = New System.Drawing.Size(570, 50)
        Me.ImplementGroupBox.TabIndex = 6
        Me.ImplementGroupBox.TabStop = False
        Me.ImplementGroupBox.Text = "Implement"
        '
        'ImplementComboBox
        '
        Me.ImplementComboBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ImplementComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ImplementComboBox.FormattingEnabled = True
        Me.ImplementComboBox.Location = New System.Drawing.Point(6, 18)
        Me.ImplementComboBox.Name = "ImplementComboBox"
        Me.ImplementComboBox.Size = New System.Drawing.Size(558, 28)
        Me.ImplementComboBox.TabIndex = 1
        '
        'AddJobInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.Controls.Add(Me.MainLayoutPanel)
        Me.Name = "AddJobInfo"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(1765, 844)
        Me.JobTypeGroupBox.ResumeLayout(False)
        Me.PlannedGroupBox.ResumeLayout(False)
        Me.PlannedGroupBox.PerformLayout()
        Me.DateGroupBox.ResumeLayout(False)
        Me.AreaCoveredGroupBox.ResumeLayout(False)
        Me.AreaCoveredGroupBox.PerformLayout()
        Me.MainLayoutPanel.ResumeLayout(False)
        Me.JobSubTypeGroupBox.ResumeLayout(False)
        Me.JobSubTypeGroupBox.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.TemperatureGroupBox.ResumeLayout(False)
        Me.TemperatureGroupBox.PerformLayout()
        Me.HumidityGroupBox.ResumeLayout(False)
        Me.HumidityGroupBox.PerformLayout()
        Me.WindDirectionGroupBox.ResumeLayout(False)
        Me.WindSpeedGroupBox.ResumeLayout(False)
        Me.WindSpeedGroupBox.PerformLayout()
        Me.GrowthStageGroupBox.ResumeLayout(False)
        Me.GrowthStageGroupBox.PerformLayout()
        Me.OperatorNameGroupBox.ResumeLayout(False)
        Me.VehicleNameGroupBox.ResumeLayout(False)
        Me.ImplementGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents JobTypeGroupBox As GroupBox
    Friend WithEvents JobTypeCombo As ComboBox
    Friend WithEvents PlannedGroupBox As GroupBox
    Friend WithEvents CompletedRadioButton As RadioButton
    Friend WithEvents PlanRadioButton As RadioButton
    Friend WithEvents DateGroupBox As GroupBox
    Friend WithEvents DatePicker As DateTimePicker
    Friend WithEvents AreaCoveredGroupBox As GroupBox
    Friend WithEvents AreaCoveredTextBox As TextBox
    Friend WithEvents MainLayoutPanel As TableLayoutPanel
    Friend WithEvents ImplementGroupBox As GroupBox
    Friend WithEvents ImplementComboBox As ComboBox
    Friend WithEvents OperatorNameGroupBox As GroupBox
    Friend WithEvents OperatorComboBox As ComboBox
    Friend WithEvents VehicleNameGroupBox As GroupBox
    Friend WithEvents VehicleComboBox As ComboBox
    Friend WithEvents HumidityGroupBox As GroupBox
    Friend WithEvents Humidity As TextBox
    Friend WithEvents WindDirectionGroupBox As GroupBox
    Friend WithEvents WindSpeedGroupBox As GroupBox
    Friend WithEvents WindSpeed As TextBox
    Friend WithEvents GrowthStageGroupBox As GroupBox
    Friend WithEvents GrowthStage As TextBox
    Friend WithEvents TemperatureGroupBox As GroupBox
    Friend WithEvents Temperature As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents NoteTextBox As RichTextBox
    Friend WithEvents JobSubTypeGroupBox As GroupBox
    Friend WithEvents JobSubType As TextBox
    Friend WithEvents WindDirectionComboBox As ComboBox
End Class
