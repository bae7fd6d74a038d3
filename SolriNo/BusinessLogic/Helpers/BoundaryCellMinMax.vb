''' <summary>
''' The extents of one boundary grid cell in map grid units.
''' </summary>
Public Structure BoundaryCellMinMax
    Public MinX As Double
    Public MinY As Double
    Public MaxX As Double
    Public MaxY As Double
End Structure
