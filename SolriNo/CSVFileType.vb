''' <summary>
''' What a CSV file being imported holds.
''' </summary>
Public Enum CSVFileType
    None
    Boundary
    SamplePoints
    ECPointValues
    EMIPointValues
    PKPoints
    pHPoints
    YieldValues
End Enum
