' Holds the choices for a farm soil report as public fields and gives them value equality and a
' readable text dump. Equals compares the fields one by one, and ToString writes a "Name: value"
' line for each field it prints. Option Strict On forces explicit conversions, such as the
' DirectCast in Equals.
Option Strict On
Imports System.Text

Public Class FarmSoilReportSettings
    ''' <summary>
    ''' Compared with String.Equals, so Nothing and an empty string are not equal, yet ToString
    ''' prints both as nothing after the colon.
    ''' </summary>
    Public TemplateName As String
    ''' <summary>
    ''' Starts as an empty list so that a new instance can be compared and printed without setting
    ''' it. Its order matters in Equals.
    ''' </summary>
    Public nutrients As New List(Of String)
    Public FrontPageFilename As String
    Public BackPageFilename As String
    Public SectionCoverPage As Boolean
    Public SectionFarmMap As Boolean
    Public ShowFieldNamesOnMapForFarm As Boolean
    Public SectionFarmNutrientStatusMap As Boolean
    Public ShowFieldNamesOnMapForNutrientStatus As Boolean
    Public ShowSampleResultsForNutrient As Boolean
    ''' <summary>
    ''' Compared with = in Equals and turned into text with an explicit ToString call before
    ''' concatenation.
    ''' </summary>
    Public DisplayTypeForNutrient As DisplayType
    Public SectionFieldNutrientStatusMap As Boolean
    Public DisplayTypeForFieldNutrient As DisplayType
    Public SectionApplicationMaps As Boolean
    Public ShowSampleResultsForApplication As Boolean
    Public Year1 As Boolean
    Public Year2 As Boolean
    Public Year3 As Boolean
    Public Year4 As Boolean
    Public SectionSummaryPage As Boolean
    Public SectionApplicationFarmMap As Boolean
    Public ApplicationFarmMapYear1 As Boolean
    Public ApplicationFarmMapYear2 As Boolean
    ''' <summary>
    ''' Part of Equals, so two settings that differ only in this flag are unequal.
    ''' </summary>
    Public lastSelected As Boolean

    ''' <summary>
    ''' AndAlso short-circuits, so the comparison stops at the first differing field. String.Equals
    ''' treats two Nothing values as equal and compares ordinally, so "Map.pdf" and "map.pdf"
    ''' differ. SequenceEqual needs both lists to be non-Nothing and in the same order: {"N","P"}
    ''' and {"P","N"} are unequal.
    ''' </summary>
    Public Overrides Function Equals(obj As Object) As Boolean
        ' Requires an exact type match rather than TypeOf, so an instance of a derived class never
        ' equals a base instance, and the check gives the same answer whichever side it is called
        ' on.
        If obj Is Nothing OrElse Me.GetType() <> obj.GetType() Then
            Return False
        End If

        ' DirectCast cannot fail here because the exact type check above already passed.
        Dim other As FarmSoilReportSettings = DirectCast(obj, FarmSoilReportSettings)

        ' Compare all properties
        Return (String.Equals(Me.TemplateName, other.TemplateName) AndAlso
                Enumerable.SequenceEqual(Me.nutrients, other.nutrients) AndAlso
                String.Equals(Me.FrontPageFilename, other.FrontPageFilename) AndAlso
                String.Equals(Me.BackPageFilename, other.BackPageFilename) AndAlso
                Me.SectionCoverPage = other.SectionCoverPage AndAlso
                Me.SectionFarmMap = other.SectionFarmMap AndAlso
                Me.ShowFieldNamesOnMapForFarm = other.ShowFieldNamesOnMapForFarm AndAlso
                Me.SectionFarmNutrientStatusMap = other.SectionFarmNutrientStatusMap AndAlso
                Me.ShowFieldNamesOnMapForNutrientStatus = other.ShowFieldNamesOnMapForNutrientStatus AndAlso
                Me.ShowSampleResultsForNutrient = other.ShowSampleResultsForNutrient AndAlso
                Me.DisplayTypeForNutrient = other.DisplayTypeForNutrient AndAlso
                Me.SectionFieldNutrientStatusMap = other.SectionFieldNutrientStatusMap AndAlso
                Me.DisplayTypeForFieldNutrient = other.DisplayTypeForFieldNutrient AndAlso
                Me.SectionApplicationMaps = other.SectionApplicationMaps AndAlso
                Me.ShowSampleResultsForApplication = other.ShowSampleResultsForApplication AndAlso
                Me.Year1 = other.Year1 AndAlso
                Me.Year2 = other.Year2 AndAlso
                Me.Year3 = other.Year3 AndAlso
                Me.Year4 = other.Year4 AndAlso
                Me.SectionSummaryPage = other.SectionSummaryPage AndAlso
                Me.lastSelected = other.lastSelected AndAlso
                Me.SectionApplicationFarmMap = other.SectionApplicationFarmMap AndAlso
                Me.ApplicationFarmMapYear1 = other.ApplicationFarmMapYear1 AndAlso
                Me.ApplicationFarmMapYear2 = other.ApplicationFarmMapYear2)
    End Function
    ''' <summary>
    ''' Each printed field becomes one line. Booleans concatenate as "True" or "False", and a
    ''' Nothing string adds nothing after the label.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim sb As New StringBuilder()

        sb.AppendLine("TemplateName: " & TemplateName)
        ' For {"N","P"} this gives "Nutrients: N, P". An empty list gives "Nutrients: " with
        ' nothing after it.
        sb.AppendLine("Nutrients: " & String.Join(", ", nutrients))
        sb.AppendLine("FrontPageFilename: " & FrontPageFilename)
        sb.AppendLine("BackPageFilename: " & BackPageFilename)
        sb.AppendLine("SectionCoverPage: " & SectionCoverPage)
        sb.AppendLine("SectionFarmMap: " & SectionFarmMap)
        sb.AppendLine("ShowFieldNamesOnMapForFarm: " & ShowFieldNamesOnMapForFarm)
        sb.AppendLine("SectionFarmNutrientStatusMap: " & SectionFarmNutrientStatusMap)
        sb.AppendLine("ShowFieldNamesOnMapForNutrientStatus: " & ShowFieldNamesOnMapForNutrientStatus)
        sb.AppendLine("ShowSampleResultsForNutrient: " & ShowSampleResultsForNutrient)
        sb.AppendLine("DisplayTypeForNutrient: " & DisplayTypeForNutrient.ToString())
        sb.AppendLine("SectionFieldNutrientStatusMap: " & SectionFieldNutrientStatusMap)
        sb.AppendLine("DisplayTypeForFieldNutrient: " & DisplayTypeForFieldNutrient.ToString())
        sb.AppendLine("SectionApplicationMaps: " & SectionApplicationMaps)
        sb.AppendLine("ShowSampleResultsForApplication: " & ShowSampleResultsForApplication)
        sb.AppendLine("Year1: " & Year1)
        sb.AppendLine("Year2: " & Year2)
        sb.AppendLine("Year3: " & Year3)
        sb.AppendLine("Year4: " & Year4)
        sb.AppendLine("SectionSummaryPage: " & SectionSummaryPage)
        ' LastSelected resolves to the lastSelected field because Visual Basic names are
        ' case-insensitive.
        sb.AppendLine("LastSelected: " & LastSelected)

        ' The result ends with a newline, since every line, including the last, is written with
        ' AppendLine.
        Return sb.ToString()
    End Function
End Class
