''' <summary>
''' One corner of a boundary grid cell in map grid units.
''' </summary>
Public Structure BoundaryCellCoord
    Public X As Double
    Public Y As Double
End Structure
