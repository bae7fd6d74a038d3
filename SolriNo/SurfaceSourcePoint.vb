''' <summary>
''' One measured sample, holding its GPS and map coordinates plus altitude; the map position and
''' altitude are written out as input for surface interpolation.
''' </summary>
Public Class SurfaceSourcePoint
    Public GPSx As Double
    Public GPSy As Double
    Public MapX As Double
    Public MapY As Double
    Public Altitude As Double

    Sub New(ByVal ThisGPSx As Double, ByVal ThisGPSy As Double, _
            ByVal ThisMapX As Double, ByVal ThisMapY As Double, _
            ByVal ThisAltitude As Double)
        GPSx = ThisGPSx
        GPSy = ThisGPSy
        MapX = ThisMapX
        MapY = ThisMapY
        Altitude = ThisAltitude
    End Sub

    Sub New()
    End Sub

End Class
