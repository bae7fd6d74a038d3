''' <summary>
''' The background a map shows: a road map, aerial or satellite photography, or a plain contour background.
''' </summary>
Public Enum MapType
    RoadMap
    Aerial
    Satellite
    Contour
End Enum
