''' <summary>
''' dBase field kinds written by PWDBase: character (C) or numeric (N).
''' </summary>
Public Enum FieldType
    Charactor
    Numeric
End Enum
