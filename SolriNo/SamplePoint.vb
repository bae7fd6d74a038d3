Imports GMap.NET
''' <summary>
''' Holds one core sample position as two public fields; nothing here checks their range.
''' </summary>
Public Class SampleCoreSampleLatLng
    Public Lat As Double
    Public Lng As Double

    ''' <summary>
    ''' Leaves Lat and Lng at 0.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Takes longitude before latitude.
    ''' </summary>
    Public Sub New(ByVal newLng As Double, ByVal newLat As Double)
        Me.Lng = newLng
        Me.Lat = newLat
    End Sub
End Class

Public Class SamplePointLatLng
    Public Lat As Double
    Public Lng As Double
    Public SampleId As String
    ''' <summary>
    ''' Each instance starts with its own empty list, so a new sample point has no core samples
    ''' until some are added.
    ''' </summary>
    Public CoreSamples As New List(Of SampleCoreSampleLatLng)

    Public Sub New()
    End Sub
    ''' <summary>
    ''' Longitude comes first here too, matching SampleCoreSampleLatLng.
    ''' </summary>
    Public Sub New(ByVal newLng As Double, ByVal newLat As Double, ByVal newSampleId As String)
        Me.Lng = newLng
        Me.Lat = newLat
        Me.SampleId = newSampleId
    End Sub

    Public Function GetPoint() As PointLatLng
        ' PointLatLng takes latitude first, the reverse of the constructors here.
        Return New PointLatLng(Lat, Lng)
    End Function

End Class
