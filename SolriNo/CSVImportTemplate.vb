' Stores CSV import settings and saves a shared list of them as JSON in a template file. The
' settings cover which column holds coordinates, sample numbers and measurements, header and
' skip-row options, and boundary flags. Add appends a template and at once rewrites the whole
' file. Load replaces the in-memory list only if the file opens and gives a non-null list. Load
' and Save return False when opening or converting fails.
Imports Newtonsoft.Json

Public Class CSVImportTemplate
    Public TemplateName As String
    Public CSVFileType As CSVFileType = CSVFileType.None
    Public FirstRowAsHeader As Boolean = False
    Public ImportAsWorkingBoundary As Boolean = True
    Public ImportAsFieldBoundary As Boolean = False
    Public NoOfRowsToSkip As Int16 = 0
    Public LongitudeColumn As Int16 = -1
    Public LatitudeColumn As Int16 = -1
    Public SampleNumber As Int16 = -1
    Public PColumn As Int16 = -1
    Public KColumn As Int16 = -1
    Public MgColumn As Int16 = -1
    Public pHColumn As Int16 = -1
    Public ShallowColumn As Int16 = -1
    Public DeepColumn As Int16 = -1
    Public AltitudeColumn As Int16 = -1
    Public EMIColumn As Int16 = -1
    Public MoistureColumn As Int16 = -1
    Public WetYieldColumn As Int16 = -1
    Public DryYieldColumn As Int16 = -1


    ''' <summary>
    ''' Resets every column index to -1, its default, and leaves file type, header, boundary and
    ''' skip-row settings unchanged.
    ''' </summary>
    Sub ClearAllColumns()
        LongitudeColumn = -1
        LatitudeColumn = -1
        SampleNumber = -1
        PColumn = -1
        KColumn = -1
        MgColumn = -1
        pHColumn = -1
        ShallowColumn = -1
        DeepColumn = -1
        AltitudeColumn = -1
        EMIColumn = -1
        MoistureColumn = -1
        WetYieldColumn = -1
        DryYieldColumn = -1
    End Sub

End Class

Public Class CSVImportTemplateHelper
    Public Shared CSVImportTemplates As New List(Of CSVImportTemplate)
    ''' <summary>
    ''' Built by string joining, so TemplateFolder must already end in a path separator.
    ''' </summary>
    Public Shared CSVImportTemplateFilename As String = FileHelper.TemplateFolder & "CSVImport.tem"


    Public Shared Sub Add(template As CSVImportTemplate)
        CSVImportTemplates.Add(template)
        ' Save's result is ignored, so a failed write keeps the new template in memory only.
        Save()
    End Sub

    Public Shared Function Load() As Boolean
        Dim reader As System.IO.StreamReader
        Try
            reader = New System.IO.StreamReader(CSVImportTemplateFilename)
        Catch ex As Exception
            Return False
        End Try

        Try
            Dim loaded As List(Of CSVImportTemplate) = JsonConvert.DeserializeObject(Of List(Of CSVImportTemplate))(reader.ReadToEnd())
            ' An empty file or JSON "null" gives Nothing, which keeps the current list.
            If loaded Is Nothing Then
                reader.Close()
                Return False
            End If
            CSVImportTemplates = loaded
        Catch ex As Exception
            reader.Close()
            Return False
        End Try
        reader.Close()
        Return True

    End Function

    Public Shared Function Save() As Boolean

        Dim reader As System.IO.StreamWriter
        Try
            ' Without the append flag the writer overwrites the file, so each save holds the full
            ' current list.
            reader = New System.IO.StreamWriter(CSVImportTemplateFilename)
        Catch ex As Exception
            Return False
        End Try

        Try
            Dim json As String = JsonConvert.SerializeObject(CSVImportTemplates)
            reader.Write(json)
        Catch ex As Exception
            reader.Close()
            Return False
        End Try
        reader.Close()
        Return True
    End Function
End Class
