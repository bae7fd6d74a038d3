''' <summary>
''' Whether a field boundary is being drawn on the map.
''' </summary>
Public Enum DrawBoundaryMode
    NONE
    FIELD_BOUNDARY
End Enum
