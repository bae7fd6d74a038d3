<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettingsScoutDevice
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.lblDeviceName = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpRecording = New System.Windows.Forms.GroupBox()
        Me.txtWidth = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.btnJobType = New System.Windows.Forms.Button()
        Me.btnImplement = New System.Windows.Forms.Button()
        Me.btnAddVehicle = New System.Windows.Forms.Button()
        Me.btnAddOperator = New System.Windows.Forms.Button()
        Me.drpJobType = New System.Windows.Forms.ComboBox()
        Me.drpImplementName = New System.Windows.Forms.ComboBox()
        Me.drpVehicleName = New System.Windows.Forms.ComboBox()
        Me.drpOperator = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.grpSettings = New System.Windows.Forms.GroupBox()
        Me.txtOffsetFrontBack = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtOffsetLeftRight = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.drpUnits = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtTrackingInterval = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtMinSpeed = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtRecordingDistance = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkSwitch2ReversePolarity = New System.Windows.Forms.CheckBox()
        Me.chkSwitch1ReversePolarity = New System.Windows.Forms.CheckBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtPulse2RateCal = New System.Windows.Forms.TextBox()
        Me.txtPulse1RateCal = New System.Windows.Forms.TextBox()
        Me.chkPulse2Total = New System.Windows.Forms.CheckBox()
        Me.chkPulse1Total = New System.Windows.Forms.CheckBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.drpPulse2Units = New System.Windows.Forms.ComboBox()
        Me.drpPulse1Units = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.chkMasterSwitch = New System.Windows.Forms.CheckBox()
        Me.txtPulse2Name = New System.Windows.Forms.TextBox()
        Me.txtPulse1Name = New System.Windows.Forms.TextBox()
        Me.txtAnalogue2Units = New System.Windows.Forms.TextBox()
        Me.txtAnalogue2Name = New System.Windows.Forms.TextBox()
        Me.txtAnalogue1Units = New System.Windows.Forms.TextBox()
        Me.txtAnalogue1Name = New System.Windows.Forms.TextBox()
        Me.txtSwitch2Name = New System.Windows.Forms.TextBox()
        Me.txtSwitch1Name = New System.Windows.Forms.TextBox()
        Me.chkPulse2Record = New System.Windows.Forms.CheckBox()
        Me.chkPulse1Record = New System.Windows.Forms.CheckBox()
        Me.chkAnalogue2Record = New System.Windows.Forms.CheckBox()
        Me.chkAnalogue1Record = New System.Windows.Forms.CheckBox()
        Me.chkSwitch2Record = New System.Windows.Forms.CheckBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.chkSwitch1Record = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape8 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape6 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape7 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape5 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape4 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape3 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtAdditionDistanceToBoundary = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.chkControlSurveyedAreaOnly = New System.Windows.Forms.CheckBox()
        Me.chkRecordSurveyAreaOnly = New System.Windows.Forms.CheckBox()
        Me.grpRecording.SuspendLayout()
        Me.grpSettings.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblDeviceName
        '
        Me.lblDeviceName.AutoSize = True
        Me.lblDeviceName.Location = New System.Drawing.Point(13, 13)
        Me.lblDeviceName.Name = "lblDeviceName"
        Me.lblDeviceName.Size = New System.Drawing.Size(75, 13)
        Me.lblDeviceName.TabIndex = 0
        Me.lblDeviceName.Text = "Device Name:"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(428, 487)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(509, 487)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'grpRecording
        '
        Me.grpRecording.Controls.Add(Me.txtWidth)
        Me.grpRecording.Controls.Add(Me.Label22)
        Me.grpRecording.Controls.Add(Me.btnJobType)
        Me.grpRecording.Controls.Add(Me.btnImplement)
        Me.grpRecording.Controls.Add(Me.btnAddVehicle)
        Me.grpRecording.Controls.Add(Me.btnAddOperator)
        Me.grpRecording.Controls.Add(Me.drpJobType)
        Me.grpRecording.Controls.Add(Me.drpImplementName)
        Me.grpRecording.Controls.Add(Me.drpVehicleName)
        Me.grpRecording.Controls.Add(Me.drpOperator)
        Me.grpRecording.Controls.Add(Me.Label7)
        Me.grpRecording.Controls.Add(Me.Label5)
        Me.grpRecording.Controls.Add(Me.Label4)
        Me.grpRecording.Controls.Add(Me.Label3)
        Me.grpRecording.Location = New System.Drawing.Point(16, 38)
        Me.grpRecording.Name = "grpRecording"
        Me.grpRecording.Size = New System.Drawing.Size(316, 165)
        Me.grpRecording.TabIndex = 19
        Me.grpRecording.TabStop = False
        Me.grpRecording.Text = "Recording Data"
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(123, 106)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(121, 20)
        Me.txtWidth.TabIndex = 36
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(15, 109)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(52, 13)
        Me.Label22.TabIndex = 35
        Me.Label22.Text = "Width (m)"
        '
        'btnJobType
        '
        Me.btnJobType.Location = New System.Drawing.Point(250, 130)
        Me.btnJobType.Name = "btnJobType"
        Me.btnJobType.Size = New System.Drawing.Size(52, 23)
        Me.btnJobType.TabIndex = 34
        Me.btnJobType.Text = "Add"
        Me.btnJobType.UseVisualStyleBackColor = True
        '
        'btnImplement
        '
        Me.btnImplement.Location = New System.Drawing.Point(251, 78)
        Me.btnImplement.Name = "btnImplement"
        Me.btnImplement.Size = New System.Drawing.Size(52, 23)
        Me.btnImplement.TabIndex = 33
        Me.btnImplement.Text = "Add"
        Me.btnImplement.UseVisualStyleBackColor = True
        '
        'btnAddVehicle
        '
        Me.btnAddVehicle.Location = New System.Drawing.Point(251, 51)
        Me.btnAddVehicle.Name = "btnAddVehicle"
        Me.btnAddVehicle.Size = New System.Drawing.Size(52, 23)
        Me.btnAddVehicle.TabIndex = 32
        Me.btnAddVehicle.Text = "Add"
        Me.btnAddVehicle.UseVisualStyleBackColor = True
        '
        'btnAddOperator
        '
        Me.btnAddOperator.Location = New System.Drawing.Point(251, 24)
        Me.btnAddOperator.Name = "btnAddOperator"
        Me.btnAddOperator.Size = New System.Drawing.Size(52, 23)
        Me.btnAddOperator.TabIndex = 31
        Me.btnAddOperator.Text = "Add"
        Me.btnAddOperator.UseVisualStyleBackColor = True
        '
        'drpJobType
        '
        Me.drpJobType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpJobType.FormattingEnabled = True
        Me.drpJobType.Location = New System.Drawing.Point(123, 132)
        Me.drpJobType.Name = "drpJobType"
        Me.drpJobType.Size = New System.Drawing.Size(121, 21)
        Me.drpJobType.TabIndex = 30
        '
        'drpImplementName
        '
        Me.drpImplementName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpImplementName.FormattingEnabled = True
        Me.drpImplementName.Location = New System.Drawing.Point(123, 79)
        Me.drpImplementName.Name = "drpImplementName"
        Me.drpImplementName.Size = New System.Drawing.Size(121, 21)
        Me.drpImplementName.TabIndex = 28
        '
        'drpVehicleName
        '
        Me.drpVehicleName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpVehicleName.FormattingEnabled = True
        Me.drpVehicleName.Location = New System.Drawing.Point(123, 52)
        Me.drpVehicleName.Name = "drpVehicleName"
        Me.drpVehicleName.Size = New System.Drawing.Size(121, 21)
        Me.drpVehicleName.TabIndex = 27
        '
        'drpOperator
        '
        Me.drpOperator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpOperator.FormattingEnabled = True
        Me.drpOperator.Location = New System.Drawing.Point(123, 25)
        Me.drpOperator.Name = "drpOperator"
        Me.drpOperator.Size = New System.Drawing.Size(121, 21)
        Me.drpOperator.TabIndex = 26
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 135)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 13)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "Job Type"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 82)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 13)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "Implement Name"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 55)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 13)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Vehicle Name"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 13)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Operator Name"
        '
        'grpSettings
        '
        Me.grpSettings.Controls.Add(Me.txtOffsetFrontBack)
        Me.grpSettings.Controls.Add(Me.Label25)
        Me.grpSettings.Controls.Add(Me.txtOffsetLeftRight)
        Me.grpSettings.Controls.Add(Me.Label24)
        Me.grpSettings.Controls.Add(Me.drpUnits)
        Me.grpSettings.Controls.Add(Me.Label23)
        Me.grpSettings.Controls.Add(Me.txtTrackingInterval)
        Me.grpSettings.Controls.Add(Me.Label8)
        Me.grpSettings.Controls.Add(Me.txtMinSpeed)
        Me.grpSettings.Controls.Add(Me.Label2)
        Me.grpSettings.Controls.Add(Me.txtRecordingDistance)
        Me.grpSettings.Controls.Add(Me.Label1)
        Me.grpSettings.Location = New System.Drawing.Point(16, 209)
        Me.grpSettings.Name = "grpSettings"
        Me.grpSettings.Size = New System.Drawing.Size(316, 263)
        Me.grpSettings.TabIndex = 20
        Me.grpSettings.TabStop = False
        Me.grpSettings.Text = "Settings"
        '
        'txtOffsetFrontBack
        '
        Me.txtOffsetFrontBack.Location = New System.Drawing.Point(141, 163)
        Me.txtOffsetFrontBack.Name = "txtOffsetFrontBack"
        Me.txtOffsetFrontBack.Size = New System.Drawing.Size(100, 20)
        Me.txtOffsetFrontBack.TabIndex = 36
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(15, 166)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(92, 13)
        Me.Label25.TabIndex = 35
        Me.Label25.Text = "Offset Front/Back"
        '
        'txtOffsetLeftRight
        '
        Me.txtOffsetLeftRight.Location = New System.Drawing.Point(141, 135)
        Me.txtOffsetLeftRight.Name = "txtOffsetLeftRight"
        Me.txtOffsetLeftRight.Size = New System.Drawing.Size(100, 20)
        Me.txtOffsetLeftRight.TabIndex = 34
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(15, 138)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(86, 13)
        Me.Label24.TabIndex = 33
        Me.Label24.Text = "Offset Left/Right"
        '
        'drpUnits
        '
        Me.drpUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpUnits.FormattingEnabled = True
        Me.drpUnits.Items.AddRange(New Object() {"Imperial", "Metric"})
        Me.drpUnits.Location = New System.Drawing.Point(141, 106)
        Me.drpUnits.Name = "drpUnits"
        Me.drpUnits.Size = New System.Drawing.Size(100, 21)
        Me.drpUnits.TabIndex = 32
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(15, 109)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(31, 13)
        Me.Label23.TabIndex = 31
        Me.Label23.Text = "Units"
        '
        'txtTrackingInterval
        '
        Me.txtTrackingInterval.Location = New System.Drawing.Point(141, 29)
        Me.txtTrackingInterval.Name = "txtTrackingInterval"
        Me.txtTrackingInterval.Size = New System.Drawing.Size(100, 20)
        Me.txtTrackingInterval.TabIndex = 24
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(15, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(113, 13)
        Me.Label8.TabIndex = 23
        Me.Label8.Text = "Tracking Interval (sec)"
        '
        'txtMinSpeed
        '
        Me.txtMinSpeed.Location = New System.Drawing.Point(141, 80)
        Me.txtMinSpeed.Name = "txtMinSpeed"
        Me.txtMinSpeed.Size = New System.Drawing.Size(100, 20)
        Me.txtMinSpeed.TabIndex = 22
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 83)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(109, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Minimum Speed (kph)"
        '
        'txtRecordingDistance
        '
        Me.txtRecordingDistance.Location = New System.Drawing.Point(141, 54)
        Me.txtRecordingDistance.Name = "txtRecordingDistance"
        Me.txtRecordingDistance.Size = New System.Drawing.Size(100, 20)
        Me.txtRecordingDistance.TabIndex = 20
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(118, 13)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Recording Distance (m)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkSwitch2ReversePolarity)
        Me.GroupBox1.Controls.Add(Me.chkSwitch1ReversePolarity)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.txtPulse2RateCal)
        Me.GroupBox1.Controls.Add(Me.txtPulse1RateCal)
        Me.GroupBox1.Controls.Add(Me.chkPulse2Total)
        Me.GroupBox1.Controls.Add(Me.chkPulse1Total)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.drpPulse2Units)
        Me.GroupBox1.Controls.Add(Me.drpPulse1Units)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.chkMasterSwitch)
        Me.GroupBox1.Controls.Add(Me.txtPulse2Name)
        Me.GroupBox1.Controls.Add(Me.txtPulse1Name)
        Me.GroupBox1.Controls.Add(Me.txtAnalogue2Units)
        Me.GroupBox1.Controls.Add(Me.txtAnalogue2Name)
        Me.GroupBox1.Controls.Add(Me.txtAnalogue1Units)
        Me.GroupBox1.Controls.Add(Me.txtAnalogue1Name)
        Me.GroupBox1.Controls.Add(Me.txtSwitch2Name)
        Me.GroupBox1.Controls.Add(Me.txtSwitch1Name)
        Me.GroupBox1.Controls.Add(Me.chkPulse2Record)
        Me.GroupBox1.Controls.Add(Me.chkPulse1Record)
        Me.GroupBox1.Controls.Add(Me.chkAnalogue2Record)
        Me.GroupBox1.Controls.Add(Me.chkAnalogue1Record)
        Me.GroupBox1.Controls.Add(Me.chkSwitch2Record)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.chkSwitch1Record)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.ShapeContainer1)
        Me.GroupBox1.Location = New System.Drawing.Point(348, 38)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(652, 271)
        Me.GroupBox1.TabIndex = 21
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Sensors"
        '
        'chkSwitch2ReversePolarity
        '
        Me.chkSwitch2ReversePolarity.AutoSize = True
        Me.chkSwitch2ReversePolarity.Location = New System.Drawing.Point(196, 83)
        Me.chkSwitch2ReversePolarity.Name = "chkSwitch2ReversePolarity"
        Me.chkSwitch2ReversePolarity.Size = New System.Drawing.Size(15, 14)
        Me.chkSwitch2ReversePolarity.TabIndex = 42
        Me.chkSwitch2ReversePolarity.UseVisualStyleBackColor = True
        '
        'chkSwitch1ReversePolarity
        '
        Me.chkSwitch1ReversePolarity.AutoSize = True
        Me.chkSwitch1ReversePolarity.Location = New System.Drawing.Point(196, 60)
        Me.chkSwitch1ReversePolarity.Name = "chkSwitch1ReversePolarity"
        Me.chkSwitch1ReversePolarity.Size = New System.Drawing.Size(15, 14)
        Me.chkSwitch1ReversePolarity.TabIndex = 41
        Me.chkSwitch1ReversePolarity.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(163, 29)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(84, 13)
        Me.Label26.TabIndex = 40
        Me.Label26.Text = "Reverse Polarity"
        '
        'txtPulse2RateCal
        '
        Me.txtPulse2RateCal.Location = New System.Drawing.Point(535, 190)
        Me.txtPulse2RateCal.Name = "txtPulse2RateCal"
        Me.txtPulse2RateCal.Size = New System.Drawing.Size(70, 20)
        Me.txtPulse2RateCal.TabIndex = 38
        '
        'txtPulse1RateCal
        '
        Me.txtPulse1RateCal.Location = New System.Drawing.Point(535, 164)
        Me.txtPulse1RateCal.Name = "txtPulse1RateCal"
        Me.txtPulse1RateCal.Size = New System.Drawing.Size(70, 20)
        Me.txtPulse1RateCal.TabIndex = 37
        '
        'chkPulse2Total
        '
        Me.chkPulse2Total.AutoSize = True
        Me.chkPulse2Total.Location = New System.Drawing.Point(620, 193)
        Me.chkPulse2Total.Name = "chkPulse2Total"
        Me.chkPulse2Total.Size = New System.Drawing.Size(15, 14)
        Me.chkPulse2Total.TabIndex = 36
        Me.chkPulse2Total.UseVisualStyleBackColor = True
        '
        'chkPulse1Total
        '
        Me.chkPulse1Total.AutoSize = True
        Me.chkPulse1Total.Location = New System.Drawing.Point(620, 168)
        Me.chkPulse1Total.Name = "chkPulse1Total"
        Me.chkPulse1Total.Size = New System.Drawing.Size(15, 14)
        Me.chkPulse1Total.TabIndex = 35
        Me.chkPulse1Total.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(611, 30)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(31, 13)
        Me.Label21.TabIndex = 34
        Me.Label21.Text = "Total"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(547, 30)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(48, 13)
        Me.Label20.TabIndex = 33
        Me.Label20.Text = "Rate Cal"
        '
        'drpPulse2Units
        '
        Me.drpPulse2Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpPulse2Units.FormattingEnabled = True
        Me.drpPulse2Units.Items.AddRange(New Object() {"L/Ha", "kg/Ha", "T/Ha", "M3/Ha"})
        Me.drpPulse2Units.Location = New System.Drawing.Point(458, 190)
        Me.drpPulse2Units.Name = "drpPulse2Units"
        Me.drpPulse2Units.Size = New System.Drawing.Size(58, 21)
        Me.drpPulse2Units.TabIndex = 32
        '
        'drpPulse1Units
        '
        Me.drpPulse1Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpPulse1Units.FormattingEnabled = True
        Me.drpPulse1Units.Items.AddRange(New Object() {"L/Ha", "kg/Ha", "T/Ha", "M3/Ha"})
        Me.drpPulse1Units.Location = New System.Drawing.Point(458, 164)
        Me.drpPulse1Units.Name = "drpPulse1Units"
        Me.drpPulse1Units.Size = New System.Drawing.Size(58, 21)
        Me.drpPulse1Units.TabIndex = 31
        '
        'Label19
        '
        Me.Label19.ForeColor = System.Drawing.Color.Blue
        Me.Label19.Location = New System.Drawing.Point(84, 228)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(486, 29)
        Me.Label19.TabIndex = 30
        Me.Label19.Text = "NOTE: If Switch 1 input is not used for the master switch, then the recording wil" & _
    "l be constant until the Scout is powered down"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(84, 28)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(74, 13)
        Me.Label18.TabIndex = 29
        Me.Label18.Text = "Master Switch"
        '
        'chkMasterSwitch
        '
        Me.chkMasterSwitch.AutoSize = True
        Me.chkMasterSwitch.Location = New System.Drawing.Point(111, 60)
        Me.chkMasterSwitch.Name = "chkMasterSwitch"
        Me.chkMasterSwitch.Size = New System.Drawing.Size(15, 14)
        Me.chkMasterSwitch.TabIndex = 28
        Me.chkMasterSwitch.UseVisualStyleBackColor = True
        '
        'txtPulse2Name
        '
        Me.txtPulse2Name.Location = New System.Drawing.Point(334, 190)
        Me.txtPulse2Name.Name = "txtPulse2Name"
        Me.txtPulse2Name.Size = New System.Drawing.Size(100, 20)
        Me.txtPulse2Name.TabIndex = 26
        '
        'txtPulse1Name
        '
        Me.txtPulse1Name.Location = New System.Drawing.Point(334, 164)
        Me.txtPulse1Name.Name = "txtPulse1Name"
        Me.txtPulse1Name.Size = New System.Drawing.Size(100, 20)
        Me.txtPulse1Name.TabIndex = 24
        '
        'txtAnalogue2Units
        '
        Me.txtAnalogue2Units.Location = New System.Drawing.Point(458, 138)
        Me.txtAnalogue2Units.Name = "txtAnalogue2Units"
        Me.txtAnalogue2Units.Size = New System.Drawing.Size(58, 20)
        Me.txtAnalogue2Units.TabIndex = 23
        '
        'txtAnalogue2Name
        '
        Me.txtAnalogue2Name.Location = New System.Drawing.Point(334, 138)
        Me.txtAnalogue2Name.Name = "txtAnalogue2Name"
        Me.txtAnalogue2Name.Size = New System.Drawing.Size(100, 20)
        Me.txtAnalogue2Name.TabIndex = 22
        '
        'txtAnalogue1Units
        '
        Me.txtAnalogue1Units.Location = New System.Drawing.Point(458, 112)
        Me.txtAnalogue1Units.Name = "txtAnalogue1Units"
        Me.txtAnalogue1Units.Size = New System.Drawing.Size(58, 20)
        Me.txtAnalogue1Units.TabIndex = 21
        '
        'txtAnalogue1Name
        '
        Me.txtAnalogue1Name.Location = New System.Drawing.Point(334, 112)
        Me.txtAnalogue1Name.Name = "txtAnalogue1Name"
        Me.txtAnalogue1Name.Size = New System.Drawing.Size(100, 20)
        Me.txtAnalogue1Name.TabIndex = 20
        '
        'txtSwitch2Name
        '
        Me.txtSwitch2Name.Location = New System.Drawing.Point(334, 86)
        Me.txtSwitch2Name.Name = "txtSwitch2Name"
        Me.txtSwitch2Name.Size = New System.Drawing.Size(100, 20)
        Me.txtSwitch2Name.TabIndex = 18
        '
        'txtSwitch1Name
        '
        Me.txtSwitch1Name.Location = New System.Drawing.Point(334, 60)
        Me.txtSwitch1Name.Name = "txtSwitch1Name"
        Me.txtSwitch1Name.Size = New System.Drawing.Size(100, 20)
        Me.txtSwitch1Name.TabIndex = 16
        '
        'chkPulse2Record
        '
        Me.chkPulse2Record.AutoSize = True
        Me.chkPulse2Record.Location = New System.Drawing.Point(279, 192)
        Me.chkPulse2Record.Name = "chkPulse2Record"
        Me.chkPulse2Record.Size = New System.Drawing.Size(15, 14)
        Me.chkPulse2Record.TabIndex = 15
        Me.chkPulse2Record.UseVisualStyleBackColor = True
        '
        'chkPulse1Record
        '
        Me.chkPulse1Record.AutoSize = True
        Me.chkPulse1Record.Location = New System.Drawing.Point(279, 166)
        Me.chkPulse1Record.Name = "chkPulse1Record"
        Me.chkPulse1Record.Size = New System.Drawing.Size(15, 14)
        Me.chkPulse1Record.TabIndex = 14
        Me.chkPulse1Record.UseVisualStyleBackColor = True
        '
        'chkAnalogue2Record
        '
        Me.chkAnalogue2Record.AutoSize = True
        Me.chkAnalogue2Record.Location = New System.Drawing.Point(279, 140)
        Me.chkAnalogue2Record.Name = "chkAnalogue2Record"
        Me.chkAnalogue2Record.Size = New System.Drawing.Size(15, 14)
        Me.chkAnalogue2Record.TabIndex = 13
        Me.chkAnalogue2Record.UseVisualStyleBackColor = True
        '
        'chkAnalogue1Record
        '
        Me.chkAnalogue1Record.AutoSize = True
        Me.chkAnalogue1Record.Location = New System.Drawing.Point(279, 114)
        Me.chkAnalogue1Record.Name = "chkAnalogue1Record"
        Me.chkAnalogue1Record.Size = New System.Drawing.Size(15, 14)
        Me.chkAnalogue1Record.TabIndex = 12
        Me.chkAnalogue1Record.UseVisualStyleBackColor = True
        '
        'chkSwitch2Record
        '
        Me.chkSwitch2Record.AutoSize = True
        Me.chkSwitch2Record.Location = New System.Drawing.Point(279, 88)
        Me.chkSwitch2Record.Name = "chkSwitch2Record"
        Me.chkSwitch2Record.Size = New System.Drawing.Size(15, 14)
        Me.chkSwitch2Record.TabIndex = 11
        Me.chkSwitch2Record.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(10, 190)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(42, 13)
        Me.Label17.TabIndex = 10
        Me.Label17.Text = "Pulse 2"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(10, 164)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(42, 13)
        Me.Label16.TabIndex = 9
        Me.Label16.Text = "Pulse 1"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(10, 138)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(61, 13)
        Me.Label15.TabIndex = 8
        Me.Label15.Text = "Analogue 2"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 112)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(61, 13)
        Me.Label14.TabIndex = 7
        Me.Label14.Text = "Analogue 1"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(10, 86)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(48, 13)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "Switch 2"
        '
        'chkSwitch1Record
        '
        Me.chkSwitch1Record.AutoSize = True
        Me.chkSwitch1Record.Location = New System.Drawing.Point(279, 61)
        Me.chkSwitch1Record.Name = "chkSwitch1Record"
        Me.chkSwitch1Record.Size = New System.Drawing.Size(15, 14)
        Me.chkSwitch1Record.TabIndex = 5
        Me.chkSwitch1Record.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(10, 60)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(48, 13)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Switch 1"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(455, 29)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(61, 13)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "Value Units"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(351, 29)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 13)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Value Name"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(255, 29)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(71, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Record (Y/N)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 28)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Sensor Name"
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(3, 16)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape8, Me.LineShape6, Me.LineShape7, Me.LineShape5, Me.LineShape4, Me.LineShape3, Me.LineShape2, Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(646, 252)
        Me.ShapeContainer1.TabIndex = 39
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape8
        '
        Me.LineShape8.BorderColor = System.Drawing.Color.Silver
        Me.LineShape8.Name = "LineShape8"
        Me.LineShape8.X1 = 248
        Me.LineShape8.X2 = 248
        Me.LineShape8.Y1 = 8
        Me.LineShape8.Y2 = 194
        '
        'LineShape6
        '
        Me.LineShape6.BorderColor = System.Drawing.Color.Silver
        Me.LineShape6.Name = "LineShape6"
        Me.LineShape6.X1 = 606
        Me.LineShape6.X2 = 606
        Me.LineShape6.Y1 = 8
        Me.LineShape6.Y2 = 194
        '
        'LineShape7
        '
        Me.LineShape7.BorderColor = System.Drawing.Color.Silver
        Me.LineShape7.Name = "LineShape7"
        Me.LineShape7.X1 = 641
        Me.LineShape7.X2 = 641
        Me.LineShape7.Y1 = 8
        Me.LineShape7.Y2 = 194
        '
        'LineShape5
        '
        Me.LineShape5.BorderColor = System.Drawing.Color.Silver
        Me.LineShape5.Name = "LineShape5"
        Me.LineShape5.X1 = 522
        Me.LineShape5.X2 = 522
        Me.LineShape5.Y1 = 8
        Me.LineShape5.Y2 = 194
        '
        'LineShape4
        '
        Me.LineShape4.BorderColor = System.Drawing.Color.Silver
        Me.LineShape4.Name = "LineShape4"
        Me.LineShape4.X1 = 442
        Me.LineShape4.X2 = 442
        Me.LineShape4.Y1 = 8
        Me.LineShape4.Y2 = 194
        '
        'LineShape3
        '
        Me.LineShape3.BorderColor = System.Drawing.Color.Silver
        Me.LineShape3.Name = "LineShape3"
        Me.LineShape3.X1 = 324
        Me.LineShape3.X2 = 324
        Me.LineShape3.Y1 = 8
        Me.LineShape3.Y2 = 194
        '
        'LineShape2
        '
        Me.LineShape2.BorderColor = System.Drawing.Color.Silver
        Me.LineShape2.Name = "LineShape2"
        Me.LineShape2.X1 = 155
        Me.LineShape2.X2 = 155
        Me.LineShape2.Y1 = 11
        Me.LineShape2.Y2 = 197
        '
        'LineShape1
        '
        Me.LineShape1.BorderColor = System.Drawing.Color.Silver
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 77
        Me.LineShape1.X2 = 77
        Me.LineShape1.Y1 = 11
        Me.LineShape1.Y2 = 197
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.txtAdditionDistanceToBoundary)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.chkControlSurveyedAreaOnly)
        Me.GroupBox2.Controls.Add(Me.chkRecordSurveyAreaOnly)
        Me.GroupBox2.Location = New System.Drawing.Point(351, 318)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(649, 154)
        Me.GroupBox2.TabIndex = 22
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Advanced Settings"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.ForeColor = System.Drawing.Color.Blue
        Me.Label29.Location = New System.Drawing.Point(235, 112)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(404, 13)
        Me.Label29.TabIndex = 44
        Me.Label29.Text = "NOTE: Enlarges the boundary to ensure data is recorded whilst GPS quality is limi" & _
    "ted"
        '
        'txtAdditionDistanceToBoundary
        '
        Me.txtAdditionDistanceToBoundary.Location = New System.Drawing.Point(193, 109)
        Me.txtAdditionDistanceToBoundary.Name = "txtAdditionDistanceToBoundary"
        Me.txtAdditionDistanceToBoundary.Size = New System.Drawing.Size(40, 20)
        Me.txtAdditionDistanceToBoundary.TabIndex = 43
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(18, 112)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(175, 13)
        Me.Label28.TabIndex = 42
        Me.Label28.Text = "Addition distance from boundary (m)"
        '
        'Label27
        '
        Me.Label27.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label27.ForeColor = System.Drawing.Color.Red
        Me.Label27.Location = New System.Drawing.Point(176, 23)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(297, 39)
        Me.Label27.TabIndex = 41
        Me.Label27.Text = "WARNING: These settings may prevent recording of valid data and/or prevent your i" & _
    "mplement working."
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'chkControlSurveyedAreaOnly
        '
        Me.chkControlSurveyedAreaOnly.AutoSize = True
        Me.chkControlSurveyedAreaOnly.Location = New System.Drawing.Point(21, 88)
        Me.chkControlSurveyedAreaOnly.Name = "chkControlSurveyedAreaOnly"
        Me.chkControlSurveyedAreaOnly.Size = New System.Drawing.Size(516, 17)
        Me.chkControlSurveyedAreaOnly.TabIndex = 40
        Me.chkControlSurveyedAreaOnly.Text = "Deactivate implement when outside surveyed areas (deactivated using an additional" & _
    " relay in wiring loom)"
        Me.chkControlSurveyedAreaOnly.UseVisualStyleBackColor = True
        '
        'chkRecordSurveyAreaOnly
        '
        Me.chkRecordSurveyAreaOnly.AutoSize = True
        Me.chkRecordSurveyAreaOnly.Location = New System.Drawing.Point(21, 65)
        Me.chkRecordSurveyAreaOnly.Name = "chkRecordSurveyAreaOnly"
        Me.chkRecordSurveyAreaOnly.Size = New System.Drawing.Size(410, 17)
        Me.chkRecordSurveyAreaOnly.TabIndex = 39
        Me.chkRecordSurveyAreaOnly.Text = "Record only surveyed areas (this will prevent recording outside of surveyed areas" & _
    ")"
        Me.chkRecordSurveyAreaOnly.UseVisualStyleBackColor = True
        '
        'frmSettingsScoutDevice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1012, 524)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpSettings)
        Me.Controls.Add(Me.grpRecording)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.lblDeviceName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmSettingsScoutDevice"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit Settings For Scout Device"
        Me.grpRecording.ResumeLayout(False)
        Me.grpRecording.PerformLayout()
        Me.grpSettings.ResumeLayout(False)
        Me.grpSettings.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDeviceName As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents grpRecording As System.Windows.Forms.GroupBox
    Friend WithEvents drpJobType As System.Windows.Forms.ComboBox
    Friend WithEvents drpImplementName As System.Windows.Forms.ComboBox
    Friend WithEvents drpVehicleName As System.Windows.Forms.ComboBox
    Friend WithEvents drpOperator As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents grpSettings As System.Windows.Forms.GroupBox
    Friend WithEvents txtTrackingInterval As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtMinSpeed As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRecordingDistance As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnJobType As System.Windows.Forms.Button
    Friend WithEvents btnImplement As System.Windows.Forms.Button
    Friend WithEvents btnAddVehicle As System.Windows.Forms.Button
    Friend WithEvents btnAddOperator As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPulse2Name As System.Windows.Forms.TextBox
    Friend WithEvents txtPulse1Name As System.Windows.Forms.TextBox
    Friend WithEvents txtAnalogue2Units As System.Windows.Forms.TextBox
    Friend WithEvents txtAnalogue2Name As System.Windows.Forms.TextBox
    Friend WithEvents txtAnalogue1Units As System.Windows.Forms.TextBox
    Friend WithEvents txtAnalogue1Name As System.Windows.Forms.TextBox
    Friend WithEvents txtSwitch2Name As System.Windows.Forms.TextBox
    Friend WithEvents txtSwitch1Name As System.Windows.Forms.TextBox
    Friend WithEvents chkPulse2Record As System.Windows.Forms.CheckBox
    Friend WithEvents chkPulse1Record As System.Windows.Forms.CheckBox
    Friend WithEvents chkAnalogue2Record As System.Windows.Forms.CheckBox
    Friend WithEvents chkAnalogue1Record As System.Windows.Forms.CheckBox
    Friend WithEvents chkSwitch2Record As System.Windows.Forms.CheckBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chkSwitch1Record As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents chkMasterSwitch As System.Windows.Forms.CheckBox
    Friend WithEvents drpPulse2Units As System.Windows.Forms.ComboBox
    Friend WithEvents drpPulse1Units As System.Windows.Forms.ComboBox
    Friend WithEvents txtPulse2RateCal As System.Windows.Forms.TextBox
    Friend WithEvents txtPulse1RateCal As System.Windows.Forms.TextBox
    Friend WithEvents chkPulse2Total As System.Windows.Forms.CheckBox
    Friend WithEvents chkPulse1Total As System.Windows.Forms.CheckBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape6 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape7 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape5 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape4 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape3 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape2 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents txtWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtOffsetFrontBack As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtOffsetLeftRight As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents drpUnits As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents chkSwitch2ReversePolarity As System.Windows.Forms.CheckBox
    Friend WithEvents chkSwitch1ReversePolarity As System.Windows.Forms.CheckBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents LineShape8 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtAdditionDistanceToBoundary As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents chkControlSurveyedAreaOnly As System.Windows.Forms.CheckBox
    Friend WithEvents chkRecordSurveyAreaOnly As System.Windows.Forms.CheckBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
End Class
