''' <summary>
''' Shows the form passed to the base helper as a modal dialog and returns its result boxed as
''' Object; Close shuts that form.
''' </summary>
Public Class ModalHelper
    Inherits BaseDialogHelper
    Public isFormOpen As Boolean = False
    Public Sub New(ByVal modal As Form)
        MyBase.New(modal)
    End Sub
    Public Function Open() As Object
        isFormOpen = True

        Return dialogForm.ShowDialog()

    End Function
    Public Sub Close()
        dialogForm.Close()
    End Sub
End Class
