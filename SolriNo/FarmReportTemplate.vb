''' <summary>
''' Holds one report template's settings as plain public fields that callers set and read directly:
''' a name, front and back page file names, flags for which sections, nutrients, products and years
''' to include, a map style number and flags for what the maps display, with every Boolean starting
''' False and every String starting Nothing.
''' </summary>
Public Class FarmReportTemplate
    Public TemplateName As String

    Public FrontPageFilename As String
    Public BackPageFilename As String

    Public SectionCoverPage As Boolean
    Public SectionFarmMap As Boolean
    Public SectionFarmNutrientMaps As Boolean
    Public SectionSampleResultsTable As Boolean
    Public SectionDetailedNutrientMaps As Boolean
    Public SectionApplicationMaps As Boolean

    Public SectionFarmNutrientAndApplicationCombined As Boolean

    Public NutrientP As Boolean
    Public NutrientK As Boolean
    Public NutrientMg As Boolean
    Public NutrientpH As Boolean
    Public NutrientOM As Boolean
    Public ProductP As Boolean
    Public ProductK As Boolean
    Public ProductMg As Boolean
    Public ProductLime As Boolean

    Public MapStyle As Int16
    Public DisplayFieldNamesOnMaps As Boolean
    Public DisplayPPMOnMaps As Boolean
    Public DisplayIndexOnMaps As Boolean
    Public DisplayApplicationRates As Boolean

    Public Year1 As Boolean
    Public Year2 As Boolean
    Public Year3 As Boolean
    Public Year4 As Boolean
End Class
