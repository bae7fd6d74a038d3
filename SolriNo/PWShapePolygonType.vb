''' <summary>
''' A shapefile polygon: its box, the start index of each part in PWShapePoints, and the points.
''' </summary>
Public Structure PWShapePolygonType
    Public PWShapeMinX As Double
    Public PWShapeMinY As Double
    Public PWShapeMaxX As Double
    Public PWShapeMaxY As Double
    Public PWShapeNumParts As Integer
    Public PWShapeNumPoints As Integer
    Public PWShapeParts() As Integer
    Public PWShapePoints() As PWShapePointType
End Structure
