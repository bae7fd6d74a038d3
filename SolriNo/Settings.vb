Imports Microsoft.Win32
Imports System.IO
Imports SolriNo.FileHelper

Public Class Settings
     Private Declare Function SHGetFolderPath Lib "shell32.dll" Alias "SHGetFolderPath" (ByVal hwndOwner As IntPtr, ByVal nFolder As Integer, ByVal hToken As IntPtr, ByVal dwFlags As Integer, ByVal pszPath As System.Text.StringBuilder) As Integer
    Public Shared username As String = ""
    Public Shared password As String = ""
    Public Shared CompanyId As Int64 = -1
    ''' <summary>
    ''' Evaluated when the class is first used. If GetDataDirectory throws, the whole Settings type
    ''' fails to initialize.
    ''' </summary>
    Public Shared CopyDirectory As String = GetDataDirectory() &"\Alriria\WebSync\Inbox\"
    Public Shared MappingProvider As Int16 = 0
    Public Shared CacheMaps As Boolean = True
    Public Shared SamplingGridSize As Double = 100
    Public Shared MergeVRTCells As Boolean = True

    ''' <summary>
    ''' Asks the Windows shell for a special folder path into a 300-character buffer. The string is
    ''' converted to the integer folder id, and a non-zero return code raises an exception instead
    ''' of returning a partial path.
    ''' </summary>
    Private Shared Function GetDataDirectory() As String
        Dim path As New System.Text.StringBuilder(300)
        Dim CSIDL As String = "35"
        Dim appDat As New IntPtr
        Dim token As New IntPtr
        Dim i As Integer
        i = SHGetFolderPath(appDat, CSIDL, token, &H0, path)

        If i <> 0 Then
            Throw New ApplicationException("Can't access the WebSync data directory")
        End If
        Return path.ToString
    End Function

    Public Shared Function ReadSettings() As Boolean
        ' *********************************************************
        ' *  ReadSettings
        ' *  Purpose: Reads settings from a default text file
        ' *  INPUTS: none
        ' *  OUTPUTS: True function if OK, False if not
        ' *********************************************************
       
        Dim SFile As StreamReader = Nothing
        Dim err As Exception

        Try
            ' The file's line order must match WriteSettings exactly: user name, encoded password,
            ' mapping provider, map caching, grid size, then cell merging.
            SFile = New StreamReader(FileHelper.DataFolder & "settings.txt")
        Catch err
            ' With no settings file, credentials are cleared and the other settings keep their
            ' current values.
            username = ""
            password = ""
            Return False
        End Try

        Try
            username = SFile.ReadLine
            password = base64Decode(SFile.ReadLine)
            MappingProvider = Convert.ToInt16(SFile.ReadLine)
            ' A missing line reads as Nothing, which Convert turns into False or 0 instead of
            ' throwing.
            CacheMaps = Convert.ToBoolean(SFile.ReadLine)
            SamplingGridSize = Convert.ToDouble(SFile.ReadLine)
            MergeVRTCells = Convert.ToBoolean(SFile.ReadLine)
            SFile.Close()
        Catch err
            SFile.Close()
            ' On a parse error, values read before the failing line stay set; only these two are
            ' reset.
            SamplingGridSize = 100
            MergeVRTCells = True
            Return False
        End Try

        ' A zero grid size, for example from a missing line, falls back to the default of 100.
        If SamplingGridSize = 0 Then SamplingGridSize = 100

        Return True
    End Function

    Public Shared Function WriteSettings() As Boolean
        ' *********************************************************
        ' *  WriteSettings
        ' *  Purpose: Writes settings to a default text file
        ' *  INPUTS: none
        ' *  OUTPUTS: True function if OK, False if not
        ' *********************************************************
       
        Dim SFile As StreamWriter = Nothing
        Dim err As Exception

        Try
            ' Creates or overwrites settings.txt in the data folder.
            SFile = New StreamWriter(FileHelper.DataFolder & "settings.txt")
        Catch err
            Return False
        End Try
        Try

            SFile.WriteLine(username)
            ' The password is stored as Base64 of its UTF-8 bytes, which base64Decode reverses
            ' when the file is read.
            SFile.WriteLine(base64Encode(password))
            SFile.WriteLine(Settings.MappingProvider.ToString)
            SFile.WriteLine(Settings.CacheMaps.ToString)
            SFile.WriteLine(Settings.SamplingGridSize.ToString)
            SFile.WriteLine(Settings.MergeVRTCells.ToString)
            SFile.Close()
        Catch err
            SFile.Close()
            Return False
        End Try
        Return True
    End Function

    Public Shared Function base64Encode(ByVal sData As String) As String
        ' Encode a string to Base64
        Try
            Dim encData_byte As Byte()
            encData_byte = New Byte(sData.Length - 1) {}
            encData_byte = System.Text.Encoding.UTF8.GetBytes(sData)
            Return Convert.ToBase64String(encData_byte)
        Catch ex As Exception
            ' Any failure, such as a Nothing input, is rethrown with "Error is base64Encode"
            ' prefixed to the message.
            Throw New Exception("Error is base64Encode" & ex.Message)
        End Try
    End Function

    Public Shared Function base64Decode(ByVal sData As String) As String
        ' Decode Base64 encoded string
        Dim decoder As System.Text.Decoder
        decoder = New System.Text.UTF8Encoding().GetDecoder()
        ' Invalid Base64 throws FormatException here. ReadSettings catches it and returns False.
        Dim todecode_byte As Byte() = Convert.FromBase64String(sData)
        ' The character count is measured first so the buffer is sized exactly for the decoded
        ' text.
        Dim utf8Decode(decoder.GetCharCount(todecode_byte, 0, todecode_byte.Length) - 1) As Char
        decoder.GetChars(todecode_byte, 0, todecode_byte.Length, utf8Decode, 0)
        Return New String(utf8Decode)

    End Function

End Class
