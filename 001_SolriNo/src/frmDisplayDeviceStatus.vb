''' <summary>
''' Shows the account's devices with their last reported position, field and operator, read from
''' BlackBox.
''' </summary>
Public Class frmDisplayDeviceStatus
    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    Private Sub frmDisplayDeviceStatus_Load(sender As Object, e As EventArgs) Handles MyBase.Load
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
            BBCoreWSHelper.UpdateListOfDeviceLocations()
        End If
        grdDevices.Rows.Clear()
        For Each device In CustomerData.Devices
            Dim lastUpdated As String = If(device.LastUpdated = Date.MinValue, "", device.LastUpdated.ToString())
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
End Class
