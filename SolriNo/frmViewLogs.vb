''' <summary>
''' Lists a device's log files newest first; View shows the selected log and Delete removes it after
''' confirmation.
''' </summary>
Public Class frmViewLogs
    Public SelectedDeviceGuid As String = ""
    Public SelectedDeviceName As String = ""
    Private Selected As New Generic.List(Of String)
    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    Private Sub frmViewLogs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UtilHelper.ShowPleaseWait("Updating logs")

        UpdateListOfLogFiles()

        UtilHelper.HidePleaseWait()
        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub UpdateListOfLogFiles()
        Dim logFiles() As String = BBCoreWSHelper.GetListOfLogFiles(SelectedDeviceGuid)

        lstLogFiles.Items.Clear()
        For k = 0 To logFiles.Count - 1
            lstLogFiles.Items.Add(logFiles(k))
        Next

        ' Setting Sorted sorts the items once; clearing it lets the following Adds append at the
        ' end instead of being placed in order.
        lstLogFiles.Sorted = True
        lstLogFiles.Sorted = False

        Dim StartCount As Integer = lstLogFiles.Items.Count

        ' Appends the sorted entries in reverse, then drops the originals from the front: a, b, c
        ' becomes a, b, c, c, b, a, then c, b, a.
        Dim k3 As Integer = lstLogFiles.Items.Count - 1
        While k3 >= 0
            lstLogFiles.Items.Add(lstLogFiles.Items(k3))
            k3 = k3 - 1
        End While

        For k3 = 0 To StartCount - 1
            lstLogFiles.Items.RemoveAt(CInt(lstLogFiles.SelectedItem))
        Next
    End Sub

    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Dim s As String
        Dim s2 As String
        If Selected.Count = 0 Then
            Exit Sub
        End If

        s = BBCoreWSHelper.RequestStealthLogFile(SelectedDeviceGuid, Selected(0))
        s2 = ""
        If s <> "" Then
            ' Each "|" in the returned text becomes a line break for display.
            For k2 = 0 To s.Length - 1
                If CStr(s(k2)) = "|" Then
                    s2 = s2 & System.Environment.NewLine
                Else
                    s2 = s2 & CStr(s(k2))
                End If
            Next
            frmShowLog.DeviceName = SelectedDeviceName
            frmShowLog.DeviceLog = s2
            frmShowLog.ShowDialog()
        Else
            MsgBox("No log data to display")
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim s As String
        If Selected.Count = 0 Then
            Exit Sub
        End If

        s = Selected(0)
        If MsgBox("Are you sure you want to delete the file: " + s, MsgBoxStyle.YesNo, "Are you sure?") = MsgBoxResult.Yes Then
            Dim s2 As String = BBCoreWSHelper.DeleteStealthLogFile(SelectedDeviceGuid, s)
            ' Any reply other than "OK" is shown as the failure text; the list is reloaded either
            ' way.
            If s2 <> "OK" Then
                MsgBox("Failed: " + s2)
            End If
            UpdateListOfLogFiles()
        End If
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Dim k As Integer
        For k = 0 To lstLogFiles.Items.Count - 1
            lstLogFiles.SetSelected(k, True)
        Next
    End Sub

    Private Sub lstLogFiles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstLogFiles.SelectedIndexChanged
        Selected.Clear()

        For k = 0 To (lstLogFiles.Items.Count - 1)
            If lstLogFiles.GetSelected(k) Then
                ' Only the text after the first dash is kept as the file key; entries without a
                ' dash cannot be viewed or deleted.
                Dim LogStrings() As String = CStr(lstLogFiles.Items(k)).Split("-"c)
                If LogStrings.Count > 1 Then
                    Selected.Add(LogStrings(1))
                End If
            End If
        Next
    End Sub
End Class
