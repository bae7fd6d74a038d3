' Wizard page that lists the selected farm's fields with PCN cyst or club root sample results in a
' chosen date range, draws the checked fields' working boundaries on a map and, on Next, builds a
' PDF report from them. RenderLayout reacts to the shared customer state: for a farm it loads the
' farm's working boundaries, zone maps and sample jobs, then PopulateFields queries results and
' links each field to those lists. The checked list box drives both the map redraw and the final
' selection. ProcessNextButton downloads missing map and job files before calling the report
' builder, and the formLoading flag stops date and state events from repopulating while a render
' is running.
Imports Alriria.BlackBoxAPI.Client.Model
Imports C1.C1Zip


Public Class PCNSpeciesReportSelectFields
    Implements IsWizardForm
    ''' <summary>
    ''' Set on Load from the grandparent control, so RenderLayout and UpdateButtons can only run
    ''' after Load.
    ''' </summary>
    Dim wizardForm As WizardView
    ''' <summary>
    ''' Candidate fields rebuilt by PopulateFields, holding at most one entry per field id and
    ''' sorted by name.
    ''' </summary>
    Dim availableFields As New List(Of PCNSpeciesField)
    ''' <summary>
    ''' Snapshot of the checked list items taken when Next is pressed; the report is built from this
    ''' list.
    ''' </summary>
    Dim selectedFields As New List(Of PCNSpeciesField)
    Private WithEvents mapDisplay As New MapFarmReport
    ''' <summary>
    ''' Centre and zoom of the main map at render time. The report map starts here and returns here
    ''' whenever no field is checked.
    ''' </summary>
    Dim startPoint As New GMap.NET.PointLatLng
    Dim startZoom As Double
    Dim reportFilename As String
    Dim reportTemplate As New FarmReportTemplate
    ''' <summary>
    ''' True until the first render finishes and again during each re-render. The date picker and
    ''' customer-state handlers do nothing while it is set.
    ''' </summary>
    Dim formLoading As Object = True

    ''' <summary>
    ''' Farm-wide lists fetched once per render. PopulateFields matches results to them by field id,
    ''' job id and map id without making further requests.
    ''' </summary>
    Private workingBoundariesForFarm As New List(Of MapDTO)
    Private zoneMapsForFarm As New List(Of MapDTO)
    Private sampleJobsForFarm As New List(Of JobDTO)
    ''' <summary>
    ''' Wraps CheckBoxUpdated so that list box events reach it through Request rather than calling
    ''' it directly.
    ''' </summary>
    Private ReadOnly checkBoxUpdate As New DeferredUpdate(Me, AddressOf CheckBoxUpdated)

