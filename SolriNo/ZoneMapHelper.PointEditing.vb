Imports GMap.NET

Partial Public Class ZoneMapHelper

    ''' <summary>
    ''' Appends a vertex to a zone. Zone and point lists are 1-based, so the new point lands at
    ''' the new PolyPointCount.
    ''' </summary>
    Public Shared Sub AddPointToPolygon(ByVal polygonnumber As Long, ByVal gridx As Double, ByVal gridy As Double, ByVal gpsx As Double, ByVal gpsy As Double)
        Polygons(polygonnumber).PolyPointCount += 1
        ReDim Preserve Polygons(polygonnumber).PolyPoints(CInt(Polygons(polygonnumber).PolyPointCount))
        With Polygons(polygonnumber)
            .PolyPoints(CInt(.PolyPointCount)).gridx = gridx
            .PolyPoints(CInt(.PolyPointCount)).gridy = gridy
            .PolyPoints(CInt(.PolyPointCount)).gpsx = gpsx
            .PolyPoints(CInt(.PolyPointCount)).gpsy = gpsy
        End With
    End Sub

    ''' <summary>
    ''' Inserts a vertex after point afterpoint, so it takes index afterpoint + 1 and every later
    ''' point moves up one place.
    ''' </summary>
    Public Shared Sub InsertPointIntoPolygon(ByVal gridx As Double, ByVal gridy As Double, ByVal gpsx As Double, ByVal gpsy As Double, ByVal polygonnumber As Long, ByVal afterpoint As Long)
        Dim newPoint As New ZoneMapPoint With {.gridx = gridx, .gridy = gridy, .gpsx = gpsx, .gpsy = gpsy}
        Dim count As Long = Polygons(polygonnumber).PolyPointCount
        If afterpoint >= count Then
            AddPointToPolygon(polygonnumber, gridx, gridy, gpsx, gpsy)
            Return
        End If
        If afterpoint < 0 Then afterpoint = 0
        Polygons(polygonnumber).PolyPointCount = count + 1
        ReDim Preserve Polygons(polygonnumber).PolyPoints(CInt(count + 1))
        For i As Long = count + 1 To afterpoint + 2 Step -1
            Polygons(polygonnumber).PolyPoints(CInt(i)) = Polygons(polygonnumber).PolyPoints(CInt(i - 1))
        Next
        Polygons(polygonnumber).PolyPoints(CInt(afterpoint + 1)) = newPoint
    End Sub

    ''' <summary>
    ''' Inserts a vertex after point afterpoint of the zone, as InsertPointIntoPolygon does. A
    ''' neighbouring zone that shares the edge being cut (both of its ends) gets the same vertex
    ''' on that edge, in the helper and in its outline on the map's overlay, so shared borders stay
    ''' joined.
    ''' </summary>
    Public Shared Sub InsertPointIntoPolygonForSplit(ByVal gridx As Double, ByVal gridy As Double, ByVal gpsx As Double, ByVal gpsy As Double, ByVal polygonnumber As Long, ByVal afterpoint As Long, ByVal map As MapMainForm, ByVal overlayIndex As Integer, ByVal position As PointLatLng)
        Dim count As Long = Polygons(polygonnumber).PolyPointCount
        Dim hasEdge As Boolean = afterpoint >= 1 AndAlso afterpoint < count
        Dim edgeStart As ZoneMapPoint
        Dim edgeEnd As ZoneMapPoint
        If hasEdge Then
            edgeStart = Polygons(polygonnumber).PolyPoints(CInt(afterpoint))
            edgeEnd = Polygons(polygonnumber).PolyPoints(CInt(afterpoint + 1))
        End If

        InsertPointIntoPolygon(gridx, gridy, gpsx, gpsy, polygonnumber, afterpoint)
        If Not hasEdge Then Return

        For other As Long = 1 To PolygonsCount
            If other <> polygonnumber Then
                For p As Long = 1 To Polygons(other).PolyPointCount - 1
                    Dim a As ZoneMapPoint = Polygons(other).PolyPoints(CInt(p))
                    Dim b As ZoneMapPoint = Polygons(other).PolyPoints(CInt(p + 1))
                    If (SamePosition(a, edgeStart) AndAlso SamePosition(b, edgeEnd)) OrElse (SamePosition(a, edgeEnd) AndAlso SamePosition(b, edgeStart)) Then
                        InsertPointIntoPolygon(gridx, gridy, gpsx, gpsy, other, p)
                        If map IsNot Nothing AndAlso overlayIndex >= 0 AndAlso overlayIndex < map.Map.Overlays.Count Then
                            Dim overlay = map.Map.Overlays(overlayIndex)
                            If other - 1 < overlay.Polygons.Count Then
                                Dim routePoints = overlay.Polygons(CInt(other - 1)).Points
                                If p <= routePoints.Count Then
                                    routePoints.Insert(CInt(p), position)
                                End If
                            End If
                        End If
                        Exit For
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Finds the point on the current zone's outline nearest to the cursor, by dropping a
    ''' perpendicular onto each edge. Only feet that fall strictly between an edge's ends and lie
    ''' within searchRadiusInM count. Sets NearestPointX/Y (grid), NearestPointDistance and
    ''' NearestPointDownStream (the edge's first vertex); X and Y are 0 when no edge qualifies.
    ''' </summary>
    Public Shared Sub FindNearestDownstreamPointNew(ByVal mousex As Double, ByVal mousey As Double)
        NearestPointX = 0
        NearestPointY = 0
        NearestPointDownStream = 0
        NearestPointDistance = 0
        If CurrentPolygon < 1 OrElse CurrentPolygon > PolygonsCount Then Return

        Dim best As Double = Double.MaxValue
        With Polygons(CurrentPolygon)
            For i As Long = 1 To .PolyPointCount - 1
                Dim x1 As Double = .PolyPoints(CInt(i)).gridx
                Dim y1 As Double = .PolyPoints(CInt(i)).gridy
                Dim x2 As Double = .PolyPoints(CInt(i + 1)).gridx
                Dim y2 As Double = .PolyPoints(CInt(i + 1)).gridy
                Dim dx As Double = x2 - x1
                Dim dy As Double = y2 - y1
                Dim lengthSquared As Double = dx * dx + dy * dy
                If lengthSquared > 0 Then
                    Dim t As Double = ((mousex - x1) * dx + (mousey - y1) * dy) / lengthSquared
                    If t > 0 AndAlso t < 1 Then
                        Dim fx As Double = x1 + t * dx
                        Dim fy As Double = y1 + t * dy
                        Dim distance As Double = GPSHelper.CalcMapDistance(mousex, mousey, fx, fy)
                        If distance < searchRadiusInM AndAlso distance < best Then
                            best = distance
                            NearestPointX = fx
                            NearestPointY = fy
                            NearestPointDownStream = i
                            NearestPointDistance = distance
                        End If
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' True when the grid point lies inside the current zone.
    ''' </summary>
    Public Shared Function InPoly(ByVal xt As Double, ByVal yt As Double) As Boolean
        Return InPoly(xt, yt, CurrentPolygon)
    End Function

    ''' <summary>
    ''' Even-odd ray test of a grid point against zone polygonnumber (points 1 to PolyPointCount,
    ''' closed back to point 1). Zones with fewer than three points contain nothing.
    ''' </summary>
    Public Shared Function InPoly(ByVal xt As Double, ByVal yt As Double, ByVal polygonnumber As Long) As Boolean
        If polygonnumber < 1 OrElse polygonnumber > PolygonsCount Then Return False
        Dim inside As Boolean = False
        With Polygons(polygonnumber)
            Dim count As Long = .PolyPointCount
            If count < 3 Then Return False
            Dim j As Long = count
            For i As Long = 1 To count
                Dim pi As ZoneMapPoint = .PolyPoints(CInt(i))
                Dim pj As ZoneMapPoint = .PolyPoints(CInt(j))
                If (pi.gridy > yt) <> (pj.gridy > yt) Then
                    Dim crossX As Double = (pj.gridx - pi.gridx) * (yt - pi.gridy) / (pj.gridy - pi.gridy) + pi.gridx
                    If xt < crossX Then
                        inside = Not inside
                    End If
                End If
                j = i
            Next
        End With
        Return inside
    End Function

    ''' <summary>
    ''' Moves vertex pointnumber (1-based) of a zone to a new GPS position. Every vertex that sat
    ''' on the same spot (6 decimal places) moves with it: the closing duplicate in the same zone
    ''' and shared vertices of neighbouring zones. The zone's markers and outline, and the
    ''' neighbours' outlines, follow on the map.
    ''' </summary>
    Public Shared Sub MovePoint(ByVal map As MapMainForm, ByVal polygonnumber As Long, ByVal pointnumber As Long, ByVal gpsx As Double, ByVal gpsy As Double)
        If polygonnumber < 1 OrElse polygonnumber > PolygonsCount Then Return
        If pointnumber < 1 OrElse pointnumber > Polygons(polygonnumber).PolyPointCount Then Return

        Dim oldPoint As ZoneMapPoint = Polygons(polygonnumber).PolyPoints(CInt(pointnumber))
        Dim gridx As Double
        Dim gridy As Double
        GPSHelper.ConvertGPSToMap(gpsx, gpsy, gridx, gridy)

        For poly As Long = 1 To PolygonsCount
            For p As Long = 1 To Polygons(poly).PolyPointCount
                Dim isSelected As Boolean = (poly = polygonnumber AndAlso p = pointnumber)
                If isSelected OrElse SamePosition(Polygons(poly).PolyPoints(CInt(p)), oldPoint) Then
                    Polygons(poly).PolyPoints(CInt(p)).gridx = gridx
                    Polygons(poly).PolyPoints(CInt(p)).gridy = gridy
                    Polygons(poly).PolyPoints(CInt(p)).gpsx = gpsx
                    Polygons(poly).PolyPoints(CInt(p)).gpsy = gpsy
                    If map IsNot Nothing Then
                        If poly = polygonnumber Then
                            map.MoveMarkerForZoneMap(CInt(poly - 1), CInt(p - 1), gpsx, gpsy)
                        Else
                            map.MoveLinkedPolygonPoint(CInt(poly - 1), CInt(p - 1), gpsx, gpsy)
                        End If
                    End If
                End If
            Next
        Next
        If map IsNot Nothing Then
            map.Map.Refresh()
        End If
    End Sub

    Private Shared Function SamePosition(ByVal a As ZoneMapPoint, ByVal b As ZoneMapPoint) As Boolean
        Return Math.Round(a.gpsx, 6) = Math.Round(b.gpsx, 6) AndAlso Math.Round(a.gpsy, 6) = Math.Round(b.gpsy, 6)
    End Function

End Class
