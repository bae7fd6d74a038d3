''' <summary>
''' Gathers what one field's report shows: identity, size, boundary file and extents, soil type, the
''' P, K and Mg maps (all PKReportMapDTO), a pH map, an OM block and four crop years. The
''' constructor takes the id as a String and converts it to Long on assignment; all map and
''' crop-year members stay Nothing until a caller sets them.
''' </summary>
Public Class PKReportDTO
    Public FieldId As Long
    Public FieldName As String
    Public FieldSize As Double
    Public FieldBoundaryFilename As String
    Public FieldBoundaryExtents As MapExtents
    Public SoilType As String
    Public P As PKReportMapDTO
    Public K As PKReportMapDTO
    Public Mg As PKReportMapDTO
    Public pH As pHReportMapDTO
    Public OM As OMReportDTO
    Public CropYear1 As PKReportCroppingDTO
    Public CropYear2 As PKReportCroppingDTO
    Public CropYear3 As PKReportCroppingDTO
    Public CropYear4 As PKReportCroppingDTO

    Sub New(ByVal newFieldId As String, ByVal newFieldName As String, ByVal newFieldSize As Double, ByVal newBoundaryFilename As String, Optional ByVal newSoilType As String = "")
        FieldId = newFieldId
        FieldName = newFieldName
        FieldSize = newFieldSize
        FieldBoundaryFilename = newBoundaryFilename
        SoilType = newSoilType
    End Sub
End Class
