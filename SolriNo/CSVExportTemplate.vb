''' <summary>
''' Plain data record for one named CSV export template, stored as JSON.
''' </summary>
Public Class CSVExportTemplate
    Public TemplateName As String
    Public ExportBoundary As Boolean
    Public ExportSamples As Boolean
End Class
