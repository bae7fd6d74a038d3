''' <summary>
''' Modal dialog, sized and placed against the main view, that reports a connection error:
''' setMessage shows the text and clears any earlier test result, Test checks internet access and
''' colours the outcome, Try Again sets shouldRetry and closes, and Close exits the application.
''' </summary>
Public Class connectionErrorDialog
    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}
    Public shouldRetry As Boolean = False

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub ConnectionError_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dialog.UpdateSizeAndPosition()
    End Sub

    Public Sub setMessage(ByVal message As String)
        ErrorMessageText.Text = message
        TestResultLabel.Text = ""
    End Sub

    Private Sub TestButton_Click(sender As Object, e As EventArgs) Handles TestButton.Click
        If BBCoreWSHelper.TestInternet Then
            TestResultLabel.Text = "Connection successful"
            TestResultLabel.ForeColor = Color.Green
        Else
            TestResultLabel.Text = "Connection failed"
            TestResultLabel.ForeColor = Color.Red
        End If
    End Sub

    Private Sub TryAgainButton_Click(sender As Object, e As EventArgs) Handles TryAgainButton.Click
        ' shouldRetry stays False unless Try Again is pressed, so a caller reading it after the
        ' dialog closes can tell a retry.
        shouldRetry = True
        dialog.isFormOpen = False
        Me.Close()
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Application.Exit()
        End 'End the app directly
    End Sub
End Class
