''' <summary>
''' Holds the choices for one PCN report: template and front and back page file names, which
''' sections to include, and which map and summary items to show. Equals gives value equality over
''' every field, and ToString writes one labelled line per field, so two settings objects can be
''' compared or logged field by field in declaration order.
''' </summary>
Public Class PCNReportSettings
    ''' <summary>
    ''' String fields start as Nothing, and Equals counts two Nothing values as equal.
    ''' </summary>
    Public TemplateName As String
    Public FrontPageFilename As String
    Public BackPageFilename As String
    Public SectionCoverPage As Boolean
    Public SectionFarmMap As Boolean
    Public ShowFieldNamesOnMapForFarm As Boolean
    Public ResultSummary As Boolean
    'We have three particular fields we are interested in focusing in on.
    Public ShowSummaryPCNDeadCysts As Boolean
    Public ShowSummaryPCNHalfFullCysts As Boolean
    Public ShowSummaryPCNFullCysts As Boolean
    Public FieldPCNStatusMaps As Boolean
    Public ShowPCNCysts As Boolean
    Public ShowPCNEggs As Boolean
    ''' <summary>
    ''' Equals compares this flag too, so two settings that differ only here are not equal.
    ''' </summary>
    Public lastSelected As Boolean

    ''' <summary>
    ''' Returns False for Nothing or any object whose runtime type differs, including a subclass;
    ''' otherwise all fourteen fields must match, with strings compared by exact, case-sensitive
    ''' value.
    ''' </summary>
    Public Overrides Function Equals(obj As Object) As Boolean
        ' If the passed object is null or a different type, return False
        If obj Is Nothing OrElse Me.GetType() IsNot obj.GetType() Then
            Return False
        End If

        ' Cast the object to PCNReportSettings
        Dim other As PCNReportSettings = CType(obj, PCNReportSettings)

        ' Compare each property
        Return String.Equals(Me.TemplateName, other.TemplateName) AndAlso
               String.Equals(Me.FrontPageFilename, other.FrontPageFilename) AndAlso
               String.Equals(Me.BackPageFilename, other.BackPageFilename) AndAlso
               Me.SectionCoverPage = other.SectionCoverPage AndAlso
               Me.SectionFarmMap = other.SectionFarmMap AndAlso
               Me.ShowFieldNamesOnMapForFarm = other.ShowFieldNamesOnMapForFarm AndAlso
               Me.ResultSummary = other.ResultSummary AndAlso
               Me.ShowSummaryPCNDeadCysts = other.ShowSummaryPCNDeadCysts AndAlso
                Me.ShowSummaryPCNHalfFullCysts = other.ShowSummaryPCNHalfFullCysts AndAlso
                Me.ShowSummaryPCNFullCysts = other.ShowSummaryPCNFullCysts AndAlso
              Me.FieldPCNStatusMaps = other.FieldPCNStatusMaps AndAlso
        Me.ShowPCNCysts = other.ShowPCNCysts AndAlso
        Me.ShowPCNEggs = other.ShowPCNEggs AndAlso
        Me.lastSelected = other.lastSelected
    End Function

    ''' <summary>
    ''' Writes one "Label: value" line per field in declaration order. Booleans print as True or
    ''' False, and a Nothing string leaves the text after the colon empty.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim result As New System.Text.StringBuilder()

        result.AppendLine("TemplateName: " & Me.TemplateName)
        result.AppendLine("FrontPageFilename: " & Me.FrontPageFilename)
        result.AppendLine("BackPageFilename: " & Me.BackPageFilename)
        result.AppendLine("SectionCoverPage: " & Me.SectionCoverPage)
        result.AppendLine("SectionFarmMap: " & Me.SectionFarmMap)
        result.AppendLine("ShowFieldNamesOnMapForFarm: " & Me.ShowFieldNamesOnMapForFarm)
        ' The label here is SectionResultSummary, not the field name; likewise SectionFieldPCNMaps
        ' below labels FieldPCNStatusMaps.
        result.AppendLine("SectionResultSummary: " & Me.ResultSummary)
        result.AppendLine("ShowSummaryPCNDeadCysts: " & Me.ShowSummaryPCNDeadCysts)
        result.AppendLine("ShowSummaryPCNHalfFullCysts: " & Me.ShowSummaryPCNHalfFullCysts)
        result.AppendLine("ShowSummaryPCNFullCysts: " & Me.ShowSummaryPCNFullCysts)
        result.AppendLine("SectionFieldPCNMaps: " & Me.FieldPCNStatusMaps)
        result.AppendLine("ShowPCNCysts: " & Me.ShowPCNCysts)
        result.AppendLine("ShowPCNEggs: " & Me.ShowPCNEggs)
        result.AppendLine("LastSelected: " & Me.lastSelected)
        Return result.ToString()
    End Function
End Class
