''' <summary>
''' Holds CSV data as lists: header names, rows of untyped values and rows of strings, each list
''' starting empty.
''' </summary>
Public Class CSVHeader
    Public Header As List(Of String)
    Public Sub New()
        Header = New List(Of String)
    End Sub
End Class
Public Class CSVRow
    Public Values As List(Of Object)
    Public Sub New()
        Values = New List(Of Object)
    End Sub
End Class
Public Class CSVRowString
    Public Values As List(Of String)
    Public Sub New()
        Values = New List(Of String)
    End Sub
End Class
