''' <summary>
''' Settings dialog for choosing which stored user account the Core signs in with, managing the
''' stored user list, clearing local map storage and replacing the logo. FillUserList reloads Users
''' and rebuilds the dropdown in list order, so a dropdown index is also a Users.UserList index;
''' edit and delete depend on this. It runs on load and after every add, edit or delete. OK checks
''' the selected credentials, saves them to Settings and ends the current web service session.
''' </summary>
Public Class frmSettings
    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    Private Sub frmSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FillUserList()
        Try
            ' Errors are swallowed so the form still opens if the logo cannot be set.
            picLogo.ImageLocation = FileHelper.DataFolder & "\logo.png"
        Catch ex As Exception

        End Try
        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub FillUserList()
        Users.Read()
        ' WinForms does not allow Items to change while DataSource is set, so it is cleared before
        ' Items.Clear and Add.
        drpUsers.DataSource = Nothing
        drpUsers.DisplayMember = "DeviceDisplayName"
        drpUsers.ValueMember = "Value"
        drpUsers.Items.Clear()
        For i = 0 To Users.UserList.Count - 1
            drpUsers.Items.Add(Users.UserList(i))
        Next
        Try
            ' An out-of-range index throws and is ignored, so the dropdown keeps whatever
            ' selection it already has.
            drpUsers.SelectedIndex = Users.FindUserIndexByUserName(Settings.username)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If drpUsers.SelectedIndex = -1 Then
            MsgBox("You need to select a user", , "Select a user")
            Return
        End If

        Dim user = CType(drpUsers.SelectedItem, User).Username
        Dim pass = CType(drpUsers.SelectedItem, User).Password
        ' A failed test keeps the dialog open with nothing saved; the OK/Cancel answer is not
        ' checked.
        If Not BBCoreWSHelper.Testlogin(user, pass) Then
            MsgBox("Login failed, please retry", MsgBoxStyle.OkCancel, "Problem")
            Return
        End If

        ' An expired account only gets a warning; the credentials are still saved below.
        If BBCoreWSHelper.AccountExpired Then
            MsgBox("Your WebTrack3 account has expired. Switching to FREE Mode.", , "Expired")
        End If

        Settings.username = user
        Settings.password = pass
        Settings.WriteSettings()
        ' Runs only after the new credentials are written, clearing the stored guid and ending the
        ' current session.
        BBCoreWSHelper.UserGuid = ""
        BBCoreWSHelper.LogOut()
        Me.Close()

    End Sub

    Private Sub btnClearLocalStorage_Click(sender As Object, e As EventArgs) Handles btnClearLocalStorage.Click
        If MsgBox("Are you sure you want to clear local storage. All maps will need to be redownloaded from WebTrack3.", MsgBoxStyle.YesNo, "Are you sure?") = MsgBoxResult.Yes Then
            FileHelper.EmptyFolder(FileHelper.LocalStorage)
            MsgBox("Local Storage has been cleared", , "Success")
        End If
    End Sub

    Private Sub btnImportLogo_Click(sender As Object, e As EventArgs) Handles btnImportLogo.Click
        If BBCoreWSHelper.AccountExpired Then
            MsgBox("Your account has expired, you cannot change the logo.")
            Return
        End If
        OpenFileDialog1.Filter = "PNG File (*.png)|*.png|JPG Files (*.jpg)|*.jpg|Bitmap Files (*.bmp)|*.bmp"
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Whatever format was picked, the file is copied to the fixed logo.png name that the
            ' load handler reads.
            FileHelper.CopyFile(OpenFileDialog1.FileName, FileHelper.DataFolder & "\logo.png")
            Try
                picLogo.ImageLocation = FileHelper.DataFolder & "\logo.png"
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub btnAddUser_Click(sender As Object, e As EventArgs) Handles btnAddUser.Click
        ' With an expired account, a user can be added only while the list is empty.
        If BBCoreWSHelper.AccountExpired And Users.UserList.Count >= 1 Then
            MsgBox("Your account has expired, you cannot add any more users")
            Exit Sub
        End If
        If frmAddUser.ShowDialog = Windows.Forms.DialogResult.OK Then
            FillUserList()
        End If
    End Sub

    Private Sub btnEditUser_Click(sender As Object, e As EventArgs) Handles btnEditUser.Click
        ' If nothing is selected, -1 is passed on as the index.
        frmEditUser.UserIndex = CShort(drpUsers.SelectedIndex)
        If frmEditUser.ShowDialog = Windows.Forms.DialogResult.OK Then
            FillUserList()
        End If

    End Sub

    Private Sub btnDeleteUser_Click(sender As Object, e As EventArgs) Handles btnDeleteUser.Click
        ' At least one user must stay in the list; this is checked before the selection.
        If Users.UserList.Count <= 1 Then
            MsgBox("One user is required for the Core to operate. Please add an alternative user and then delete this user.", , "Unable to delete")
            Return
        End If

        If drpUsers.SelectedIndex >= 0 Then
            If MsgBox("Are you sure you want to delete this user?", MsgBoxStyle.OkCancel, "Are you sure?") = MsgBoxResult.Ok Then
                ' Deleting the user currently in Settings also clears the saved credentials and
                ' logs out.
                If Users.UserList(drpUsers.SelectedIndex).Username = Settings.username Then
                    Settings.username = ""
                    Settings.password = ""
                    Settings.WriteSettings()
                    BBCoreWSHelper.UserGuid = ""
                    BBCoreWSHelper.LogOut()
                End If

                ' The dropdown index is used directly on UserList because FillUserList added the
                ' items in the same order.
                Users.UserList.RemoveAt(drpUsers.SelectedIndex)
                Users.Write()
                FillUserList()
            End If
        End If

    End Sub

End Class
