''' <summary>
''' Changes the password for the user named in username, which the caller sets, by calling
''' BBCoreWSHelper.ChangePassword. When the reply is "OK", the new password is saved to Settings and
''' to any matching Users entry, and both are written out. Save closes the form with
''' DialogResult.OK, and Cancel closes it with DialogResult.Cancel.
''' </summary>
Public Class frmChangePassword
    Public username As String = ""
    Public dialog As ModalHelper = New ModalHelper(Me) With {
        .anchorScope = frmMain.MainLayout1.mainView
    }

    Private Sub frmChangePassword_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtNewPassword.Text = ""
        txtRetypeNewPassword.Text = ""
        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim sTemp As String
        ' The match check runs first, so two empty boxes pass it and are then stopped by the blank
        ' check.
        If txtNewPassword.Text <> txtRetypeNewPassword.Text Then
            MsgBox("The new passwords don't match", vbOKOnly, "Problem")
            Exit Sub
        End If
        If txtNewPassword.Text = "" Then
            MsgBox("The new password cannot be blank", vbOKOnly, "Problem")
            Exit Sub
        End If

        sTemp = BBCoreWSHelper.ChangePassword(username, txtNewPassword.Text)

        ' Only the exact reply "OK" counts as success, and any other returned text is shown to the
        ' user as the error.
        If sTemp = "OK" Then
            MsgBox("Your password has been successfully updated")
            Settings.password = txtNewPassword.Text
            Settings.WriteSettings()

            Dim iTemp As Int16 = Users.FindUserIndexByUserName(username)
            ' An index of -1 means there is no local user entry, so only Settings is updated.
            If iTemp <> -1 Then
                Users.UserList(iTemp).Password = txtNewPassword.Text
                Users.Write()
            End If
        Else
            MsgBox(sTemp)
        End If
        ' This is reached after a failed change as well, so an OK result does not prove the
        ' password changed.
        DialogResult = DialogResult.OK
        Close()

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

End Class
