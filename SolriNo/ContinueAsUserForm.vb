' Offers to continue as the already signed-in user shown on the main button, or to sign out.
' Continue re-checks identity through a fresh who-am-I call and returns OK; sign-out logs out and
' returns Abort. The closingApp flag decides whether closing the form ends the whole program, so
' the close button and any other close terminate it. Mouse events on the form, logo and error
' label all drag the window through one shared helper.
Imports Alriria.BlackBoxAPI.Client

Public Class ContinueAsUserForm

    Private formDragHelper As FormDragHelper = New FormDragHelper(Me)
    ''' <summary>
    ''' Starts True so that any close not going through Continue or Sign out ends the program in the
    ''' Closed handler.
    ''' </summary>
    Private closingApp As Boolean = True


    Sub New()
        InitializeComponent()
    End Sub

    Private Sub ShowError(errorMessage As String)
        ErrorLabel.Text = errorMessage
        ErrorLabel.Visible = True
    End Sub

    Private Sub ContinueAsUserForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim userDetails = CoreSecurity.LoggedInUserContext
        ' vbNewLine puts the full name on the first line of the button and the email on the
        ' second.
        ContinueAsButton.Text = userDetails.FirstName & " " & userDetails.LastName & vbNewLine & userDetails.Email
    End Sub

    Private Sub ContinueAsUserForm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = vbCr AndAlso Not e.Handled Then
            e.Handled = True
            ContinueAsButton.PerformClick()
        End If
    End Sub

    Private Sub SignOutButton_Click(sender As Object, e As EventArgs) Handles SignOutButton.Click
        CoreSecurity.AttemptLogout()
        ' Cleared before Dispose so the Closed handler does not end the program; the caller gets
        ' Abort instead.
        closingApp = False
        Me.DialogResult = DialogResult.Abort
        Me.Dispose()
    End Sub

    Private Sub ContinueAsButton_Click(sender As Object, e As EventArgs) Handles ContinueAsButton.Click
        ' Item2 is the success flag and Item1 the message; on failure the form stays open showing
        ' the error.
        Dim result = CoreSecurity.ValidateWhoAmI(CoreSecurity.AttemptWhoAmi())
        If Not result.Item2 Then
            ShowError(result.Item1)
            Return
        End If
        ' Cleared first: setting DialogResult may close the form at once (as under Mono).
        closingApp = False
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        End
    End Sub

    Private Sub ContinueAsUserForm_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        ' e.Location is relative to the control that raised the event, here the form itself.
        formDragHelper.StartWindowMove(e.Location)
    End Sub

    Private Sub ContinueAsUserForm_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        formDragHelper.UpdateWindowMove(e.Location)
    End Sub

    Private Sub ContinueAsUserForm_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        formDragHelper.EndWindowMove()
    End Sub

    Private Sub LogoPicture_MouseDown(sender As Object, e As MouseEventArgs) Handles LogoPicture.MouseDown
        formDragHelper.StartWindowMove(e.Location)
    End Sub

    Private Sub LogoPicture_MouseMove(sender As Object, e As MouseEventArgs) Handles LogoPicture.MouseMove
        formDragHelper.UpdateWindowMove(e.Location)
    End Sub

    Private Sub LogoPicture_MouseUp(sender As Object, e As MouseEventArgs) Handles LogoPicture.MouseUp
        formDragHelper.EndWindowMove()
    End Sub


    Private Sub ErrorLabel_MouseDown(sender As Object, e As MouseEventArgs) Handles ErrorLabel.MouseDown
        formDragHelper.StartWindowMove(e.Location)
    End Sub

    Private Sub ErrorLabel_MouseMove(sender As Object, e As MouseEventArgs) Handles ErrorLabel.MouseMove
        formDragHelper.UpdateWindowMove(e.Location)
    End Sub

    Private Sub ErrorLabel_MouseUp(sender As Object, e As MouseEventArgs) Handles ErrorLabel.MouseUp
        formDragHelper.EndWindowMove()
    End Sub

    Private Sub LoginForm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Both KeyPress handlers listen to the same event; the Handled check lets only the first
        ' one to run click Continue, so one Enter press triggers it once.
        If e.KeyChar = vbCr AndAlso Not e.Handled Then
            e.Handled = True
            ContinueAsButton.PerformClick()
        End If
    End Sub

    Private Sub ContinueAsUserForm_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        If closingApp Then
            End
        End If
    End Sub
End Class
