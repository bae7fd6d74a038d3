''' <summary>
''' Read-only detail dialog: the caller sets moreDetailsMessage before showing it, and the Load
''' handler copies it into a locked textbox and styles the OK button, which closes the form.
''' </summary>
Public Class ExceptionMoreDetail
    Public moreDetailsMessage As String

    Private Sub ExceptionMoreDetail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MoreDetailTextBox.Text = moreDetailsMessage
        MoreDetailTextBox.ReadOnly = True
        MoreDetailTextBox.SelectionLength = 0
        ButtonHelper.UpdatePrimaryEnabledButtonStyle(OKButton)
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub
End Class
