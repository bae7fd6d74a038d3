''' <summary>
''' A hosted form whose record can also be deleted. FormView shows its Delete button.
''' </summary>
Public Interface IsDeleteableForm
    Inherits IsForm
    Function Delete() As Boolean
End Interface