#Region "Form functions"
    ''' <summary>
    ''' The cast fails unless Parent.Parent is the WizardView. formLoading is still True here, so a
    ''' state change raised during this first render is ignored.
    ''' </summary>
    Private Sub PCNReportSelectFields_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        wizardForm = DirectCast(Parent.Parent, WizardView)
        InitEvents()
        RenderLayout(CustomerStoreAPI.GetState())
    End Sub

    Private Sub InitEvents()
        AddHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
    End Sub

    Private Sub DestroyEvents()
        RemoveHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
    End Sub

    Private Sub InitForm()
        UpdateButtons()
        ButtonHelper.UpdateGeneralButtonStyle(SelectAllButton)
        ButtonHelper.UpdateGeneralButtonStyle(SelectNoneButton)
    End Sub

    Public Sub Init()
        frmMain.MainLayout1.mainView.CustomerView.TreeCustomerList.Enabled = False
    End Sub

    Private Sub RenderLayout(ByVal customerState As CustomerAPIState)
        DialogHelper.CloseDialogs()

        Dim farmSelected As Boolean = customerState.getSelectedType().Equals(CustomerSelectedAPIType.FARM)

        ' With a single field selected, the farm node is selected instead and the layout is
        ' rendered again from the updated state. Only the farm branch below does the real work.
        If customerState.getSelectedType().Equals(CustomerSelectedAPIType.FIELD) Then
            Dim customer = CustomerStoreAPI.GetState().selectedCustomer
            Dim farm = CustomerStoreAPI.GetState().selectedFarm
            frmMain.MainLayout1.mainView.CustomerView().selectFarmNode(customer, farm)
            RenderLayout(CustomerStoreAPI.GetState())
            Exit Sub
        End If

        Me.Dock = DockStyle.Fill

        If farmSelected Then
            ' Row 0 is collapsed when a farm is selected and given 60 px of height otherwise.
            TableLayoutPanel5.RowStyles(0).Height = 0
            wizardForm.titleLabel.Text = "PCN Species/Club Root Report for " + customerState.selectedFarm.Name
            InitForm()
            ClearError()
            Dim customer = CustomerStoreAPI.GetState().selectedCustomer
            Dim farm = CustomerStoreAPI.GetState().selectedFarm
            ' These three lists must be filled before PopulateFields, which looks up each field's
            ' boundary, job and zone map in them.
            workingBoundariesForFarm = MapHandler.GetWorkingBoundariesForFarm(customer, farm)
            zoneMapsForFarm = MapHandler.GetZoneMapsForFarm(customer, farm)
            sampleJobsForFarm = JobHandler.GetSampleJobsForFarm(customer, farm)

            Init()
            ' Both setters run while formLoading is True, so the date picker handlers skip
            ' PopulateFields. The single call at the end of this branch fills the list instead.
            ' The default range starts one year before now.
            MapTypeComboBox.SelectedIndex() = 1
            FromDateTimePicker.Value = DateAdd(DateInterval.Year, -1, Now())
            ' Captures the main map's view so the report map opens on the same area.
            InitMap(frmMain.MainLayout1.mainView.MainMapDisplay.Map.ViewArea.LocationMiddle, frmMain.MainLayout1.mainView().MainMapDisplay.Map.Zoom)

            mapDisplay.StartPos = startPoint
            mapDisplay.StartZoom = startZoom
            mapDisplay.InitEvents()
            mapDisplay.Init(MapPanel.Width, MapPanel.Height, MapTypeComboBox.SelectedIndex, True)
            mapDisplay.Map.Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top Or AnchorStyles.Bottom

            MapPanel.Controls.Add(mapDisplay.Map)

            wizardForm.NextButton.Visible = True
            ButtonHelper.UpdatePrimaryEnabledButtonStyle(wizardForm.NextButton)

            PopulateFields()
        Else
            TableLayoutPanel5.RowStyles(0).Height = 60
            wizardForm.NextButton.Visible = False
            wizardForm.titleLabel.Text = "PCN Species/Club Root Report"
            ButtonHelper.UpdatePrimaryDisabledButtonStyle(wizardForm.NextButton)
        End If

        TableLayoutPanel2.Visible = farmSelected
        MapPanel.Visible = farmSelected

        ' Reopens the date picker and state-change handlers only after the whole render is done.
        formLoading = False
    End Sub

#End Region 'Form functions

