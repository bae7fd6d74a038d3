''' <summary>
''' Shows the account's devices with their last reported position, field and operator, read from
''' BlackBox, and leads to adding a device and to the chosen device's files, scout settings, logs
''' and tracking data.
''' </summary>
Public Class frmDisplayDeviceStatus
    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    Private Sub frmDisplayDeviceStatus_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Columns are added only on the first load. Each column is named after its heading with
        ' the spaces removed, for example "LastUpdate".
        If grdDevices.Columns.Count = 0 Then
            For Each heading In {"Device", "Last Update", "Location", "Farm", "Field", "Operator", "Vehicle", "Implement"}
                grdDevices.Columns.Add(heading.Replace(" ", ""), heading)
            Next
        End If
        UpdateDevices()
        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub UpdateDevices()
        Me.Cursor = Cursors.WaitCursor
        BBCoreWSHelper.UpdateListOfDevices()
        If CustomerData.Devices.Count > 0 Then
            ' Locations are requested only when there is at least one device. They fill the
            ' position, field and operator values shown in each row.
            BBCoreWSHelper.UpdateListOfDeviceLocations()
        End If
        grdDevices.Rows.Clear()
        For Each device In CustomerData.Devices
            ' Date.MinValue means no update time is known, and it is shown as a blank cell.
            Dim lastUpdated As String = If(device.LastUpdated = Date.MinValue, "", device.LastUpdated.ToString())
            ' The Location column shows device.Other. The rows are added in CustomerData.Devices
            ' order, which SelectedDeviceIndex depends on.
            grdDevices.Rows.Add(device.Name, lastUpdated, device.Other, device.Farm, device.Field,
                                device.OperatorName, device.Vehicle, device.Implement)
        Next
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        UpdateDevices()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The grid's rows follow CustomerData.Devices, so the current row indexes the device; -1 when
    ''' none is chosen.
    ''' </summary>
    Private Function SelectedDeviceIndex() As Integer
        ' A row index past the end of the device list counts as no selection, the same as having
        ' no current row.
        If grdDevices.CurrentRow Is Nothing OrElse grdDevices.CurrentRow.Index >= CustomerData.Devices.Count Then
            MsgBox("Please select a device first", MsgBoxStyle.OkOnly, "Problem")
            Return -1
        End If
        Return grdDevices.CurrentRow.Index
    End Function

    Private Sub btnAddDevice_Click(sender As Object, e As EventArgs) Handles btnAddDevice.Click
        ' The list is fetched again only when a device was actually added.
        If frmAddDevice.ShowDialog() = DialogResult.OK Then UpdateDevices()
    End Sub

    Private Sub btnDeviceFiles_Click(sender As Object, e As EventArgs) Handles btnDeviceFiles.Click
        Dim index = SelectedDeviceIndex()
        If index = -1 Then Exit Sub
        frmViewDeviceFiles.SelectedDeviceGuid = CustomerData.Devices(index).Guid
        frmViewDeviceFiles.ShowDialog()
    End Sub

    Private Sub btnScoutSettings_Click(sender As Object, e As EventArgs) Handles btnScoutSettings.Click
        Dim index = SelectedDeviceIndex()
        If index = -1 Then Exit Sub
        frmSettingsScoutDevice.DeviceName = CustomerData.Devices(index).Name
        frmSettingsScoutDevice.DeviceGuid = CustomerData.Devices(index).Guid
        frmSettingsScoutDevice.ShowDialog()
    End Sub

    Private Sub btnLogs_Click(sender As Object, e As EventArgs) Handles btnLogs.Click
        Dim index = SelectedDeviceIndex()
        If index = -1 Then Exit Sub
        frmViewLogs.SelectedDeviceName = CustomerData.Devices(index).Name
        frmViewLogs.SelectedDeviceGuid = CustomerData.Devices(index).Guid
        frmViewLogs.ShowDialog()
    End Sub

    ''' <summary>
    ''' Closes the status list and shows the device's tracking data beside the map.
    ''' </summary>
    Private Sub btnTracking_Click(sender As Object, e As EventArgs) Handles btnTracking.Click
        Dim index = SelectedDeviceIndex()
        If index = -1 Then Exit Sub
        frmTrackingData.SelectedDeviceGuid = CustomerData.Devices(index).Guid
        ' The tracking form receives the list index as well as the Guid.
        frmTrackingData.SelectedDeviceIndex = index
        ' This form closes before the tracking dialog opens over the main view.
        ' UpdateDeviceInfoGrid runs after Open, using the device values set above.
        Me.Close()
        frmTrackingData.dialog.Open(frmMain.MainLayout1.mainView)
        frmTrackingData.UpdateDeviceInfoGrid()
    End Sub
End Class
