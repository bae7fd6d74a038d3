Imports System.Drawing

''' <summary>
''' Operation type ids held in PWXML_HEADER_TYPE.OptypeId (and the tied-to-form flag).
''' </summary>
Public Enum PWXMLOperationType
    NOTIED = 0
    VARIABLERATEAPPLICATION = 7
    POINTVALUES = 8
End Enum

''' <summary>
''' Shape kinds a PWXML layer is exported as (shape file type numbers).
''' </summary>
Public Enum PWXML_HEADER
    e_SHAPE_POLYGON = 5
    e_SHAPE_POINTZ = 11
End Enum

''' <summary>
''' The job header: who, where, what and the extents (longitude as X, latitude as Y).
''' </summary>
Public Class PWXML_HEADER_TYPE
    Public CustomerId As String = ""
    Public CustomerName As String = ""
    Public FarmId As String = ""
    Public FarmName As String = ""
    Public FieldId As String = ""
    Public FieldName As String = ""
    Public PartFieldId As String = ""
    Public PartFieldName As String = ""
    Public VehicleId As String = ""
    Public VehicleName As String = ""
    Public ImplementId As String = ""
    Public ImplementName As String = ""
    Public ImplementWidth As Double
    Public OperatorId As String = ""
    Public OperatorName As String = ""
    Public OptypeId As Long
    Public OpTypeName As String = ""
    Public OpTypeTiedToForm As Long
    Public OpSubtypeId As Long
    Public OpSubtypename As String = ""
    Public FeatureType As String = ""
    Public FormId As String = ""
    Public JobId As String = ""
    Public StartOfJob As String = ""
    Public EndOfJob As String = ""
    Public JobSizeHa As Double
    Public JobLengthM As Double
    Public Units As Integer
    Public Country As String = ""
    Public Crop As String = ""
    Public MinX As Double
    Public MinY As Double
    Public MaxX As Double
    Public MaxY As Double
End Class

''' <summary>
''' A longitude/latitude pair with a label, and its map (grid) position where a caller works it out.
''' </summary>
Public Structure PWXMLSimplePointType
    Public Longitude As Double
    Public Latitude As Double
    Public Text As String
    Public MapX As Double
    Public MapY As Double
End Structure

''' <summary>
''' A job point: position, map (grid) position, recorded state and its core samples. Use is True
''' for points added or read in (a caller may clear it to leave a point out).
''' </summary>
Public Structure PWXMLPointType
    Public Longitude As Double
    Public Latitude As Double
    Public GridX As Double
    Public GridY As Double
    Public Text As String
    Public Completed As String
    Public TimeStamp As String
    Public Altitude As Double
    Public Speed As Double
    Public SwitchStatus As Byte
    Public TargetRate As Double
    Public ActualRate As Double
    Public CoreSamples As List(Of PWXMLCoreSampleType)
    Public Use As Boolean
End Structure

''' <summary>
''' One point of a point-value job: a position and one value per column.
''' </summary>
Public Structure PWXMLPointValueType
    Public Point As PWXMLSimplePointType
    Public Values() As Double
End Structure

Public Class PWXMLPointValuesType
    Public PointValues() As PWXMLPointValueType = New PWXMLPointValueType() {}
    Public PointValuesCount As Long
    Public ValueNames() As String = New String() {}
    Public ValueCount As Long
End Class

''' <summary>
''' A contour (or nutrient zone) polygon with its colour as RRGGBB hex and one value per column.
''' </summary>
Public Structure PWXMLContourMapPolygonType
    Public Points() As PWXMLSimplePointType
    Public PointCount As Long
    Public Values() As Double
    Public Colour As String
End Structure

Public Class PWXMLContourMapType
    Public Polygons() As PWXMLContourMapPolygonType = New PWXMLContourMapPolygonType() {}
    Public PolygonCount As Long
    Public ValueNames() As String = New String() {}
    Public ValueCount As Long
End Class

''' <summary>
''' A colour as red, green and blue parts.
''' </summary>
Public Structure PWXMLRGBType
    Public R As Byte
    Public G As Byte
    Public B As Byte

    Public Function GetWinColor() As Color
        Return Color.FromArgb(255, R, G, B)
    End Function
End Structure

''' <summary>
''' A polyline (zone polygon, boundary ring or trail). Island is "True" or "False".
''' </summary>
Public Structure PWXMLPolyLineType
    Public Points() As PWXMLPointType
    Public NumPoints As Long
    Public Island As String
    Public Width As Double
    Public ColorRGB As PWXMLRGBType
End Structure

''' <summary>
''' A variable-rate polygon: outline, one rate per rate column, colour (RRGGBB) and area in ha.
''' </summary>
Public Structure PWXMLPolyVRTPoly
    Public Points() As PWXMLSimplePointType
    Public PointsCount As Long
    Public Rates() As Double
    Public Colour As String
    Public PolygonSize As Double
    Public PWXMLPolyLine As PWXMLPolyLineType
End Structure

Public Structure PWXMLFormItemType
    Public id As String
    Public name As String
    Public type As String
End Structure

Public Structure PWXMLNoteResultType
    Public ResultId As String
    Public ResultText As String
End Structure

Public Structure PWXMLPassthroughTagType
    Public PassThroughValue As String
End Structure
