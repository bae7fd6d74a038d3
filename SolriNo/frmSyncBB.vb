''' <summary>
''' Lets the user pick a prepared device and sync it with the web service, moving data both up and
''' down. On load it refreshes the account's devices, offers to prepare a card when none is found,
''' and fills the dropdown from WebSync's names list. That list, DeviceDiskDrives and
''' DeviceGuidsFound are all read at the same index. OK gets the company id if it is missing,
''' uploads the device's data, processes the inbox, then downloads maps, plans and other files to
''' the same drive before closing with OK.
''' </summary>
Public Class frmSyncBB

    Public dialog As ModalHelper = New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click

        ' With several devices none is preselected, so the user must pick one.
        If drpDevices.SelectedIndex < 0 Then
            MsgBox("Please select a device", MsgBoxStyle.OkOnly, "No device")
            Return
        End If

        ' The buttons are disabled and DoEvents repaints the form so the wait state shows before
        ' the sync calls run on this thread.
        OK_Button.Enabled = False
        Cancel_Button.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        ' A value of -1 means there is no company id yet; one lookup is tried, and the second
        ' check handles its failure by cancelling.
        If Settings.CompanyId = -1 Then
            BBCoreWSHelper.GetCompanyId()
        End If

        If Settings.CompanyId = -1 Then
            MsgBox("WebTrack login details incorrect. Update your settings and try again")
            DialogResult = DialogResult.Cancel
            Me.Close()
            Return
        End If

        ' The selected index is used for both the GUID list and the drive list, so both must stay
        ' in dropdown order.
        Dim sDeviceGuid As String = WebSync.DeviceGuidsFound.Item(drpDevices.SelectedIndex)
        WebSync.UploadBlackBoxData(WebSync.DeviceDiskDrives.Item(drpDevices.SelectedIndex), lblUpload, progUpload)
        WebSync.UploadBlackBoxTxtData(WebSync.DeviceDiskDrives.Item(drpDevices.SelectedIndex), lblUpload, progUpload)
        BBCoreWSHelper.ProcessInbox(True)
        WebSync.DownloadBBData(WebSync.DeviceDiskDrives.Item(drpDevices.SelectedIndex), sDeviceGuid, lblDownloadMaps, progDownloadMaps, lblDownloadPlans, progDownloadPlans, lblDownloadBBA, progDownloadBBA, lblDownloadShapeVRT, progDownloadShapeVRT)

        MsgBox("Sync Complete")
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmSyncBB_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        OK_Button.Enabled = True
        Cancel_Button.Enabled = True
        Me.Cursor = Cursors.Arrow

        progUpload.Value = 0
        progDownloadBBA.Value = 0
        progDownloadMaps.Value = 0
        progDownloadPlans.Value = 0
        progDownloadShapeVRT.Value = 0

        ' A card is only taken when its device is one of the account's devices.
        BBCoreWSHelper.UpdateListOfDevices()
        WebSync.BuildListOfAvailableDevices()
        If WebSync.DeviceGuidsFound.Count = 0 Then
            If MsgBox("No available device were found. Please prepare a device first. Prepare card now?", MsgBoxStyle.YesNo, "No card found") = MsgBoxResult.Yes Then
                frmPrepareCard.ShowDialog()
                ' The list is rebuilt so that a card prepared just now can be found.
                WebSync.BuildListOfAvailableDevices()
                If WebSync.DeviceGuidsFound.Count = 0 Then
                    MsgBox("No available device were still found. Closing Sync process", MsgBoxStyle.OkOnly, "No card found")
                    Me.Close()
                    Return
                End If
            Else
                Me.Close()
                Return
            End If
        End If

        drpDevices.Items.Clear()
        ' Each dropdown position takes the name at the same index as its drive.
        For x As Integer = 0 To WebSync.DeviceDiskDrives.Count - 1
            drpDevices.Items.Add(WebSync.DeviceNamesFound.Item(x))
        Next

        If drpDevices.Items.Count = 1 Then drpDevices.SelectedIndex = 0
        dialog.UpdateSizeAndPosition()
    End Sub

End Class
