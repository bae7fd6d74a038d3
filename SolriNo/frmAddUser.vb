''' <summary>
''' Adds a user to the local user list (Users) once BlackBox accepts the e-mail and password.
''' Returns OK when the user was added, so frmSettings refills its list.
''' </summary>
Public Class frmAddUser
    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    Private Sub frmAddUser_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtUsername.Text = ""
        txtPassword.Text = ""
        txtFriendlyName.Text = ""
        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim username As String = txtUsername.Text.Trim()
        If username = "" Or txtPassword.Text = "" Then
            MsgBox("Please enter the email and the password", MsgBoxStyle.OkOnly, "Problem")
            Exit Sub
        End If
        If Users.FindUserIndexByUserName(username) <> -1 Then
            MsgBox("This user has already been added", MsgBoxStyle.OkOnly, "Problem")
            Exit Sub
        End If
        If Not BBCoreWSHelper.Testlogin(username, txtPassword.Text) Then
            MsgBox("The email or password is not correct", MsgBoxStyle.OkOnly, "Problem")
            Exit Sub
        End If
        Users.UserList.Add(New User With {.Username = username, .Password = txtPassword.Text, .Name = txtFriendlyName.Text.Trim()})
        Users.Write()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
