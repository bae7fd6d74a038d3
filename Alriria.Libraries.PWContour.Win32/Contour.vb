''' <summary>
''' Turns the interpolated grid (GridData.GlardV, row-major: column + row * GlnColumnCount, at
''' GldColumnCoord/GldRowCoord in map coordinates) into a contour map: each cell inside the
''' boundary takes the colour band of its value from GStat.Range/GStat.Colours (a value below
''' Range(i), and not below Range(i - 1), takes Colours(i); values above the last limit take the
''' last colour), neighbouring cells of one band are merged into rectangles, and DrawContours writes
''' them as contour map polygons with their mean value.
''' </summary>
Module Contour

    Private Structure ContourCell
        Dim Col0 As Integer
        Dim Col1 As Integer
        Dim Row0 As Integer
        Dim Row1 As Integer
        Dim Band As Integer
        Dim Sum As Double
        Dim Count As Integer
    End Structure

    Private SizeFilterHa As Double
    Private Cells As New List(Of ContourCell)

    ''' <summary>
    ''' Starts a contour run. Polygons smaller than sizeFilter hectares are left out.
    ''' </summary>
    Public Sub InitContour(ByVal sizeFilter As Double)
        SizeFilterHa = sizeFilter
        Cells.Clear()
    End Sub

    Public Function BandOf(ByVal value As Double) As Integer
        If GStat.Range Is Nothing OrElse GStat.Range.Length = 0 Then Return 0
        Dim last As Integer = Math.Min(GStat.Range.Length - 1, If(GStat.Colours Is Nothing, 0, GStat.Colours.Length - 1))
        For i As Integer = 1 To last
            If value < GStat.Range(i) Then Return i
        Next
        Return last
    End Function

    ''' <summary>
    ''' Builds the band rectangles: runs of one band along each row, then identical runs in the
    ''' rows above joined to them.
    ''' </summary>
    Public Sub CreateContours()
        Cells.Clear()
        Dim open As New List(Of ContourCell)
        For r As Integer = 0 To GridData.GlnRowCount - 1
            Dim rowRuns As New List(Of ContourCell)
            Dim c As Integer = 0
            While c < GridData.GlnColumnCount
                Dim idx As Integer = c + r * GridData.GlnColumnCount
                If Not CellUsed(c, r) Then
                    c += 1
                    Continue While
                End If
                Dim run As New ContourCell With {.Col0 = c, .Col1 = c, .Row0 = r, .Row1 = r, .Band = BandOf(GridData.GlardV(idx)), .Sum = GridData.GlardV(idx), .Count = 1}
                c += 1
                While c < GridData.GlnColumnCount AndAlso CellUsed(c, r) AndAlso BandOf(GridData.GlardV(c + r * GridData.GlnColumnCount)) = run.Band
                    run.Col1 = c
                    run.Sum += GridData.GlardV(c + r * GridData.GlnColumnCount)
                    run.Count += 1
                    c += 1
                End While
                rowRuns.Add(run)
            End While

            Dim stillOpen As New List(Of ContourCell)
            For Each run As ContourCell In rowRuns
                Dim joined As Boolean = False
                For k As Integer = 0 To open.Count - 1
                    Dim o As ContourCell = open(k)
                    If o.Col0 = run.Col0 AndAlso o.Col1 = run.Col1 AndAlso o.Band = run.Band AndAlso o.Row1 = r - 1 Then
                        o.Row1 = r
                        o.Sum += run.Sum
                        o.Count += run.Count
                        open.RemoveAt(k)
                        stillOpen.Add(o)
                        joined = True
                        Exit For
                    End If
                Next
                If Not joined Then stillOpen.Add(run)
            Next
            Cells.AddRange(open)
            open = stillOpen
        Next
        Cells.AddRange(open)
    End Sub

    Private Function CellUsed(ByVal c As Integer, ByVal r As Integer) As Boolean
        If GridData.GlarnT(c + r * GridData.GlnColumnCount) = 0 Then Return False
        Return BoundaryStuff.InBoundary(GridData.GldColumnCoord(c), GridData.GldRowCoord(r))
    End Function

    ''' <summary>
    ''' Writes the contour map job to outputFile (nothing when it is empty) with the job details
    ''' GStat read from the data file. The band limits already hold the central percentage split,
    ''' so centralPercentage and the shallow three-colour flag add nothing further here.
    ''' </summary>
    Public Sub DrawContours(ByVal outputFile As String, ByVal centralPercentage As Single, ByVal shallowThreeColours As Boolean)
        If String.IsNullOrEmpty(outputFile) Then Exit Sub

        Dim map As New Alriria.Libraries.PWXML.Win32.PWXML
        With map.PWXMLHeader
            .CustomerId = If(GStat.CustomerId, "")
            .CustomerName = If(GStat.CustomerName, "")
            .FarmId = If(GStat.FarmId, "")
            .FarmName = If(GStat.FarmName, "")
            .FieldId = If(GStat.FieldId, "")
            .FieldName = If(GStat.FieldName, "")
            .OperatorName = If(GStat.OperatorName, "")
            .Crop = If(GStat.Crop, "")
            .OptypeId = 9
            .OpTypeName = "Contour-" & GStat.ColumnName
            .OpSubtypename = If(GStat.ColumnName, "")
            .StartOfJob = map.ConvertNowToISODateandTime()
            .EndOfJob = If(String.IsNullOrEmpty(GStat.EndDate), .StartOfJob, GStat.EndDate)
        End With
        map.AddContourMapColumn(If(GStat.ColumnName, ""))

        Dim stepX As Double = If(GridData.GlnColumnCount > 1, GridData.GldColumnCoord(1) - GridData.GldColumnCoord(0), 1)
        Dim stepY As Double = If(GridData.GlnRowCount > 1, GridData.GldRowCoord(1) - GridData.GldRowCoord(0), 1)

        For Each cell As ContourCell In Cells
            Dim x0 As Double = GridData.GldColumnCoord(cell.Col0) - stepX / 2
            Dim x1 As Double = GridData.GldColumnCoord(cell.Col1) + stepX / 2
            Dim y0 As Double = GridData.GldRowCoord(cell.Row0) - stepY / 2
            Dim y1 As Double = GridData.GldRowCoord(cell.Row1) + stepY / 2
            If Math.Abs((x1 - x0) * (y1 - y0)) / 10000 < SizeFilterHa Then Continue For

            Dim polygon As Long = map.AddContourMapPolygon()
            Dim xs() As Double = {x0, x1, x1, x0}
            Dim ys() As Double = {y0, y0, y1, y1}
            Dim pts(3) As Alriria.Libraries.PWXML.Win32.PWXMLSimplePointType
            For k As Integer = 0 To 3
                GPSUtils.ConvertMapToGPS(xs(k), ys(k), pts(k).Longitude, pts(k).Latitude)
            Next
            map.PWXMLContourMap.Polygons(CInt(polygon)).Points = pts
            map.PWXMLContourMap.Polygons(CInt(polygon)).PointCount = 4
            map.PWXMLContourMap.Polygons(CInt(polygon)).Values(0) = cell.Sum / cell.Count
            Dim colour As Long = If(GStat.Colours IsNot Nothing AndAlso cell.Band < GStat.Colours.Length, GStat.Colours(cell.Band), &H808080)
            map.PWXMLContourMap.Polygons(CInt(polygon)).Colour = (colour And &HFFFFFF).ToString("X6")
        Next

        map.WriteXMLDataToDisk(outputFile, "PWContour", True, "WT3")
    End Sub

    Public Sub CloseContour()
        Cells.Clear()
    End Sub

End Module
