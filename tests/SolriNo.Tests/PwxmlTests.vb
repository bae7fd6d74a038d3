Imports System.IO
Imports Alriria.Libraries.PWXML.Win32

''' <summary>
''' Covers writing a job file and reading it back through PWXML and through the serializer classes,
''' rejection of missing and broken files, polygon area and containment, zone conversions, and the
''' definitions file reader.
''' </summary>
Public Class PwxmlTests

    Private Shared Function TempFile(ByVal name As String) As String
        ' Each call makes its own GUID-named folder, so tests cannot clash over a file; only the
        ' path is returned and no file is created.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "pwxml_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Return Path.Combine(dir, name)
    End Function

    ' A square of about 100 m by 100 m near 52N 1W.
    Private Shared Sub AddSquare(ByVal pw As PWXML)
        Dim dLat As Double = 100 / 111250.0
        Dim dLon As Double = 100 / (111320.0 * Math.Cos(52 * Math.PI / 180))
        ' The corners are added SW, SE, NE, NW, so points 0 and 1 share a latitude and points 0
        ' and 2 differ in both coordinates.
        pw.AddPointToJob(-1.0, 52.0)
        pw.AddPointToJob(-1.0 + dLon, 52.0)
        pw.AddPointToJob(-1.0 + dLon, 52.0 + dLat)
        pw.AddPointToJob(-1.0, 52.0 + dLat)
    End Sub

    <Fact>
    Public Sub JobXmlWrittenAndReadBack()
        Dim pw As New PWXML
        pw.PWXMLHeader.CustomerName = "Cust"
        pw.PWXMLHeader.FarmName = "Home Farm"
        pw.PWXMLHeader.FieldId = "F-1"
        ' POINTVALUES comes back as OptypeId 8 after the reload, and the serializer classes show
        ' it as the string "8".
        pw.PWXMLHeader.OptypeId = PWXMLOperationType.POINTVALUES
        pw.PWXMLHeader.OpTypeName = "PointValues"
        ' The start time is stored as an ISO string and compared as a DateTime after the round
        ' trip, so the conversion has to keep the seconds.
        pw.PWXMLHeader.StartOfJob = pw.ConvertDateToISODateandTime(New DateTime(2024, 3, 5, 14, 7, 9))
        ' The returned index is used to hang the core sample on this point.
        Dim p As Long = pw.AddPointToJob(-1.5, 52.25, 0, 0, 0, 0, 0, 0, "S1")
        pw.AddCoreSample(p, "c1", -1.5001, 52.2501, True)
        pw.AddPointValueColumn("pH")
        pw.AddPointValueColumn("Dry Yield")
        Dim v As Long = pw.AddPointValuePoint(-1.4, 52.3)
        ' Only column 1, "Dry Yield", gets a value; the serializer read later still finds two
        ' values on this point, one per column.
        pw.SetPointValueValue(v, 1, 7.25)
        pw.AddContourMapColumn("P")
        Dim c As Long = pw.AddContourMapPolygon()
        ' Points is assigned directly, so PointCount has to be set by hand to match the three
        ' points.
        pw.PWXMLContourMap.Polygons(CInt(c)).Points = {New PWXMLSimplePointType With {.Longitude = -1.5, .Latitude = 52.2}, New PWXMLSimplePointType With {.Longitude = -1.4, .Latitude = 52.2}, New PWXMLSimplePointType With {.Longitude = -1.4, .Latitude = 52.3}}
        pw.PWXMLContourMap.Polygons(CInt(c)).PointCount = 3
        pw.PWXMLContourMap.Polygons(CInt(c)).Values(0) = 21.5
        pw.PWXMLContourMap.Polygons(CInt(c)).Colour = "FF8000"
        ' The rate column name is written straight into slot 0, the same column as the 2.5 rate
        ' below.
        pw.PWXMLPolyVRTRateColumnNames(0) = "Lime"
        Dim r As Integer = pw.AddShapeVRTPolygon()
        pw.AddShapeVRTPoint(r, -1.5, 52.2)
        pw.AddShapeVRTPoint(r, -1.4, 52.2)
        pw.AddShapeVRTPoint(r, -1.4, 52.3)
        ' Only the first of the six rates is non-zero.
        pw.AddRateToShapeVRTPolygon(r, 2.5, 0, 0, 0, 0, 0)
        pw.SetShapeVRTPolygonColour(r, "00FF00")
        pw.AddNoteAndResultAsText("FieldSize", "4.2")
        Dim file As String = TempFile("job.xml")
        Assert.True(pw.WriteXMLDataToDisk(file, "BBCore", True, "WT3"))

        Dim back As New PWXML
        ' LoadXMLFile only parses the file; ReadWholeJob then fills the header, points and record
        ' lists that the asserts read.
        Assert.True(back.LoadXMLFile(file))
        back.ReadWholeJob()
        Assert.Equal("Cust", back.PWXMLHeader.CustomerName)
        Assert.Equal("Home Farm", back.PWXMLHeader.FarmName)
        Assert.Equal("F-1", back.PWXMLHeader.FieldId)
        Assert.Equal(8L, back.PWXMLHeader.OptypeId)
        Assert.Equal(New DateTime(2024, 3, 5, 14, 7, 9), back.ConvertISODateTimeToDateTime(back.PWXMLHeader.StartOfJob))
        Assert.Equal(1L, back.PWXMLPointCount)
        Assert.Equal("S1", back.PWXMLPoints(0).Text)
        Assert.Equal("c1", back.PWXMLPoints(0).CoreSamples(0).PointText)
        Assert.True(back.PWXMLPoints(0).CoreSamples(0).Completed)
        ' "dry yield" finds "Dry Yield", so the column search ignores case and returns the
        ' zero-based index.
        Assert.Equal(1, back.FindPointValueColumn("dry yield"))
        Assert.Equal(7.25, back.PWXMLPointValues.PointValues(0).Values(1))
        Assert.Equal(21.5, back.PWXMLContourMap.Polygons(0).Values(0))
        Assert.Equal("FF8000", back.PWXMLContourMap.Polygons(0).Colour)
        Assert.Equal("Lime", back.PWXMLPolyVRTRateColumnNames(0))
        Assert.Equal(2.5, back.PWXMLPolyVRTPolygons(0).Rates(0))
        ' The colour string "00FF00" comes back through the polygon's polyline as opaque green.
        Assert.Equal(Color.FromArgb(255, 0, 255, 0), back.PWXMLPolyVRTPolygons(0).PWXMLPolyLine.ColorRGB.GetWinColor())
        Assert.Equal("4.2", back.PWXMLNoteResults(0).ResultText)
        ' After the read MinX is -1.5 and MaxY 52.3: the core sample at -1.5001 does not lower
        ' MinX, while the point-value, contour and VRT points reach 52.3.
        Assert.Equal(-1.5, back.PWXMLHeader.MinX)
        Assert.Equal(52.3, back.PWXMLHeader.MaxY)

        ' The typed classes read the same file.
        Dim typed As AlririaJobXML
        ' The serializer classes give a second, separate reading of the same file; Using closes
        ' the stream before the asserts run.
        Using s As New FileStream(file, FileMode.Open)
            typed = CType(AlririaJobXML.CreateSerializer().Deserialize(s), AlririaJobXML)
        End Using
        Assert.Equal("Cust", typed.jobs.job(0).customer.name)
        Assert.Equal("Home Farm", typed.jobs.job(0).site.name)
        Assert.Equal("8", typed.jobs.job(0).operationType.id)
        ' records.Items mixes record types, so each one is picked out by type, and Single fails if
        ' a record type was written twice.
        Assert.Contains(typed.jobs.job(0).records.Items, Function(o) TypeOf o Is AlririaJobXMLJobsJobRecordsContourMap)
        Dim rates = typed.jobs.job(0).records.Items.OfType(Of AlririaJobXMLJobsJobRecordsVrtPolygons)().Single()
        ' In the serializer classes the names and rates come back as strings.
        Assert.Equal({"Lime", "2.5"}, {rates.vrtRateColumnNames.vrtRateColumnName(0).Value, rates.vrtPolygon(0).vrtRates(0).Value})
        Assert.Equal("FF8000", typed.jobs.job(0).records.Items.OfType(Of AlririaJobXMLJobsJobRecordsContourMap)().Single().polygon(0).colour)
        Assert.Equal(2, typed.jobs.job(0).records.Items.OfType(Of AlririaJobXMLJobsJobRecordsPointValues)().Single().pointValue(0).values.Any.Count)
    End Sub

    <Fact>
    Public Sub MissingOrBrokenFileDoesNotLoad()
        Dim pw As New PWXML
        ' The path points into a new, empty folder, so the file does not exist.
        Assert.False(pw.LoadXMLFile(TempFile("none.xml")))
        Dim broken As String = TempFile("broken.xml")
        ' Truncated XML makes LoadXMLFile return False instead of throwing.
        File.WriteAllText(broken, "<alririaJobXML><jobs>")
        Assert.False(pw.LoadXMLFile(broken))
    End Sub

    <Fact>
    Public Sub AreaAndPointInPolygon()
        Dim pw As New PWXML
        AddSquare(pw)
        ' 100 by 100 m is 10000 m², so the area comes back in hectares, about 1.
        Assert.InRange(pw.CalcAreaOfPolygon(), 0.99, 1.01)
        ' The distance adds only the three sides between the four points and does not close back
        ' to the start, so 300 m.
        Assert.InRange(pw.CalcDistanceOfPolyline(), 298, 302)
        ' The midpoint of the square, from the west and east edges and the south and north edges.
        Dim midLon As Double = (pw.PWXMLPoints(0).Longitude + pw.PWXMLPoints(1).Longitude) / 2
        Dim midLat As Double = (pw.PWXMLPoints(0).Latitude + pw.PWXMLPoints(2).Latitude) / 2
        Assert.True(pw.InBoundaryByLatLng(midLon, midLat))
        ' 52.1 is about 11 km north of the square and -1.1 well to its west, so both are outside.
        Assert.False(pw.InBoundaryByLatLng(midLon, 52.1))
        Assert.False(pw.InBoundaryByLatLng(-1.1, midLat))

        For i As Integer = 0 To 3
            ' GridX and GridY are set by hand to a 100-unit square in the same corner order, since
            ' InPoly tests grid coordinates and not latitude and longitude.
            pw.PWXMLPoints(i).GridX = If(i = 1 Or i = 2, 100, 0)
            pw.PWXMLPoints(i).GridY = If(i >= 2, 100, 0)
        Next
        Assert.True(pw.InPoly(50, 50))
        ' x = 150 lies past the east edge at 100.
        Assert.False(pw.InPoly(150, 50))
    End Sub

    <Fact>
    Public Sub ZonesFindTheirPointsAndBecomeSamplePoints()
        Dim pw As New PWXML
        ' An L-shaped zone whose centroid lies outside it, and a small square zone.
        Dim l As Long = pw.AddNewZonePolygon()
        For Each xy As Double() In {New Double() {0, 0}, New Double() {10, 0}, New Double() {10, 1}, New Double() {1, 1}, New Double() {1, 10}, New Double() {0, 10}}
            pw.AddPointToZonePolygonAsLatLng(l, xy(0) / 1000, 52 + xy(1) / 1000)
        Next
        ' A 10 by 10 square from x = 20 to 30 becomes zone 1.
        Dim sq As Long = pw.AddNewZonePolygon()
        For Each xy As Double() In {New Double() {20, 0}, New Double() {30, 0}, New Double() {30, 10}, New Double() {20, 10}}
            pw.AddPointToZonePolygonAsLatLng(sq, xy(0) / 1000, 52 + xy(1) / 1000)
        Next
        ' (25, 5) falls in the square, giving 1; (0.5, 9) in the upright arm, giving 0; (5, 5) in
        ' the L's notch, giving -1 for no zone.
        Assert.Equal(1L, pw.WhichZoneAmIIn(0.025, 52.005))
        Assert.Equal(0L, pw.WhichZoneAmIIn(0.0005, 52.009))
        Assert.Equal(-1L, pw.WhichZoneAmIIn(0.005, 52.005))

        pw.AddContourMapColumn("pH")
        ' The column is added and the header converted before the zone is turned into a contour
        ' polygon.
        pw.ConvertZoneMapHeaderToThisContourMapHeader()
        ' Zone 1, the square, becomes one contour polygon with value 6.4 and a yellow colour,
        ' keeping its four corners; the operation type becomes 9.
        pw.ConvertZoneMapToContourNutrientMap(1, 6.4, "FFFF00")
        Assert.Equal(9L, pw.PWXMLHeader.OptypeId)
        Assert.Equal(1L, pw.PWXMLContourMap.PolygonCount)
        Assert.Equal(4L, pw.PWXMLContourMap.Polygons(0).PointCount)

        ' Each zone becomes one sample point, so two zones give two points, and the operation type
        ' becomes 3.
        pw.ConvertThisZoneMapToSamplePlan("PointJob")
        Assert.Equal(3L, pw.PWXMLHeader.OptypeId)
        Assert.Equal(2L, pw.PWXMLPointCount)
        ' A fresh copy of the L zone checks that zone 0's sample point lies inside the L and not
        ' at its centroid in the notch.
        Dim zones As New PWXML
        Dim l2 As Long = zones.AddNewZonePolygon()
        For Each xy As Double() In {New Double() {0, 0}, New Double() {10, 0}, New Double() {10, 1}, New Double() {1, 1}, New Double() {1, 10}, New Double() {0, 10}}
            zones.AddPointToZonePolygonAsLatLng(l2, xy(0) / 1000, 52 + xy(1) / 1000)
        Next
        Assert.Equal(0L, zones.WhichZoneAmIIn(pw.PWXMLPoints(0).Longitude, pw.PWXMLPoints(0).Latitude))
    End Sub

    <Fact>
    Public Sub DefinitionsFileSitesAndForms()
        Dim file As String = TempFile("defs.xml")
        ' One site with two areas and one form, id 2, with one item.
        IO.File.WriteAllText(file, "<defs><sites><site id=""7""><name>Home</name><customerId>K1</customerId><customerName>Cust</customerName>" &
                             "<area id=""a1""><name>Top</name></area><area id=""a2""><name>Low</name></area></site></sites>" &
                             "<forms><form id=""2""><name>Notes</name><formItem id=""1""><name>Crop</name><type>Text</type></formItem></form></forms></defs>")
        Dim defs As New PWDefsXML
        Assert.True(defs.ReadWholeFile(file))
        Assert.Equal("Home", defs.PWXMLSites(0).Name)
        Assert.Equal("K1", defs.PWXMLSites(0).CustomerId)
        Assert.Equal("a2", defs.PWXMLSites(0).Areas(1).Id)
        ' FindFormNameAsId returns the form's id attribute, 2, and not its list index, 0.
        Assert.Equal(2L, defs.FindFormNameAsId("Notes"))
        ' DeleteForm takes the list index; the form stays in the list and its items are renamed
        ' "DELETED".
        defs.DeleteForm(0)
        Assert.Equal("DELETED", defs.PWXMLForms(0).FormItems(0).Name)
    End Sub

End Class
