''' <summary>
''' What a click on the map does: nothing special, or selecting a farm boundary.
''' </summary>
Public Enum MapModes
    NONE
    SELECT_FARM_BOUNDARY
End Enum
