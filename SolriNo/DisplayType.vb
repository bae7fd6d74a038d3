''' <summary>
''' How nutrient values are shown in a farm soil report: as indices or in ppm.
''' </summary>
Public Enum DisplayType
    INDICIES
    PPM
End Enum
