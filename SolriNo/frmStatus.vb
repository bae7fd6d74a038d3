Public Class frmStatus

    Public dialog As New ModalHelper(Me) With {
        .anchorScope = frmMain.MainLayout1.mainView
    }

    Public Sub UpdateProgressText(ByVal ProgressText As String)
        lblProgressText.Text = ProgressText
        Application.DoEvents()  'Update UI (without this there are events stacking up and not being processed by the OS)
        Threading.Thread.Sleep(10)
    End Sub

    Public Sub SetProgressBarCount(ByVal max As Short)
        proStatus.Maximum = max
        Application.DoEvents()

    End Sub

    Private Sub frmPKStatus_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dialog.UpdateSizeAndPosition()

    End Sub

    Public Function SetProgressValue(value As Short) As Short
        ' Value must lie between Minimum and Maximum or this throws; PerformStep then adds Step on
        ' top, capped at Maximum.
        proStatus.Value = value
        proStatus.PerformStep()


        ' The caller passes this back next time, e.g. 5 returns 6.
        Return (value + 1)
    End Function

End Class
