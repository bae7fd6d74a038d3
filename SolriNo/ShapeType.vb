''' <summary>
''' Shape types of an ESRI shapefile, by their type code.
''' </summary>
Public Enum ShapeType
    Point = 1
    Polygon = 5
    PointZ = 11
    PolygonZ = 15
End Enum
