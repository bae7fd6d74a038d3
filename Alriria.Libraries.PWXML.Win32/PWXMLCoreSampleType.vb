''' <summary>
''' Plain value holder for one sample point: label text, coordinates and a Boolean completed flag,
''' held in public fields that the constructor fills in argument order.
''' </summary>
Public Class PWXMLCoreSampleType
    Public PointText As String
    Public Longitude As Double
    Public Latitude As Double
    Public Completed As Boolean

    Public Sub New(ByVal newPointText As String, ByVal newLongitude As Double, ByVal newLatitude As Double, ByVal newCompleted As Boolean)
        Me.PointText = newPointText
        Me.Longitude = newLongitude
        Me.Latitude = newLatitude
        Me.Completed = newCompleted
    End Sub
End Class
