''' <summary>
''' All calls share one converter and one current zone, so the class is not suited to use from
''' several threads at once.
''' </summary>
Public Class GPSHelper
    Const pi As Double = 3.141592653589793

    Private Shared UTMConv As New Alriria.Libraries.UTMConversion.UTMConvert
    ''' <summary>
    ''' A value of -1 or 0 means no zone is fixed yet. The first non-zero position fixes it, and
    ''' later positions are projected into that same zone so that all map coordinates share one
    ''' grid. Call ResetUTMZone before working in another area.
    ''' </summary>
    Private Shared CurrentUTMZone As Integer = -1

    Private Shared Sub CalcUTMZone(ByVal GPSx As Double, ByVal GPSy As Double)
        UTMConv.Lon = GPSx
        UTMConv.Lat = GPSy

        UTMConv.CalcUTMZone()
        CurrentUTMZone = UTMConv.ZoneNumber
    End Sub

    Public Shared Sub ResetUTMZone()
        CurrentUTMZone = -1
    End Sub

    Public Shared Function GetUTMZone()
        Return CurrentUTMZone
    End Function

    ''' <summary>
    ''' A position with zero x or y is skipped, and Mapx and Mapy keep whatever the caller passed
    ''' in.
    ''' </summary>
    Public Shared Sub ConvertGPSToMap(ByVal GPSx As Double, ByVal GPSy As Double,
                               ByRef Mapx As Double, ByRef Mapy As Double)
        If CurrentUTMZone = 0 Or CurrentUTMZone = -1 Then
            '-- the ZONE has not yet been calculated so calc it
            If (Not GPSx = 0.0) And (Not GPSy = 0.0) Then
                UTMConv.Lon = GPSx
                UTMConv.Lat = GPSy

                UTMConv.CalcUTMZone()

                CurrentUTMZone = UTMConv.UTMZone

                UTMConv.LLtoUTM()

                Mapx = UTMConv.UTMEasting
                Mapy = UTMConv.UTMNorthing
            End If
        Else
            If (Not GPSx = 0.0) And (Not GPSy = 0.0) Then
                UTMConv.ZoneNumber = CurrentUTMZone
                UTMConv.Lon = GPSx
                UTMConv.Lat = GPSy

                UTMConv.LLtoUTM()

                Mapx = UTMConv.UTMEasting
                Mapy = UTMConv.UTMNorthing
            End If
        End If
    End Sub

    Public Shared Sub ConvertMapToGPS(ByVal Mapx As Double, ByVal Mapy As Double,
                               ByRef GPSx As Double, ByRef GPSy As Double)
        ' This relies on a zone already fixed by ConvertGPSToMap.
        UTMConv.ZoneNumber = CurrentUTMZone
        UTMConv.UTMEasting = Mapx
        'store the northing for transformation
        UTMConv.UTMNorthing = Mapy
        UTMConv.UTMtoLL()
        GPSx = UTMConv.Lon
        GPSy = UTMConv.Lat
    End Sub

    Public Shared Function CalcMapDistance(ByVal startX As Double, ByVal startY As Double, ByVal endX As Double, ByVal endY As Double) As Double
        Return System.Math.Sqrt(System.Math.Pow(endX - startX, CDbl(2)) + System.Math.Pow(endY - startY, CDbl(2)))
    End Function

    ''' <summary>
    ''' Returns metres unless unit is MILES, FEET or KILOMETERS, case-insensitively. Any other unit
    ''' gives metres. For example, 1609.344 m times 0.000621371192 is about 1.0 mile. The first call
    ''' may fix the shared zone.
    ''' </summary>
    Public Shared Function CalcDistance(ByVal lat1 As Double, ByVal lon1 As Double, ByVal lat2 As Double, ByVal lon2 As Double, ByVal unit As String) As Double
        Dim mx1, my1, mx2, my2 As Double
        Dim dDistance As Double

        '-- Convert from GPS to MAP
        ConvertGPSToMap(lon1, lat1, mx1, my1)
        ConvertGPSToMap(lon2, lat2, mx2, my2)

        dDistance = CalcMapDistance(mx1, my1, mx2, my2)

        If Not dDistance = 0 Then
            Select Case UCase(unit)
                Case "MILES"
                    dDistance = dDistance * 0.000621371192
                Case "FEET"
                    dDistance = dDistance * 3.2808399
                Case "KILOMETERS"
                    dDistance = dDistance / 1000
            End Select
        End If

        Return dDistance
    End Function

    ''' <summary>
    ''' Wraps only once, so input must lie between -360 and 720. For example, 370 gives 10 and -30
    ''' gives 330, while 360 stays 360.
    ''' </summary>
    Public Shared Function CorrectAngle(ByVal angle As Double) As Double
        If angle > 360 Then
            angle = angle - 360
        End If
        If angle < 0 Then
            angle = angle + 360
        End If
        Return angle
    End Function

    ''' <summary>
    ''' Direction is in degrees clockwise from +Y (north). For example, 90 degrees and distance 10
    ''' give EndX = StartX + 10 and EndY = StartY.
    ''' </summary>
    Public Shared Sub CalcOffsetPosition(ByVal StartX As Double, ByVal StartY As Double, ByRef EndX As Double, ByRef EndY As Double, ByVal direction As Double, ByVal distance As Double)
        Dim dDirectionRad As Double
        '-- Calculate the North and East positions from the input start position, the direction and the distance
        dDirectionRad = direction * pi / 180              ' Convert to Radians

        EndX = StartX + System.Math.Sin(dDirectionRad) * distance
        EndY = StartY + System.Math.Cos(dDirectionRad) * distance
    End Sub

    ''' <summary>
    ''' Returns radians between lines with slopes ma and mb. It returns -999 when they are
    ''' perpendicular and 0 when the slopes are equal.
    ''' </summary>
    Public Shared Function CalcAngle(ByVal ma As Double, ByVal mb As Double) As Double
        Dim angle As Double
        If 1 + (mb * ma) = 0 Then
            angle = -999
        ElseIf ma - mb = 0 Then
            angle = 0
        Else
            angle = System.Math.Atan((mb - ma) / (1 + (ma * mb)))
        End If

        Return angle
    End Function

    ''' <summary>
    ''' Returns -999 for a vertical line and 0 for coincident points. For example, (0,0) to (2,4)
    ''' gives 2.
    ''' </summary>
    Public Shared Function CalcSlope(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) As Double
        Dim m As Double

        If ((x2 - x1) = 0) And Not ((y2 - y1) = 0) Then
            m = -999
        ElseIf ((y2 - y1) = 0) And Not ((x2 - x1) = 0) Then
            m = 0
        ElseIf ((y2 - y1) = 0) And ((x2 - x1) = 0) Then
            m = 0
        Else
            m = (y1 - y2) / (x1 - x2)
        End If

        Return m
    End Function

    ''' <summary>
    ''' Heading in degrees clockwise from +Y. For example, (0,0) to (1,1) gives 45, (1,1) to (0,0)
    ''' gives 225, and left-to-right horizontal gives 90. Identical points give 180.
    ''' </summary>
    Public Shared Function CalcHeading(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) As Double
        Dim angle As Double
        '-- Note! In Excel-chart, the start point is normally lower left and end point is upper right

        Dim CalcAngle90 As Double
        Dim slope As Double
        Dim ma As Double
        Dim mb As Double

        '-- Calculate the slope which is DeltaY / DeltaX
        slope = CalcSlope(x1, y1, x2, y2)

        ':: Get angle in radians. Get the angle in radians between this line and the perpendicular. This is the most accurate way of doing it.
        '-- ma = slope of second line = Math.Tan( fPi / 2d ) * (y2-y1d)/(x2-x1d)
        '-- mb = slope of first line = Math.Tan( 0 ) * (y2-y1d)/(x2-x1d)
        ma = 0 ' Math.Tan( 0 )
        ' A vertical line's -999 sentinel yields about 179.94 here, but the x1 = x2 branch below
        ' overrides it.
        mb = slope
        CalcAngle90 = CalcAngle(ma, mb)
        '-- Hand rotate the result 90 degrees clockwise to get Alriria tractor-relative Heading.
        angle = 90 - (CalcAngle90 * 180 / pi)

        If angle > 360.0 Then
            angle = angle - 360 ' For a reading &pts( 0, 20 ), okay to subtract 360 once
        End If

        If angle < 0.0 Then
            angle = angle + 360 ' For a reading -45, okay to add 360 once
        End If

        '-- For a reading of drive from right-to-left, flip my answer
        If (x1 > x2) Then
            angle = angle + 180 ' If reading is due South, or more East than south, gets reset below
        End If

        If x1 = x2 Then
            '-- Set default angle to 180 for error checking of GPS as there is no derived heading in this situation
            If (y1 < y2) Then
                angle = 0
            Else
                angle = 180
            End If
        End If

        Return angle
    End Function
End Class
