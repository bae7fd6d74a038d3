''' <summary>
''' The 100-byte header of a shapefile (.shp). PWShapeType is a ShapeType code.
''' </summary>
Public Structure PWShapeHeaderType
    Public PWShapeFileCode As Integer
    Public PWShapeBlank1() As Char
    Public PWShapeFileLength As Integer
    Public PWShapeVersion As Integer
    Public PWShapeType As Integer
    Public PWShapeMinX As Double
    Public PWShapeMinY As Double
    Public PWShapeMaxX As Double
    Public PWShapeMaxY As Double
    Public PWShapeMinZ As Double
    Public PWShapeMaxZ As Double
    Public PWShapeMinM As Double
    Public PWShapeMaxM As Double
End Structure
