''' <summary>
''' The state of a sample plan being made or edited on the map.
''' </summary>
Public Enum NewPointMode
    None
    Editing
    RotatedGrid
    RotatedGridWithZoneMap
End Enum
