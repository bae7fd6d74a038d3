' Keeps a shared in-memory list of CSV export templates and persists it as JSON in a single
' template file. Add appends a template and saves straight away. Load replaces the list only after
' the file opens and parses to a non-null list; otherwise it returns False and leaves the list
' untouched.
Imports Newtonsoft.Json

'''<summary>Class to manage list of available CSV Export Templates</summary>
Public Class CSVExportTemplateHelper
    ''' <summary>
    ''' Load assigns a new list, so references taken before a successful Load keep the old one.
    ''' </summary>
    Public Shared CSVExportTemplates As New List(Of CSVExportTemplate)
    Public Shared CSVExportTemplateFilename As String = FileHelper.TemplateFolder & "CSVExport.tem"
    ''' <summary>Add to list of CSV Export Templates and save file</summary>
    Public Shared Sub Add(template As CSVExportTemplate)
        CSVExportTemplates.Add(template)
        ' Save's result is ignored, so the template stays in memory even if writing fails.
        Save()
    End Sub
    ''' <summary>Load list of CSV Export Templates</summary>
    Public Shared Function Load() As Boolean
        Dim sr As IO.StreamReader
        Try
            sr = New IO.StreamReader(CSVExportTemplateFilename)
        Catch ex As Exception
            Return False
        End Try
        Try
            Dim loaded As List(Of CSVExportTemplate) = JsonConvert.DeserializeObject(Of List(Of CSVExportTemplate))(sr.ReadToEnd())
            ' A JSON null yields Nothing, and this counts as failure so the current list survives.
            If loaded Is Nothing Then
                sr.Close()
                Return False
            End If
            CSVExportTemplates = loaded
        Catch ex As Exception
            sr.Close()
            Return False
        End Try
        sr.Close()
        Return True
    End Function

    ''' <summary>Save list CSV Export Templates</summary>
    Public Shared Function Save() As Boolean
        Dim sw As IO.StreamWriter
        Try
            sw = New IO.StreamWriter(CSVExportTemplateFilename)
        Catch ex As Exception
            Return False
        End Try
        Try
            Dim json As String = JsonConvert.SerializeObject(CSVExportTemplates)
            sw.Write(json)
        Catch ex As Exception
            sw.Close()
            Return False
        End Try
        sw.Close()
        Return True
    End Function
End Class
