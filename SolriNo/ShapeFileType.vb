''' <summary>
''' What a shape file being imported holds, in the order of ShapeImportSelectOptions'
''' DataTypeListBox items.
''' </summary>
Public Enum ShapeFileType
    FieldBoundary
    MultiBoundary
    ZoneMap
    SamplePoints
    VariableRate
    ECPointValues
    EMIPointValues
End Enum
