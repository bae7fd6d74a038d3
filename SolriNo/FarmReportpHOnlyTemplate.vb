' Holds the settings of one pH-only farm report template as plain public fields with no logic, so
' callers set and read them directly and unset fields stay Nothing, False or zero.
Option Strict Off
Option Explicit On


Public Class FarmReportpHOnlyTemplate
    Public TemplateName As String
    Public FrontPageFilename As String
    Public BackPageFilename As String

    ''' <summary>
    ''' Each section flag is independent, and nothing here enforces any combination of them.
    ''' </summary>
    Public SectionCoverPage As Boolean
    Public SectionFarmMap As Boolean
    Public SectionFarmpHMaps As Boolean
    Public SectionDetailedpHMaps As Boolean
    Public SectionSummaryPage As Boolean
    Public SectionLimeMaps As Boolean

    Public NutrientpH As Boolean
    Public ProductLime As Boolean

    Public MapStyle As Short

    Public DisplayFieldNamesOnMaps As Boolean
    Public DisplaypHOnMaps As Boolean

    Public Year1 As Boolean
    Public Year2 As Boolean

End Class
