''' <summary>
''' The step the zone map editor is in.
''' </summary>
Public Enum EditZoneMapMode
    None
    Searching
    Add
    Delete
    EditPolygon
    Merge
    SplitFirstPoint
    SplitInsidePoints
End Enum
