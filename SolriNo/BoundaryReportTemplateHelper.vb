''' <summary>
''' Keeps the boundary-report display options and persists them as JSON in one template file through
''' a shared helper instance. Load swaps in a freshly deserialized template only when the file opens
''' and parses to a non-null object, otherwise returning False with the current settings untouched.
''' Save serializes whatever the shared instance holds.
''' </summary>
Public Class BoundaryReportTemplate


    Public WorkingBoundaries As Boolean
    Public FieldBoundaries As Boolean
    Public FieldNamesOnMap As Boolean
    ''' <summary>
    ''' When the saved JSON lacks this property, Newtonsoft keeps this RoadMap default because it
    ''' populates a newly constructed object.
    ''' </summary>
    Public MapType As MapType = MapType.RoadMap


End Class


Public Class BoundaryReportTemplateHelper

    ''' <summary>
    ''' Load replaces this reference rather than its fields, so code holding the earlier object will
    ''' not see loaded values.
    ''' </summary>
    Public Shared BoundaryReportTemplate As New BoundaryReportTemplate
    ''' <summary>
    ''' Plain concatenation means TemplateFolder must already end with a path separator.
    ''' </summary>
    Public Shared BoundaryReportTemplateFilename As String = FileHelper.TemplateFolder + "BoundaryReport.tem"

    Public Shared Function Load() As Boolean
        Dim sr As System.IO.StreamReader

        Try
            sr = New System.IO.StreamReader(BoundaryReportTemplateFilename)
        Catch ex As Exception
            Return False
        End Try

        Try
            Dim loaded As BoundaryReportTemplate = Newtonsoft.Json.JsonConvert.DeserializeObject(Of BoundaryReportTemplate)(sr.ReadToEnd)
            ' Input such as "null" or an empty file deserializes to Nothing; throwing sends it to
            ' the catch so the existing template stays in place.
            If loaded Is Nothing Then Throw New System.IO.InvalidDataException()
            BoundaryReportTemplate = loaded
        Catch ex As Exception
            sr.Close()
            Return False
        End Try

        sr.Close()
        Return True

    End Function

    Public Shared Function Save() As Boolean
        Dim sw As System.IO.StreamWriter

        Try
            sw = New System.IO.StreamWriter(BoundaryReportTemplateFilename)
        Catch ex As Exception
            Return False
        End Try

        Try
            Dim json As String = Newtonsoft.Json.JsonConvert.SerializeObject(BoundaryReportTemplate)
            sw.Write(json)
        Catch ex As Exception
            sw.Close()
            Return False
        End Try

        sw.Close()
        Return True

    End Function

End Class
