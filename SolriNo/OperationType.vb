''' <summary>
''' Job operation types that JobHandler names; 3 is the sample point job as in the PWXML OptypeId.
''' </summary>
Public Enum OperationType
    SOIL_SAMPLES = 3
End Enum
