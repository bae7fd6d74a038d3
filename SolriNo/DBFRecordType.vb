''' <summary>
''' One dBase record: the deleted flag byte and the field texts in field order.
''' </summary>
Public Structure DBFRecordType
    Public DBFFieldDeleted As Byte
    Public DBFRecordField() As String
End Structure
