''' <summary>
''' One 32-byte field descriptor of a dBase file. FieldType is "C" (character) or "N" (numeric).
''' </summary>
Public Structure DBFFieldsType
    Public FieldName As String
    Public FieldType As String
    Public FieldDataAddress As Integer
    Public FieldLength As Integer
    Public FieldDecimal As Integer
    Public BlankField() As Char
End Structure
