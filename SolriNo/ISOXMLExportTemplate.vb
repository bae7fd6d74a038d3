' Keeps a shared in-memory list of ISO-XML export option sets and mirrors it to a JSON file in the
' template folder. Add, Update and Delete change the list, then call Save, which rewrites the
' whole file from the list. Load replaces the list with the file's contents, so it should run
' before any edit, or Save would overwrite the stored templates.
Imports System.IO
Imports Newtonsoft

Public Class ISOXMLExportTemplate
    Public TemplateName As String
    Public ExportBoundary As Boolean
    Public ExportVRT As Boolean
    Public OptionGrid1 As Boolean
    Public OptionGrid2 As Boolean
    Public OptionZipAtEnd As Boolean
    Public OptionTaskAddFieldName As Boolean

    Public ProductTSP As Boolean
    Public ProductMOP As Boolean
    Public ProductCalMag As Boolean
    Public ProductLime As Boolean
    Public Year1 As Boolean
    Public Year2 As Boolean
    Public Year3 As Boolean
    Public Year4 As Boolean
    ''' <summary>
    ''' Update clears this flag on every entry except the one at the updated index.
    ''' </summary>
    Public lastSelected As Boolean
End Class

Public Class ISOXMLExportTemplateHelper

    Public Shared ISOXMLExportTemplates As New List(Of ISOXMLExportTemplate)
    Public Shared ISOXMLExportTemplateFilename As String = FileHelper.TemplateFolder & "ISOXMLExport.json"

    Public Shared Sub Add(template As ISOXMLExportTemplate)
        ISOXMLExportTemplates.Add(template)
        Save()
    End Sub
    Public Shared Sub Update(template As ISOXMLExportTemplate, index As Integer)
        ' An out-of-range index changes nothing and skips saving.
        If index >= 0 And index <= ISOXMLExportTemplates.Count - 1 Then
            ' Removing and then inserting at the same index replaces the entry in place, so a
            ' template at index 2 of 5 stays at index 2.
            ISOXMLExportTemplates.RemoveAt(index)
            ISOXMLExportTemplates.Insert(index, template)
            For i = 0 To ISOXMLExportTemplates.Count - 1
                If i <> index Then
                    ' The passed template keeps whatever lastSelected value the caller set.
                    ISOXMLExportTemplates(i).lastSelected = False
                End If
            Next
            Save()
        End If
    End Sub

    Public Shared Sub Delete(index As Integer)
        If index >= 0 And index <= ISOXMLExportTemplates.Count - 1 Then
            ISOXMLExportTemplates.RemoveAt(index)
            Save()
        End If
    End Sub

    Public Shared Function Load() As Boolean

        'Read JSON file
        Dim reader As StreamReader
        Try
            ' A missing or unreadable file returns False and leaves the current list untouched.
            reader = New StreamReader(ISOXMLExportTemplateFilename)
        Catch ex As Exception
            Return False
        End Try

        'Convert from JSON
        Try
            Dim loaded As List(Of ISOXMLExportTemplate) = Json.JsonConvert.DeserializeObject(Of List(Of ISOXMLExportTemplate))(reader.ReadToEnd)
            ' A file holding JSON null deserializes to Nothing; the existing list is kept.
            If loaded Is Nothing Then
                reader.Close()
                Return False
            End If
            ISOXMLExportTemplates = loaded
        Catch ex As Exception
            reader.Close()
            Return False
        End Try
        reader.Close()

        Return True

    End Function

    Public Shared Function Save() As Boolean


        'Create JSON file
        Dim outputFile As StreamWriter
        Try
            ' A failed save returns False, but the list change made by the caller stays in memory,
            ' and Add, Update and Delete ignore this result.
            outputFile = New StreamWriter(ISOXMLExportTemplateFilename)
        Catch ex As Exception
            Return False
        End Try

        'Write JSON
        Try
            Dim output As String = Json.JsonConvert.SerializeObject(ISOXMLExportTemplates)
            outputFile.Write(output)
        Catch ex As Exception
            outputFile.Close()
            Return False
        End Try
        outputFile.Close()

        Return True

    End Function

End Class
