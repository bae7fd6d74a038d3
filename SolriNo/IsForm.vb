''' <summary>
''' A form that FormView hosts: it reports unsaved changes, validates, serialises its input and
''' saves it.
''' </summary>
Public Interface IsForm
    Function getDirtyStatus() As Boolean
    Function Serialize() As Object
    Function Save() As Boolean
    Sub Validate()
End Interface
