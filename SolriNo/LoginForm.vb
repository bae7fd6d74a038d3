''' <summary>
''' Sign-in dialog shown at start-up and whenever the session has ended. An e-mail and a password
''' are both required; the server's answer and the account checks of ValidateWhoAmI decide the rest.
''' </summary>
Public Class LoginForm

    ''' <summary>
    ''' Stays True unless a sign-in succeeds, so closing the dialog any other way ends the
    ''' application, as the other start-up dialogs do.
    ''' </summary>
    Private closingApp As Boolean = True

    Sub New()
        InitializeComponent()
    End Sub

    Private Sub ShowError(errorMessage As String)
        ErrorLabel.Text = errorMessage
        ErrorLabel.Visible = True
    End Sub

    Private Sub LoginForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A dialog shown again after a sign-out starts clean.
        closingApp = True
        PasswordInput.Text = ""
        ErrorLabel.Visible = False
    End Sub

    Private Sub LoginButton_Click(sender As Object, e As EventArgs) Handles LoginButton.Click
        If SignIn(EmailInput.Text, PasswordInput.Text) Then
            ' The SOAP services log in with the same account, kept in the settings file as
            ' File > Settings keeps it (read before the main window's folders are set up at the start).
            If FileHelper.DataFolder = "" Then FileHelper.SetupProgramDirectories()
            Settings.ReadSettings()
            Settings.username = EmailInput.Text.Trim()
            Settings.password = PasswordInput.Text
            Settings.WriteSettings()
            BBCoreWSHelper.UserGuid = ""
            closingApp = False
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' Signs in and checks the account. Returns False, with the reason shown on the form, when the
    ''' input is empty, the server refuses the sign-in or the account may not use the program.
    ''' </summary>
    Private Function SignIn(email As String, password As String) As Boolean
        email = If(email, "").Trim()
        If email = "" OrElse String.IsNullOrEmpty(password) Then
            ShowError("Please enter your e-mail address and password.")
            Return False
        End If

        Dim loginResult = CoreSecurity.AttemptLogin(email, password)
        If loginResult.Item1 Is Nothing Then
            ShowError(loginResult.Item2)
            Return False
        End If

        Dim whoAmI = CoreSecurity.AttemptWhoAmi()
        If whoAmI Is Nothing Then
            ShowError("Unable to read your account details, please try again.")
            Return False
        End If
        ' Set before the checks, because a failed check logs out through this context.
        CoreSecurity.LoggedInUserContext = whoAmI

        Dim result = CoreSecurity.ValidateWhoAmI(whoAmI)
        If Not result.Item2 Then
            ShowError(result.Item1)
            Return False
        End If
        Return True
    End Function

    Private Sub LoginForm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
            LoginButton.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' End stops the process at once, as in the other start-up dialogs.
    ''' </summary>
    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        End
    End Sub

    Private Sub LoginForm_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        If closingApp Then
            End
        End If
    End Sub
End Class
