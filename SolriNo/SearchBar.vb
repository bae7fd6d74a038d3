''' <summary>
''' Declares SearchBar; this declaration adds no fields or methods.
''' </summary>
Public Class SearchBar

End Class
