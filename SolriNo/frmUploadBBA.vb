''' <summary>
''' Imports Alriria BBA files: each chosen file goes to the BlackBox inbox, and the inbox is then
''' processed so the jobs appear.
''' </summary>
Public Class frmUploadBBA
    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    Private Sub frmUploadBBA_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The list is cleared each time the form opens, so files chosen for an earlier import are
        ' not sent again.
        lstFiles.Items.Clear()
        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            For Each filename In OpenFileDialog1.FileNames
                ' Contains compares full path strings, so a file picked in two browses is listed
                ' and uploaded once, while equal names in different folders are both kept.
                If Not lstFiles.Items.Contains(filename) Then lstFiles.Items.Add(filename)
            Next
        End If
    End Sub

    Private Sub btnUpload_Click(sender As Object, e As EventArgs) Handles btnUpload.Click
        If lstFiles.Items.Count = 0 Then
            MsgBox("Please select the BBA files to import", MsgBoxStyle.OkOnly, "Problem")
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        For Each filename As String In lstFiles.Items
            ' Each file goes to the inbox under its bare file name, and the inbox is processed
            ' once, after every file is there.
            BBCoreWSHelper.UploadFileToInbox(filename, IO.Path.GetFileName(filename))
        Next
        BBCoreWSHelper.ProcessInbox(True)
        Me.Cursor = Cursors.Default
        ' The count is read before the list is cleared, so it reports how many files were sent.
        MsgBox(lstFiles.Items.Count.ToString & " file(s) imported", MsgBoxStyle.OkOnly, "Done")
        lstFiles.Items.Clear()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