#Region "PCN functions"

    'Fill list with IDs for Globodera - Viable Cysts, Globodera - Nonviable Cysts, Heterodera - Viable Cysts, Heterodera - Nonviable Cysts, Club Root
    Private Function GetTestItemsIds() As System.Collections.Generic.List(Of Long)
        ' A failed request gives an empty id list, which is still passed on to the results query.
        Dim response = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.testItemControllerApi.GetAllTestItems(), Nothing, True, True)

        If Not response.isSuccessful Then
            Return New List(Of Long)
        End If

        Dim testItems = response.getData()
        ' Only items in the NEMATODE category are considered, so the club root item is matched
        ' only if it carries that category.
        Dim pcnTestItems As System.Collections.Generic.List(Of TestItemDTO) = testItems.Where(Function(testItem) testItem.Category.Equals(TestItemDTO.CategoryEnum.NEMATODE)).ToList()

        ' Names compare case-insensitively, e.g. an element stored as "CLUB ROOT" still matches
        ' "Club Root".
        Return pcnTestItems.Where(Function(items) LCase(items.Element).Equals(LCase("Globodera - Viable Cysts")) OrElse LCase(items.Element).Equals(LCase("Globodera - Nonviable Cysts")) OrElse LCase(items.Element).Equals(LCase("Heterodera - Viable Cysts")) OrElse LCase(items.Element).Equals(LCase("Heterodera - Nonviable Cysts")) OrElse LCase(items.Element).Equals(LCase("Club Root"))).Select(Function(items) items.Id).ToList()
    End Function

    Private Function GetPCNResultsForFarm(ByVal customer As CustomerDTO, ByVal farm As FarmDTO, ByVal testItemIds As System.Collections.Generic.List(Of Long)) As System.Collections.Generic.List(Of SampleResultDTO)
        ' The query is keyed by the customer's team id and the farm id, not by the customer id.
        Dim response = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.sampleResultControllerApi.GetSampleResultsByFarmIdAndTestItems(customer.Team.Id, farm.Id, testItemIds), Nothing, True, True)

        If response Is Nothing OrElse Not response.isSuccessful OrElse response.getData Is Nothing Then
            Return New List(Of SampleResultDTO)
        End If

        Dim pcnResults = response.getData
        Dim farmDataShare = CustomerStoreAPI.GetState().selectedFarmDataShareInfo
        ' For a shared customer whose share does not cover all fields, results are cut down to the
        ' shared field ids. For example, with FieldIds {3, 5}, a result for field 7 is dropped.
        If (customer.FromShare AndAlso farmDataShare IsNot Nothing AndAlso Not farmDataShare.ShareAllFields) Then
            Dim sharedFields As List(Of Long) = farmDataShare.FieldIds
            pcnResults = pcnResults.Where(Function(sresult As SampleResultDTO) sharedFields.Contains(sresult.FieldId.Value)).ToList
        End If

        Return pcnResults
    End Function

    Private Function GetPCNResult(ByVal sampleResults As SampleResultDTO, ByVal elementName As String) As PCNSpeciesResult
        Dim records = New PCNSpeciesResult
        ' Finds the result's test item whose element matches the name in any case. If none
        ' matches, Nothing is returned and the field keeps no value for that species.
        Dim testItem As ResultTestItemDTO = sampleResults.ResultTestItems.Find(Function(ti) LCase(ti.TestItem.Element).Equals(LCase(elementName)))
        If testItem Is Nothing Then
            Return Nothing
        End If

        If elementName = "Club Root" Then
            For Each item As ResultPointDTO In testItem.ResultPoints
                Dim pointValue = item.PointValue
                records.ResultPoints.Add(item)
            Next
        Else
            For Each point As ResultPointDTO In testItem.ResultPoints
                Dim pointValue As Double = point.PointValue
                records.ResultPoints.Add(point)
            Next
        End If

        ' ElementName takes the casing stored on the test item, not the name that was passed in.
        records.ElementName = testItem.TestItem.Element
        Return records
    End Function

    Private Sub PopulateFields()
        Me.Cursor = Cursors.WaitCursor

        Dim customer = CustomerStoreAPI.GetState().selectedCustomer
        Dim farm = CustomerStoreAPI.GetState().selectedFarm
        Dim pcnTestItemIds As List(Of Long) = GetTestItemsIds()

        availableFields.Clear()
        Dim pcnResults As System.Collections.Generic.List(Of SampleResultDTO) = GetPCNResultsForFarm(customer, farm, pcnTestItemIds)

        For Each result In pcnResults
            Dim fieldAssociatedWithResults As FieldDTO
            ' Whole-field samples are skipped entirely; only results tied to a specific field id
            ' are listed.
            If result.WholeFieldSample = False Then
                fieldAssociatedWithResults = farm.Fields.Find(Function(fa As FieldDTO) fa.Id = result.FieldId)

                ' Keeps one entry per field, the newest by CreationDate. An equal or older result,
                ' or one failing the date-range or job check, is skipped.
                Dim listField As PCNSpeciesField = availableFields.FirstOrDefault(Function(existingField) existingField.Id.Equals(result.FieldId))
                If listField IsNot Nothing Then
                    If result.CreationDate <= listField.SampleResults.CreationDate OrElse Not (result.SamplePlanJobId.HasValue AndAlso result.CreationDate >= FromDateTimePicker.Value AndAlso result.CreationDate <= ToDateTimePicker.Value) Then
                        Continue For
                    Else
                        ' The older entry is dropped only when the newer result passes the
                        ' date-range and job checks below.
                        availableFields.Remove(listField)
                    End If
                End If

                If fieldAssociatedWithResults IsNot Nothing AndAlso result IsNot Nothing Then
                    ' A result needs a sample plan job and a creation date inside the picker
                    ' range. Example: two in-range results for one field, from January and then
                    ' March, give the January entry first, which the March result then replaces.
                    ' If the March result were out of range, the January entry would stay.
                    If result.SamplePlanJobId.HasValue AndAlso result.CreationDate >= FromDateTimePicker.Value AndAlso result.CreationDate <= ToDateTimePicker.Value Then
                        Dim pcnField = New PCNSpeciesField()
                        pcnField.Id = fieldAssociatedWithResults.Id
                        pcnField.Name = fieldAssociatedWithResults.Name
                        pcnField.SampleResults = result
                        pcnField.PCNGloboderaViable = GetPCNResult(result, "Globodera - Viable Cysts")
                        pcnField.PCNGloboderaNonviable = GetPCNResult(result, "Globodera - Nonviable Cysts")
                        pcnField.PCNHeteroderaViable = GetPCNResult(result, "Heterodera - Viable Cysts")
                        pcnField.PCNHeteroderaNonviable = GetPCNResult(result, "Heterodera - Nonviable Cysts")
                        pcnField.PCNClubRoot = GetPCNResult(result, "Club Root")
                        ' The working boundary is matched by field id. Fields without one are kept
                        ' here but left out of the list box.
                        pcnField.WorkingBoundary = workingBoundariesForFarm.Find(Function(map As MapDTO) map.FieldId = fieldAssociatedWithResults.Id)
                        pcnField.SampleJob = sampleJobsForFarm.Find(Function(samplejob As JobDTO) result.SamplePlanJobId.HasValue AndAlso samplejob.Id = result.SamplePlanJobId)

                        ' The zone map is the farm zone map whose id matches the first map
                        ' associated with the sample job. If there is no job, no associated map or
                        ' no match, it is Nothing.
                        pcnField.ZoneMap = If(pcnField.SampleJob IsNot Nothing AndAlso pcnField.SampleJob.AssociatedMaps.Count > 0, zoneMapsForFarm.Find(Function(zone As MapDTO) zone.Id = pcnField.SampleJob.AssociatedMaps.First().RelatedMap.Id), Nothing)

                        ' Only the first CALCULATED_GIS size is used. Without one, FieldSize keeps
                        ' its default.
                        Dim gisFieldSize = fieldAssociatedWithResults.FieldSizes.Where(Function(fieldSize) fieldSize.SizeType.Equals(FieldSizeDTO.SizeTypeEnum.CALCULATED_GIS)).FirstOrDefault()
                        If gisFieldSize IsNot Nothing Then
                            pcnField.FieldSize = gisFieldSize.Size
                        End If

                        availableFields.Add(pcnField)
                    End If
                End If

            End If
        Next

        ' The list is sorted by field name with String.CompareTo, so the list box shows fields in
        ' name order.
        availableFields.Sort(Function(x, y) x.Name.CompareTo(y.Name))
        BuildFieldList()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BuildFieldList()
        CheckedListBoxOfFields.DisplayMember = "DisplayName"
        CheckedListBoxOfFields.ValueMember = "Value"
        CheckedListBoxOfFields.Items.Clear()

        For Each field In availableFields
            ' Fields without a working boundary never appear, so they can never be selected or
            ' drawn.
            If field.WorkingBoundary IsNot Nothing Then
                ' Every listed field starts checked, and the direct call below draws all their
                ' boundaries at once.
                CheckedListBoxOfFields.Items.Add(field, True)
            End If
        Next
        CheckBoxUpdated()
    End Sub


    ''' <summary>
    ''' Copies the latitude and longitude into the startPoint field, so the stored start view does
    ''' not follow later moves of the main map.
    ''' </summary>
    Public Sub InitMap(ByVal startP As GMap.NET.PointLatLng, ByVal startZ As Double)
        startPoint.Lat = startP.Lat
        startPoint.Lng = startP.Lng
        startZoom = startZ
    End Sub

