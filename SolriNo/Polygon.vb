''' <summary>
''' One zone being edited in ZoneMapHelper. PolyPoints is 1-based: slot 0 is never used and the
''' upper bound equals PolyPointCount.
''' </summary>
Public Structure Polygon
    Public Island As Boolean
    Public PolyPointCount As Long
    Public PolyPoints() As ZoneMapPoint
End Structure
