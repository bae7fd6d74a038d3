''' <summary>
''' A zone outline in map grid units (metres), as built from a rotated grid, a shape file or an
''' earlier zone map. Points are kept in the order they are added.
''' </summary>
Public Class ZonePolygon
    Public points As New List(Of DoublePoint)
    ''' <summary>
    ''' The grid cell this zone was cut from; pieces cut from one cell share it.
    ''' </summary>
    Public GridRef As Point
    Public HasSamplePoint As Boolean
    ''' <summary>
    ''' Area in hectares, set by CalcSize.
    ''' </summary>
    Public Size As Double

    Public Sub AddPoint(ByVal x As Double, ByVal y As Double)
        points.Add(New DoublePoint(x, y))
    End Sub

    ''' <summary>
    ''' Shoelace area over the outline, closed back to the first point whether or not the last
    ''' point repeats it. Grid units are metres, so dividing by 10000 gives hectares.
    ''' </summary>
    Public Function CalcSize() As Double
        Dim area As Double = 0
        For i As Integer = 0 To points.Count - 1
            Dim p1 As DoublePoint = points(i)
            Dim p2 As DoublePoint = points((i + 1) Mod points.Count)
            area += p1.X * p2.Y - p2.X * p1.Y
        Next
        Size = Math.Abs(area) / 2 / 10000
        Return Size
    End Function

    ''' <summary>
    ''' Even-odd ray test against the outline. A point exactly on a vertex row counts once.
    ''' </summary>
    Public Function InPoly(ByVal x As Double, ByVal y As Double) As Boolean
        Dim inside As Boolean = False
        Dim count As Integer = points.Count
        If count < 3 Then Return False
        Dim j As Integer = count - 1
        For i As Integer = 0 To count - 1
            Dim pi As DoublePoint = points(i)
            Dim pj As DoublePoint = points(j)
            If (pi.Y > y) <> (pj.Y > y) Then
                Dim crossX As Double = (pj.X - pi.X) * (y - pi.Y) / (pj.Y - pi.Y) + pi.X
                If x < crossX Then
                    inside = Not inside
                End If
            End If
            j = i
        Next
        Return inside
    End Function

    ''' <summary>
    ''' Area centroid of the outline, returned as a GPS position: X is the longitude and Y the
    ''' latitude. A degenerate outline (no area) falls back to the mean of its points.
    ''' </summary>
    Public Function FindCenterOfPolygon() As DoublePoint
        Dim cx As Double = 0
        Dim cy As Double = 0
        Dim area As Double = 0
        If points.Count = 0 Then Return New DoublePoint()
        ' Work relative to the first point so large UTM values keep their precision.
        Dim ox As Double = points(0).X
        Dim oy As Double = points(0).Y
        For i As Integer = 0 To points.Count - 1
            Dim p1 As DoublePoint = points(i)
            Dim p2 As DoublePoint = points((i + 1) Mod points.Count)
            Dim x1 As Double = p1.X - ox, y1 As Double = p1.Y - oy
            Dim x2 As Double = p2.X - ox, y2 As Double = p2.Y - oy
            Dim cross As Double = x1 * y2 - x2 * y1
            area += cross
            cx += (x1 + x2) * cross
            cy += (y1 + y2) * cross
        Next
        Dim gridx As Double
        Dim gridy As Double
        If Math.Abs(area) < 0.000000001 Then
            gridx = points.Average(Function(p) p.X)
            gridy = points.Average(Function(p) p.Y)
        Else
            gridx = cx / (3 * area) + ox
            gridy = cy / (3 * area) + oy
        End If
        Dim lon As Double
        Dim lat As Double
        GPSHelper.ConvertMapToGPS(gridx, gridy, lon, lat)
        Return New DoublePoint(lon, lat)
    End Function
End Class