#End Region

    Private Sub UpdateButtons()
        wizardForm.PreviousButton.Visible = False
    End Sub


    ''' <summary>
    ''' SetItemCheckState also raises ItemCheck for each changed item. The direct call at the end
    ''' redraws once the loop has finished.
    ''' </summary>
    Private Sub SelectAllButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllButton.Click
        For i As Integer = 0 To CheckedListBoxOfFields.Items.Count - 1
            CheckedListBoxOfFields.SetItemCheckState(i, CheckState.Checked)
        Next
        CheckBoxUpdated()
    End Sub

    Private Sub SelectNoneButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectNoneButton.Click
        For i As Integer = 0 To CheckedListBoxOfFields.Items.Count - 1
            CheckedListBoxOfFields.SetItemCheckState(i, CheckState.Unchecked)
        Next
        CheckBoxUpdated()
    End Sub

    Private Sub MapPanel_Resize(sender As Object, e As EventArgs) Handles MapPanel.Resize
        ' Keeps the map square at the panel's smaller side, e.g. an 800×500 panel gives a 500×500
        ' map.
        If MapPanel.Height > MapPanel.Width Then
            mapDisplay.Map.Width = MapPanel.Width
            mapDisplay.Map.Height = MapPanel.Width
        Else
            mapDisplay.Map.Width = MapPanel.Height
            mapDisplay.Map.Height = MapPanel.Height
        End If
    End Sub

    Private Sub CheckBoxUpdated()
        ' With nothing checked, the boundary overlays are removed and the view is reset to the
        ' stored start point and zoom rather than zoomed to empty extents.
        If CheckedListBoxOfFields.CheckedItems.Count = 0 Then
            mapDisplay.ClearOverlays("Boundary")
            mapDisplay.Map.Position = startPoint
            mapDisplay.Map.Zoom = startZoom
        Else
            BuildBoundaryMaps()
        End If
    End Sub

    Private Sub CheckedListBoxOfFields_SelectedValueChanged(sender As Object, e As EventArgs) Handles CheckedListBoxOfFields.SelectedValueChanged, CheckedListBoxOfFields.ItemCheck
        ' ItemCheck fires before the check state changes, so the redraw runs after it is applied.
        checkBoxUpdate.Request()
    End Sub

    Private Sub BuildBoundaryMaps()
        Dim customer = CustomerStoreAPI.GetState().selectedCustomer
        Dim farm = CustomerStoreAPI.GetState().selectedFarm
        ' Every redraw starts from a cleared "Boundary" layer, so unchecked fields vanish and
        ' checked ones are not drawn twice.
        mapDisplay.ClearOverlays("Boundary")

        For i As Long = 0 To CheckedListBoxOfFields.CheckedItems.Count - 1
            Dim ifield As PCNSpeciesField = CheckedListBoxOfFields.CheckedItems(i)

            If ifield IsNot Nothing Then
                If ifield.WorkingBoundary IsNot Nothing Then
                    Dim map As String = APIFileIO.GetXMLFilenameForMap(ifield.WorkingBoundary)
                    ' The label is the field name looked up through the team id and the boundary's
                    ' field id. The boundary itself is loaded from its XML file, with areas in
                    ' hectares.
                    mapDisplay.AddBoundaryMapForReport(FieldHandler.GetFieldById(CustomerStoreAPI.GetState().selectedCustomer.Team.Id, ifield.WorkingBoundary.FieldId).Name, map, ifield.WorkingBoundary.MapType.Value, FarmDTO.DefaultAreaUnitEnum.HECTARES, Nothing)
                End If
            End If
        Next

        ' Zooms to the combined extents of all boundaries just added.
        mapDisplay.ZoomToExtents(mapDisplay.GetExtents())
    End Sub

    Private Sub MapTypeComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MapTypeComboBox.SelectedIndexChanged
        mapDisplay.UpdateMapType(MapTypeComboBox.SelectedIndex)
    End Sub

    Private Sub TableLayoutPanel1_Resize(sender As Object, e As EventArgs) Handles TableLayoutPanel1.Resize
        ' Column 1 becomes a square as wide as the panel is tall, and column 0 takes the rest with
        ' a minimum of 1. For example, 900×300 gives columns of 600 and 300, while 200×300 gives 1
        ' and 300.
        TableLayoutPanel1.ColumnStyles(1) = New ColumnStyle(SizeType.Absolute, TableLayoutPanel1.Height)
        TableLayoutPanel1.ColumnStyles(0) = New ColumnStyle(SizeType.Absolute, If(((TableLayoutPanel1.Width - TableLayoutPanel1.Height) >= 0), (TableLayoutPanel1.Width - TableLayoutPanel1.Height), (1)))
    End Sub

    ''' <summary>
    ''' Changing either date reloads and rebuilds the field list, which also resets every item to
    ''' checked.
    ''' </summary>
    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        If Not formLoading Then
            PopulateFields()
        End If
    End Sub

    Private Sub ToDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles ToDateTimePicker.ValueChanged
        If Not formLoading Then
            PopulateFields()
        End If
    End Sub

    Private Sub HandleCustomerStateChange(ByVal customerState As CustomerAPIState)
        ' Setting formLoading first makes state changes that arrive during this render be dropped
        ' rather than nested.
        If (Not formLoading) Then
            formLoading = True
            RenderLayout(customerState)
        End If
    End Sub

    Public Sub UpdateNextButton(ByRef nextButton As System.Windows.Forms.Button) Implements IsWizardForm.UpdateNextButton
        nextButton.Text = "Build Report"
    End Sub

    Public Sub ProcessCancelButton() Implements IsWizardForm.ProcessCancelButton
        ' Releases the report builder's document and unsubscribes from state changes, so this page
        ' no longer reacts after it is cancelled.
        PCNReportBuilder.ReleaseDocument()
        DestroyEvents()
    End Sub

    ''' <summary>
    ''' Rebuilds selectedFields from the checked items in list order.
    ''' </summary>
    Private Sub UpdateSelectedFieldIds()
        selectedFields.Clear()
        For i As Long = 0 To CheckedListBoxOfFields.CheckedItems.Count - 1
            Dim ifield As PCNSpeciesField = CheckedListBoxOfFields.CheckedItems(i)
            selectedFields.Add(ifield)
        Next
    End Sub

    Private Sub ClearError()
        ErrorLabel.Visible = False
    End Sub

    Private Sub ShowError(ByVal ErrorText As String)
        ErrorLabel.Text = ErrorText
        ErrorLabel.Visible = True
    End Sub

    Private Sub DownloadAllFiles(ByVal customer As CustomerDTO, ByVal mapsToDownload As List(Of MapDTO), ByVal jobsToDownload As List(Of JobDTO))
        Dim missingMaps = APIFileIO.GetMissingMaps(mapsToDownload)
        Dim missingJobs = APIFileIO.GetMissingJobs(jobsToDownload)
        ' Returns early only when both lists are empty. Otherwise both download calls run, even if
        ' one of the lists is empty.
        If (missingMaps.Count + missingJobs.Count) = 0 Then
            Exit Sub
        End If

        APIFileIO.DownloadZipFileForMaps(customer, missingMaps)
        APIFileIO.DownloadZipFileForJobs(customer, missingJobs)
    End Sub

    Private Sub GetAllFilesForReport(ByVal fields As List(Of PCNSpeciesField), ByVal customer As CustomerDTO, ByVal farm As FarmDTO)
        Dim mapsToDownload As New List(Of MapDTO)
        Dim jobsToDownload As New List(Of JobDTO)

        ' Collects each field's working boundary, zone map and sample job, skipping any that are
        ' Nothing.
        For Each field In fields
            If field.WorkingBoundary IsNot Nothing Then
                mapsToDownload.Add(field.WorkingBoundary)
            End If
            If field.ZoneMap IsNot Nothing Then
                mapsToDownload.Add(field.ZoneMap)
            End If
            If field.SampleJob IsNot Nothing Then
                jobsToDownload.Add(field.SampleJob)
            End If
        Next

        DownloadAllFiles(customer, mapsToDownload, jobsToDownload)
    End Sub

    Public Function ProcessNextButton() As Boolean Implements IsWizardForm.ProcessNextButton
        UpdateSelectedFieldIds()
        ' Returning False keeps the wizard on this page and shows the error.
        If selectedFields.Count = 0 Then
            ShowError("Please select a field before building the report")
            Return False
        End If

        Me.Cursor = Cursors.WaitCursor
        ' The temp folder is emptied before the downloads and the PDF are written.
        FileHelper.EmptyTempFolder()
        UtilHelper.ShowPleaseWait("Building report")

        Dim customer = CustomerStoreAPI.GetState().selectedCustomer
        Dim farm = CustomerStoreAPI.GetState().selectedFarm
        GetAllFilesForReport(selectedFields, customer, farm)

        Dim path As String = FileHelper.TempFolder + "PCNSpeciesReport.pdf"
        ' wizardData ends up holding only the PDF path, for use after this page.
        wizardForm.wizardData.Clear()
        wizardForm.wizardData.Add(path)

        PCNSpeciesReportBuilder.Build(selectedFields, path, customer, farm)
        UtilHelper.HidePleaseWait()
        ' The state handler is removed once the report is built, so later customer changes do not
        ' re-render this page.
        DestroyEvents()
        Me.Cursor = Cursors.Default

        Return True
    End Function
End Class
