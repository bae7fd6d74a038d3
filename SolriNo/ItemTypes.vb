''' <summary>
''' Whether a listed item is a job or a map.
''' </summary>
Public Enum ItemTypes
    JOB
    MAP
End Enum
