Imports System.IO
Imports Alriria.Libraries.PWXML.Win32
Imports Alriria.Libraries.UTMConversion
Imports Alriria.Libraries.PWContour.Win32

''' <summary>
''' Checks UTM conversion in both hemispheres, the input files the contour library writes for an
''' inverse-distance run, and saving, loading and looking up colour ranges.
''' </summary>
Public Class PwContourTests

    <Fact>
    Public Sub UtmKnownPointAndRoundTrip()
        ' CN Tower, Toronto: 43.642567 N, 79.387139 W is zone 17, 630084 E, 4833438 N.
        Dim utm As New UTMConvert
        utm.Lat = 43.642567
        utm.Lon = -79.387139
        ' CalcUTMZone sets the zone from Lat and Lon first, and LLtoUTM then projects within that
        ' zone.
        utm.CalcUTMZone()
        utm.LLtoUTM()
        Assert.Equal(17, utm.UTMZone)
        Assert.InRange(utm.UTMEasting, 630082.0, 630086.0)
        Assert.InRange(utm.UTMNorthing, 4833436.0, 4833440.0)

        ' Lat and Lon are zeroed, so the round trip can only pass if UTMtoLL rebuilds them from
        ' the easting, northing and zone that LLtoUTM left.
        utm.Lat = 0 : utm.Lon = 0
        utm.UTMtoLL()
        Assert.InRange(utm.Lat, 43.642567 - 0.000001, 43.642567 + 0.000001)
        Assert.InRange(utm.Lon, -79.387139 - 0.000001, -79.387139 + 0.000001)

        ' Southern hemisphere uses the 10,000,000 m false northing and comes back south.
        utm.ZoneNumber = 0
        utm.Lat = -33.9
        utm.Lon = 151.2
        utm.LLtoUTM()
        ' ZoneNumber was reset to 0 and is read back as 56, so here LLtoUTM picks the zone without
        ' CalcUTMZone; 151.2E lies in the 150E to 156E band.
        Assert.Equal(56, utm.ZoneNumber)
        ' A northing between 6.0 and 6.3 million only fits a southern point measured down from the
        ' false northing.
        Assert.InRange(utm.UTMNorthing, 6000000.0, 6300000.0)
        utm.UTMtoLL()
        ' Only latitude is checked after the return trip; the negative range shows the point came
        ' back south.
        Assert.InRange(utm.Lat, -33.900001, -33.899999)
    End Sub

    <Fact>
    Public Sub GStatDataAndGridFilesFromJobFiles()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "gstat_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        ' A boundary of about 400 m square and four samples inside it.
        Dim dLat As Double = 400 / 111250.0
        ' 400 m in degrees, worked out as in the map tests, so the boundary is about 400 m on each
        ' side.
        Dim dLon As Double = 400 / (111320.0 * Math.Cos(52 * Math.PI / 180))
        Dim boundary As New PWXML
        boundary.AddPointToJob(-1.0, 52.0)
        boundary.AddPointToJob(-1.0 + dLon, 52.0)
        boundary.AddPointToJob(-1.0 + dLon, 52.0 + dLat)
        boundary.AddPointToJob(-1.0, 52.0 + dLat)
        boundary.WriteXMLDataToDisk(Path.Combine(dir, "boundary.xml"), "Core", True, "WT3")

        Dim samples As New PWXML
        samples.AddPointValueColumn("pH")
        Dim values() As Double = {5.5, 6.0, 6.5, 7.0}
        For i As Integer = 0 To 3
            ' The four samples sit on the square's east-west mid-line at 20, 40, 60 and 80 % of
            ' its width, that is 80, 160, 240 and 320 m from the west edge.
            Dim p As Long = samples.AddPointValuePoint(-1.0 + dLon * (0.2 + 0.2 * i), 52.0 + dLat * 0.5)
            ' Column 0 is the single pH column added above.
            samples.SetPointValueValue(p, 0, values(i))
        Next
        samples.WriteXMLDataToDisk(Path.Combine(dir, "samples.xml"), "Core", True, "WT3")

        Dim contour As New PWContour
        contour.BoundaryFile = Path.Combine(dir, "boundary.xml")
        contour.InputFile = Path.Combine(dir, "samples.xml")
        contour.OutputFile = Path.Combine(dir, "output.xml")
        contour.DataColumn = "pH"
        contour.ColourCount = 3
        contour.ColorRangeFileName = ""
        Dim oldDir As String = Directory.GetCurrentDirectory()
        ' The run writes data.txt, samples.txt and gstat.cmd into dir; the assert after it checks
        ' that the current directory is restored afterwards.
        contour.GStatRunInverseDistance(dir)
        Assert.Equal(oldDir, Directory.GetCurrentDirectory())

        ' data.txt: x and y relative to the grid origin 100 m outside the boundary, then the value.
        Dim data() As String = File.ReadAllLines(Path.Combine(dir, "data.txt"))
        Assert.Equal(4, data.Length)
        For i As Integer = 0 To 3
            Dim f() As String = data(i).Split(" "c)
            Dim x As Double = Double.Parse(f(0), Globalization.CultureInfo.CurrentCulture)
            Dim y As Double = Double.Parse(f(1), Globalization.CultureInfo.CurrentCulture)
            ' With the 100 m margin, sample 0 at 80 m should be near x = 180 and sample 3 at 320 m
            ' near x = 420, each within 15 m.
            Assert.InRange(x, 100 + 400 * (0.2 + 0.2 * i) - 15, 100 + 400 * (0.2 + 0.2 * i) + 15)
            ' y is the 100 m margin plus half of the 400 m side, giving 300.
            Assert.InRange(y, 300 - 15, 300 + 15)
            ' Parsing with CurrentCulture means the decimal separator in the file has to match the
            ' machine's culture.
            Assert.Equal(values(i), Double.Parse(f(2), Globalization.CultureInfo.CurrentCulture))
        Next

        ' samples.txt: the grid over the padded box (about 600 m) in steps of 1.25 % of its side.
        Dim grid() As String = File.ReadAllLines(Path.Combine(dir, "samples.txt"))
        ' The first grid node is the origin, "0 0".
        Assert.Equal("0 0", grid(0))
        Dim stepSize As Double = Double.Parse(grid(1).Split(" "c)(1), Globalization.CultureInfo.CurrentCulture)
        ' 1.25 % of a side of about 600 m is 7.5 m, inside the 7 to 8 m range.
        Assert.InRange(stepSize, 7.0, 8.0)
        ' The square root of the line count assumes a square grid; 600 / 7.5 gives 80 steps, so
        ' about 81 nodes per side, inside 70 to 95.
        Dim perSide As Integer = CInt(Math.Sqrt(grid.Length))
        Assert.InRange(perSide, 70, 95)
        ' gstat.cmd must request inverse distance weighting with power 4.
        Assert.Contains("idp = 4.0", File.ReadAllText(Path.Combine(dir, "gstat.cmd")))
    End Sub

    <Fact>
    Public Sub ColourRangesSaveLoadAndLookUp()
        ' ColorRangeList is shared state; it is cleared so the range added here sits at index 0.
        ColorRanges.ColorRangeList.Clear()
        Dim range As New ColorRangeType With {.Name = "pH", .NumDecimals = 1, .NumColors = 2, .ColorRangeMethod = ColorRangeMethodType.STATIC_RANGE}
        ' The bands leave a gap between 6.4 and 6.5, and the lookups below test a value on each
        ' side of it.
        range.IndicyValues.Add(New IndicyType With {.LowerValue = 0, .UpperValue = 6.4, .RangeColor = Color.Red})
        range.IndicyValues.Add(New IndicyType With {.LowerValue = 6.5, .UpperValue = 14, .RangeColor = Color.Lime})
        ColorRanges.ColorRangeList.Add(range)
        Dim file As String = Path.Combine(Path.GetTempPath(), "colors_" & Guid.NewGuid().ToString("N") & ".txt")
        Assert.True(ColorRanges.SaveColorRangesWithFullPath(file))
        ' Clearing before the load means any range found afterwards can only have come from the
        ' file.
        ColorRanges.ColorRangeList.Clear()
        Assert.True(ColorRanges.LoadColorRanges(file))
        ' "PH" finds the "pH" range, so the search ignores case; it returns a Short index, -1 when
        ' nothing matches.
        Dim i As Short = ColorRanges.FindColorRangeByName("PH")
        Assert.Equal(0S, i)
        Assert.Equal(6.5, ColorRanges.ColorRangeList(i).IndicyValues(1).LowerValue)
        ' Colours come back as six hex digits, RRGGBB with no alpha: red for 6.0, and lime for 6.5
        ' at the second band's lower edge.
        Assert.Equal("FF0000", ColorRanges.GetColorForValue(i, 6.0))
        Assert.Equal("00FF00", ColorRanges.GetColorForValue(i, 6.5))
        Assert.Equal(-1S, ColorRanges.FindColorRangeByName("K"))
    End Sub

End Class
