''' <summary>
''' Pairs an operation type's name with its integer id.
''' </summary>
Public Class JobType
    Public Name As String
    Public id As Integer
End Class
