''' <summary>
''' The step of placing or moving sample points on the map.
''' </summary>
Public Enum PointEditMode
    None
    SelectFirstPoint
    FirstRotatedPoint
    SecondRotatedPoint
    Move
End Enum
