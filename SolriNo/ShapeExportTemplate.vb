''' <summary>
''' Holds one named set of export choices as public Boolean flags with no logic of its own, so each
''' flag starts as False and nothing in the class keeps the one-of rule between the two Option
''' flags.
''' </summary>
Public Class ShapeExportTemplate


    ''' <summary>
    ''' A String field with no initialiser, so it is Nothing until assigned.
    ''' </summary>
    Public TemplateName As String

    Public ExportWorkingBoundary As Boolean
    Public ExportFieldBoundary As Boolean

    'Sampling points
    Public ExportSamples As Boolean

    'Zone Maps
    Public ExportZoneMaps As Boolean

    'Contour Maps
    Public ExportContourMaps As Boolean

    'Other Applications vrt maps
    Public ExportVRT As Boolean
    Public ExportVRTOther As Boolean


    'EC Data
    Public ExportECData As Boolean
    Public ExportPCN As Boolean


    'Only check one below.
    Public OptionCombineMaps As Boolean
    ''' <summary>
    ''' The class lets this and OptionCombineMaps both be True at once.
    ''' </summary>
    Public OptionJohnDeereFormat As Boolean

    'Nutrient Maps
    Public MapP As Boolean
    Public MapK As Boolean
    Public MapMg As Boolean
    Public MappH As Boolean
    Public MapECRaw As Boolean
    Public MapECShallow As Boolean
    Public MapECShallow3 As Boolean
    Public MapECDeep As Boolean
    Public MapECAltitude As Boolean
    Public MapPCNEggs As Boolean
    Public MapPCNCysts As Boolean

    'Nutrient Products
    Public ProductP As Boolean
    Public ProductK As Boolean
    Public ProductMg As Boolean
    Public ProductLime As Boolean
    Public ProductSeed As Boolean
    Public ProductN As Boolean
    ''' <summary>
    ''' Each numbered flag is separate from ProductN and from the other numbered flags.
    ''' </summary>
    Public ProductN1 As Boolean
    Public ProductN2 As Boolean
    Public ProductN3 As Boolean
    Public ProductN4 As Boolean
    Public ProductN5 As Boolean

    'Yearly Benefit maps
    Public Year1 As Boolean
    ''' <summary>
    ''' Each year flag is independent, so any mix of years may be set.
    ''' </summary>
    Public Year2 As Boolean
    Public Year3 As Boolean
    Public Year4 As Boolean

    '20/04/2022
    Public lastSelected As Boolean

    '27/04/2022
    Public includeIDForVRTMaps As Boolean
End Class
