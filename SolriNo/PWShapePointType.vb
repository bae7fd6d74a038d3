''' <summary>
''' A shapefile point (X longitude, Y latitude for GPS data).
''' </summary>
Public Structure PWShapePointType
    Public PWShapeX As Double
    Public PWShapeY As Double
End Structure
