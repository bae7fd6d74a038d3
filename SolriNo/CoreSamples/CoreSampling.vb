Namespace Global.Alriria.Libraries.CoreSamples
    ''' <summary>
    ''' Lays out the soil cores for one zone sample along a W walk across the zone.
    ''' </summary>
    Public Class CoreSampling

        ''' <summary>
        ''' zonePoints is the zone outline in grid metres. The W is laid along heading (compass
        ''' degrees, as the rotated grid uses) over the zone's extent in that direction, inset by a
        ''' tenth at each side, and cores are spaced evenly along it. Only cores inside the zone are
        ''' kept; the spacing is tightened until at least minimumCores lie inside (or the zone
        ''' proves too thin). Returns an empty list for an outline of fewer than three points.
        ''' </summary>
        Public Shared Function createZoneCoreSamples(ByVal zonePoints As List(Of GeoPoint), ByVal minimumCores As Short, ByVal heading As Double) As List(Of GeoPoint)
            Dim result As New List(Of GeoPoint)
            If zonePoints Is Nothing OrElse zonePoints.Count < 3 OrElse minimumCores < 1 Then
                Return result
            End If

            Dim radians As Double = heading * Math.PI / 180.0
            Dim ux As Double = Math.Sin(radians), uy As Double = Math.Cos(radians)
            Dim vx As Double = Math.Cos(radians), vy As Double = -Math.Sin(radians)

            Dim aMin As Double = Double.MaxValue, aMax As Double = Double.MinValue
            Dim cMin As Double = Double.MaxValue, cMax As Double = Double.MinValue
            For Each p In zonePoints
                Dim a As Double = p.X * ux + p.Y * uy
                Dim c As Double = p.X * vx + p.Y * vy
                aMin = Math.Min(aMin, a) : aMax = Math.Max(aMax, a)
                cMin = Math.Min(cMin, c) : cMax = Math.Max(cMax, c)
            Next
            Dim insetA As Double = (aMax - aMin) * 0.1
            Dim insetC As Double = (cMax - cMin) * 0.1
            Dim a0 As Double = aMin + insetA, a1 As Double = aMax - insetA
            Dim cLow As Double = cMin + insetC, cHigh As Double = cMax - insetC

            ' The five corners of the W in (along, across) coordinates.
            Dim corners As New List(Of Double())
            For k As Integer = 0 To 4
                corners.Add(New Double() {a0 + k * (a1 - a0) / 4, If(k Mod 2 = 0, cHigh, cLow)})
            Next
            Dim legLengths As New List(Of Double)
            Dim totalLength As Double = 0
            For k As Integer = 0 To 3
                Dim length As Double = Math.Sqrt((corners(k + 1)(0) - corners(k)(0)) ^ 2 + (corners(k + 1)(1) - corners(k)(1)) ^ 2)
                legLengths.Add(length)
                totalLength += length
            Next
            If totalLength <= 0 Then Return result

            Dim steps As Integer = minimumCores
            For attempt As Integer = 1 To 6
                result.Clear()
                For s As Integer = 0 To steps - 1
                    Dim distance As Double = If(steps = 1, totalLength / 2, totalLength * s / (steps - 1))
                    Dim leg As Integer = 0
                    While leg < 3 AndAlso distance > legLengths(leg)
                        distance -= legLengths(leg)
                        leg += 1
                    End While
                    Dim t As Double = If(legLengths(leg) = 0, 0, Math.Min(1.0, distance / legLengths(leg)))
                    Dim a As Double = corners(leg)(0) + t * (corners(leg + 1)(0) - corners(leg)(0))
                    Dim c As Double = corners(leg)(1) + t * (corners(leg + 1)(1) - corners(leg)(1))
                    Dim x As Double = a * ux + c * vx
                    Dim y As Double = a * uy + c * vy
                    If InZone(zonePoints, x, y) Then
                        result.Add(New GeoPoint(x, y))
                    End If
                Next
                If result.Count >= minimumCores Then Exit For
                steps = CInt(Math.Ceiling(steps * 1.5)) + 1
            Next
            Return result
        End Function

        Private Shared Function InZone(ByVal zonePoints As List(Of GeoPoint), ByVal x As Double, ByVal y As Double) As Boolean
            Dim inside As Boolean = False
            Dim j As Integer = zonePoints.Count - 1
            For i As Integer = 0 To zonePoints.Count - 1
                If (zonePoints(i).Y > y) <> (zonePoints(j).Y > y) Then
                    Dim crossX As Double = (zonePoints(j).X - zonePoints(i).X) * (y - zonePoints(i).Y) / (zonePoints(j).Y - zonePoints(i).Y) + zonePoints(i).X
                    If x < crossX Then inside = Not inside
                End If
                j = i
            Next
            Return inside
        End Function
    End Class
End Namespace
