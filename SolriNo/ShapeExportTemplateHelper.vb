Imports Newtonsoft.Json

''' <summary>
''' The saved shape export templates, kept as JSON in ShapeExport.tem in the templates folder.
''' Every change is saved at once. The template last used (lastSelected) is the only one marked so.
''' </summary>
Public Class ShapeExportTemplateHelper
    Public Shared ShapeExportTemplates As New List(Of ShapeExportTemplate)

    ''' <summary>
    ''' Read when used, as the templates folder is set only once the program directories exist.
    ''' </summary>
    Private Shared ReadOnly Property ShapeExportTemplateFilename As String
        Get
            Return FileHelper.TemplateFolder & "ShapeExport.tem"
        End Get
    End Property

    ''' <summary>
    ''' Replaces the list with the saved templates. With no file, or one that cannot be read, the
    ''' current list is kept and False is returned.
    ''' </summary>
    Public Shared Function Load() As Boolean
        If Not System.IO.File.Exists(ShapeExportTemplateFilename) Then Return False
        Try
            Dim templates = JsonConvert.DeserializeObject(Of List(Of ShapeExportTemplate))(System.IO.File.ReadAllText(ShapeExportTemplateFilename))
            ShapeExportTemplates = If(templates, New List(Of ShapeExportTemplate))
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Public Shared Function Add(template As ShapeExportTemplate) As Boolean
        ShapeExportTemplates.Add(template)
        MarkLastSelected(template)
        Return Save()
    End Function

    Public Shared Function Update(template As ShapeExportTemplate, index As Integer) As Boolean
        ShapeExportTemplates(index) = template
        MarkLastSelected(template)
        Return Save()
    End Function

    Public Shared Function Delete(index As Integer) As Boolean
        ShapeExportTemplates.RemoveAt(index)
        Return Save()
    End Function

    Private Shared Sub MarkLastSelected(template As ShapeExportTemplate)
        If Not template.lastSelected Then Return
        For Each other In ShapeExportTemplates
            If other IsNot template Then other.lastSelected = False
        Next
    End Sub

    Private Shared Function Save() As Boolean
        Try
            System.IO.File.WriteAllText(ShapeExportTemplateFilename, JsonConvert.SerializeObject(ShapeExportTemplates))
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
End Class
