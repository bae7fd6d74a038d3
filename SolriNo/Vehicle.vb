''' <summary>
''' Holds a vehicle's name, registration and GUID, with no display properties.
''' </summary>
Public Class Vehicle
    Public Name As String
    Public Registration As String
    Public Guid As String

End Class
