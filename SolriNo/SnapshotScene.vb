Imports System.Drawing.Drawing2D
Imports Alriria.Libraries.PWXML.Win32

''' <summary>
''' Collects the shapes of one or more PWXML files in GPS positions and renders them in Web
''' Mercator, fitted to the image. Used by Snapshot.
''' </summary>
Friend Class SnapshotScene
    ''' <summary>
    ''' Filled keeps the polygon fills, Outline has AddShape clear them, and Points makes a boundary
    ''' file's points into separate dots rather than one outline.
    ''' </summary>
    Friend Enum LayerStyle
        Filled
        Outline
        Points
    End Enum

    Private Class Shape
        Public Points As New List(Of PointF) ' X longitude, Y latitude
        Public Fill As Color = Color.Empty
        Public Stroke As Color = Color.Empty
        ''' <summary>
        ''' Dot shapes use only Points(0) and their Fill colour, and Render leaves them out of the
        ''' fill and outline passes.
        ''' </summary>
        Public IsDot As Boolean
        Public Label As String
    End Class

    Private ReadOnly shapes As New List(Of Shape)
    Private ReadOnly width As Integer
    Private ReadOnly height As Integer
    Public Background As Color = Color.Transparent
    ''' <summary>
    ''' The bounds start inverted so the first Include sets them; while MinLon &gt; MaxLon no point
    ''' has been added, and Render returns only the background.
    ''' </summary>
    Public MinLon As Double = Double.MaxValue
    Public MinLat As Double = Double.MaxValue
    Public MaxLon As Double = Double.MinValue
    Public MaxLat As Double = Double.MinValue

    Public Sub New(ByVal width As Integer, ByVal height As Integer)
        ' Sizes are raised to at least 1 because Bitmap rejects a zero or negative width or
        ' height.
        Me.width = Math.Max(1, width)
        Me.height = Math.Max(1, height)
    End Sub

    ''' <summary>
    ''' Adds every shape of the file. Returns False when the file does not load.
    ''' </summary>
    Public Function AddFile(ByVal filename As String, ByVal style As LayerStyle, Optional ByVal pointColour As Color = Nothing) As Boolean
        ' These early returns leave the shapes and bounds as they were.
        If String.IsNullOrEmpty(filename) OrElse Not IO.File.Exists(filename) Then Return False
        Dim pwxml As New PWXML
        If Not pwxml.LoadXMLFile(filename) Then Return False
        pwxml.ReadWholeJob()
        ' A Color passed as Nothing is Color.Empty, so the default dot colour becomes black here.
        If pointColour.IsEmpty Then pointColour = Color.Black

        ' The legend is only consulted for the VRT polygons below, to recolour them by rate.
        Dim legend As New SnapshotLegend(filename)

        For pp As Integer = 0 To CInt(pwxml.PWXMLContourMap.PolygonCount) - 1
            Dim polygon = pwxml.PWXMLContourMap.Polygons(pp)
            ' A blank polygon colour parses to Color.Empty, which Render's fill pass skips, so
            ' such a polygon shows only its black outline.
            Dim shape As New Shape With {.Fill = ParseColour(polygon.Colour), .Stroke = Color.Black}
            For v As Integer = 0 To CInt(polygon.PointCount) - 1
                shape.Points.Add(New PointF(CSng(polygon.Points(v).Longitude), CSng(polygon.Points(v).Latitude)))
            Next
            AddShape(shape, style)
        Next

        For t As Integer = 0 To CInt(pwxml.PWXMLPolyVRTPolygonsCount) - 1
            Dim polygon = pwxml.PWXMLPolyVRTPolygons(t)
            Dim fill As Color = ParseColour(polygon.Colour)
            ' Only the first rate decides the colour; with no legend entry for it, the polygon's
            ' own colour stays.
            If polygon.Rates IsNot Nothing AndAlso polygon.Rates.Length > 0 AndAlso legend.FindValue(polygon.Rates(0)) Then
                fill = ParseColour(legend.GetColourForValue(polygon.Rates(0)))
            End If
            Dim shape As New Shape With {.Fill = fill, .Stroke = Color.Black}
            For v As Integer = 0 To CInt(polygon.PointsCount) - 1
                shape.Points.Add(New PointF(CSng(polygon.Points(v).Longitude), CSng(polygon.Points(v).Latitude)))
            Next
            AddShape(shape, style)
        Next

        ' Polylines bypass AddShape, so the layer style never applies to them; with Fill left
        ' empty they are only stroked.
        For z As Integer = 0 To CInt(pwxml.PWXMLPolyLineCount) - 1
            Dim zone = pwxml.PWXMLPolyLine(z)
            Dim shape As New Shape With {.Stroke = Color.Black}
            For v As Integer = 0 To CInt(zone.NumPoints) - 1
                ' A point with a longitude or latitude of exactly 0 is dropped from the line.
                If zone.Points(v).Longitude <> 0 AndAlso zone.Points(v).Latitude <> 0 Then
                    shape.Points.Add(New PointF(CSng(zone.Points(v).Longitude), CSng(zone.Points(v).Latitude)))
                End If
            Next
            shapes.Add(shape)
            Include(shape)
        Next

        ' OptypeId 0 treats the points as one boundary outline, unless the caller asked for
        ' Points. With fewer than two kept points, Render does not draw it.
        If pwxml.PWXMLHeader.OptypeId = 0 AndAlso style <> LayerStyle.Points Then
            ' A boundary: its points form the outline.
            Dim shape As New Shape With {.Stroke = Color.Black}
            For i As Integer = 0 To CInt(pwxml.PWXMLPointCount) - 1
                If pwxml.PWXMLPoints(i).Longitude <> 0 AndAlso pwxml.PWXMLPoints(i).Latitude <> 0 Then
                    shape.Points.Add(New PointF(CSng(pwxml.PWXMLPoints(i).Longitude), CSng(pwxml.PWXMLPoints(i).Latitude)))
                End If
            Next
            shapes.Add(shape)
            Include(shape)
        Else
            For i As Integer = 0 To CInt(pwxml.PWXMLPointCount) - 1
                If pwxml.PWXMLPoints(i).Longitude <> 0 AndAlso pwxml.PWXMLPoints(i).Latitude <> 0 Then
                    AddLabelledPoint(pwxml.PWXMLPoints(i).Longitude, pwxml.PWXMLPoints(i).Latitude, Nothing, pointColour)
                End If
            Next
        End If

        ' Each point value becomes an unlabelled dot; unlike the points above, these are not
        ' filtered for zero coordinates.
        If pwxml.PWXMLPointValues IsNot Nothing Then
            For t As Integer = 0 To CInt(pwxml.PWXMLPointValues.PointValuesCount) - 1
                Dim point = pwxml.PWXMLPointValues.PointValues(t).Point
                AddLabelledPoint(point.Longitude, point.Latitude, Nothing, pointColour)
            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' Callers can use this to add their own markers. The label, when given, is drawn just right of
    ''' the dot, and the point widens the fitted bounds like any shape.
    ''' </summary>
    Public Sub AddLabelledPoint(ByVal longitude As Double, ByVal latitude As Double, ByVal label As String, ByVal colour As Color)
        Dim shape As New Shape With {.IsDot = True, .Fill = colour, .Label = label}
        shape.Points.Add(New PointF(CSng(longitude), CSng(latitude)))
        shapes.Add(shape)
        Include(shape)
    End Sub

    Private Sub AddShape(ByVal shape As Shape, ByVal style As LayerStyle)
        ' Clearing the fill leaves the shape to the outline pass only.
        If style = LayerStyle.Outline Then shape.Fill = Color.Empty
        shapes.Add(shape)
        Include(shape)
    End Sub

    ''' <summary>
    ''' A shape with no points leaves the bounds unchanged.
    ''' </summary>
    Private Sub Include(ByVal shape As Shape)
        For Each p In shape.Points
            MinLon = Math.Min(MinLon, p.X) : MaxLon = Math.Max(MaxLon, p.X)
            MinLat = Math.Min(MinLat, p.Y) : MaxLat = Math.Max(MaxLat, p.Y)
        Next
    End Sub

    ''' <summary>
    ''' "RRGGBB" (shorter strings are left-padded with zeros, as the map does) or "AARRGGBB".
    ''' </summary>
    Private Shared Function ParseColour(ByVal hex As String) As Color
        ' For example, "#F0A" becomes "F0A" and is padded to "000F0A". Null or empty input gives
        ' Color.Empty, which Render treats as no fill.
        If String.IsNullOrEmpty(hex) Then Return Color.Empty
        Dim text As String = hex.Trim().TrimStart("#"c)
        If text.Length < 6 Then text = text.PadLeft(6, "0"c)
        Return ColourHelper.HexStringToARGB(text)
    End Function

    Private Shared Function MercatorY(ByVal latitude As Double) As Double
        ' Latitude is clamped to about ±85.05°, the Web Mercator limit, because the logarithm
        ' grows without bound towards the poles. For example, latitude 0 gives ln(tan(π/4)) = 0.
        Dim lat As Double = Math.Max(-85.05112878, Math.Min(85.05112878, latitude)) * Math.PI / 180
        Return Math.Log(Math.Tan(Math.PI / 4 + lat / 2))
    End Function

    Public Function Render() As Bitmap
        Dim image As New Bitmap(width, height, Imaging.PixelFormat.Format32bppArgb)
        Using g As Graphics = Graphics.FromImage(image)
            g.Clear(Background)
            If MinLon > MaxLon Then Return image

            ' Longitude is taken in radians so that x shares the units of MercatorY, and one scale
            ' keeps the map's shape.
            Dim x0 As Double = MinLon * Math.PI / 180, x1 As Double = MaxLon * Math.PI / 180
            Dim y0 As Double = MercatorY(MinLat), y1 As Double = MercatorY(MaxLat)
            ' The span floors stop a single point, or a purely north–south or east–west extent,
            ' from dividing by zero; such content ends up centred.
            Dim spanX As Double = Math.Max(x1 - x0, 0.000000001)
            Dim spanY As Double = Math.Max(y1 - y0, 0.000000001)
            Dim usableW As Double = width * (1 - 2 * MarginFraction())
            Dim usableH As Double = height * (1 - 2 * MarginFraction())
            ' The smaller scale makes both axes fit, and the offsets centre the leftover space.
            ' For example, 400×300 pixels with spans 0.02 and 0.01 give usable 360 and 270, so
            ' scale = min(18000, 27000) = 18000, offsetX = 20 and offsetY = 60.
            Dim scale As Double = Math.Min(usableW / spanX, usableH / spanY)
            Dim offsetX As Double = (width - spanX * scale) / 2
            Dim offsetY As Double = (height - spanY * scale) / 2
            ' Y is flipped because pixel rows grow downward. MaxLat maps to offsetY at the top of
            ' the content, and MinLat maps to height − offsetY.
            Dim toPixel As Func(Of PointF, PointF) = Function(p) New PointF(CSng(offsetX + (p.X * Math.PI / 180 - x0) * scale),
                                                                          CSng(height - offsetY - (MercatorY(p.Y) - y0) * scale))

            ' Filled areas first, then outlines, then dots and labels on top.
            For Each shape In shapes.Where(Function(s) Not s.IsDot AndAlso Not s.Fill.IsEmpty AndAlso s.Points.Count >= 3)
                ' Only shapes with at least three points are filled.
                Using brush As New SolidBrush(shape.Fill)
                    g.FillPolygon(brush, shape.Points.Select(toPixel).ToArray())
                End Using
            Next
            ' DrawPolygon joins the last point back to the first, so two points draw a single
            ' segment.
            For Each shape In shapes.Where(Function(s) Not s.IsDot AndAlso Not s.Stroke.IsEmpty AndAlso s.Points.Count >= 2)
                Using pen As New Pen(shape.Stroke, 1)
                    g.DrawPolygon(pen, shape.Points.Select(toPixel).ToArray())
                End Using
            Next
            ' One font serves every label and is disposed after the dot pass.
            Using font As New Font("Arial", 9)
                For Each shape In shapes.Where(Function(s) s.IsDot)
                    Dim p As PointF = toPixel(shape.Points(0))
                    Using brush As New SolidBrush(shape.Fill)
                        ' The 6×6 circle is centred on the point, and the label starts 4 pixels to
                        ' its right.
                        g.FillEllipse(brush, p.X - 3, p.Y - 3, 6, 6)
                    End Using
                    If Not String.IsNullOrEmpty(shape.Label) Then
                        g.DrawString(shape.Label, font, Brushes.Black, p.X + 4, p.Y - 6)
                    End If
                Next
            End Using
        End Using
        Return image
    End Function

    ''' <summary>
    ''' A margin of 5% is kept on each side, leaving 90% of each dimension for the content.
    ''' </summary>
    Private Shared Function MarginFraction() As Double
        Return 0.05
    End Function
End Class
