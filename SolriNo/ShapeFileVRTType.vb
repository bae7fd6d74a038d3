''' <summary>
''' The kind of rate a variable rate shape file holds.
''' </summary>
Public Enum ShapeFileVRTType
    Nitrogen
    Seed
End Enum
