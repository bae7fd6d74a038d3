''' <summary>
''' Shows the text of one device log file, as frmViewLogs hands it over in DeviceLog.
''' </summary>
Public Class frmShowLog
    Public DeviceName As String = ""
    Public DeviceLog As String = ""
    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    Private Sub frmShowLog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblDeviceName.Text = "Device: " & DeviceName
        txtLog.Text = DeviceLog
        txtLog.SelectionStart = 0
        txtLog.SelectionLength = 0
        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
