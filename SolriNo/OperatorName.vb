''' <summary>
''' Holds an operator's name together with a GUID string.
''' </summary>
Public Class OperatorName
    Public Name As String
    Public guid As String
End Class
