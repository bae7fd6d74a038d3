' One report page, held as a list of field and job GUID string pairs.
Imports Alriria.CoreSamples

Public Class JobReportItem
    Public FieldGuid As String
    Public JobGuid As String
End Class

Public Class JobReportPage
    Public Page As New List(Of JobReportItem)
End Class
