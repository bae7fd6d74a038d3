''' <summary>
''' Edits the recording settings of one scout device in a modal dialog. On load it refreshes the
''' shared vehicle, operator, implement and job type lists through BBCoreWSHelper and fills the
''' drop-downs from CustomerData. It then reads the device's stored settings by DeviceGuid into the
''' shared CustomerData.ScoutDeviceSettings and either copies them into the controls or applies
''' defaults. Save copies the controls back into that same shared object, creating it if the read
''' returned nothing, and sends it through BBCoreWSHelper.SaveScoutSettings before closing.
''' DeviceName and DeviceGuid must be set before the form is shown, because Load uses them at once.
''' </summary>
Public Class frmSettingsScoutDevice

    Public DeviceName As String = "" 'Name of the scout being edited
    Public DeviceGuid As String = "" ' It's unique GUID
    ''' <summary>
    ''' Positions the dialog against the main view; Load calls UpdateSizeAndPosition only after
    ''' every control has been filled.
    ''' </summary>
    Public dialog As New ModalHelper(Me) With {
        .anchorScope = frmMain.MainLayout1.mainView
        }

    Private Sub frmSettingsScoutDevice_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        lblDeviceName.Text = "Device Name: " & DeviceName & " (" & DeviceGuid & ")"

        ' The lists are refreshed from the server first so that the four Update calls fill the
        ' drop-downs from current CustomerData, and the drop-downs are filled before the stored
        ' names are written into their Text.
        BBCoreWSHelper.UpdateListOfVehicles()
        BBCoreWSHelper.UpdateListOfOperators()
        BBCoreWSHelper.UpdateListOfImplements()
        BBCoreWSHelper.UpdateListOfJobTypes()
        UpdateVehicles()
        UpdateOperators()
        UpdateImplements()
        UpdateJobTypes()

        ' Read the settings for this scout from Blackbox
        CustomerData.ScoutDeviceSettings = BBCoreWSHelper.ReadScoutSettings(DeviceGuid)

        ' Nothing here means the device has no stored settings yet; Save will create a fresh
        ' ScoutSettings object in that case.
        If IsNothing(CustomerData.ScoutDeviceSettings) Then
            ' No data for this scout yet. Default settings
            SetDefaultValues()

        Else
            ' Set the form object to the settings
            drpVehicleName.Text = CustomerData.ScoutDeviceSettings.VehicleName
            drpOperator.Text = CustomerData.ScoutDeviceSettings.OperatorName
            drpJobType.Text = CustomerData.ScoutDeviceSettings.JobType
            ' If setting Text selects a matching implement, SelectedIndexChanged copies that
            ' implement's width and may tick the master switch; the next two lines run afterwards,
            ' so the stored width and switch values win.
            drpImplementName.Text = CustomerData.ScoutDeviceSettings.ImplementName
            txtWidth.Text = CustomerData.ScoutDeviceSettings.ImplementWidth.ToString
            chkMasterSwitch.Checked = CustomerData.ScoutDeviceSettings.Switch1MasterSwitch
            txtTrackingInterval.Text = CustomerData.ScoutDeviceSettings.TrackingInterval.ToString
            txtRecordingDistance.Text = CustomerData.ScoutDeviceSettings.RecordingDistance
            txtMinSpeed.Text = CustomerData.ScoutDeviceSettings.MinimumSpeed
            chkSwitch1Record.Checked = CustomerData.ScoutDeviceSettings.Switch1Record
            txtSwitch1Name.Text = CustomerData.ScoutDeviceSettings.Switch1ValueName
            chkSwitch1ReversePolarity.Checked = CustomerData.ScoutDeviceSettings.Switch1ReversePolarity
            chkSwitch2Record.Checked = CustomerData.ScoutDeviceSettings.Switch2Record
            txtSwitch2Name.Text = CustomerData.ScoutDeviceSettings.Switch2ValueName
            chkSwitch2ReversePolarity.Checked = CustomerData.ScoutDeviceSettings.Switch2ReversePolarity
            chkAnalogue1Record.Checked = CustomerData.ScoutDeviceSettings.Analogue1Record
            txtAnalogue1Name.Text = CustomerData.ScoutDeviceSettings.Analogue1ValueName
            txtAnalogue1Units.Text = CustomerData.ScoutDeviceSettings.Analogue1ValueUnits
            chkAnalogue2Record.Checked = CustomerData.ScoutDeviceSettings.Analogue2Record
            txtAnalogue2Name.Text = CustomerData.ScoutDeviceSettings.Analogue2ValueName
            txtAnalogue2Units.Text = CustomerData.ScoutDeviceSettings.Analogue2ValueUnits
            chkPulse1Record.Checked = CustomerData.ScoutDeviceSettings.Pulse1Record
            txtPulse1Name.Text = CustomerData.ScoutDeviceSettings.Pulse1ValueName
            drpPulse1Units.Text = CustomerData.ScoutDeviceSettings.Pulse1ValueUnits
            txtPulse1RateCal.Text = CustomerData.ScoutDeviceSettings.Pulse1RateCal.ToString
            chkPulse1Total.Checked = CustomerData.ScoutDeviceSettings.Pulse1Total
            chkPulse2Record.Checked = CustomerData.ScoutDeviceSettings.Pulse2Record
            txtPulse2Name.Text = CustomerData.ScoutDeviceSettings.Pulse2ValueName
            drpPulse2Units.Text = CustomerData.ScoutDeviceSettings.Pulse2ValueUnits
            txtPulse2RateCal.Text = CustomerData.ScoutDeviceSettings.Pulse2RateCal.ToString
            chkPulse2Total.Checked = CustomerData.ScoutDeviceSettings.Pulse2Total
            ' Units is stored as a position in drpUnits, and Save writes SelectedIndex back, so a
            ' stored 1 selects the second entry and the item order must stay in step with the
            ' stored values.
            drpUnits.SelectedIndex = CustomerData.ScoutDeviceSettings.Units
            txtOffsetLeftRight.Text = CustomerData.ScoutDeviceSettings.AntennaOffsetLeftRight
            txtOffsetFrontBack.Text = CustomerData.ScoutDeviceSettings.AntennaOffsetFrontBack

            chkRecordSurveyAreaOnly.Checked = CustomerData.ScoutDeviceSettings.NotRecordOutsideBoundary
            chkControlSurveyedAreaOnly.Checked = CustomerData.ScoutDeviceSettings.NotControlOutsideBoundary
            txtAdditionDistanceToBoundary.Text = CustomerData.ScoutDeviceSettings.AdditionalBoundaryDistance.ToString
        End If

        dialog.UpdateSizeAndPosition()
    End Sub

    ''' <summary>
    ''' Used when no settings exist: minimum speed 3, recording distance 10, tracking interval 30,
    ''' master switch on, every input channel off with blank names, and the first pulse unit chosen;
    ''' controls not named here keep their designer values.
    ''' </summary>
    Private Sub SetDefaultValues()
        ' Index -1 leaves no selection, so Save stores whatever text the drop-down then shows.
        drpOperator.SelectedIndex = -1
        drpVehicleName.SelectedIndex = -1
        drpImplementName.SelectedIndex = -1
        txtMinSpeed.Text = "3"
        txtRecordingDistance.Text = "10"
        txtTrackingInterval.Text = "30"

        chkMasterSwitch.Checked = True
        chkSwitch1Record.Checked = False
        chkSwitch2Record.Checked = False
        chkAnalogue1Record.Checked = False
        chkAnalogue2Record.Checked = False
        chkPulse1Record.Checked = False
        chkPulse2Record.Checked = False

        txtSwitch1Name.Text = ""
        txtSwitch2Name.Text = ""
        txtAnalogue1Name.Text = ""
        txtAnalogue2Name.Text = ""
        txtPulse1Name.Text = ""
        txtPulse2Name.Text = ""
        txtAnalogue1Units.Text = ""
        txtAnalogue2Units.Text = ""

        drpPulse1Units.SelectedIndex = 0
        drpPulse2Units.SelectedIndex = 0

        chkRecordSurveyAreaOnly.Checked = False
        chkControlSurveyedAreaOnly.Checked = False
        txtAdditionDistanceToBoundary.Text = 0
    End Sub


    ''' <summary>
    ''' Cleared first so that rebuilding after the add-operator dialog does not duplicate entries;
    ''' items are plain names, so the drop-down Text maps directly to the stored OperatorName.
    ''' </summary>
    Private Sub UpdateOperators()
        drpOperator.Items.Clear()
        For i = 0 To CustomerData.Operators.Count - 1
            drpOperator.Items.Add(CustomerData.Operators(i).Name)
        Next
    End Sub

    Private Sub UpdateVehicles()
        drpVehicleName.Items.Clear()
        For i = 0 To CustomerData.Vehicles.Count - 1
            drpVehicleName.Items.Add(CustomerData.Vehicles(i).Name)
        Next
    End Sub

    ''' <summary>
    ''' Unlike the other lists this one holds Implement objects shown through DeviceDisplayName.
    ''' DataSource is cleared first because WinForms does not allow Items to be changed while a data
    ''' source is bound.
    ''' </summary>
    Private Sub UpdateImplements()

        drpImplementName.DataSource = Nothing
        drpImplementName.DisplayMember = "DeviceDisplayName"
        drpImplementName.ValueMember = "Value"
        ' The change handler ignores index -1, so resetting the selection here leaves the width
        ' box alone.
        drpImplementName.SelectedIndex = -1
        drpImplementName.Items.Clear()
        For i = 0 To CustomerData.ImplementList.Count - 1
            drpImplementName.Items.Add(CustomerData.ImplementList(i))
        Next
    End Sub

    Private Sub UpdateJobTypes()
        drpJobType.Items.Clear()
        For i = 0 To CustomerData.JobTypes.Count - 1
            drpJobType.Items.Add(CustomerData.JobTypes(i).Name)
        Next
    End Sub
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If IsNothing(CustomerData.ScoutDeviceSettings) Then
            CustomerData.ScoutDeviceSettings = New BBCoreWS.ScoutSettings
        End If

        ' Set the object to the form values
        CustomerData.ScoutDeviceSettings.VehicleName = drpVehicleName.Text
        CustomerData.ScoutDeviceSettings.OperatorName = drpOperator.Text
        CustomerData.ScoutDeviceSettings.JobType = drpJobType.Text
        ' With no implement selected, SelectedItem is Nothing and an empty name is stored.
        CustomerData.ScoutDeviceSettings.ImplementName = If(drpImplementName.SelectedItem Is Nothing, "", DirectCast(drpImplementName.SelectedItem, Implement).Name)
        ' Parsing follows the current culture, so "2.5" gives 2.5 where the decimal separator is a
        ' point.
        CustomerData.ScoutDeviceSettings.ImplementWidth = Convert.ToDouble(txtWidth.Text)
        CustomerData.ScoutDeviceSettings.Switch1MasterSwitch = chkMasterSwitch.Checked
        ' ToInt32 accepts only whole numbers here: "30" gives 30, while "30.5" throws. The pulse
        ' rate calibrations below follow the same rule.
        CustomerData.ScoutDeviceSettings.TrackingInterval = Convert.ToInt32(txtTrackingInterval.Text)
        CustomerData.ScoutDeviceSettings.RecordingDistance = Convert.ToDouble(txtRecordingDistance.Text)
        CustomerData.ScoutDeviceSettings.MinimumSpeed = Convert.ToDouble(txtMinSpeed.Text)
        CustomerData.ScoutDeviceSettings.Switch1Record = chkSwitch1Record.Checked
        CustomerData.ScoutDeviceSettings.Switch1ValueName = txtSwitch1Name.Text
        CustomerData.ScoutDeviceSettings.Switch1ReversePolarity = chkSwitch1ReversePolarity.Checked
        CustomerData.ScoutDeviceSettings.Switch2Record = chkSwitch2Record.Checked
        CustomerData.ScoutDeviceSettings.Switch2ValueName = txtSwitch2Name.Text
        CustomerData.ScoutDeviceSettings.Switch2ReversePolarity = chkSwitch2ReversePolarity.Checked
        CustomerData.ScoutDeviceSettings.Analogue1Record = chkAnalogue1Record.Checked
        CustomerData.ScoutDeviceSettings.Analogue1ValueName = txtAnalogue1Name.Text
        CustomerData.ScoutDeviceSettings.Analogue1ValueUnits = txtAnalogue1Units.Text
        CustomerData.ScoutDeviceSettings.Analogue2Record = chkAnalogue2Record.Checked
        CustomerData.ScoutDeviceSettings.Analogue2ValueName = txtAnalogue2Name.Text
        CustomerData.ScoutDeviceSettings.Analogue2ValueUnits = txtAnalogue2Units.Text
        CustomerData.ScoutDeviceSettings.Pulse1Record = chkPulse1Record.Checked
        CustomerData.ScoutDeviceSettings.Pulse1ValueName = txtPulse1Name.Text
        CustomerData.ScoutDeviceSettings.Pulse1ValueUnits = drpPulse1Units.Text
        CustomerData.ScoutDeviceSettings.Pulse1RateCal = Convert.ToInt32(txtPulse1RateCal.Text)
        CustomerData.ScoutDeviceSettings.Pulse1Total = chkPulse1Total.Checked
        CustomerData.ScoutDeviceSettings.Pulse2Record = chkPulse2Record.Checked
        CustomerData.ScoutDeviceSettings.Pulse2ValueName = txtPulse2Name.Text
        CustomerData.ScoutDeviceSettings.Pulse2ValueUnits = drpPulse2Units.Text
        CustomerData.ScoutDeviceSettings.Pulse2RateCal = Convert.ToInt32(txtPulse2RateCal.Text)
        CustomerData.ScoutDeviceSettings.Pulse2Total = chkPulse2Total.Checked
        ' SelectedIndex is narrowed to Short; with no selection this stores -1.
        CustomerData.ScoutDeviceSettings.Units = CShort(drpUnits.SelectedIndex)
        CustomerData.ScoutDeviceSettings.AntennaOffsetLeftRight = Convert.ToDouble(txtOffsetLeftRight.Text)
        CustomerData.ScoutDeviceSettings.AntennaOffsetFrontBack = Convert.ToDouble(txtOffsetFrontBack.Text)

        CustomerData.ScoutDeviceSettings.NotRecordOutsideBoundary = chkRecordSurveyAreaOnly.Checked
        CustomerData.ScoutDeviceSettings.NotControlOutsideBoundary = chkControlSurveyedAreaOnly.Checked
        ' ToInt16 limits the boundary distance to the range -32768 to 32767; a larger entry throws
        ' OverflowException.
        CustomerData.ScoutDeviceSettings.AdditionalBoundaryDistance = Convert.ToInt16(txtAdditionDistanceToBoundary.Text)

        ' Now Save the scout settings to blackbox
        BBCoreWSHelper.SaveScoutSettings(DeviceGuid, CustomerData.ScoutDeviceSettings)

        ' Reached only if every conversion above succeeded.
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        '  Cancel the screen
        Me.Close()
    End Sub

    Private Sub btnAddOperator_Click(sender As Object, e As EventArgs) Handles btnAddOperator.Click
        ' ShowDialog blocks until the add form closes, and the list is then rebuilt from
        ' CustomerData so the new operator appears.
        frmAddOperator.ShowDialog()

        UpdateOperators()

    End Sub

    Private Sub btnAddVehicle_Click(sender As Object, e As EventArgs) Handles btnAddVehicle.Click
        ' Same pattern as operators: wait for the dialog, then rebuild the vehicle list.
        frmAddVehicle.ShowDialog()

        UpdateVehicles()

    End Sub

    Private Sub btnImplement_Click(sender As Object, e As EventArgs) Handles btnImplement.Click
        ' Add Implement dialog
        frmAddImplement.ShowDialog()

        ' Rebuilding resets the implement selection, so the user must pick the implement again.
        UpdateImplements()

    End Sub

    Private Sub btnJobType_Click(sender As Object, e As EventArgs) Handles btnJobType.Click
    End Sub

    Private Sub Label16_Click(sender As Object, e As EventArgs) Handles Label16.Click
    End Sub

    ''' <summary>
    ''' Picking a real implement copies its width into the form. Switch equal to 0 forces the master
    ''' switch on, but any other value leaves the checkbox as it was.
    ''' </summary>
    Private Sub drpImplementName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles drpImplementName.SelectedIndexChanged

        If drpImplementName.SelectedIndex >= 0 Then
            ' Set the master switch flag if required
            Dim i As Implement = drpImplementName.SelectedItem
            txtWidth.Text = i.Width.ToString

            If i.Switch = 0 Then
                chkMasterSwitch.Checked = True
            End If

        End If

    End Sub

End Class
