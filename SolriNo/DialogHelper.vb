''' <summary>
''' Shows a form as a non-modal dialog placed on anchorScope (see BaseDialogHelper). Every dialog
''' opened here is remembered until it closes, so CloseDialogs can close them all at once, for
''' example when the main view is reset.
''' </summary>
Public Class DialogHelper
    Inherits BaseDialogHelper

    Private Shared openDialogs As New List(Of DialogHelper)

    Public Sub New(dialog As Form)
        MyBase.New(dialog)
    End Sub

    ''' <summary>
    ''' Shows the dialog, owned by the form that holds owner, and places it. A dialog that is
    ''' already open is only placed again and brought to the front.
    ''' </summary>
    Public Sub Open(Optional owner As Control = Nothing)
        If Not openDialogs.Contains(Me) Then
            openDialogs.Add(Me)
        End If

        If dialogForm.Visible Then
            UpdateSizeAndPosition()
            dialogForm.BringToFront()
            Return
        End If

        Dim ownerForm As Form = If(owner Is Nothing, Nothing, owner.FindForm())
        If ownerForm Is Nothing AndAlso TypeOf owner Is Form Then ownerForm = owner
        If ownerForm IsNot Nothing AndAlso ownerForm IsNot dialogForm Then
            dialogForm.Show(ownerForm)
        Else
            dialogForm.Show()
        End If
        UpdateSizeAndPosition()
    End Sub

    ''' <summary>
    ''' Closes the dialog. With dispose True the form is closed for good; otherwise it is only
    ''' hidden and keeps its state for the next Open.
    ''' </summary>
    Public Sub Close(Optional dispose As Boolean = False)
        openDialogs.Remove(Me)
        If dialogForm.IsDisposed Then Return
        If dispose Then
            dialogForm.Close()
        Else
            dialogForm.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Closes every dialog that was opened through a DialogHelper and is still open.
    ''' </summary>
    Public Shared Sub CloseDialogs()
        For Each dialog In openDialogs.ToList()
            dialog.Close(True)
        Next
        openDialogs.Clear()
    End Sub
End Class
