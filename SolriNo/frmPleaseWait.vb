''' <summary>
''' A non-modal wait box centred over the main view. DoEvents lets the new text paint before the
''' caller's long work blocks the UI thread.
''' </summary>
Public Class frmPleaseWait

    Public dialog As New DialogHelper(Me) With {.anchorScope = My.Forms.frmMain.MainLayout1.mainView, .anchorPoint = AnchorPoint.MIDDLE_CENTER}
    Public Sub ShowForm(message As String)
        Me.Show()
        lblText.Text = message
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Public Sub UpdateText(message As String)
        lblText.Text = message
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub frmPleaseWait_Load(sender As Object, e As EventArgs) Handles Me.Load
        dialog.UpdateSizeAndPosition()
    End Sub
End Class
