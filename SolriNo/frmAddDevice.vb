' Dialog that collects a new device's name, type, optional model and tracking flag, then registers
' it through BBCoreWSHelper.AddDevice and closes with OK. On load it refreshes the type and model
' lists into CustomerData and copies them into the combo boxes. The model and tracking controls
' are shown only while the first type is selected. OK validates the input, checks the FieldNote
' licence limit, and leaves the chosen values in the public fields, where they can be read after
' the dialog closes.
Imports System.Data.SqlClient
Imports Alriria.Forms.Win32
Imports SolriNo.CustomerDataWS
Imports SolriNo.BBCoreWS
Public Class frmAddDevice
    Public DeviceName As String
    Public DeviceType, DeviceModel, DeviceTracking As Short
    Public DeviceGuid As String
    ''' <summary>
    ''' Load calls UpdateSizeAndPosition only after the lists are filled and the optional controls
    ''' are hidden.
    ''' </summary>
    Public dialog As ModalHelper = New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}


    Private Sub frmAddDevice_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtDeviceName.Text = ""
        ' Both lists are refreshed before they are copied, so the combos show the current
        ' CustomerData contents and not an older copy.
        BBCoreWSHelper.UpdateListOfDeviceTypes()
        BBCoreWSHelper.UpdateListOfDeviceModels()
        comDeviceType.Items.Clear()

        For i = 0 To CustomerData.DeviceTypes.Count - 1
            comDeviceType.Items.Add(CustomerData.DeviceTypes(i))
        Next

        comBlackBoxModel.Items.Clear()

        ' The placeholder takes model index 0, so DeviceModels(i) sits at index i+1 and the stored
        ' DeviceModel is the combo index itself.
        comBlackBoxModel.Items.Add("No Model Selected")

        For i = 0 To CustomerData.DeviceModels.Count - 1
            comBlackBoxModel.Items.Add(CustomerData.DeviceModels(i))
        Next
        comBlackBoxModel.Visible = False
        lblBlackBoxModel.Visible = False
        chkTracking.Visible = False


        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub comDeviceType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles comDeviceType.SelectedIndexChanged
        ' Any other type clears the model selection and unticks tracking, so a choice made under
        ' the first type cannot be submitted with a different type.
        If comDeviceType.SelectedIndex = 0 Then
            comBlackBoxModel.Visible = True
            lblBlackBoxModel.Visible = True
            chkTracking.Visible = True
        Else
            comBlackBoxModel.Visible = False
            lblBlackBoxModel.Visible = False
            chkTracking.Visible = False
            comBlackBoxModel.SelectedIndex = -1
            chkTracking.Checked = False
        End If

    End Sub



    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Names from 1 to 50 characters are accepted.
        If txtDeviceName.Text.Length = 0 Or txtDeviceName.Text.Length > 50 Then
            MsgBox("Please enter a valid device name")
            Exit Sub
        End If

        If comDeviceType.SelectedIndex = -1 Then
            MsgBox("Please select a device type")
            Exit Sub
        End If

        'Check for the maximum number of FieldNote licenses
        If comDeviceType.SelectedIndex = 1 Then 'FieldNote
            Dim numFNLicenses As Integer = 0
            For i = 0 To CustomerData.Devices.Count - 1
                If CustomerData.Devices(i).DeviceType = BlackBoxDeviceTypes.FieldNote Then
                    numFNLicenses += 1
                End If
            Next
            Dim maxFNLicenses As Integer = CInt(BBCoreWSHelper.GetMaxNumberOfFieldNoteLicenses())
            If numFNLicenses >= maxFNLicenses Then
                'No more FieldNotes can be added!
                MsgBox("You have reached the maximum number of FieldNote Licenses. Upgrade your subscription to add additional licesnses.")
                Exit Sub
            End If
        End If

        'Add 1 to this, since database will not allow anything other than 1
        'to represent a Field Farm. 0 represents unit used in a Contract Farm
        DeviceType = CShort(comDeviceType.SelectedIndex + 1)
        ' The placeholder gives 0, the first real model gives 1, and a type that hides the combo
        ' gives -1.
        DeviceModel = CShort(comBlackBoxModel.SelectedIndex)
        If chkTracking.Checked Then
            DeviceTracking = 1
        Else
            DeviceTracking = 0
        End If

        DeviceName = txtDeviceName.Text
        ' The device is added before DialogResult is set, so the dialog closes with OK only after
        ' AddDevice has returned.
        BBCoreWSHelper.AddDevice(DeviceName, DeviceType, DeviceTracking, DeviceModel)

        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtDeviceName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDeviceName.KeyPress
        ' Backspace always passes; any other key that ValidateKeyPressForPWXML rejects is dropped
        ' by marking the event handled.
        If e.KeyChar <> vbBack Then
            If Not ValidationHelper.ValidateKeyPressForPWXML(e.KeyChar) Then
                e.Handled = True 'Stops non grid characters
            End If
        End If
    End Sub
End Class
