''' <summary>
''' Lists the scout files of a device and draws the one chosen on the job map.
''' MapHelper.AddScoutFileAsAppliedMapForJob fills the device, operator and date labels.
''' </summary>
Public Class frmDisplayScoutRecords
    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    Private Sub frmDisplayScoutRecords_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClearLabels()
        ' The one shared JobMap is moved into this form's panel and fills it. FormClosed takes it
        ' out again.
        MapHelper.JobMap.Dock = DockStyle.Fill
        MapPanel.Controls.Add(MapHelper.JobMap)
        MapHelper.ClearSingleJobOverlayForJob()
        FillDevices()
        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub ClearLabels()
        lblDeviceName.Text = ""
        lblOperatorName.Text = ""
        lblStartDate.Text = ""
        lblEndDate.Text = ""
    End Sub

    Private Sub FillDevices()
        BBCoreWSHelper.UpdateListOfDevices()
        ' DataSource is cleared first, because Items cannot be changed while a data source is
        ' bound.
        drpDevice.DataSource = Nothing
        drpDevice.Items.Clear()
        ' Each Device appears in the list by its DeviceDisplayName property.
        drpDevice.DisplayMember = "DeviceDisplayName"
        For Each device In CustomerData.Devices
            drpDevice.Items.Add(device)
        Next
        ' Adding items selects no device, so the file list stays empty until the user picks one.
        lstFiles.Items.Clear()
    End Sub

    Private Function SelectedDeviceGuid() As String
        Dim device = TryCast(drpDevice.SelectedItem, Device)
        ' An empty string stands for no device, and the handlers below stop on it.
        Return If(device Is Nothing, "", device.Guid)
    End Function

    Private Sub drpDevice_SelectedIndexChanged(sender As Object, e As EventArgs) Handles drpDevice.SelectedIndexChanged
        lstFiles.Items.Clear()
        ClearLabels()
        MapHelper.ClearSingleJobOverlayForJob()
        If SelectedDeviceGuid() = "" Then Exit Sub
        ' Files are listed per device Guid. A Nothing result leaves the list empty, and blank
        ' names are skipped.
        Dim files() As String = BBCoreWSHelper.GetListOfScoutFiles(SelectedDeviceGuid())
        If files Is Nothing Then Exit Sub
        For Each filename In files
            If filename <> "" Then lstFiles.Items.Add(filename)
        Next
    End Sub

    Private Sub lstFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstFiles.SelectedIndexChanged
        If lstFiles.SelectedItem Is Nothing Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        ClearLabels()
        MapHelper.ClearSingleJobOverlayForJob()
        ' The selected device is read again here, so a file is always fetched for the device shown
        ' in the dropdown. An empty result draws nothing, and the labels stay cleared.
        Dim scoutFile As String = BBCoreWSHelper.GetScoutFile(SelectedDeviceGuid(), CStr(lstFiles.SelectedItem))
        If scoutFile <> "" Then
            ' The map zooms to the extents of what was drawn.
            Dim ext As MapExtents = MapHelper.AddScoutFileAsAppliedMapForJob(scoutFile, SelectedDeviceGuid())
            MapHelper.ZoomToMinMaxForJob(ext)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmDisplayScoutRecords_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The job map is shared, so it is taken out of this form before the form is disposed.
        MapPanel.Controls.Remove(MapHelper.JobMap)
    End Sub
End Class
