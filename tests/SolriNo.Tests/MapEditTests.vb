Imports Alriria.BlackBoxAPI.Client.Model
Imports SolriNo

''' <summary>
''' The Mapping tab's edit jobs: boundary points, offset boundaries, deleting layers, VRT plans,
''' sample plans and zone maps, started from the main window's job grid and toolbar against the
''' stand-in server.
''' </summary>
Public Class MapEditTests

    ' Metres to degrees near 52N.
    Private Shared ReadOnly DLat As Double = 1 / 111250.0
    Private Shared ReadOnly DLon As Double = 1 / (111320.0 * Math.Cos(52 * Math.PI / 180))

    ''' <summary>A 100 m square with its south-west corner at 52N, 1W.</summary>
    Private Shared Function Square() As List(Of GMap.NET.PointLatLng)
        Return New List(Of GMap.NET.PointLatLng) From {
            New GMap.NET.PointLatLng(52.0, -1.0), New GMap.NET.PointLatLng(52.0, -1.0 + 100 * DLon),
            New GMap.NET.PointLatLng(52.0 + 100 * DLat, -1.0 + 100 * DLon), New GMap.NET.PointLatLng(52.0 + 100 * DLat, -1.0)}
    End Function

    Private Class FieldWithBoundary
        Public Team As TeamDTO
        Public Customer As CustomerDTO
        Public Farm As FarmDTO
        Public Field As FieldDTO
        Public Main As frmMain
        Public View As MainView

        Public Function Maps() As List(Of MapDTO)
            Return BlackBoxAPI.mapControllerApi.GetMapsByFieldId(Team.Id, Field.Id)
        End Function

        ''' <summary>Selects the field again in the customer tree, which rebuilds the job grid.</summary>
        Public Sub ShowField()
            View.CustomerView.selectFieldNodeByFieldId(Customer, Farm, Field.Id)
            Application.DoEvents()
        End Sub

        ''' <summary>Ticks the grid row holding the map or job with this id, and only that row.</summary>
        Public Function Tick(id As Long) As DataGridViewRow
            Dim ticked As DataGridViewRow = Nothing
            For Each row As DataGridViewRow In View.JobGrid.Rows
                Dim isIt = CLng(CallByName(row.Cells(6).Value, "Id", CallType.Get)) = id
                row.Cells(0).Value = isIt
                If isIt Then ticked = row
            Next
            View.UpdateJobToolBar()
            Return ticked
        End Function
    End Class

    ''' <summary>
    ''' Signs in, shows the main window, adds a customer, farm and field with a 100 m square
    ''' boundary map of the given type and selects the field in the customer tree.
    ''' </summary>
    Private Shared Function OpenField(boundaryType As MapDTO.MapTypeEnum) As FieldWithBoundary
        Dim c As New FieldWithBoundary
        c.Team = SignIn().Teams.First()
        c.Main = BackEnd.OpenMain()
        c.View = c.Main.MainLayout1.mainView
        c.Customer = BlackBoxAPI.customerControllerApi.AddCustomer(c.Team.Id, New NewCustomerDTO() With {.Name = "Edit Farms Ltd"})
        c.Farm = BlackBoxAPI.farmControllerApi.AddFarm(c.Team.Id, c.Customer.Id, New NewFarmDTO(name:="Vale Farm", defaultAreaUnit:=FarmDTO.DefaultAreaUnitEnum.HECTARES))
        c.Field = BlackBoxAPI.fieldControllerApi.AddField(c.Team.Id, c.Farm.Id, FieldHandler.BuildNewFieldDTO("Top Field", 1))
        c.Farm = BlackBoxAPI.farmControllerApi.GetFarmById(c.Team.Id, c.Farm.Id)
        Dim tree = c.View.CustomerView
        tree.RefreshButton.PerformClick()
        Application.DoEvents()
        tree.TreeCustomerList.Nodes.Find(c.Customer.Id, False).First().Expand()
        Application.DoEvents()
        tree.selectFarmNode(c.Customer, c.Farm)
        Application.DoEvents()
        MapBuilder.UploadBoundary(c.Customer, c.Farm, c.Field, Square(), boundaryType)
        c.Field = BlackBoxAPI.fieldControllerApi.GetFieldById(c.Team.Id, c.Field.Id)
        c.ShowField()
        Return c
    End Function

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
    Public Sub EditBoundaryPointsStoresTheMovedPointInTheTickedMap()
        Dim c = OpenField(MapDTO.MapTypeEnum.OtherBoundary)
        Try
            Dim boundary = c.Maps().Single()
            c.Tick(boundary.Id)
            c.View.toolJobEditBoundaryPoints.PerformClick()
            Application.DoEvents()

            ' The boundary's points stand as markers on the edit overlay; the south-west corner is
            ' moved 20 m west, as dragging it does.
            Dim overlay = MapHelper.MainMap.Overlays.Single(Function(o) o.Id = "EditBoundary")
            Assert.Equal(4, overlay.Markers.Count)
            overlay.Markers(0).Position = New GMap.NET.PointLatLng(52.0, -1.0 - 20 * DLon)
            SolriNo.My.MyProject.Forms.frmEditBoundary.btnStartEditBoundaryLayer.PerformClick()
            Application.DoEvents()

            Dim stored = c.Maps().Single()
            Assert.Equal(boundary.Id, stored.Id)
            Dim points = StoredPoints(c, stored)
            Assert.Equal(4L, points.PWXMLPointCount)
            Assert.Equal(-1.0 - 20 * DLon, points.PWXMLPoints(0).Longitude, 9)
            Assert.Equal(-1.0 + 100 * DLon, points.PWXMLPoints(1).Longitude, 9)
        Finally
            c.Main.Dispose()
        End Try
    End Sub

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
            c.Main.Dispose()
        End Try
    End Sub

End Class
