''' <summary>
''' The folders on the file server that WebSync reads and writes.
''' </summary>
Public Enum ServerFolder
    Inbox
    Processed
    Maps
End Enum
