' Keeps template names and export folders in one shared TemplateSettings instance, stored as JSON.
' Load replaces it from the settings file and Save writes it back, each returning False instead of
' throwing.
Imports System.IO
Imports Newtonsoft.Json
Public Class TemplateSettings

    ''' <summary>
    ''' Any property missing from the loaded JSON keeps this empty-string default.
    ''' </summary>
    Public ISOXMLExportTemplateName As String = ""
    Public ISOXMLExportFolder As String = ""
    Public PKFarmReportTemplateName As String = ""
    Public pHFarmReportTemplateName As String = ""
    Public ShapeExportTemplateName As String = ""
    Public ShapeExportFolder As String = ""
    Public CSVImportTemplateName As String = ""
    Public CSVExportTemplateName As String = ""
    Public CSVExportFolder As String = ""
End Class

Public Class TemplateSettingsHelper
    Public Shared settings As New TemplateSettings()
    ''' <summary>
    ''' No separator is inserted, so TemplateFolder must already end with one.
    ''' </summary>
    Public Shared TemplateSettingsFilename As String = FileHelper.TemplateFolder & "TemplateSettings.json"

    Public Shared Function Load() As Boolean
        Dim reader As StreamReader
        Try
            reader = New StreamReader(TemplateSettingsFilename)
        Catch ex As Exception
            Return False
        End Try
        Try
            Dim loaded As TemplateSettings = JsonConvert.DeserializeObject(Of TemplateSettings)(reader.ReadToEnd)
            ' An empty file or a literal null yields Nothing; throwing sends it to the failure
            ' path, so the current settings stay in place.
            If loaded Is Nothing Then Throw New InvalidDataException()
            settings = loaded
        Catch ex As Exception
            reader.Close()
            Return False
        End Try

        reader.Close()
        Return True
    End Function

    Public Shared Function Save() As Boolean
        Dim writer As StreamWriter
        Try
            writer = New StreamWriter(TemplateSettingsFilename)
        Catch ex As Exception
            Return False
        End Try
        Try
            ' Every public field is written, including ones still empty.
            Dim s As String = JsonConvert.SerializeObject(settings)
            writer.Write(s)
        Catch ex As Exception
            writer.Close()
            Return False
        End Try
        writer.Close()
        Return True
    End Function

End Class
