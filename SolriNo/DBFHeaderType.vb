''' <summary>
''' The fixed 32-byte header of a dBase file.
''' </summary>
Public Structure DBFHeaderType
    Public DBFVersionNumber As Integer
    Public DBFYear As Integer
    Public DBFMonth As Integer
    Public DBFDay As Integer
    Public DBFNumberOfRecords As Integer
    Public DBFHeaderLength As Integer
    Public DBFRecordLength As Integer
    Public DBFBlankHeader() As Char
End Structure
