''' <summary>
''' Holds one surface grid node: its map position, the matching GPS position, its altitude and
''' whether it lies inside the boundary polygon.
''' </summary>
Public Class SurfaceGridPoint
    Public X As Double
    Public Y As Double
    Public GpsX As Double
    Public GpsY As Double
    Public Altitude As Double
    Public InBoundary As Boolean

    Sub New(ByVal NewX As Double, ByVal NewY As Double, ByVal NewGpsX As Double, ByVal NewGpsY As Double, ByVal NewAltitude As Double, ByVal NewInBoundary As Boolean)
        X = NewX
        Y = NewY
        GpsX = NewGpsX
        GpsY = NewGpsY
        Altitude = NewAltitude
        InBoundary = NewInBoundary
    End Sub

    ''' <summary>
    ''' Used when the fields are set one by one, as Load does.
    ''' </summary>
    Sub New()
    End Sub

End Class
