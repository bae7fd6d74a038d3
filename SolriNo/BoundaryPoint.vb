Public Class BoundaryPoint
    Public Lat As Double
    Public Lng As Double
    Public GridX As Double ' these are used for the distance to boundary
    Public GridY As Double

    ''' <summary>
    ''' The arguments are latitude then longitude. The grid coordinates start at zero.
    ''' </summary>
    Public Sub New(ByVal ThisLat As Double, ByVal ThisLng As Double)
        Lng = ThisLng
        Lat = ThisLat

        GridX = 0
        GridY = 0
    End Sub
End Class
