Imports System.Reflection
Imports Alriria.BlackBoxAPI.Client.Model
Imports SolriNo

''' <summary>
''' Job records of a cropping (Field Records tab, a cropping's "Add job"): a harvest and the job
''' types that carry their own inputs (spray and fertiliser products, planting seed), records edited and
''' deleted from the field page's list and listed on the farm page, and the job report of the main view's
''' job toolbar for a job that is not a lime plan.
''' </summary>
Public Class JobRecordTests

    ''' <summary>
    ''' Opens the main window with a 5 ha cropping in a chosen season, an operator and the product,
    ''' clicks the cropping's Add job and picks the job type; returns the job form.
    ''' </summary>
    Private Shared Function AddJobTo(ByRef main As frmMain, ByRef cropping As CroppingField, jobType As JobTypeValue, Optional product As RecordingWS.NewProductDTO = Nothing) As JobInfoForm
        ' OpenFarm gives the context whose Main window and Field the rest of this helper uses;
        ' main is handed back to the caller through ByRef so its Finally can dispose it.
        Dim c = RecordingAndDialogTests.OpenFarm()
        main = c.Main
        ' The company's operator, added on the SOAP side by another client; the program's SOAP session is the user's own.
        Dim core = EndPoints.GetBlackBoxCoreService()
        ' LoginNew's session is passed straight into AddOperator; the name must match the one
        ' OpenAddJob picks from OperatorComboBox, or that selection finds no item.
        core.AddOperator(BBCoreWSHelper.APIKey, core.LoginNew(BBCoreWSHelper.APIKey, SolriNo.Settings.username, SolriNo.Settings.password, False, False), "Sam Driver")
        ' The product is stored before the job form opens, so the product combo of the spray or
        ' fertiliser partial can list it.
        If product IsNot Nothing Then ProductWS.AddProduct(product)
        Dim season = RecordingAndDialogTests.SelectFieldInSeason(c)
        ' The cropping's 5 ha is the area the stored totals are worked from: a rate of 1.5 gives
        ' 7.5, 150 gives 750 and 180 gives 900 in the tests below.
        cropping = FieldInfoWS.AddCroppingField(CustomerStore.IdGuid(c.Field.Id), FieldInfoWS.GetCrops().First().guid.ToString(), 5, season.Guid.ToString(), True, Date.Today, Nothing, "")
        ' Rendering rebuilds CroppingGrid, so row 0 is the new cropping when OpenAddJob clicks it.
        RecordingAndDialogTests.Page(Of FieldRecordingView)(main).render()
        Return OpenAddJob(main, jobType)
    End Function

    ''' <summary>Clicks the first cropping's Add job and fills in a planned job of the type by the operator; returns the job form.</summary>
    Private Shared Function OpenAddJob(main As frmMain, jobType As JobTypeValue) As JobInfoForm
        ' The Add job cell of row 0 opens the job form in the recording layout's form view, where
        ' JobForm finds it.
        ClickCell(RecordingAndDialogTests.Page(Of FieldRecordingView)(main).CroppingGrid, "JobColumn", 0)
        Dim form = JobForm(main)
        ' The job type decides which partial form (harvest, spray, fertiliser, planting) the tests
        ' later find in MainLayoutPanel, so it is set before any of them is looked up.
        form.JobTypeCombo.SelectedValue = CLng(jobType)
        ' Tomorrow's date makes this a planned job rather than a done one.
        form.DatePicker.Value = Date.Today.AddDays(1)
        form.OperatorComboBox.SelectedItem = "Sam Driver"
        ' 4 ha of the 5 ha cropping; JobRecordIsAddedToACropping reads this back as areaCovered.
        form.AreaCoveredTextBox.Text = "4"
        Return form
    End Function

    Private Shared Sub ClickCell(grid As DataGridView, column As String, row As Integer)
        ' OnCellContentClick is protected, so reflection raises CellContentClick as a click on the
        ' cell's button would; the column is found by name, so a change in column order does not
        ' move the click.
        GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(grid.Columns(column).Index, row)})
    End Sub

    Private Shared Function JobForm(main As frmMain) As JobInfoForm
        ' Single throws if the form view holds no job form or more than one, so each step expects
        ' exactly one open form.
        Return main.MainLayout1.mainView.RecordingLayout.formView.formContent.Controls.OfType(Of JobInfoForm)().Single()
    End Function

    ''' <summary>Saves the job form as its Save button does; returns the stored record with its products.</summary>
    Private Shared Function SaveAndRead(main As frmMain, cropping As CroppingField) As JobInfoWithProducts
        main.MainLayout1.mainView.RecordingLayout.formView.SaveButton.PerformClick()
        ' Single also checks that one save stored one record; the cropping is new in every test,
        ' so no earlier record is counted.
        Dim stored = JobRecordingWS.GetJobRecordingsByCroppingField(cropping.guid).Single()
        ' The record by id is cast to JobInfoWithProducts to reach jobProducts; a record of
        ' another runtime type would make the cast throw.
        Return CType(JobRecordingWS.GetJobRecordingById(stored.jobId), JobInfoWithProducts)
    End Function

    <Fact>
    Public Sub JobRecordIsAddedToACropping()
        ' Both are filled by AddJobTo through ByRef.
        Dim main As frmMain = Nothing, cropping As CroppingField = Nothing
        Dim form = AddJobTo(main, cropping, JobTypeValue.HARVESTING)
        Try
            Dim harvest = form.MainLayoutPanel.Controls.OfType(Of HarvestJobFormPartial)().Single()
            harvest.YieldInput.Text = "8.5"
            harvest.TotalAmountInput.Text = "34"
            ' A record not yet stored offers no Delete; the delete test opens a saved record
            ' first.
            Assert.False(main.MainLayout1.mainView.RecordingLayout.formView.DeleteButton.Visible)
            main.MainLayout1.mainView.RecordingLayout.formView.SaveButton.PerformClick()
            Dim stored = JobRecordingWS.GetJobRecordingsByCroppingField(cropping.guid).Single()
            Assert.Equal("Sam Driver", stored.operatorName)
            Assert.Equal(4.0, stored.areaCovered)
            Assert.Equal(8.5, stored.harvestYield)
            ' Save returns to the field page, which lists the record.
            Dim view = RecordingAndDialogTests.Page(Of FieldRecordingView)(main)
            Assert.True(view.Visible)
            ' The one row's operator shows the grid was refilled from the stored record.
            Assert.Equal("Sam Driver", view.JobRecordsGrid.Rows.Cast(Of DataGridViewRow)().Single().Cells("OperatorColumn").Value)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub AJobRecordKeepsTheCroppingsAreaItIsOfferedByDefault()
        ' The steps of AddJobTo are repeated here without its area line, so the form's own offered
        ' area is what gets saved.
        Dim c = RecordingAndDialogTests.OpenFarm()
        Try
            Dim core = EndPoints.GetBlackBoxCoreService()
            core.AddOperator(BBCoreWSHelper.APIKey, core.LoginNew(BBCoreWSHelper.APIKey, SolriNo.Settings.username, SolriNo.Settings.password, False, False), "Sam Driver")
            Dim season = RecordingAndDialogTests.SelectFieldInSeason(c)
            ' A 4.29 ha cropping, an area that a fixed value of 4 or 5 would not match.
            Dim cropping = FieldInfoWS.AddCroppingField(CustomerStore.IdGuid(c.Field.Id), FieldInfoWS.GetCrops().First().guid.ToString(), 4.29, season.Guid.ToString(), True, Date.Today, Nothing, "")
            RecordingAndDialogTests.Page(Of FieldRecordingView)(c.Main).render()
            ClickCell(RecordingAndDialogTests.Page(Of FieldRecordingView)(c.Main).CroppingGrid, "JobColumn", 0)
            Dim form = JobForm(c.Main)
            form.JobTypeCombo.SelectedValue = CLng(JobTypeValue.OTHER)
            form.DatePicker.Value = Date.Today.AddDays(1)
            form.OperatorComboBox.SelectedItem = "Sam Driver"
            form.JobSubType.Text = "Rolling"
            ' The area covered is left as the form offers it: the whole 4.29 ha cropping.
            c.Main.MainLayout1.mainView.RecordingLayout.formView.SaveButton.PerformClick()
            Assert.Equal(4.29, JobRecordingWS.GetJobRecordingsByCroppingField(cropping.guid).Single().areaCovered)
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub AJobRecordOpenedFromTheFieldPagesListIsEdited()
        Dim main As frmMain = Nothing, cropping As CroppingField = Nothing
        AddJobTo(main, cropping, JobTypeValue.OTHER).JobSubType.Text = "Rolling"
        Try
            main.MainLayout1.mainView.RecordingLayout.formView.SaveButton.PerformClick()
            Dim view = RecordingAndDialogTests.Page(Of FieldRecordingView)(main)
            ' The edit column of the first record reopens it in the same job form, which now shows
            ' Delete.
            ClickCell(view.JobRecordsGrid, "EditJobColumn", 0)
            JobForm(main).NoteTextBox.Text = "Rolled twice"
            main.MainLayout1.mainView.RecordingLayout.formView.SaveButton.PerformClick()
            Assert.True(view.Visible)
            ClickCell(view.JobRecordsGrid, "EditJobColumn", 0)
            ' Note and subtype are compared as one array, so a single assert shows both kept their
            ' values through the second save.
            Assert.Equal({"Rolled twice", "Rolling"}, {JobForm(main).NoteTextBox.Text, JobForm(main).JobSubType.Text})
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ADeletedJobRecordLeavesTheFieldsListAndTheFarmPageListsTheOther()
        Dim main As frmMain = Nothing, cropping As CroppingField = Nothing
        AddJobTo(main, cropping, JobTypeValue.OTHER).JobSubType.Text = "Rolling"
        Try
            main.MainLayout1.mainView.RecordingLayout.formView.SaveButton.PerformClick()
            ' After the first save the field page is showing again, so OpenAddJob can add a second
            ' record to the same cropping.
            OpenAddJob(main, JobTypeValue.OTHER).JobSubType.Text = "Topping"
            main.MainLayout1.mainView.RecordingLayout.formView.SaveButton.PerformClick()
            Dim view = RecordingAndDialogTests.Page(Of FieldRecordingView)(main)
            Assert.Equal(2, view.JobRecordsGrid.Rows.Count)
            ClickCell(view.JobRecordsGrid, "EditJobColumn", 0)
            ' Which record sits in row 0 is not fixed, so its subtype is kept to check that the
            ' other one remains.
            Dim deleted = JobForm(main).JobSubType.Text
            ' The confirmation is answered Yes before the click that shows it; otherwise the
            ' message box would block the delete.
            AnswerMessageBox(DialogResult.Yes)
            main.MainLayout1.mainView.RecordingLayout.formView.DeleteButton.PerformClick()
            Assert.True(view.Visible)
            Dim left = JobRecordingWS.GetJobRecordingsByCroppingField(cropping.guid).Single()
            Assert.NotEqual(deleted, left.subType)
            Assert.Equal(1, view.JobRecordsGrid.Rows.Count)
            ' The farm page lists the record left for the season.
            Dim customerView = main.MainLayout1.mainView.CustomerView
            ' Selecting the farm node switches to the farm page; DoEvents lets its job list fill
            ' before it is read.
            customerView.selectFarmNode(CustomerStoreAPI.GetState.selectedCustomer, CustomerStoreAPI.GetState.selectedFarm)
            Application.DoEvents()
            Dim jobs = RecordingAndDialogTests.Page(Of FarmRecordingView)(main).JobsListView.Items.Cast(Of ListViewItem)().Single()
            ' The list item's text is the field, subitem 1 the job type and subitem 4 the
            ' operator.
            Assert.Equal({"Long Meadow", "Other", "Sam Driver"}, {jobs.Text, jobs.SubItems(1).Text, jobs.SubItems(4).Text})
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub SprayJobIsStoredWithItsProductsWaterRateAndQuality()
        Dim main As frmMain = Nothing, cropping As CroppingField = Nothing
        Dim form = AddJobTo(main, cropping, JobTypeValue.SPRAY_APPLICATION, New RecordingWS.NewProductDTO With {.ProductName = "Fungicide X", .ProductType = RecordingWS.ProductTypes.SPRAY, .ProductUnit = RecordingWS.ProductUnits.LTRS})
        Try
            Dim spray = form.MainLayoutPanel.Controls.OfType(Of SprayJobFormPartial)().Single()
            spray.WaterRateInput.Text = "200"
            ' Index 3 of the quality combo is the entry stored as MEDIUM, as the assert below
            ' checks.
            spray.SprayQualityComboBox.SelectedIndex = 3
            ' Index 1 is expected to be the product added in AddJobTo, which the name assert
            ' confirms.
            spray.ProductComboBox.SelectedIndex = 1
            spray.TargetRateInput.Text = "1.5"
            spray.ReasonInput.Text = "Blight"
            ' Add puts the product line onto the job; without it jobProducts would be empty.
            spray.AddButton.PerformClick()
            Dim stored = SaveAndRead(main, cropping)
            Assert.Equal(JobTypeValue.SPRAY_APPLICATION, stored.jobType)
            Assert.Equal(200.0, stored.waterRate)
            Assert.Equal(RecordingWS.JobSprayQuality.MEDIUM, stored.sprayQuality)
            Dim product = stored.jobProducts.Single()
            Assert.Equal("Fungicide X", product.product.name)
            ' The total is the rate times the cropping's 5 ha, 1.5 × 5 = 7.5, not times the 4 ha
            ' covered, which would give 6.
            Assert.Equal({1.5, 7.5}, {product.rate, product.total})
            Assert.Equal("Blight", product.reason)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub FertiliserJobIsStoredWithItsProducts()
        Dim main As frmMain = Nothing, cropping As CroppingField = Nothing
        Dim form = AddJobTo(main, cropping, JobTypeValue.FERTILISER_APPLICATION, New RecordingWS.NewProductDTO With {.ProductName = "Nitram", .ProductType = RecordingWS.ProductTypes.FERTILISER, .ProductUnit = RecordingWS.ProductUnits.KGS, .NPercent = 34.5, .SulphurPerecent = 6})
        Try
            Dim fertiliser = form.MainLayoutPanel.Controls.OfType(Of FertiliserProductFormPartial)().Single()
            fertiliser.ProductComboBox.SelectedIndex = 1
            Dim picked As SolriNo.Product = fertiliser.ProductComboBox.SelectedValue
            ' Lime was not given in the product DTO, so it comes back as 0.
            Assert.Equal({34.5, 0.0, 6.0}, {picked.nitrogenPercent, picked.limePercent, picked.sulphurPercent})
            fertiliser.TargetRateInput.Text = "150"
            fertiliser.AddButton.PerformClick()
            Dim stored = SaveAndRead(main, cropping)
            Assert.Equal(JobTypeValue.FERTILISER_APPLICATION, stored.jobType)
            Dim product = stored.jobProducts.Single()
            Assert.Equal("Nitram", product.product.name)
            ' 150 kg × 5 ha = 750.
            Assert.Equal({150.0, 750.0}, {product.rate, product.total})
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub AFertiliserProductTakenOffByAChangeOfJobTypeIsNotSaved()
        Dim main As frmMain = Nothing, cropping As CroppingField = Nothing
        Dim form = AddJobTo(main, cropping, JobTypeValue.FERTILISER_APPLICATION, New RecordingWS.NewProductDTO With {.ProductName = "Nitram", .ProductType = RecordingWS.ProductTypes.FERTILISER, .ProductUnit = RecordingWS.ProductUnits.KGS, .NPercent = 34.5})
        Try
            Dim fertiliser = form.MainLayoutPanel.Controls.OfType(Of FertiliserProductFormPartial)().Single()
            fertiliser.ProductComboBox.SelectedIndex = 1
            fertiliser.TargetRateInput.Text = "150"
            fertiliser.AddButton.PerformClick()
            ' Switching the type away and back takes the added product off the form, so the save
            ' below finds none.
            form.JobTypeCombo.SelectedValue = CLng(JobTypeValue.OTHER)
            form.JobTypeCombo.SelectedValue = CLng(JobTypeValue.FERTILISER_APPLICATION)
            main.MainLayout1.mainView.RecordingLayout.formView.SaveButton.PerformClick()
            ' Save refuses and shows the message as a label in the form's panel.
            Assert.Contains("Please add a product for a Fertiliser Application job", form.MainLayoutPanel.Controls.OfType(Of Label)().Select(Function(l) l.Text))
            ' No record was stored; the call may give Nothing when a cropping has none, hence the
            ' empty list in its place.
            Assert.Empty(If(JobRecordingWS.GetJobRecordingsByCroppingField(cropping.guid), New List(Of JobInfo)))
            fertiliser.ProductComboBox.SelectedIndex = 1
            fertiliser.TargetRateInput.Text = "80"
            fertiliser.AddButton.PerformClick()
            ' Only the product added after the switch is stored, with rate 80; the dropped 150
            ' line does not come back.
            Assert.Equal(80.0, SaveAndRead(main, cropping).jobProducts.Single().rate)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub PlantingJobIsStoredWithItsSeed()
        Dim main As frmMain = Nothing, cropping As CroppingField = Nothing
        Dim form = AddJobTo(main, cropping, JobTypeValue.PLANTING)
        Try
            Dim planting = form.MainLayoutPanel.Controls.OfType(Of PlantingJobFormPartial)().Single()
            planting.SeedRefInput.Text = "LOT-42"
            planting.SeedVarietyInput.Text = "Skyfall"
            planting.TargetRateInput.Text = "180"
            ' The seed is entered on the job itself, so no Add step is needed before saving.
            Dim stored = SaveAndRead(main, cropping)
            Assert.Equal(JobTypeValue.PLANTING, stored.jobType)
            Assert.Equal({"LOT-42", "Skyfall"}, {stored.seedReference, stored.seedVariety})
            ' 180 × 5 ha = 900.
            Assert.Equal({180.0, 900.0}, {stored.seedRate, stored.seedTotal})
        Finally
            main.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The report forms are default instances placed over the main view of their time: those an
    ''' earlier main window left (MainView fills both and shows one) are let go.
    ''' </summary>
    Private Shared Sub LetGoOfReportForms()
        ' Assigning Nothing to a My.Forms default instance disposes it, and the next use creates a
        ' new form bound to the current main view.
        SolriNo.My.MyProject.Forms.frmJobReportWithMap = Nothing
        SolriNo.My.MyProject.Forms.frmJobReportWithVRTMap = Nothing
    End Sub

    <Fact>
    Public Sub PrintReportShowsTheTickedSamplePlan()
        ' Called both before the test and in its Finally, so report forms are shared neither with
        ' earlier tests nor with later ones.
        LetGoOfReportForms()
        Dim c = ResultsAndReportTests.OpenFieldWithPlan()
        Try
            Dim view = c.Main.MainLayout1.mainView
            view.UpdateJobToolBar()
            ' Cell 6 holds the row's object; only JobDTO rows carry the plan, so rows holding
            ' other objects are passed over.
            Dim row = view.JobGrid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) TypeOf r.Cells(6).Value Is JobDTO AndAlso CType(r.Cells(6).Value, JobDTO).Id = c.Plan.Id)
            ' Ticking cell 0 selects the row whose plan the print report will cover.
            row.Cells(0).Value = True
            Dim reported As New List(Of String)
            ' The preview's message that there is no printer is answered before the report is read and closed.
            Dialogs.OnShown(Of frmJobReportWithMap)(Sub(report)
                                         reported.AddRange(report.SelectedJobFiles)
                                         report.btnClose.PerformClick()
                                     End Sub, okMessageBoxes:=True)
            view.toolJobPrintReport.PerformClick()
            ' DoEvents lets the pending show and close finish before the collected files are
            ' checked.
            Application.DoEvents()

            ' A plan that is not a lime plan gets the plain job report, its row read from the plan's own file.
            Assert.Equal({APIFileIO.GetXMLFilenameForJob(c.Plan)}, reported)
            ' ReadHeader reads the field name from the plan's own file, which must match the field
            ' OpenFieldWithPlan created.
            Assert.Equal("Top Field", frmJobReportWithMap.ReadHeader(reported.Single()).FieldName)
        Finally
            c.Main.Dispose()
            LetGoOfReportForms()
        End Try
    End Sub

End Class
