''' <summary>
''' What the map is doing with a boundary: nothing, mapping a new one point by point, or editing
''' an existing one.
''' </summary>
Public Enum NewBoundaryMode
    None
    Mapping
    Editing
End Enum
