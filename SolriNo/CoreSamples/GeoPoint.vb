Namespace Global.Alriria.Libraries.CoreSamples
    ''' <summary>
    ''' A point on the map grid (metres): X is the easting and Y the northing.
    ''' </summary>
    Public Class GeoPoint
        Public Property X As Double
        Public Property Y As Double

        Public Sub New()
        End Sub

        Public Sub New(ByVal x As Double, ByVal y As Double)
            Me.X = x
            Me.Y = y
        End Sub

        Public Function getX() As Double
            Return X
        End Function

        Public Function getY() As Double
            Return Y
        End Function
    End Class
End Namespace
