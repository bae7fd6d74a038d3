''' <summary>
''' A file to upload by FTPAxService: the name it gets on the server and where it lies here.
''' </summary>
Public Class FTPAxFile
    Public RemoteName As String
    Public LocalPath As String

    Public Sub New(remoteName As String, localPath As String)
        Me.RemoteName = remoteName
        Me.LocalPath = localPath
    End Sub
End Class
