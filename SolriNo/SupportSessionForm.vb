''' <summary>
''' The form lets the user continue as the logged-in user, switch back to the user held in a
''' per-server backup cookie file, or sign out. On load it fills ContinueAsButton from the login
''' context, then swaps the backup cookies into the live cookie file so AttemptWhoAmi reports who
''' that previous user is, and the Finally puts the live cookies back. The closingApp flag starts
''' True, so closing the form ends the process unless a button handler clears it before setting
''' DialogResult. Mouse events on the form, logo and error label all feed one drag helper.
''' </summary>
Public Class SupportSessionForm

    Private formDragHelper As New FormDragHelper(Me)

    ''' <summary>
    ''' Read only in the Closed handler. Every path that returns control to the caller sets it False
    ''' first, or the whole application ends.
    ''' </summary>
    Private closingApp As Boolean = True

    Private Sub ShowError(errorMessage As String)

        ErrorLabel.Text = errorMessage
        ErrorLabel.Visible = True

    End Sub

    Private Sub SupportSessionForm_Load(sender As Object,
           e As EventArgs) Handles Me.Load

        Dim loggedInUser = CoreSecurity.LoggedInUserContext
        ContinueAsButton.Text = loggedInUser.FirstName & " " & loggedInUser.LastName & vbCrLf & loggedInUser.Email

        'PREV USER CHECK TO make sure the button is 
        'just a simple toggle
        Dim apiInstance As Alriria.BlackBoxAPI.Client.Fluent.Api.IApiClusterClient = BlackBoxAPI.getApiClient()
        Dim loginServer = apiInstance.Configuration.BasePath.Replace("/", "").Replace(".", "_").Replace("http", "").Replace("https", "").Replace(":", "")
        Dim uf As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\Alriria\" & "userCookies" & loginServer & ".txt"
        Dim bu As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\Alriria\" & "backup_userCookies" & loginServer & ".txt"
        ' The temp file holds the live cookies while the backup is copied over the live file, so
        ' the Finally can restore them. If the backup file is absent, File.Copy throws before the
        ' Try, and the live file has only been copied, not overwritten.
        Dim tc As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\Alriria\" & "temp_userCookies" & loginServer & ".txt"

        'COPY USER
        System.IO.File.Copy(uf, tc, True)
        'COPY BAK
        System.IO.File.Copy(bu, uf, True)


        'ATTEMPT LOGIN
        'RELOAD SETTINGS
        Dim GC = CType(Alriria.BlackBoxAPI.Client.Client.Configuration.Default, Alriria.BlackBoxAPI.Client.Client.GlobalConfiguration)
        Try
            ' Reloads the cookie container after the swap, so AttemptWhoAmi is sent with the
            ' backup user's cookies.
            GC.setupCookieContainer()

            ' If this throws, the current user's cookies are still copied back from the temp file.
            Dim testUser = CoreSecurity.AttemptWhoAmi()
            ' Uses the same "name, newline, email" layout as ContinueAsButton, so the two choices
            ' read alike.
            PrevUserButton.Text = testUser.FirstName & " " & testUser.LastName & vbCrLf & testUser.Email
        Finally
            'RESET CURRENT USER
            'Copy back curr user
            System.IO.File.Copy(tc, uf, True)
            'RELOAD SETTINGS

            GC.setupCookieContainer()
        End Try
    End Sub


    Private Sub SupportSessionForm_KeyPress(sender As Object,
           e As KeyPressEventArgs) Handles MyBase.KeyPress
        ' Enter acts as the default choice, which is continuing as the current user.
        If e.KeyChar = vbCr Then
            ContinueAsButton.PerformClick()
        End If
    End Sub

    Private Sub SignOutButton_Click(sender As Object,
           e As EventArgs) Handles SignOutButton.Click


        CoreSecurity.AttemptLogout()
        ' Cleared first: setting DialogResult may close the form at once (as under Mono).
        closingApp = False
        ' Abort tells the caller that sign-out was chosen rather than a session. The logout call
        ' has already run.
        Me.DialogResult = DialogResult.Abort
        Me.Dispose()
    End Sub

    Private Sub ContinueAsButton_Click(sender As Object,
           e As EventArgs) Handles ContinueAsButton.Click
        ' Re-checks the live session before closing. If validation fails, the error label is shown
        ' and the form stays open with closingApp still True.
        Dim testUser = CoreSecurity.AttemptWhoAmi()

        Dim responses As (errorMessage As String, isValid As Boolean) = CoreSecurity.ValidateWhoAmI(testUser)
        If Not responses.isValid Then
            ShowError(responses.errorMessage)

            Return
        End If

        closingApp = False
        ' OK hands control back with the current user's cookies left in the live file.
        Me.DialogResult = DialogResult.OK

    End Sub

    ''' <summary>
    ''' End stops the process at once, without going through closingApp.
    ''' </summary>
    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        End
    End Sub

    'SUPPORT FOR DRAGGABLE LABEL HEADER
    Private Sub SupportSessionForm_MouseDown(sender As Object,
           e As MouseEventArgs) Handles Me.MouseDown

        ' The same start, update and end sequence is wired for the logo and the error label, so
        ' dragging any of them moves the window.
        formDragHelper.StartWindowMove(e.Location)

    End Sub

    Private Sub SupportSessionForm_MouseMove(sender As Object,
           e As MouseEventArgs) Handles Me.MouseMove

        formDragHelper.UpdateWindowMove(e.Location)

    End Sub

    Private Sub SupportSessionForm_MouseUp(sender As Object,
           e As MouseEventArgs) Handles Me.MouseUp

        formDragHelper.EndWindowMove()

    End Sub

    Private Sub LogoPicture_MouseDown(sender As Object,
           e As MouseEventArgs) Handles LogoPicture.MouseDown

        formDragHelper.StartWindowMove(e.Location)

    End Sub

    Private Sub LogoPicture_MouseMove(sender As Object,
           e As MouseEventArgs) Handles LogoPicture.MouseMove

        formDragHelper.UpdateWindowMove(e.Location)

    End Sub

    Private Sub LogoPicture_MouseUp(sender As Object,
           e As MouseEventArgs) Handles LogoPicture.MouseUp

        formDragHelper.EndWindowMove()

    End Sub

    Private Sub ErrorLabel_MouseDown(sender As Object,
           e As MouseEventArgs) Handles ErrorLabel.MouseDown

        formDragHelper.StartWindowMove(e.Location)

    End Sub

    Private Sub ErrorLabel_MouseMove(sender As Object,
           e As MouseEventArgs) Handles ErrorLabel.MouseMove

        formDragHelper.UpdateWindowMove(e.Location)

    End Sub

    Private Sub ErrorLabel_MouseUp(sender As Object,
           e As MouseEventArgs) Handles ErrorLabel.MouseUp

        formDragHelper.EndWindowMove()

    End Sub

    Private Sub LoginForm_KeyPress(sender As Object,
           e As KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = vbCr Then
            ContinueAsButton.PerformClick()
        End If
    End Sub

    Private Sub SupportSessionForm_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed

        ' Still True here means the form closed without a button choosing a path, so the
        ' application ends.
        If closingApp Then
            End
        End If

    End Sub

    ''' <summary>
    ''' Makes the previous user current by copying the backup over the live file. It then deletes
    ''' both the backup and the temp file, so the undo can be taken only once.
    ''' </summary>
    Private Sub PrevUserButton_Click(sender As Object, e As EventArgs) Handles PrevUserButton.Click

        'Support the idea of a previous user,
        'more like an undo 

        'Copy back curr user
        Dim apiInstance As Alriria.BlackBoxAPI.Client.Fluent.Api.IApiClusterClient = BlackBoxAPI.getApiClient()
        Dim loginServer = apiInstance.Configuration.BasePath.Replace("/", "").Replace(".", "_").Replace("http", "").Replace("https", "").Replace(":", "")
        Dim uf As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\Alriria\" & "userCookies" & loginServer & ".txt"
        Dim bu As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\Alriria\" & "backup_userCookies" & loginServer & ".txt"
        Dim tc As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\Alriria\" & "temp_userCookies" & loginServer & ".txt"

        'Rollback
        System.IO.File.Copy(bu, uf, True)

        'PURGE BACKUP AND TEMP
        System.IO.File.Delete(bu)
        ' With the backup gone, the next Load's copy of the backup file has no source.
        System.IO.File.Delete(tc)

        'RELOAD SETTINGS
        Dim GC = CType(Alriria.BlackBoxAPI.Client.Client.Configuration.Default, Alriria.BlackBoxAPI.Client.Client.GlobalConfiguration)
        ' Reloads the cookie container so the restored cookies take effect. The two security calls
        ' after it run against them, and their results are discarded.
        GC.setupCookieContainer()
        CoreSecurity.AttemptWhoAmi()
        CoreSecurity.AmIAlreadyLoggedIn()

        closingApp = False
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
