Imports Alriria.BlackBoxAPI.Client.Model
Imports SolriNo

''' <summary>
''' The Mapping tab's edit jobs: offset boundaries, deleting layers, VRT plans,
''' sample plans and zone maps, started from the main window's job grid and toolbar against the
''' stand-in server.
''' </summary>
Public Class MapEditTests

    Private Class FieldWithBoundary
        Inherits FieldContext
        Public View As MainView

        ''' <summary>
        ''' Closes the main window and drops the default instances of the Mapping tab's forms,
        ''' which are bound to it, so the next test's window gets its own.
        ''' </summary>
        Public Sub Close()
            Main.Dispose()
            With SolriNo.My.MyProject.Forms
                .frmCreateSamplePlan = Nothing
                .frmRotateGrid = Nothing
                .frmEditZoneMap = Nothing
                .frmAddOffsetBoundary = Nothing
            End With
        End Sub

        Public Function Maps() As List(Of MapDTO)
            Return BlackBoxAPI.mapControllerApi.GetMapsByFieldId(Team.Id, Field.Id)
        End Function

        ''' <summary>Ticks the grid row holding the map or job with this id, and only that row.</summary>
        Public Sub Tick(id As Long)
            For Each row As DataGridViewRow In View.JobGrid.Rows
                row.Cells(0).Value = CLng(CallByName(row.Cells(6).Value, "Id", CallType.Get)) = id
            Next
            View.UpdateJobToolBar()
        End Sub

        ''' <summary>Clicks the row's icon in the column (EditIconColumn, ExportIconColumn) for the map or job with this id.</summary>
        Public Sub ClickIcon(column As String, id As Long)
            Dim row = View.JobGrid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CLng(CallByName(r.Cells(6).Value, "Id", CallType.Get)) = id)
            GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(View.JobGrid, {New DataGridViewCellEventArgs(View.JobGrid.Columns(column).Index, row.Index)})
            Application.DoEvents()
        End Sub
    End Class

    ''' <summary>
    ''' Signs in, shows the main window, adds a customer, farm and field with a 100 m square
    ''' boundary map of each given type and selects the field in the customer tree.
    ''' </summary>
    Private Shared Function OpenField(ParamArray boundaryTypes As MapDTO.MapTypeEnum()) As FieldWithBoundary
        ' An edit mode left by an earlier failed test would turn the clicks and buttons away.
        NewPointJob.CurrentPointMode = NewPointMode.None
        ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.None
        Dim c = OpenFarm(Of FieldWithBoundary)("Edit Farms Ltd", "Vale Farm", "Top Field", 1)
        c.View = c.Main.MainLayout1.mainView
        For Each boundaryType In boundaryTypes
            MapBuilder.UploadBoundary(c.Customer, c.Farm, c.Field, Square(), boundaryType)
        Next
        c.Field = BlackBoxAPI.fieldControllerApi.GetFieldById(c.Team.Id, c.Field.Id)
        c.View.CustomerView.selectFieldNodeByFieldId(c.Customer, c.Farm, c.Field.Id)
        Application.DoEvents()
        Return c
    End Function

    ''' <summary>
    ''' Centres the main map on the field's square and clicks the left button at a point given in
    ''' metres east and north of its south-west corner, as the user does.
    ''' </summary>
    Private Shared Sub ClickMap(c As FieldWithBoundary, east As Double, north As Double)
        ClickMap(c.View.MainMapDisplay.Map, east, north)
    End Sub

    ''' <summary>
    ''' As above on the given map; hover first moves the mouse there (over a marker); a drop point
    ''' (metres east, north) drags there with the button held before the release.
    ''' </summary>
    Friend Shared Sub ClickMap(map As GMap.NET.WindowsForms.GMapControl, east As Double, north As Double, Optional hover As Boolean = False, Optional drop As Double() = Nothing)
        map.Position = New GMap.NET.PointLatLng(52.0 + 50 * DLat, -1.0 + 50 * DLon)
        map.Zoom = 17
        Dim local = map.FromLatLngToLocal(New GMap.NET.PointLatLng(52.0 + north * DLat, -1.0 + east * DLon))
        Dim args As New MouseEventArgs(MouseButtons.Left, 1, CInt(local.X), CInt(local.Y), 0)
        Dim mouse = Sub(handler As String, e As MouseEventArgs) GetType(Control).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(map, {e})
        If hover Then mouse("OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, args.X, args.Y, 0))
        mouse("OnMouseDown", args)
        If drop IsNot Nothing Then
            local = map.FromLatLngToLocal(New GMap.NET.PointLatLng(52.0 + drop(1) * DLat, -1.0 + drop(0) * DLon))
            args = New MouseEventArgs(MouseButtons.Left, 1, CInt(local.X), CInt(local.Y), 0)
            mouse("OnMouseMove", args)
        End If
        mouse("OnMouseUp", args)
        Application.DoEvents()
    End Sub

    ''' <summary>The points of the map's stored file, fetched afresh from the server.</summary>
    Private Shared Function StoredPoints(c As FieldWithBoundary, map As MapDTO) As Alriria.Libraries.PWXML.Win32.PWXML
        APIFileIO.DeleteMapDirectory(map)
        APIFileIO.DownloadMapFiles(c.Customer, map)
        Dim stored As New Alriria.Libraries.PWXML.Win32.PWXML
        Assert.True(stored.LoadXMLFile(APIFileIO.GetXMLFilenameForMap(map)))
        stored.ReadBoundaryJob()
        Return stored
    End Function

    <Fact>
    Public Sub CreateOffsetBoundaryAddsTheBoundaryMovedOutAsANewMap()
        Dim c = OpenField(MapDTO.MapTypeEnum.OtherBoundary)
        Try
            Dim boundary = c.Maps().Single()
            c.Tick(boundary.Id)
            Dialogs.OnShown(Of frmAddOffsetBoundary)(Sub(form)
                                                        form.txtDistance.Text = "10"
                                                        form.btnOK.PerformClick()
                                                    End Sub)
            c.View.toolJobCreateOffsetBoundary.PerformClick()
            Application.DoEvents()

            Dim offset = c.Maps().Single(Function(m) m.Id <> boundary.Id)
            Assert.Equal(MapDTO.MapTypeEnum.OtherBoundary, offset.MapType.Value)
            ' 10 m out all round: a 120 m square with mitred corners.
            Assert.InRange(offset.Area.Value, 1.42, 1.46)
            Dim points = StoredPoints(c, offset)
            Dim lons = Enumerable.Range(0, CInt(points.PWXMLPointCount)).Select(Function(i) points.PWXMLPoints(i).Longitude).ToList()
            Assert.Equal(-1.0 - 10 * DLon, lons.Min(), 6)
            Assert.Equal(-1.0 + 110 * DLon, lons.Max(), 6)
        Finally
            c.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Adds a VRT plan to the field, as a VRT map import does: two 100 m squares side by side,
    ''' rate 100 to the west and 200 to the east.
    ''' </summary>
    Private Shared Function AddVrtPlan(c As FieldWithBoundary) As JobDTO
        Dim pw As New Alriria.Libraries.PWXML.Win32.PWXML
        pw.PWXMLHeader.FieldName = c.Field.Name
        pw.PWXMLHeader.OptypeId = Alriria.Libraries.PWXML.Win32.PWXMLOperationType.VARIABLERATEAPPLICATION
        pw.PWXMLHeader.OpTypeName = "VRT- Potash"
        For Each part In {New With {.West = 0.0, .Rate = 100.0}, New With {.West = 100.0, .Rate = 200.0}}
            Dim poly As Integer = pw.AddShapeVRTPolygon()
            For Each corner In {New Double() {0, 0}, New Double() {100, 0}, New Double() {100, 100}, New Double() {0, 100}, New Double() {0, 0}}
                pw.AddShapeVRTPoint(poly, -1.0 + (part.West + corner(0)) * DLon, 52.0 + corner(1) * DLat)
            Next
            pw.AddRateToShapeVRTPolygon(poly, part.Rate, poly, 0, 0, 0, 0)
        Next
        Dim filename As String = pw.CreateXMLFileNameOnly()
        Assert.True(pw.WriteXMLDataToDisk(FileHelper.TempFolder & filename, "BBCore", True, "WT3"))
        Return MapBuilder.UploadVRTMap(c.Customer, c.Farm, c.Field, New List(Of String) From {filename}, "Potash plan")
    End Function

    <Fact>
    Public Sub DeleteSelectedRemovesTheTickedMapAndJobFromTheServer()
        Dim c = OpenField(MapDTO.MapTypeEnum.OtherBoundary)
        Try
            AddVrtPlan(c)
            c.View.UpdateJobGrid()
            For Each row As DataGridViewRow In c.View.JobGrid.Rows
                row.Cells(0).Value = True
            Next
            c.View.UpdateJobToolBar()

            Dim listed As New List(Of String)
            Dialogs.OnShown(Of JobMapDeleteDialog)(Sub(dialog)
                                                      listed.AddRange(dialog.lstItems.Items.Cast(Of String)())
                                                      dialog.btnDelete.PerformClick()
                                                  End Sub)
            c.View.DeleteSelectedToolStripMenuItem.PerformClick()
            Application.DoEvents()

            Assert.Equal(2, listed.Count)
            Assert.Empty(c.Maps())
            Assert.Empty(BlackBoxAPI.jobControllerApi.GetJobsByFieldId(c.Team.Id, c.Field.Id))
            Assert.Equal(0, c.View.JobGrid.Rows.Count)
        Finally
            c.Close()
        End Try
    End Sub

    <Fact>
    Public Sub EditVrtPlanStoresTheChangedRate()
        Dim c = OpenField(MapDTO.MapTypeEnum.OtherBoundary)
        Try
            Dim plan = AddVrtPlan(c)
            c.View.UpdateJobGrid()
            c.ClickIcon("EditIconColumn", plan.Id)

            Dim editor = Application.OpenForms.OfType(Of EditVRTPlanForm)().Single(Function(f) f.Visible)
            Assert.Equal({"100", "200"}, editor.RatesGrid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
            editor.RatesGrid.Rows(1).Cells(1).Value = "250"
            editor.btnSave.PerformClick()
            Application.DoEvents()

            Assert.True(editor.IsDisposed)
            Dim stored = BlackBoxAPI.jobControllerApi.GetJobsByFieldId(c.Team.Id, c.Field.Id).Single()
            Assert.Equal(plan.Id, stored.Id)
            APIFileIO.DeleteJobDirectory(stored)
            APIFileIO.DownloadJobFiles(c.Customer, stored)
            Assert.Equal({100.0, 250.0}, EditVRTPlanForm.ReadRates(APIFileIO.GetXMLFilenameForJob(stored)).ToArray())
        Finally
            c.Close()
        End Try
    End Sub

    <Fact>
    Public Sub RotatedGridSamplePlanIsPlacedByTwoMapClicksAndStored()
        Dim c = OpenField(MapDTO.MapTypeEnum.FieldBoundary, MapDTO.MapTypeEnum.WorkingBoundary)
        Try
            Dialogs.OnShown(Of frmCreateSamplePlan)(Sub(form)
                                                       form.rbRotatedGrid.Checked = True
                                                       form.nudGridSize.Value = 25
                                                       form.btnOK.PerformClick()
                                                   End Sub)
            c.View.SamplePlanToolStripMenuItem.PerformClick()
            Application.DoEvents()
            ' The grid runs along the line from the first click to the second, about 31 degrees
            ' off north-south.
            ClickMap(c, 30, 20)
            ClickMap(c, 60, 70)
            Assert.NotEmpty(NewPointJob.NewPointJobPoints)
            SolriNo.My.MyProject.Forms.frmRotateGrid.SaveButton.PerformClick()
            Application.DoEvents()

            Dim plan = BlackBoxAPI.jobControllerApi.GetJobsByFieldId(c.Team.Id, c.Field.Id).Single()
            Assert.Equal("Grid Based", plan.Description)
            APIFileIO.DeleteJobDirectory(plan)
            APIFileIO.DownloadJobFiles(c.Customer, plan)
            Dim stored As New Alriria.Libraries.PWXML.Win32.PWXML
            Assert.True(stored.LoadXMLFile(APIFileIO.GetXMLFilenameForJob(plan)))
            stored.ReadPointJob()
            ' About one point per 25 m cell of the hectare, inside the square; a grid square to
            ' the field would give 4 distinct longitudes.
            Assert.InRange(CInt(stored.PWXMLPointCount), 12, 20)
            Dim lons = Enumerable.Range(0, CInt(stored.PWXMLPointCount)).Select(Function(i) stored.PWXMLPoints(i).Longitude).ToList()
            Assert.All(lons, Sub(lon) Assert.InRange(lon, -1.0, -1.0 + 100 * DLon))
            Assert.True(lons.Select(Function(lon) Math.Round(lon, 7)).Distinct().Count() > 4)
        Finally
            c.Close()
        End Try
    End Sub

    <Fact>
    Public Sub NewZoneMapSplitInTheEditorIsStoredWithTwoZones()
        Dim c = OpenField(MapDTO.MapTypeEnum.WorkingBoundary)
        Try
            c.View.ZoneMapToolStripMenuItem.PerformClick()
            Application.DoEvents()
            Dim zoneMap = c.Maps().Single(Function(m) m.MapType.Value = MapDTO.MapTypeEnum.ZoneMap)
            Dim editor = SolriNo.My.MyProject.Forms.frmEditZoneMap
            Assert.True(editor.Visible)
            Assert.Equal(1L, ZoneMapHelper.PolygonsCount)

            ' A split from the south edge through the middle to the north edge.
            editor.SplitZoneButton.PerformClick()
            ClickMap(c, 50, 1)
            ClickMap(c, 50, 50)
            ClickMap(c, 50, 98)
            Dim endSplit = editor.SplitZonePanel.Controls.OfType(Of TableLayoutPanel)().Single().Controls.OfType(Of Button)().Single(Function(b) b.Text = "End Split")
            endSplit.PerformClick()
            Assert.Equal(2L, ZoneMapHelper.PolygonsCount)
            editor.ZoneMapNameInput.Text = "East and west"
            editor.SaveButton.PerformClick()
            Application.DoEvents()

            Dim stored = c.Maps().Single(Function(m) m.MapType.Value = MapDTO.MapTypeEnum.ZoneMap)
            Assert.Equal(zoneMap.Id, stored.Id)
            Assert.Equal("East and west", stored.Description)
            APIFileIO.DeleteMapDirectory(stored)
            APIFileIO.DownloadMapFiles(c.Customer, stored)
            Dim zones As New Alriria.Libraries.PWXML.Win32.PWXML
            Assert.True(zones.LoadXMLFile(APIFileIO.GetXMLFilenameForMap(stored)))
            zones.ReadWholeJob()
            Assert.Equal(2L, zones.PWXMLPolyLineCount)
        Finally
            c.Close()
        End Try
    End Sub

    ''' <summary>The points of a job's stored file, fetched afresh from the server.</summary>
    Private Shared Function StoredJobPoints(c As FieldWithBoundary, job As JobDTO) As Alriria.Libraries.PWXML.Win32.PWXML
        APIFileIO.DeleteJobDirectory(job)
        APIFileIO.DownloadJobFiles(c.Customer, job)
        Dim stored As New Alriria.Libraries.PWXML.Win32.PWXML
        Assert.True(stored.LoadXMLFile(APIFileIO.GetXMLFilenameForJob(job)))
        stored.ReadPointJob()
        Return stored
    End Function

    ''' <summary>The field's west and east halves as zones in map coordinates.</summary>
    Private Shared Function Halves() As List(Of ZonePolygon)
        Dim zones As New List(Of ZonePolygon)
        For Each west In {0.0, 50.0}
            Dim zone As New ZonePolygon
            For Each corner In {New Double() {0, 0}, New Double() {50, 0}, New Double() {50, 100}, New Double() {0, 100}}
                Dim x, y As Double
                GPSHelper.ConvertGPSToMap(-1.0 + (west + corner(0)) * DLon, 52.0 + corner(1) * DLat, x, y)
                zone.AddPoint(x, y)
            Next
            zones.Add(zone)
        Next
        Return zones
    End Function

    <Fact>
    Public Sub EditIconOnAZoneMapOpensItInTheZoneMapEditor()
        Dim c = OpenField(MapDTO.MapTypeEnum.WorkingBoundary)
        Try
            Dim zoneMap = MapBuilder.UploadZoneMap(c.Customer, c.Farm, c.Field, Halves())
            c.View.UpdateJobGrid()
            c.ClickIcon("EditIconColumn", zoneMap.Id)

            Dim editor = SolriNo.My.MyProject.Forms.frmEditZoneMap
            Assert.True(editor.Visible)
            Assert.Equal(zoneMap.Id, editor.SelectedZoneMap.Id)
            Assert.Equal(2L, ZoneMapHelper.PolygonsCount)
            Assert.Same(c.View.tabMap, c.View.tabMain.SelectedTab)
            editor.DiscardButton.PerformClick()
            Assert.Equal(EditZoneMapMode.None, ZoneMapHelper.CurrentEditZoneMapMode)
        Finally
            c.Close()
        End Try
    End Sub

    <Fact>
    Public Sub NewPolygonFinishedBeforeThreePointsAddsNoZone()
        Dim c = OpenField(MapDTO.MapTypeEnum.WorkingBoundary)
        Try
            Dim zoneMap = MapBuilder.UploadZoneMap(c.Customer, c.Farm, c.Field, Halves())
            c.View.UpdateJobGrid()
            c.ClickIcon("EditIconColumn", zoneMap.Id)
            Dim editor = SolriNo.My.MyProject.Forms.frmEditZoneMap

            editor.NewPolygonButton.PerformClick()
            ClickMap(c, 20, 20)
            ClickMap(c, 40, 20)
            Dim messages As New List(Of String)
            Dialogs.AnswerMessageBox(DialogResult.OK, messages)
            Dim finish = editor.NewPolygonPanel.Controls.OfType(Of TableLayoutPanel)().Single().Controls.OfType(Of Button)()
            finish.Single(Function(b) b.Text = "Finish Polygon").PerformClick()
            Assert.Equal("A polygon needs at least three points.", messages.Single())
            Assert.Equal(2L, ZoneMapHelper.PolygonsCount)
            ' Cancel leaves Add mode and takes the Finish/Cancel row away again.
            finish.Single(Function(b) b.Text = "Cancel").PerformClick()
            Assert.Empty(editor.NewPolygonPanel.Controls.OfType(Of TableLayoutPanel)())
            editor.DiscardButton.PerformClick()
        Finally
            c.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ExportIconOnAZoneMapWritesItsShapefile()
        Dim c = OpenField(MapDTO.MapTypeEnum.WorkingBoundary)
        Try
            Dim zoneMap = MapBuilder.UploadZoneMap(c.Customer, c.Farm, c.Field, Halves())
            c.View.UpdateJobGrid()
            Dim folder = TempFolder("export")
            Dim messages As New List(Of String)
            Dialogs.OnShown(Of ExportFormatDialog)(Sub(dialog)
                                                       AnswerPathDialog(c.Main.FolderBrowserDialog1, folder)
                                                       AnswerMessageBox(DialogResult.OK, messages)
                                                       dialog.ShapefileButton.PerformClick()
                                                   End Sub)
            c.ClickIcon("ExportIconColumn", zoneMap.Id)

            Assert.Equal({"Export complete"}, messages)
            Dim shape As New PWShape
            Assert.True(shape.ReadShapeFile(IO.Directory.GetFiles(folder, "*.shp").Single()))
            Assert.Equal(2, shape.PWShapePolygons.Count)
        Finally
            c.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SamplePlanFromAZoneMapHasOnePointPerZoneAndIsLinkedToIt()
        Dim c = OpenField(MapDTO.MapTypeEnum.WorkingBoundary)
        Try
            ' A zone map of the field's west and east halves, stored as the zone map editor stores it.
            Dim zoneMap = MapBuilder.UploadZoneMap(c.Customer, c.Farm, c.Field, Halves())

            Dialogs.OnShown(Of frmCreateSamplePlan)(Sub(form)
                                                       form.rbZoneMap.Checked = True
                                                       form.drpZoneMap.SelectedIndex = 0
                                                       form.btnOK.PerformClick()
                                                   End Sub)
            c.View.SamplePlanToolStripMenuItem.PerformClick()
            Application.DoEvents()
            ' The new plan opens in the point editor, linked to the zone map; leaving it keeps the stored plan.
            Dim editor = Application.OpenForms.OfType(Of frmEditPointJob)().Single(Function(f) f.Visible)
            Assert.Equal(zoneMap.Id, CType(editor.LinkedZoneMapComboBox.SelectedItem, KeyValuePair(Of MapDTO, String)).Key.Id)
            editor.btnCancel.PerformClick()
            Application.DoEvents()

            Dim plan = BlackBoxAPI.jobControllerApi.GetJobsByFieldId(c.Team.Id, c.Field.Id).Single()
            Assert.Equal("From Zone Map", plan.Description)
            Assert.Equal(zoneMap.Id, plan.AssociatedMaps.Single().RelatedMap.Id)
            Dim points = StoredJobPoints(c, plan)
            Assert.Equal(2L, points.PWXMLPointCount)
            Dim lons = Enumerable.Range(0, 2).Select(Function(i) points.PWXMLPoints(i).Longitude).OrderBy(Function(l) l).ToList()
            Assert.InRange(lons(0), -1.0, -1.0 + 50 * DLon)
            Assert.InRange(lons(1), -1.0 + 50 * DLon, -1.0 + 100 * DLon)
        Finally
            c.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Opens a field with a grid plan of two points (25 m and 75 m north-east of the corner) in the
    ''' point editor, lets the action work the map, saves and gives the stored points.
    ''' </summary>
    Private Shared Function EditPointPlan(action As Action(Of FieldWithBoundary)) As Alriria.Libraries.PWXML.Win32.PWXML
        Dim c = OpenField(MapDTO.MapTypeEnum.WorkingBoundary)
        Try
            Dim corners = {New SamplePointLatLng(-1.0 + 25 * DLon, 52.0 + 25 * DLat, "1"), New SamplePointLatLng(-1.0 + 75 * DLon, 52.0 + 75 * DLat, "2")}
            Dim plan = JobBuilder.UploadSampleJob(c.Customer, c.Farm, c.Field, corners.ToList(), "Grid Based")
            c.View.UpdateJobGrid()
            c.ClickIcon("EditIconColumn", plan.Id)

            action(c)
            Dim editor = Application.OpenForms.OfType(Of frmEditPointJob)().Single(Function(f) f.Visible)
            editor.btnSave.PerformClick()
            Application.DoEvents()

            Assert.True(editor.IsDisposed)
            Return StoredJobPoints(c, BlackBoxAPI.jobControllerApi.GetJobsByFieldId(c.Team.Id, c.Field.Id).Single())
        Finally
            c.Close()
        End Try
    End Function

    ''' <summary>Whether one of the points lies within 3 m of the spot (metres east, north of the corner).</summary>
    Private Shared Function HasPointAt(points As Alriria.Libraries.PWXML.Win32.PWXML, east As Double, north As Double) As Boolean
        Return Enumerable.Range(0, CInt(points.PWXMLPointCount)).Any(Function(i) Math.Abs(points.PWXMLPoints(i).Longitude - (-1.0 + east * DLon)) < 3 * DLon AndAlso Math.Abs(points.PWXMLPoints(i).Latitude - (52.0 + north * DLat)) < 3 * DLat)
    End Function

    <Fact>
    Public Sub SamplePointAddedInThePointEditorIsStored()
        ' A click on the map adds a sample point there.
        Dim points = EditPointPlan(Sub(c) ClickMap(c, 25, 75))
        Assert.Equal(3L, points.PWXMLPointCount)
        Assert.True(HasPointAt(points, 25, 75))
    End Sub

    <Fact>
    Public Sub SamplePointDraggedInThePointEditorIsStoredWhereDropped()
        Dim points = EditPointPlan(Sub(c) ClickMap(c.View.MainMapDisplay.Map, 25, 25, hover:=True, drop:={60, 40}))
        Assert.Equal(2L, points.PWXMLPointCount)
        Assert.True(HasPointAt(points, 60, 40))
        Assert.False(HasPointAt(points, 25, 25))
    End Sub

    <Fact>
    Public Sub BoundaryDrawnFromTheFieldMenuIsStoredAsTheWorkingBoundary()
        Dim c = OpenField()
        Try
            ' A field listed without a size, as the defs-file import files it, is offered the form from
            ' the zone map menu (answering Yes) and the field menu alike.
            CustomerStoreAPI.GetState().selectedField.FieldSizes.Clear()
            AnswerMessageBox(DialogResult.Yes)
            c.View.ZoneMapToolStripMenuItem.PerformClick()
            Application.DoEvents()
            Assert.Single(FindControls(Of AddFieldBoundaryForm)(c.Main))
            c.View.CustomerView.FieldContextMenuDrawBoundary.PerformClick()
            Application.DoEvents()
            Dim form = FindControls(Of AddFieldBoundaryForm)(c.Main).Single()
            Dim map = form.MapPanel.Controls.OfType(Of GMap.NET.WindowsForms.GMapControl)().Single()
            form.DrawButton.PerformClick()
            For Each corner In {New Double() {0, 0}, New Double() {100, 0}, New Double() {100, 100}, New Double() {0, 100}}
                ClickMap(map, corner(0), corner(1))
            Next
            ' A click on the first point closes the boundary.
            ClickMap(map, 0, 0, hover:=True)
            form.SaveBoundaryButton.PerformClick()
            Application.DoEvents()

            Dim boundary = c.Maps().Single()
            Assert.Equal(MapDTO.MapTypeEnum.WorkingBoundary, boundary.MapType.Value)
            Assert.InRange(boundary.Area.Value, 0.95, 1.05)
            Assert.Equal(5L, StoredPoints(c, boundary).PWXMLPointCount)
            Assert.Empty(FindControls(Of AddFieldBoundaryForm)(c.Main))
        Finally
            c.Close()
        End Try
    End Sub

    Private Shared Function FindControls(Of T As Control)(parent As Control) As IEnumerable(Of T)
        Return parent.Controls.OfType(Of T)().Concat(parent.Controls.Cast(Of Control)().SelectMany(Function(child) FindControls(Of T)(child)))
    End Function

End Class
