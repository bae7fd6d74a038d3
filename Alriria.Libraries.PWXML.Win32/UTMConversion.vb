Namespace Global.Alriria.Libraries.UTMConversion

    ''' <summary>
    ''' An easting/northing pair in metres within one UTM zone.
    ''' </summary>
    Public Class UTMPosition
        Public Easting As Double
        Public Northing As Double

        Public Sub New()
        End Sub

        Public Sub New(ByVal newEasting As Double, ByVal newNorthing As Double)
            Easting = newEasting
            Northing = newNorthing
        End Sub
    End Class

    ''' <summary>
    ''' WGS84 Transverse Mercator conversion between latitude/longitude and UTM. Set Lon and Lat,
    ''' then CalcUTMZone (or set ZoneNumber to project into a fixed zone) and LLtoUTM; or set
    ''' ZoneNumber, UTMEasting and UTMNorthing and call UTMtoLL. Southern latitudes use the false
    ''' northing of 10,000,000 m; UTMtoLL treats the position as southern when SouthernHemisphere
    ''' is set.
    ''' </summary>
    Public Class UTMConvert

        Private Const EquatorialRadius As Double = 6378137.0
        Private Const Flattening As Double = 1 / 298.257223563
        Private Const ScaleFactor As Double = 0.9996
        Private Const FalseEasting As Double = 500000.0
        Private Const FalseNorthingSouth As Double = 10000000.0

        Public Lat As Double
        Public Lon As Double
        Public UTMEasting As Double
        Public UTMNorthing As Double
        Public ZoneNumber As Integer
        Public SouthernHemisphere As Boolean

        ''' <summary>
        ''' The zone found by CalcUTMZone; the same value as ZoneNumber after that call.
        ''' </summary>
        Public ReadOnly Property UTMZone() As Integer
            Get
                Return ZoneNumber
            End Get
        End Property

        ''' <summary>
        ''' Works out the zone (1 to 60) for Lon/Lat, with the Norway and Svalbard exceptions, and
        ''' stores it in ZoneNumber.
        ''' </summary>
        Public Sub CalcUTMZone()
            Dim lonTemp As Double = (Lon + 180) - Math.Floor((Lon + 180) / 360) * 360 - 180
            Dim zone As Integer = CInt(Math.Floor((lonTemp + 180) / 6)) + 1
            If zone > 60 Then zone = 60

            If Lat >= 56.0 And Lat < 64.0 And lonTemp >= 3.0 And lonTemp < 12.0 Then zone = 32

            If Lat >= 72.0 And Lat < 84.0 Then
                If lonTemp >= 0.0 And lonTemp < 9.0 Then
                    zone = 31
                ElseIf lonTemp >= 9.0 And lonTemp < 21.0 Then
                    zone = 33
                ElseIf lonTemp >= 21.0 And lonTemp < 33.0 Then
                    zone = 35
                ElseIf lonTemp >= 33.0 And lonTemp < 42.0 Then
                    zone = 37
                End If
            End If
            ZoneNumber = zone
        End Sub

        ''' <summary>
        ''' Projects Lon/Lat into UTMEasting/UTMNorthing in ZoneNumber (the zone is calculated
        ''' first when ZoneNumber is not set).
        ''' </summary>
        Public Sub LLtoUTM()
            If ZoneNumber < 1 Or ZoneNumber > 60 Then CalcUTMZone()

            Dim e2 As Double = Flattening * (2 - Flattening)
            Dim ep2 As Double = e2 / (1 - e2)
            Dim latRad As Double = Lat * Math.PI / 180
            Dim lonOrigin As Double = (ZoneNumber - 1) * 6 - 180 + 3
            Dim dLon As Double = (Lon - lonOrigin) * Math.PI / 180

            Dim sinLat As Double = Math.Sin(latRad)
            Dim cosLat As Double = Math.Cos(latRad)
            Dim tanLat As Double = Math.Tan(latRad)

            Dim n As Double = EquatorialRadius / Math.Sqrt(1 - e2 * sinLat * sinLat)
            Dim t As Double = tanLat * tanLat
            Dim c As Double = ep2 * cosLat * cosLat
            Dim a As Double = cosLat * dLon
            Dim m As Double = MeridianArc(latRad, e2)

            UTMEasting = ScaleFactor * n * (a + (1 - t + c) * a ^ 3 / 6 _
                + (5 - 18 * t + t * t + 72 * c - 58 * ep2) * a ^ 5 / 120) + FalseEasting

            UTMNorthing = ScaleFactor * (m + n * tanLat * (a * a / 2 _
                + (5 - t + 9 * c + 4 * c * c) * a ^ 4 / 24 _
                + (61 - 58 * t + t * t + 600 * c - 330 * ep2) * a ^ 6 / 720))

            SouthernHemisphere = (Lat < 0)
            If SouthernHemisphere Then UTMNorthing += FalseNorthingSouth
        End Sub

        ''' <summary>
        ''' Converts UTMEasting/UTMNorthing in ZoneNumber back to Lon/Lat.
        ''' </summary>
        Public Sub UTMtoLL()
            Dim e2 As Double = Flattening * (2 - Flattening)
            Dim ep2 As Double = e2 / (1 - e2)
            Dim e1 As Double = (1 - Math.Sqrt(1 - e2)) / (1 + Math.Sqrt(1 - e2))
            Dim x As Double = UTMEasting - FalseEasting
            Dim y As Double = UTMNorthing
            If SouthernHemisphere Then y -= FalseNorthingSouth
            Dim lonOrigin As Double = (ZoneNumber - 1) * 6 - 180 + 3

            Dim m As Double = y / ScaleFactor
            Dim mu As Double = m / (EquatorialRadius * (1 - e2 / 4 - 3 * e2 * e2 / 64 - 5 * e2 ^ 3 / 256))
            Dim phi1 As Double = mu + (3 * e1 / 2 - 27 * e1 ^ 3 / 32) * Math.Sin(2 * mu) _
                + (21 * e1 * e1 / 16 - 55 * e1 ^ 4 / 32) * Math.Sin(4 * mu) _
                + (151 * e1 ^ 3 / 96) * Math.Sin(6 * mu) _
                + (1097 * e1 ^ 4 / 512) * Math.Sin(8 * mu)

            Dim sinPhi As Double = Math.Sin(phi1)
            Dim cosPhi As Double = Math.Cos(phi1)
            Dim tanPhi As Double = Math.Tan(phi1)
            Dim n1 As Double = EquatorialRadius / Math.Sqrt(1 - e2 * sinPhi * sinPhi)
            Dim t1 As Double = tanPhi * tanPhi
            Dim c1 As Double = ep2 * cosPhi * cosPhi
            Dim r1 As Double = EquatorialRadius * (1 - e2) / (1 - e2 * sinPhi * sinPhi) ^ 1.5
            Dim d As Double = x / (n1 * ScaleFactor)

            Dim latRad As Double = phi1 - (n1 * tanPhi / r1) * (d * d / 2 _
                - (5 + 3 * t1 + 10 * c1 - 4 * c1 * c1 - 9 * ep2) * d ^ 4 / 24 _
                + (61 + 90 * t1 + 298 * c1 + 45 * t1 * t1 - 252 * ep2 - 3 * c1 * c1) * d ^ 6 / 720)
            Dim lonRad As Double = (d - (1 + 2 * t1 + c1) * d ^ 3 / 6 _
                + (5 - 2 * c1 + 28 * t1 - 3 * c1 * c1 + 8 * ep2 + 24 * t1 * t1) * d ^ 5 / 120) / cosPhi

            Lat = latRad * 180 / Math.PI
            Lon = lonOrigin + lonRad * 180 / Math.PI
        End Sub

        Private Shared Function MeridianArc(ByVal latRad As Double, ByVal e2 As Double) As Double
            Return EquatorialRadius * ((1 - e2 / 4 - 3 * e2 * e2 / 64 - 5 * e2 ^ 3 / 256) * latRad _
                - (3 * e2 / 8 + 3 * e2 * e2 / 32 + 45 * e2 ^ 3 / 1024) * Math.Sin(2 * latRad) _
                + (15 * e2 * e2 / 256 + 45 * e2 ^ 3 / 1024) * Math.Sin(4 * latRad) _
                - (35 * e2 ^ 3 / 3072) * Math.Sin(6 * latRad))
        End Function

    End Class

End Namespace
