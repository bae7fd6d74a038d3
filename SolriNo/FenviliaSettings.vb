' Loads connection settings from a text file in the data folder into shared fields that the rest
' of the program reads. IsFenviliaAccount only checks that the file exists. ReadFenviliaConfig
' reads four lines in fixed order: three passed through Settings.base64Decode (IPAddress,
' Username, Password) and a plain OperatorName. It returns False if the file cannot be opened or
' reading fails.
Imports System.IO
Public Class FenviliaSettings
    Private Shared ConfigFilename = "FenviliaConfig.txt"

    Public Shared Username As String
    Public Shared Password As String
    Public Shared IPAddress As String
    Public Shared OperatorName As String

    'Check if there is a config file
    Public Shared Function IsFenviliaAccount() As Boolean
        Return File.Exists(FileHelper.DataFolder + ConfigFilename)
    End Function

    Public Shared Function ReadFenviliaConfig() As Boolean
        Dim ConfigFileFullPath As String = FileHelper.DataFolder + ConfigFilename
        Dim InStr As StreamReader
        Try
            InStr = New StreamReader(ConfigFileFullPath)
        Catch ex As Exception
            Return False
        End Try
        ' If a later line fails, fields assigned before it keep their new values even though False
        ' is returned.
        Try
            IPAddress = Settings.base64Decode(InStr.ReadLine)
            Username = Settings.base64Decode(InStr.ReadLine)
            Password = Settings.base64Decode(InStr.ReadLine)
            OperatorName = InStr.ReadLine
        Catch ex As Exception
            InStr.Close()
            Return False
        End Try
        InStr.Close()

        Return True
    End Function

End Class
