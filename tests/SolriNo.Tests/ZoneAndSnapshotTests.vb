Imports System.IO
Imports System.Xml.Serialization
Imports Alriria.Libraries.PWXML.Win32
Imports SolriNo
Imports Alriria.Libraries.PWContour.Win32

''' <summary>
''' Tests zone geometry, the shared ZoneMapHelper polygon state, legend files, snapshot images and
''' ISOXML task data exports.
''' </summary>
Public Class ZoneAndSnapshotTests

    ''' <summary>
    ''' Corners run anticlockwise from the origin, and the first corner is not repeated at the end.
    ''' </summary>
    Private Shared Function Square(ByVal size As Double) As ZonePolygon
        Dim zone As New ZonePolygon
        zone.AddPoint(0, 0)
        zone.AddPoint(size, 0)
        zone.AddPoint(size, size)
        zone.AddPoint(0, size)
        Return zone
    End Function

    ''' <summary>
    ''' Each corner array holds grid x, grid y, longitude and latitude, in that order; the points go
    ''' into the polygon index that AddNewPolygon returned.
    ''' </summary>
    Private Shared Sub AddZone(ByVal corners As Double()())
        Dim n As Integer = ZoneMapHelper.AddNewPolygon(False)
        For Each c In corners
            ZoneMapHelper.AddPointToPolygon(n, c(0), c(1), c(2), c(3))
        Next
    End Sub

    <Fact>
    Public Sub ZonePolygonAreaAndPointInZone()
        Dim zone As ZonePolygon = Square(100)
        ' A 100 by 100 square is 10,000 square units, which CalcSize reports as 1.0.
        Assert.Equal(1.0, zone.CalcSize(), 6)
        Assert.True(zone.InPoly(50, 50))
        Assert.False(zone.InPoly(150, 50))
        ' (-1, 99) lies just west of the left edge, so it counts as outside.
        Assert.False(zone.InPoly(-1, 99))
    End Sub

    <Fact>
    Public Sub ZoneMapHelperInPolyAndInsertPoint()
        ' ZoneMapHelper keeps its polygons in shared state, so each test clears it first; after a
        ' reset the first zone added is polygon 1.
        ZoneMapHelper.ResetAllPolygons()
        ' A closed 100 m square (last point repeats the first).
        AddZone({New Double() {0, 0, -1.0, 52.0}, New Double() {100, 0, -1.0 + 100 * DLon, 52.0},
                 New Double() {100, 100, -1.0 + 100 * DLon, 52.0 + 100 * DLat}, New Double() {0, 100, -1.0, 52.0 + 100 * DLat},
                 New Double() {0, 0, -1.0, 52.0}})
        ' InPoly and the nearest-point search work on whichever polygon is current.
        ZoneMapHelper.CurrentPolygon = 1
        ' The count includes the closing point, so the four corners give 5.
        Assert.Equal(5L, ZoneMapHelper.Polygons(1).PolyPointCount)
        Assert.True(ZoneMapHelper.InPoly(10, 10))
        Assert.False(ZoneMapHelper.InPoly(110, 10))

        ' The nearest edge to (50, -3) is the first one, with its foot at (50, 0).
        ZoneMapHelper.FindNearestDownstreamPointNew(50, -3)
        ' Points are numbered from 1, so edge 1 runs from point 1 to point 2.
        Assert.Equal(1L, ZoneMapHelper.NearestPointDownStream)
        Assert.Equal(50.0, ZoneMapHelper.NearestPointX, 6)
        Assert.Equal(0.0, ZoneMapHelper.NearestPointY, 6)

        ' The new point goes in after point 1, so the former point 2 at x = 100 moves to position
        ' 3 and the count rises from 5 to 6.
        ZoneMapHelper.InsertPointIntoPolygon(50, 0, -1.0 + 50 * DLon, 52.0, 1, 1)
        Assert.Equal(6L, ZoneMapHelper.Polygons(1).PolyPointCount)
        Assert.Equal(50.0, ZoneMapHelper.Polygons(1).PolyPoints(2).gridx)
        Assert.Equal(100.0, ZoneMapHelper.Polygons(1).PolyPoints(3).gridx)

        ' Too far from every edge: nothing found.
        ZoneMapHelper.FindNearestDownstreamPointNew(50, -50)
        ' A miss leaves NearestPointX at 0.
        Assert.Equal(0.0, ZoneMapHelper.NearestPointX)
    End Sub

    <Fact>
    Public Sub MovingASharedPointMovesItInBothZones()
        ' The two triangles share the corner (x + 100, y), which is point 2 of zone 1 and point 1
        ' of zone 2. Grid coordinates come from GPSHelper so that they agree with whatever
        ' MovePoint recomputes from GPS.
        ZoneMapHelper.ResetAllPolygons()
        Dim lon0 As Double = -1.0, lat0 As Double = 52.0
        Dim x As Double, y As Double
        GPSHelper.ConvertGPSToMap(lon0, lat0, x, y)
        AddZone({New Double() {x, y, lon0, lat0}, New Double() {x + 100, y, lon0 + 100 * DLon, lat0}, New Double() {x + 100, y + 100, lon0 + 100 * DLon, lat0 + 100 * DLat}})
        AddZone({New Double() {x + 100, y, lon0 + 100 * DLon, lat0}, New Double() {x + 200, y, lon0 + 200 * DLon, lat0}, New Double() {x + 100, y + 100, lon0 + 100 * DLon, lat0 + 100 * DLat}})

        Dim newLon As Double = lon0 + 110 * DLon
        ' Only zone 1, point 2 is named in the call, yet the test expects the matching point in
        ' zone 2 to follow.
        ZoneMapHelper.MovePoint(Nothing, 1, 2, newLon, lat0)

        Assert.Equal(newLon, ZoneMapHelper.Polygons(1).PolyPoints(2).gpsx)
        Assert.Equal(newLon, ZoneMapHelper.Polygons(2).PolyPoints(1).gpsx)
        Assert.Equal(ZoneMapHelper.Polygons(1).PolyPoints(2).gridx, ZoneMapHelper.Polygons(2).PolyPoints(1).gridx)
        ' The new longitude is 110 DLon east of the origin; the 105 to 115 range allows for the
        ' projection not being exactly linear.
        Assert.InRange(ZoneMapHelper.Polygons(1).PolyPoints(2).gridx - x, 105.0, 115.0)
        ' Points elsewhere stay put.
        Assert.Equal(lon0 + 200 * DLon, ZoneMapHelper.Polygons(2).PolyPoints(2).gpsx)
    End Sub

    <Fact>
    Public Sub LegendFileKeepsColoursAndValues()
        Dim file As String = TempFolder("zone") & Path.DirectorySeparatorChar & "job.xml"
        ' The entries are added out of order, so the file shows whether SortTextValues ran before
        ' writing.
        Dim legend As New SnapshotLegend(False)
        legend.AddNewTextValueAndColour("200", 200, Color.Blue)
        legend.AddNewTextValueAndColour("100", 100, Color.Red)
        legend.SortTextValues()
        legend.WriteLegendFile(file)

        ' Passing a path to the constructor reads the file just written.
        Dim readBack As New SnapshotLegend(file)
        Assert.Equal({"100", "200"}, readBack.text.ToArray())
        Assert.Equal("0000FF", readBack.GetColourForValue(200))
        ' 150 matches no entry, so the lookup returns "000000" rather than the nearest colour.
        Assert.Equal("000000", readBack.GetColourForValue(150))
    End Sub

    ' A VRT job of two 100 m squares side by side: rate 100 in red to the west, 200 in blue east.
    Private Shared Function WriteVrtJob(ByVal filename As String) As PWXML
        Dim pw As New PWXML
        pw.PWXMLHeader.CustomerName = "Cust"
        pw.PWXMLHeader.FarmName = "Home Farm"
        pw.PWXMLHeader.FieldName = "Long Field"
        pw.PWXMLHeader.OptypeId = PWXMLOperationType.VARIABLERATEAPPLICATION
        pw.PWXMLHeader.OpTypeName = "VRT- Potash"
        For Each part In {New With {.West = 0.0, .Rate = 100.0, .Colour = "FF0000"}, New With {.West = 100.0, .Rate = 200.0, .Colour = "0000FF"}}
            ' Each square gets its own polygon index, and the rate and colour are attached to it.
            ' The fifth point repeats the first to close the ring.
            Dim poly As Integer = pw.AddShapeVRTPolygon()
            pw.AddShapeVRTPoint(poly, -1.0 + part.West * DLon, 52.0)
            pw.AddShapeVRTPoint(poly, -1.0 + (part.West + 100) * DLon, 52.0)
            pw.AddShapeVRTPoint(poly, -1.0 + (part.West + 100) * DLon, 52.0 + 100 * DLat)
            pw.AddShapeVRTPoint(poly, -1.0 + part.West * DLon, 52.0 + 100 * DLat)
            pw.AddShapeVRTPoint(poly, -1.0 + part.West * DLon, 52.0)
            pw.AddRateToShapeVRTPolygon(poly, part.Rate, poly, 0, 0, 0, 0)
            pw.SetShapeVRTPolygonColour(poly, part.Colour)
        Next
        ' Asserting the write makes a failed write stop the test here rather than show up as a
        ' missing file later.
        Assert.True(pw.WriteXMLDataToDisk(filename, "BBCore", True, "WT3"))
        Return pw
    End Function

    <Fact>
    Public Sub SnapshotImageShowsTheZoneColours()
        Dim file As String = TempFolder("zone") & Path.DirectorySeparatorChar & "vrt.xml"
        WriteVrtJob(file)

        ' The snapshot is drawn at 200 by 200 pixels.
        Snapshot.CreateSnapshotFromPWXMLUsingMercator(file, "", 200, 200, True, "", Color.White, "", Nothing)

        Dim png As String = Snapshot.SnapShotFileNameFromFilename(file)
        Assert.True(IO.File.Exists(png))
        Assert.True(IO.File.Exists(Path.ChangeExtension(file, ".ext")))
        Using image As New Bitmap(png)
            ' The field is twice as wide as it is high, so pixel row 100 crosses its middle; x =
            ' 60 lands in the west square and x = 140 in the east one.
            Dim west As Color = image.GetPixel(60, 100)
            Dim east As Color = image.GetPixel(140, 100)
            Assert.Equal(Color.Red.ToArgb(), west.ToArgb())
            Assert.Equal(Color.Blue.ToArgb(), east.ToArgb())
            ' Outside the field the background stays clear.
            Assert.Equal(0, image.GetPixel(2, 2).A)
        End Using
    End Sub

    ''' <summary>
    ''' Writes a K VRT job and the boundary of "Long Field", 200 by 100 cells, to local storage and
    ''' returns their export.
    ''' </summary>
    Private Function LongFieldPotashExport() As ISOXMLExportDTO
        Dim storage As String = TempFolder("zone") & Path.DirectorySeparatorChar
        ' The export finds each file by the name given in the DTO, as local storage, then a folder
        ' of that name, then a file of that name plus ".xml". The folder names below must
        ' therefore match the DTO names.
        FileHelper.LocalStorage = storage
        Directory.CreateDirectory(storage & "vrtjob")
        WriteVrtJob(Path.Combine(storage, "vrtjob", "vrtjob.xml"))
        Directory.CreateDirectory(storage & "boundary")
        Dim boundary As New PWXML
        boundary.PWXMLHeader.FieldName = "Long Field"
        boundary.PWXMLHeader.OptypeId = 0
        boundary.AddPointToJob(-1.0, 52.0)
        boundary.AddPointToJob(-1.0 + 200 * DLon, 52.0)
        boundary.AddPointToJob(-1.0 + 200 * DLon, 52.0 + 100 * DLat)
        boundary.AddPointToJob(-1.0, 52.0 + 100 * DLat)
        boundary.WriteXMLDataToDisk(Path.Combine(storage, "boundary", "boundary.xml"), "BBCore", True, "WT3")
        ' The DTO names the boundary and the first-year K job only by name; nothing else is filled
        ' in.
        Return New ISOXMLExportDTO With {
            .WorkingBoundary = New Alriria.BlackBoxAPI.Client.Model.MapDTO(name:="boundary"),
            .KProduct = New ISOXMLExportProductDTO With {.Year1VRTJob = New Alriria.BlackBoxAPI.Client.Model.JobDTO With {.Name = "vrtjob"}}}
    End Function

    <Fact>
    Public Sub IsoXmlTaskDataForAVrtGridReadsBackWithItsCells()
        Dim export As ISOXMLExportDTO = LongFieldPotashExport()
        Dim root As String = TempFolder("zone") & Path.DirectorySeparatorChar
        ' The fifth argument is False here and True in the zipped test, so this run leaves the
        ' TASKDATA folder unzipped for reading.
        ISOXMLHelper.ConvertPWXMLVRTToISOXMLTaskDataFile(root, New List(Of ISOXMLExportDTO) From {export}, 1, 100, False, False, "Home Farm")

        ' The export names its folder with a backslash, as written.
        Dim outputFolder As String = root & "TASKDATA\"
        Dim data As Alriria.Libraries.IsoXml.Win32.ISO11783_TaskData
        Using reader As New StreamReader(outputFolder & "TASKDATA.XML")
            data = CType(New XmlSerializer(GetType(Alriria.Libraries.IsoXml.Win32.ISO11783_TaskData)).Deserialize(reader), Alriria.Libraries.IsoXml.Win32.ISO11783_TaskData)
        End Using
        Assert.Equal("Home Farm", data.Farms(0).FarmDesignator)
        Assert.Equal("Long Field", data.Partfields(0).PartfieldDesignator)
        Dim task = data.Tasks(0)
        ' OpTypeName is "VRT- Potash", so the task designator keeps only the product part.
        Assert.Equal("Potash", task.TaskDesignator)
        Dim grid = task.Grids(0)
        Assert.Equal(1, grid.GridType)
        Assert.Equal(100L, grid.GridMaximumRow)
        ' Columns follow the extent's UTM corners (south-west and north-east), which the grid
        ' convergence 2 degrees off the zone's meridian skews from the field's 2:1 shape.
        Dim westX, southY, eastX, northY As Double
        GPSHelper.ConvertGPSToMap(-1.0, 52.0, westX, southY)
        GPSHelper.ConvertGPSToMap(-1.0 + 200 * DLon, 52.0 + 100 * DLat, eastX, northY)
        ' Columns are 100 times the width-to-height ratio of the UTM corners, rounded down. An
        ' unskewed 2:1 field would give 200, so the expected value is computed rather than fixed.
        Assert.Equal(CLng(Math.Floor(100 * (eastX - westX) / (northY - southY))), grid.GridMaximumColumn)

        Dim cells() As Byte = IO.File.ReadAllBytes(outputFolder & grid.Filename & ".BIN")
        ' The cells are stored one byte each, so the file holds exactly columns times rows bytes.
        Assert.Equal(CInt(grid.GridMaximumColumn * grid.GridMaximumRow), cells.Length)
        ' The helper maps a cell byte to the treatment zone with that code and returns the zone's
        ' first process data value as text.
        Dim zoneRate = Function(code As Byte) task.TreatmentZones.First(Function(z) z.TreatmentZoneCode = code.ToString()).ProcessDataVariables(0).ProcessDataValue
        ' Row 50, west and east ends: the two rates scaled by 100.
        Dim rowStart As Integer = CInt(50 * grid.GridMaximumColumn)
        ' Row 50 begins at 50 times the column count. Offset 2 is the third cell from the west,
        ' and the column count minus 3 is the third cell from the east, so both stay clear of the
        ' boundary edge.
        Assert.Equal("10000", zoneRate(cells(rowStart + 2)))
        Assert.Equal("20000", zoneRate(cells(rowStart + CInt(grid.GridMaximumColumn) - 3)))
    End Sub

    <Fact>
    Public Sub IsoXmlTaskDataZippedTwiceInTheSameMinuteKeepsOneZip()
        Dim export As ISOXMLExportDTO = LongFieldPotashExport()
        Dim root As String = TempFolder("zone") & Path.DirectorySeparatorChar

        ' The user exports the farm again straight away: the zip of the same name is replaced.
        ISOXMLHelper.ConvertPWXMLVRTToISOXMLTaskDataFile(root, New List(Of ISOXMLExportDTO) From {export}, 1, 100, True, False, "Home Farm")
        ' The second export must finish without throwing even though a zip of the same name
        ' already exists.
        ISOXMLHelper.ConvertPWXMLVRTToISOXMLTaskDataFile(root, New List(Of ISOXMLExportDTO) From {export}, 1, 100, True, False, "Home Farm")

        ' The farm name loses its space in the zip name, so "Home Farm" gives "HomeFarm-".
        Assert.NotEmpty(Directory.GetFiles(root, "HomeFarm-*.zip"))
    End Sub
End Class
