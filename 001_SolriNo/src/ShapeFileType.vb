''' <summary>
''' What a shape file being imported holds.
''' </summary>
Public Enum ShapeFileType
    FieldBoundary
    MultiBoundary
    SamplePoints
    ZoneMap
    VariableRate
    ECPointValues
    EMIPointValues
End Enum
