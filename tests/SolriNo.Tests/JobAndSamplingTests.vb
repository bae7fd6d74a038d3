Imports Alriria.BlackBoxAPI.Client.Model
Imports SolriNo

''' <summary>
''' The jobs of a field: sample plans, point-job edits, allocations, VRT plans and sample results.
''' </summary>
Public Class JobAndSamplingTests

    ''' <summary>
    ''' Signs in, opens the main window, adds a customer, farm and field with a 100 m square
    ''' working boundary and selects the field as the customer tree does.
    ''' </summary>
    Private Shared Function OpenFieldWithBoundary() As FieldContext
        Dim who = SignIn()
        Dim team = who.Teams.First()
        AnswerStart()
        Dim c As New FieldContext
        c.Customer = BlackBoxAPI.customerControllerApi.AddCustomer(team.Id, New NewCustomerDTO() With {.Name = "Hill Farm Ltd"})
        c.Farm = BlackBoxAPI.farmControllerApi.AddFarm(team.Id, c.Customer.Id, New NewFarmDTO(name:="Home Farm"))
        c.Field = BlackBoxAPI.fieldControllerApi.AddField(team.Id, c.Farm.Id, FieldHandler.BuildNewFieldDTO("Long Field", 1))
        c.Farm.Fields = New List(Of FieldDTO) From {c.Field}
        FileHelper.SetupProgramDirectories()
        ' A 100 m square working boundary near 52N, 1W, stored locally and on the server.
        Dim folder As String = IO.Path.Combine(FileHelper.LocalStorage, "wb_" & c.Field.Id)
        IO.Directory.CreateDirectory(folder)
        Dim boundary As New Alriria.Libraries.PWXML.Win32.PWXML
        boundary.PWXMLHeader.FieldName = c.Field.Name
        For Each corner In {New Double() {0, 0}, New Double() {100, 0}, New Double() {100, 100}, New Double() {0, 100}, New Double() {0, 0}}
            boundary.AddPointToJob(-1.0 + corner(0) * DLon, 52.0 + corner(1) * DLat)
        Next
        Dim filename As String = IO.Path.Combine(folder, "wb_" & c.Field.Id & ".xml")
        boundary.WriteXMLDataToDisk(filename, "BBCore", True, "WT3")
        Assert.NotNull(APIFileIO.AddMapJobAndFiles(c.Customer, c.Field, New List(Of String) From {filename}, MapDTO.MapTypeEnum.WorkingBoundary, 1, "wb_" & c.Field.Id))
        ' The main window is built (its start signs in) but not shown: the jobs run through its views.
        c.Main = SolriNo.My.MyProject.Forms.frmMain
        CustomerStoreAPI.SetState(New CustomerAPIAction(CustomerActionAPIType.UPDATE_SELECTED_FIELD, New CustomerAPIPayload(c.Customer, c.Farm, c.Field)))
        Return c
    End Function

    <Fact>
    Public Sub GridSpacingSetsTheNumberOfSamplePointsInsideTheBoundary()
        Dim c = OpenFieldWithBoundary()
        Try
            Dim boundary = MapHandler.GetAllWorkingBoundariesForField(c.Customer, c.Field).Single()
            ' A 100 m square: 25 m cells give 4 x 4 points, 50 m cells 2 x 2.
            frmCreateSamplePlan.BuildGrid(0, 25, boundary)
            Assert.Equal(16, NewPointJob.NewPointJobPoints.Count)
            frmCreateSamplePlan.BuildGrid(0, 50, boundary)
            Assert.Equal(4, NewPointJob.NewPointJobPoints.Count)
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub GridSamplePlanFromTheFieldMenuIsStoredWithItsPoints()
        Dim c = OpenFieldWithBoundary()
        Try
            c.Main.Show()
            Application.DoEvents()
            Dim view = c.Main.MainLayout1.mainView.CustomerView
            Dim customerNode = view.TreeCustomerList.Nodes.Find(c.Customer.Id, False).First()
            customerNode.Expand()
            Application.DoEvents()
            customerNode.Nodes.Find(c.Farm.Id, False).First().Expand()
            Application.DoEvents()
            view.selectFieldNodeByFieldId(c.Customer, c.Farm, c.Field.Id)
            Application.DoEvents()
            Dialogs.OnShown(Of frmCreateSamplePlan)(Sub(form)
                                                       form.rbGrid.Checked = True
                                                       form.nudGridSize.Value = 25
                                                       form.btnOK.PerformClick()
                                                   End Sub)
            view.FieldContextMenuCreateSamplePlan.PerformClick()
            Application.DoEvents()
            Dim editor = Application.OpenForms.OfType(Of frmEditPointJob)().Single(Function(f) f.Visible)
            editor.btnSave.PerformClick()
            Application.DoEvents()
            ' Save stores the edited points and closes the editor.
            Assert.True(editor.IsDisposed)
            Dim plan = BlackBoxAPI.jobControllerApi.GetJobsByFieldId(c.Customer.Team.Id, c.Field.Id).Single()
            ' The saved files are fetched afresh from the server and hold the 4 x 4 grid.
            APIFileIO.DeleteJobDirectory(plan)
            APIFileIO.DownloadJobFiles(c.Customer, plan)
            Dim stored As New Alriria.Libraries.PWXML.Win32.PWXML
            Assert.True(stored.LoadXMLFile(APIFileIO.GetXMLFilenameForJob(plan)))
            stored.ReadPointJob()
            Assert.Equal(16, CInt(stored.PWXMLPointCount))
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub JobsByFieldOperatorListsTheChosenOperatorsJobs()
        Dim c = OpenFarm(Of FieldContext)("Hill Farm Ltd", "Home Farm", "Long Field", 1)
        Try
            Dim plan = JobBuilder.UploadSampleJob(c.Customer, c.Farm, c.Field, New List(Of SamplePointLatLng) From {New SamplePointLatLng(-1.0 + 50 * DLon, 52.0 + 50 * DLat, "1")}, "Grid Based")
            ' Allocated to the signed-in user, as the job grid's Job Allocation dialog saves it.
            Dim who = CoreSecurity.LoggedInUserContext
            BlackBoxAPI.jobUserAllocationControllerApi.UpdateJobAllocations(c.Team.Id, plan.Id, New UpdateJobAllocationDTO(plan.Id, New List(Of Long) From {who.Id}))
            Dim listed As New List(Of String)
            Dialogs.OnShown(Of JobsByFieldOpDialog)(Sub(dialog)
                                                       dialog.AllocatedUserList.Controls.OfType(Of Button)().Single(Function(b) b.Text = who.FirstName & " " & who.LastName).PerformClick()
                                                       listed.AddRange(dialog.GetAll(dialog.JobFieldList, GetType(CheckBox)).Select(Function(box) box.Text))
                                                       dialog.CancelButton.PerformClick()
                                                   End Sub)
            c.Main.MainLayout1.mainView.JobsByFieldOpButton.PerformClick()

            ' The field, the job type's label and the day it was allocated.
            Assert.Matches("^Long Field \(Sample \w+\) " & Date.Today.ToString("dd/MM/yyyy") & "$", listed.Single())
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub UnallocatedSamplePlanIsListedAsSampleLocationsAgain()
        Dim c = OpenFarm(Of FieldContext)("Hill Farm Ltd", "Home Farm", "Long Field", 1)
        Try
            Dim plan = JobBuilder.UploadSampleJob(c.Customer, c.Farm, c.Field, New List(Of SamplePointLatLng) From {New SamplePointLatLng(-1.0 + 50 * DLon, 52.0 + 50 * DLat, "1")}, "Grid Based")
            Dim who = CoreSecurity.LoggedInUserContext
            BlackBoxAPI.jobUserAllocationControllerApi.UpdateJobAllocations(c.Team.Id, plan.Id, New UpdateJobAllocationDTO(plan.Id, New List(Of Long) From {who.Id}))
            c.Main.MainLayout1.mainView.CustomerView.selectFieldNodeByFieldId(c.Customer, c.Farm, c.Field.Id)
            Application.DoEvents()
            Dialogs.OnShown(Of JobsByFieldOpDialog)(Sub(dialog)
                                                       dialog.AllocatedUserList.Controls.OfType(Of Button)().Single(Function(b) b.Text = who.FirstName & " " & who.LastName).PerformClick()
                                                       CType(dialog.GetAll(dialog.JobFieldList, GetType(CheckBox)).Single(), CheckBox).Checked = True
                                                       AnswerMessageBox(DialogResult.Yes)
                                                       dialog.UnallocateButton.PerformClick()
                                                   End Sub)
            c.Main.MainLayout1.mainView.JobsByFieldOpButton.PerformClick()

            ' The job grid, refreshed as the dialog closes, lists the plan as planned sample locations.
            Assert.Equal("Sample Locations", c.Main.MainLayout1.mainView.JobGrid.Rows(0).Cells(1).Value)
        Finally
            c.Main.Dispose()
        End Try
    End Sub

End Class
