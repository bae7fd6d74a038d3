''' <summary>
''' A file found on a device card (WebSync): its name and its size in bytes.
''' </summary>
Public Structure FileList
    Public fileName As String
    Public size As Long
End Structure
