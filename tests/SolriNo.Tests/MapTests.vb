Imports Alriria.BlackBoxAPI.Client.Model
Imports SolriNo

''' <summary>
''' The maps of a field in the main window's job grid: the grid's multi-select actions against the
''' stand-in server.
''' </summary>
Public Class MapTests

    ''' <summary>A 100 m square near 52N, as lat/lng corners.</summary>
    Private Shared Function Square(lon As Double) As List(Of GMap.NET.PointLatLng)
        Dim dLat = 100 / 111250.0, dLon = 100 / (111320.0 * Math.Cos(52 * Math.PI / 180))
        Return New List(Of GMap.NET.PointLatLng) From {
            New GMap.NET.PointLatLng(52.0, lon), New GMap.NET.PointLatLng(52.0, lon + dLon),
            New GMap.NET.PointLatLng(52.0 + dLat, lon + dLon), New GMap.NET.PointLatLng(52.0 + dLat, lon)}
    End Function

    <Fact>
    Public Sub TransferSelectedMovesTheTickedMapsToTheChosenField()
        Dim team = SignIn().Teams.First()
        Dialogs.OnShown(Of ContinueAsUserForm)(Sub(form) form.ContinueAsButton.PerformClick())
        Dim main = SolriNo.My.MyProject.Forms.frmMain
        main.Show()
        Application.DoEvents()
        Try
            Dim customer = BlackBoxAPI.customerControllerApi.AddCustomer(team.Id, New NewCustomerDTO() With {.Name = "Transfer Farms Ltd"})
            Dim farm = BlackBoxAPI.farmControllerApi.AddFarm(team.Id, customer.Id, New NewFarmDTO(name:="Ridge Farm", defaultAreaUnit:=FarmDTO.DefaultAreaUnitEnum.HECTARES))
            Dim north = BlackBoxAPI.fieldControllerApi.AddField(team.Id, farm.Id, FieldHandler.BuildNewFieldDTO("North", 0))
            Dim south = BlackBoxAPI.fieldControllerApi.AddField(team.Id, farm.Id, FieldHandler.BuildNewFieldDTO("South", 0))
            farm = BlackBoxAPI.farmControllerApi.GetFarmById(team.Id, farm.Id)
            Dim mainView = main.MainLayout1.mainView
            Dim tree = mainView.CustomerView
            tree.RefreshButton.PerformClick()
            Application.DoEvents()
            tree.TreeCustomerList.Nodes.Find(customer.Id, False).First().Expand()
            Application.DoEvents()
            tree.selectFarmNode(customer, farm)
            Application.DoEvents()
            MapBuilder.UploadBoundary(customer, farm, north, Square(-1.0), MapDTO.MapTypeEnum.OtherBoundary)
            MapBuilder.UploadBoundary(customer, farm, north, Square(-0.99), MapDTO.MapTypeEnum.OtherBoundary)
            tree.selectFieldNodeByFieldId(customer, farm, north.Id)
            Application.DoEvents()

            Dim mapRows = mainView.JobGrid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) CStr(r.Cells(5).Value) = "Map").ToList()
            Assert.Equal(2, mapRows.Count)
            For Each row In mapRows
                row.Cells(0).Value = True
            Next
            mainView.UpdateJobToolBar()

            Dialogs.OnShown(Of MoveJobsandMapsDialog)(
                Sub(dialog)
                    dialog.IncludeFieldBoundaryCheckBox.Checked = False
                    dialog.IncludeWorkingBoundaryCheckBox.Checked = False
                    dialog.FieldCombo.SelectedIndex = dialog.FieldCombo.Items.Cast(Of KeyValuePair(Of FieldDTO, String))().ToList().FindIndex(Function(item) item.Value = "South")
                    Dim timer As New Timer With {.Interval = 50}
                    AddHandler timer.Tick, Sub()
                                               Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.GetType().Name = "MessageBoxForm")
                                               If box Is Nothing Then Return
                                               timer.Stop()
                                               timer.Dispose()
                                               box.DialogResult = DialogResult.Yes
                                           End Sub
                    timer.Start()
                    dialog.ConfirmButton.PerformClick()
                End Sub)
            mainView.TransferSelectedToolStripMenuItem.PerformClick()
            Application.DoEvents()

            Assert.Empty(BlackBoxAPI.mapControllerApi.GetMapsByFieldId(team.Id, north.Id))
            Assert.Equal(2, BlackBoxAPI.mapControllerApi.GetMapsByFieldId(team.Id, south.Id).Where(Function(m) m.MapType.Value = MapDTO.MapTypeEnum.OtherBoundary).Count())
        Finally
            main.Dispose()
        End Try
    End Sub

End Class
