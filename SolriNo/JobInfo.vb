' Holds one recorded job's shared details: who did it and with what equipment, when, how much area
' was covered, the weather, and values that only apply to planting, spraying or harvest jobs. The
' job type and spray quality are kept both as enum values and as text. Derived classes add a
' product list or farm-list display columns.
Imports SolriNo.RecordingWS
Imports System.Windows.Forms

Public Class JobInfo
    Inherits Object

    Public id As Long
    Public jobId As Long
    Public status As String
    ''' <summary>
    ''' Nullable, so a job can be stored with no coverage percentage.
    ''' </summary>
    Public percentCovered As Integer?
    Public [source] As String
    Public croppingFieldId As Long
    Public operatorName As String
    Public vehicleName As String
    Public implementName As String
    Public windDirection As WindDirection
    Public jobType As JobTypeValue
    Public jobTypeValue As String
    Public subType As String
    Public startDate As Date
    Public endDate As Date
    Public areaCovered As Double


    Public growthStage As String
    Public windSpeed As Double
    Public temperature As Double
    Public humidity As Double
    Public notes As String

    ' Planting record stuff ' Ag Recodes
    Public seedReference As String 'Lot Number?
    Public seedVariety As String
    Public seedRate As Double
    Public seedTotal As Double

    'Spraying 
    Public waterRate As Double
    Public sprayQuality As JobSprayQuality
    Public sprayQualityValue As String

    'Harvest 
    Public harvestYield As Double
    Public harvestTotal As Double


    ''' <summary>
    ''' Untyped fields that hold the fixed "Edit" and "Delete" texts for display.
    ''' </summary>
    Public canEdit = "Edit"
    Public canDelete = "Delete"

End Class
