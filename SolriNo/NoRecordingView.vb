''' <summary>
''' Empty view that fills its parent once loaded.
''' </summary>
Public Class NoRecordingView
    Private Sub NoRecordingView_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Dock = DockStyle.Fill
    End Sub
End Class
