' Defines the plain data classes the mappers fill: farm details, pH detail and map reports with
' their sample points, map data linking fields to cropping fields, a job row with farm-list
' columns, and a minimal field record. Apart from FieldBasic's two read-only properties they hold
' no logic. The Samples and Extents fields are created with each instance, so they can be used
' straight away.
Imports SolriNo.RecordingWS
Imports SolriNo.ReportingWS

Public Class FarmInfo

    Public farmId As Long

    Public farmName As String

    Public externalId As String

    ''' <summary>
    ''' Kept as text, copied unchanged from the DTO.
    ''' </summary>
    Public addressSameAsCustomer As String
    Public address1 As String

    Public address2 As String
    Public city As String
    Public county As String
    Public country As String
    Public postcode As String


End Class

Public Class FarmpHDetailReport

    Public FieldGuid As Guid
    Public FieldName As String
    Public FieldSize As Double

    Public pHMapFilename As String

    Public MinpH As Double

    Public MaxpH As Double

    Public AveragepH As Double

    Public SampleDate As String

    Public Lime1Filename As String

    Public Lime2Filename As String

    Public LimeProduct As String

    Public TotalLime1 As Double

    Public TotalLime2 As Double

    ''' <summary>
    ''' Created empty for each report so the detail mapper can append to it.
    ''' </summary>
    Public Samples As New List(Of FarmpHDetailSamples)

    Public Extents As New MapExtents


End Class

Public Class FarmpHDetailSamples

    Public Sub New()

    End Sub

    Public Sub New(longitude As Double, latitude As Double, sampleRef As String, pHResult As Single)
        Me.Longitude = longitude
        Me.Latitude = latitude
        Me.SampleRef = sampleRef
        Me.pHResult = pHResult
    End Sub

    Public Longitude As Double

    Public Latitude As Double

    Public SampleRef As String

    Public pHResult As Single

End Class

Public Class FieldForFarmMap
    Public Guid As Guid

    Public Name As String

    ''' <summary>
    ''' Not created here. FieldForFarmMapMapper assigns a new list.
    ''' </summary>
    Public croppingFields As List(Of CroppingFieldForFarmMap)


End Class


Public Class CroppingFieldForFarmMap
    Public Guid As String
    Public boundaryFilename As String
    Public cropColour As String
End Class

Public Class JobInfoForFarm
    Inherits JobInfo
    Public croppingFieldName As String
    Public productName As String
    ''' <summary>
    ''' Text, so the mapper can store either a number or "-".
    ''' </summary>
    Public rate As String
    Public total As String


    Public reason As String


End Class

Public Class FarmpHMapReport

    Public FieldGuid As Guid
    Public FieldName As String

    Public pHMapFilename As String

    Public Lime1Filename As String

    Public Lime2Filename As String

    Public TotalLime1 As Double

    Public TotalLime2 As Double

    Public Extents As New MapExtents


End Class

Public Class FieldBasic

    Public Id As Long

    Public Name As String

    Public Guid As Guid

    ''' <summary>
    ''' DisplayName and Value expose Name and Id under fixed property names.
    ''' </summary>
    Public ReadOnly Property DisplayName As String
        Get
            Return Name
        End Get
    End Property

    Public ReadOnly Property Value As Long
        Get
            Return Id
        End Get
    End Property

End Class
