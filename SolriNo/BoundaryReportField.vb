''' <summary>
''' Groups a field's number, name and size into one plain record.
''' </summary>
Public Class BoundaryReportField

    Public FieldNumber As Long
    Public FieldName As String
    Public FieldSize As Double

End Class
