''' <summary>
''' Shows and hides the shared "please wait" box (frmPleaseWait) over the main view while long work
''' runs on the UI thread, and clears rebuilt containers.
''' </summary>
Public Class UtilHelper

    ''' <summary>
    ''' Shows the box with the message, or updates the message when it is already shown.
    ''' </summary>
    Public Shared Sub ShowPleaseWait(message As String)
        Dim waitForm As frmPleaseWait = My.Forms.frmPleaseWait
        If waitForm.Visible Then
            waitForm.UpdateText(message)
        Else
            waitForm.ShowForm(message)
        End If
        waitForm.dialog.UpdateSizeAndPosition()
        waitForm.BringToFront()
    End Sub

    Public Shared Sub HidePleaseWait()
        If My.Forms.frmPleaseWait.Visible Then
            My.Forms.frmPleaseWait.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Removes the container's controls and disposes them, for a container that is filled again.
    ''' </summary>
    Public Shared Sub ClearAndDisposeControls(container As Control)
        Dim oldControls = container.Controls.Cast(Of Control)().ToList()
        container.Controls.Clear()
        oldControls.ForEach(Sub(oldControl) oldControl.Dispose())
    End Sub
End Class
