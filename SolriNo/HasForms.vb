''' <summary>
''' A layout that hosts forms and takes them back when one is closed.
''' </summary>
Public Interface HasForms
    Sub CloseForm()
End Interface
