Imports System.IO
Imports System.Net

''' <summary>
''' Uploads exported files by FTP to the Fenvilia (Contour) server of this account. The server
''' address, user name, password and operator come from the account's Fenvilia config file
''' (FenviliaSettings); each operator has a folder of their own on the server.
''' </summary>
Public Class FTPAxService

    ''' <summary>
    ''' Reads the Fenvilia config and checks that the server answers with the account's sign-in.
    ''' Returns False, with a message, when there is no config or the server cannot be reached.
    ''' </summary>
    Public Shared Function Connect() As Boolean
        If Not FenviliaSettings.ReadFenviliaConfig() OrElse String.IsNullOrWhiteSpace(FenviliaSettings.IPAddress) Then
            MsgBox("The Fenvilia settings could not be read, so the files were not uploaded.")
            Return False
        End If
        Try
            Dim request = CreateRequest("/", WebRequestMethods.Ftp.PrintWorkingDirectory)
            Using response = CType(request.GetResponse(), FtpWebResponse)
            End Using
        Catch ex As Exception
            MsgBox("Unable to connect to the Fenvilia server: " & ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' The operator's folder on the server, e.g. "/Farm Operator/"; the server root when the config
    ''' names no operator.
    ''' </summary>
    Public Shared Function GetAxRemoteFolder() As String
        If String.IsNullOrWhiteSpace(FenviliaSettings.OperatorName) Then Return "/"
        Return "/" & FenviliaSettings.OperatorName.Trim() & "/"
    End Function

    ''' <summary>
    ''' Uploads each file into remoteFolder, creating the folder when it is missing. Returns the
    ''' names of the files that failed; an empty list when all went up.
    ''' </summary>
    Public Shared Function PutFiles(remoteFolder As String, files As List(Of FTPAxFile)) As List(Of String)
        Dim failed As New List(Of String)
        If Not remoteFolder.EndsWith("/") Then remoteFolder &= "/"
        If remoteFolder <> "/" Then
            Try
                Using CType(CreateRequest(remoteFolder, WebRequestMethods.Ftp.MakeDirectory).GetResponse(), FtpWebResponse)
                End Using
            Catch ex As WebException
                ' The folder exists already.
            End Try
        End If
        For Each file In files
            Try
                Dim request = CreateRequest(remoteFolder & file.RemoteName, WebRequestMethods.Ftp.UploadFile)
                Dim content As Byte() = System.IO.File.ReadAllBytes(file.LocalPath)
                request.ContentLength = content.Length
                Using stream = request.GetRequestStream()
                    stream.Write(content, 0, content.Length)
                End Using
                Using CType(request.GetResponse(), FtpWebResponse)
                End Using
            Catch ex As Exception
                failed.Add(file.RemoteName)
            End Try
        Next
        Return failed
    End Function

    Private Shared Function CreateRequest(path As String, method As String) As FtpWebRequest
        Dim host As String = FenviliaSettings.IPAddress.Trim()
        If Not host.StartsWith("ftp://", StringComparison.OrdinalIgnoreCase) Then host = "ftp://" & host
        Dim request = CType(WebRequest.Create(New Uri(host.TrimEnd("/"c) & Uri.EscapeUriString(path))), FtpWebRequest)
        request.Method = method
        request.Credentials = New NetworkCredential(FenviliaSettings.Username, FenviliaSettings.Password)
        request.UseBinary = True
        request.UsePassive = True
        request.KeepAlive = False
        Return request
    End Function
End Class
