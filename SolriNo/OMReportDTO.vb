''' <summary>
''' Report data: minimum, maximum and average values, sample points and a zone map file name.
''' </summary>
Public Class OMReportDTO
    Public MinimumValue As Double
    Public MaximumValue As Double
    Public AverageValue As Double
    Public Samples As New List(Of ReportSamplesDTO)
    Public ZoneMapFilename As String
End Class
