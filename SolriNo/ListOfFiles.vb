''' <summary>
''' Links a job GUID to its XML file name.
''' </summary>
Public Class ListOfFiles
    Public JobGuid As String
    Public XMLFilename As String
End Class
