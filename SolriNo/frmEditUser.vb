''' <summary>
''' Edits the friendly name of an existing user chosen by UserIndex, shown as a dialog sized and
''' positioned relative to the main view. Loading fills both text boxes from Users.UserList and
''' locks the username. OK rejects an empty name, then saves the list and returns OK. The password
''' button hands the username to frmChangePassword.
''' </summary>
Public Class frmEditUser
    ''' <summary>
    ''' Set before showing; -1 means no user is selected.
    ''' </summary>
    Public UserIndex As Short
    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    Private Sub frmEditUser_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' With -1 the form closes during Load, so nothing is shown.
        If UserIndex <> -1 Then
            txtUsername.Text = Users.UserList(UserIndex).Username
            txtFriendlyName.Text = Users.UserList(UserIndex).Name
        Else
            Me.Close()
        End If
        ' Only the friendly name is editable here.
        txtUsername.Enabled = False
        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If txtFriendlyName.Text = "" Then
            MsgBox("Please enter a frinedly name", , "Problem")
        Else
            ' Saves to the entry at UserIndex. If there is no such entry,
            ' nothing is written and the dialog does not return OK.
            Dim idx As Short = UserIndex
            If idx <> -1 Then
                Users.UserList(idx).Name = txtFriendlyName.Text
                ' Persists the whole list right after the change.
                Users.Write()
                Me.DialogResult = DialogResult.OK
            End If
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnChangePassword_Click(sender As Object, e As EventArgs) Handles btnChangePassword.Click
        ' Set before ShowDialog so the password dialog knows which user to change.
        frmChangePassword.username = txtUsername.Text
        frmChangePassword.ShowDialog()
    End Sub
End Class
