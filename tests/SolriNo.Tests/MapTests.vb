Imports Alriria.BlackBoxAPI.Client.Model
Imports SolriNo

''' <summary>
''' The maps of a field in the main window's job grid: the grid's multi-select actions against the
''' stand-in server.
''' </summary>
Public Class MapTests

    ''' <summary>A 100 m square near 52N, as lat/lng corners.</summary>
    Private Shared Function Square(lon As Double) As List(Of GMap.NET.PointLatLng)
        ' dLat turns 100 m into degrees of latitude at 111250 m per degree, and dLon also divides
        ' by cos 52° because a degree of longitude shrinks with latitude, so at 52N dLat is about
        ' 0.000899 and dLon about 100 / 68536 ≈ 0.001459 degrees.
        Dim dLat = 100 / 111250.0, dLon = 100 / (111320.0 * Math.Cos(52 * Math.PI / 180))
        ' Corners run south-west, south-east, north-east, north-west; with lon = -1.0 the square
        ' spans -1.0 to about -0.99854 in longitude and 52.0 to about 52.0009 in latitude.
        Return New List(Of GMap.NET.PointLatLng) From {
            New GMap.NET.PointLatLng(52.0, lon), New GMap.NET.PointLatLng(52.0, lon + dLon),
            New GMap.NET.PointLatLng(52.0 + dLat, lon + dLon), New GMap.NET.PointLatLng(52.0 + dLat, lon)}
    End Function

    ''' <summary>
    ''' Carries what OpenFieldWithMaps builds, so each test can reach the window, both fields and
    ''' the map rows, and dispose Main in its Finally block.
    ''' </summary>
    Private Class FieldWithMaps
        Public Team As TeamDTO
        Public Main As frmMain
        Public View As MainView
        Public North As FieldDTO
        Public South As FieldDTO
        ''' <summary>
        ''' Captured once, just after North is selected; later changes to the grid do not update
        ''' this list.
        ''' </summary>
        Public MapRows As List(Of DataGridViewRow)
    End Class

    ''' <summary>
    ''' Signs in, shows the main window, adds a farm with fields North and South, gives North two
    ''' boundary maps (squares at 1W and 0.99W) and selects North in the customer tree.
    ''' </summary>
    Private Shared Function OpenFieldWithMaps() As FieldWithMaps
        Dim c As New FieldWithMaps
        Dim team = SignIn().Teams.First()
        c.Team = team
        ' The window opens before the customer and farm exist, so the tree only shows them after
        ' the refresh click further down.
        c.Main = BackEnd.OpenMain()
        Dim customer = BlackBoxAPI.customerControllerApi.AddCustomer(team.Id, New NewCustomerDTO() With {.Name = "Transfer Farms Ltd"})
        Dim farm = BlackBoxAPI.farmControllerApi.AddFarm(team.Id, customer.Id, New NewFarmDTO(name:="Ridge Farm", defaultAreaUnit:=FarmDTO.DefaultAreaUnitEnum.HECTARES))
        c.North = BlackBoxAPI.fieldControllerApi.AddField(team.Id, farm.Id, FieldHandler.BuildNewFieldDTO("North", 0))
        c.South = BlackBoxAPI.fieldControllerApi.AddField(team.Id, farm.Id, FieldHandler.BuildNewFieldDTO("South", 0))
        ' The farm is read again after both fields are added, so the farm object handed to the
        ' tree and to MapBuilder includes them.
        farm = BlackBoxAPI.farmControllerApi.GetFarmById(team.Id, farm.Id)
        c.View = c.Main.MainLayout1.mainView
        Dim tree = c.View.CustomerView
        tree.RefreshButton.PerformClick()
        ' Each DoEvents lets the window handle the messages queued by the click or selection
        ' before it, so the next step finds the nodes and rows that step produced.
        Application.DoEvents()
        ' The customer node is expanded before its farm is selected; Find with False searches only
        ' top-level nodes, and First throws if the customer is not there.
        tree.TreeCustomerList.Nodes.Find(customer.Id, False).First().Expand()
        Application.DoEvents()
        tree.selectFarmNode(customer, farm)
        Application.DoEvents()
        ' Both boundaries go to North with the same map type, one at -1.0 and one at -0.99, so
        ' they sit side by side about 0.0085 degrees apart instead of overlapping.
        MapBuilder.UploadBoundary(customer, farm, c.North, Square(-1.0), MapDTO.MapTypeEnum.OtherBoundary)
        MapBuilder.UploadBoundary(customer, farm, c.North, Square(-0.99), MapDTO.MapTypeEnum.OtherBoundary)
        ' North is selected only after the uploads, so the job grid loads both new maps.
        tree.selectFieldNodeByFieldId(customer, farm, c.North.Id)
        Application.DoEvents()
        ' Map rows are those whose cell at index 5 reads "Map"; other job types in the grid are
        ' left out.
        c.MapRows = c.View.JobGrid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) CStr(r.Cells(5).Value) = "Map").ToList()
        Return c
    End Function

    <Fact>
    Public Sub TransferSelectedMovesTheTickedMapsToTheChosenField()
        Dim c = OpenFieldWithMaps()
        Try
            ' Exactly two map rows shows the grid holds both uploaded boundaries before anything
            ' is moved.
            Assert.Equal(2, c.MapRows.Count)
            For Each row In c.MapRows
                ' Cell 0 is the row's tick box; because the value is set in code, UpdateJobToolBar
                ' is called directly so the toolbar reflects the ticks.
                row.Cells(0).Value = True
            Next
            c.View.UpdateJobToolBar()

            ' The handler is registered before the menu click, since that click shows the dialog
            ' modally; the handler has to close the dialog for the click to return.
            Dialogs.OnShown(Of MoveJobsandMapsDialog)(
                Sub(dialog)
                    ' Both include boxes are cleared before the target is chosen, and the asserts
                    ' then expect both ticked maps on South and none on North.
                    dialog.IncludeFieldBoundaryCheckBox.Checked = False
                    dialog.IncludeWorkingBoundaryCheckBox.Checked = False
                    ' Combo items are field-to-name pairs; FindIndex gives -1 if no item is named
                    ' South, which would leave no field selected.
                    dialog.FieldCombo.SelectedIndex = dialog.FieldCombo.Items.Cast(Of KeyValuePair(Of FieldDTO, String))().ToList().FindIndex(Function(item) item.Value = "South")
                    ' The message box answer is queued before Confirm is clicked, so it is ready
                    ' when the transfer asks.
                    AnswerMessageBox(DialogResult.Yes)
                    dialog.ConfirmButton.PerformClick()
                End Sub)
            c.View.TransferSelectedToolStripMenuItem.PerformClick()
            Application.DoEvents()

            ' North must hold no maps at all afterwards, while South is counted only for
            ' OtherBoundary maps, so any maps of other types there do not affect the count.
            Assert.Empty(BlackBoxAPI.mapControllerApi.GetMapsByFieldId(c.Team.Id, c.North.Id))
            Assert.Equal(2, BlackBoxAPI.mapControllerApi.GetMapsByFieldId(c.Team.Id, c.South.Id).Where(Function(m) m.MapType.Value = MapDTO.MapTypeEnum.OtherBoundary).Count())
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ZoomLayerZoomsTheMapOnScreenToTheTickedMap()
        Dim c = OpenFieldWithMaps()
        Try
            Dim map = c.View.MapTablePanel.MainMapDisplay.Map
            ' The view is first moved far away, to 10N 10E at zoom 3, so the asserts can only pass
            ' if the zoom action moves it.
            map.Position = New GMap.NET.PointLatLng(10.0, 10.0)
            map.Zoom = 3
            ' Only the first map row is ticked, so the zoom should fit a single 100 m square.
            c.MapRows.First().Cells(0).Value = True
            c.View.UpdateJobToolBar()
            c.View.toolJobZoomLayer.PerformClick()
            Application.DoEvents()

            ' The view centres on one of the two 100 m squares (1W to 0.9885W, 52N) and spans well under a few km.
            Assert.InRange(map.Position.Lng, -1.0, -0.988)
            ' The upper bound of 52.001 just clears the square's north edge at about 52.0009.
            Assert.InRange(map.Position.Lat, 52.0, 52.001)
            ' Under 0.05 degrees, about 3.4 km at 52N, shows the map zoomed in from zoom 3 and not
            ' just panned.
            Assert.True(map.ViewArea.WidthLng < 0.05, "view spans " & map.ViewArea.WidthLng & " degrees")
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ClickOnTheFarmMapSelectsTheFieldWhoseBoundaryHoldsIt()
        Dim c = OpenFieldWithMaps()
        Try
            ' The store holds the customer and farm that OpenFieldWithMaps selected, so the
            ' working boundaries go to that same farm.
            Dim state = CustomerStoreAPI.GetState()
            ' Working boundaries are added for both fields: North's at -1.0, over its first
            ' boundary, and South's at -0.99.
            MapBuilder.UploadBoundary(state.selectedCustomer, state.selectedFarm, c.North, Square(-1.0), MapDTO.MapTypeEnum.WorkingBoundary)
            MapBuilder.UploadBoundary(state.selectedCustomer, state.selectedFarm, c.South, Square(-0.99), MapDTO.MapTypeEnum.WorkingBoundary)
            ' Selecting the farm again reloads the farm view, so the map shows both fields' new
            ' working boundaries.
            c.View.CustomerView.selectFarmNode(state.selectedCustomer, state.selectedFarm)
            Application.DoEvents()

            ' North's boundary was drawn first, so it is not the first boundary overlay.
            MapEditTests.ClickMap(c.View.MapTablePanel.MainMapDisplay.Map, 50, 50)
            ' With the null-conditional, a click that selects no field fails as a name mismatch
            ' and not as a null reference error.
            Assert.Equal("North", CustomerStoreAPI.GetState().selectedField?.Name)
        Finally
            c.Main.Dispose()
        End Try
    End Sub

End Class
