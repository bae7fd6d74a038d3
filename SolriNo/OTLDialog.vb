Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' Support sign-in for administrators: finds a user by e-mail, asks the server for a one-time
''' login for that user and performs it, so the program then works as that user (the session is
''' marked Otl and shows the support label).
''' </summary>
Public Class OTLDialog

    ''' <summary>
    ''' Set only by a successful search and cleared on load and at the start of each search;
    ''' LoginAsButton is enabled only while it holds a user, and the login handler returns early
    ''' when it is Nothing.
    ''' </summary>
    Private foundUser As AppUserDTO
    Private foundUserDetails As OTLUsers

    Private Sub ShowError(errorMessage As String)
        ErrorLabel.Text = errorMessage
        ErrorLabel.Visible = True
    End Sub

    Private Sub OTLDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        foundUser = Nothing
        foundUserDetails = Nothing
        UserLabel.Text = ""
        ErrorLabel.Visible = False
        LoginAsButton.Enabled = False
    End Sub

    Private Sub SearchButton_Click(sender As Object, e As EventArgs) Handles SearchButton.Click
        foundUser = Nothing
        LoginAsButton.Enabled = False
        UserLabel.Text = ""
        ErrorLabel.Visible = False
        ' Trimming makes an entry of only spaces count as empty, so the server is never asked
        ' about a blank address.
        Dim email = EmailInput.Text.Trim()
        If email = "" Then
            ShowError("Please enter the user's e-mail address.")
            Return
        End If

        ' A failed request and a successful one that returns no user both end in the same "not
        ' found" message, and the login button stays disabled.
        Dim response = ExceptionHandling.HandleRequest(Of AppUserDTO)(Function() BlackBoxAPI.alririaAdminApi.GetUserByEmail(email), Nothing, True, False)
        If Not response.isSuccessful OrElse response.getData Is Nothing Then
            ShowError("No user was found with this e-mail address.")
            Return
        End If

        foundUser = response.getData
        ' The detail line joins first and last name with one space, e.g. "Ann" and "Lee" give "Ann
        ' Lee", and the label shows it above the e-mail.
        foundUserDetails = New OTLUsers With {.email = foundUser.Email, .detail = foundUser.FirstName & " " & foundUser.LastName}
        UserLabel.Text = foundUserDetails.detail & vbNewLine & foundUserDetails.email
        LoginAsButton.Enabled = True
    End Sub

    Private Sub LoginAsButton_Click(sender As Object, e As EventArgs) Handles LoginAsButton.Click
        If foundUser Is Nothing Then Return

        ' The login takes two server steps in order: first a one-time token is generated for the
        ' found user's Id, then that token is performed as a login; a failure at either step shows
        ' the server's message and leaves the dialog open.
        Dim tokenResponse = ExceptionHandling.HandleRequest(Of String)(Function() BlackBoxAPI.alririaAdminApi.GenerateOneTimeLogin(foundUser.Id), Nothing, True, False)
        If Not tokenResponse.isSuccessful Then
            ShowError(tokenResponse.getErrorMessage)
            Return
        End If

        Dim otl As New OTLDTO With {.Token = tokenResponse.getData}
        ' PerformOneTimeLogin's own return value is discarded; the lambda returns True only so
        ' HandleRequest has a value to wrap, and success here means only that the call did not
        ' fail.
        Dim loginResponse = ExceptionHandling.HandleRequest(Function()
                                                                BlackBoxAPI.alririaAdminApi.PerformOneTimeLogin(otl)
                                                                Return True
                                                            End Function, Nothing, True, False)
        If Not loginResponse.isSuccessful Then
            ShowError(loginResponse.getErrorMessage)
            Return
        End If

        ' The account now signed in is read back from the server; if it cannot be read the dialog
        ' stays open with an error.
        Dim whoAmI = CoreSecurity.AttemptWhoAmi()
        If whoAmI Is Nothing Then
            ShowError("Unable to read the user's account details.")
            Return
        End If
        ' LoggedInUserContext is assigned before validation, so it already holds the new account
        ' if ValidateWhoAmI below rejects it and the handler returns.
        CoreSecurity.LoggedInUserContext = whoAmI
        Dim result = CoreSecurity.ValidateWhoAmI(whoAmI)
        ' ValidateWhoAmI returns a pair: Item2 says whether the account may proceed and Item1 is
        ' the message shown when it may not.
        If Not result.Item2 Then
            ShowError(result.Item1)
            Return
        End If

        ' The new session's modules, settings, P/K/Mg bands and customers replace the administrator's.
        CoreSecurity.GetLicensedModules()
        CoreSecurity.FetchGroupSettings()
        ProductHandler.ReadAllNutrientValueRanges()
        ' Clearing the customer store and re-rendering the customer view makes the main window
        ' list the new session's customers.
        CustomerStoreAPI.SetState(New CustomerAPIAction(CustomerActionAPIType.CLEAR_ALL, Nothing))
        frmMain.MainLayout1.mainView.CustomerView.Render()
        ' Setting DialogResult closes the modal dialog and tells the caller the session has
        ' switched.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        ' Cancel closes the dialog without touching the current session.
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
