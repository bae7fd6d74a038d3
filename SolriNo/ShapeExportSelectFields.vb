' Runs one wizard step that lets the user choose which fields of the selected farm to export as
' shape files, previews their working boundaries on a map, and then performs the export. On load
' it takes the export template from the wizard data, restores the saved output folder, centres a
' preview map on the main map's view, loads the farm's working boundaries and fills a checked list
' with every field checked. Check changes go through a deferred update that refreshes
' selectedFieldIds and redraws the boundary overlays. Pressing Export validates the input, builds
' one ShapeExportDTO per field from the template flags, downloads files not yet held locally,
' passes the list to ShapeExportHelper and closes the wizard. The customer state-change handler is
' attached on load and detached on cancel or after export.
Imports Alriria.BlackBoxAPI.Client.Model

Public Class ShapeExportSelectFields
    Implements IsWizardForm

    ''' <summary>
    ''' The hosting wizard, taken from Parent on Load before InitForm runs, because UpdateButtons
    ''' and the button styling read it.
    ''' </summary>
    Private wizardForm As WizardView
    ''' <summary>
    ''' The selected farm's FieldDTO list, replaced by GetFields each time the field list is
    ''' rebuilt.
    ''' </summary>
    Private fields As New List(Of FieldDTO)
    ''' <summary>
    ''' Id and name pairs sorted by name. They are the items of CheckedListBoxOfFields, so
    ''' CheckedItems yields FieldBasic objects.
    ''' </summary>
    Private availableFields As New List(Of FieldBasic)
    ''' <summary>
    ''' Snapshot of the checked field ids. Only UpdateSelectedCheckedIds refreshes it, so it can lag
    ''' the list box until the deferred update or ProcessNextButton resyncs it.
    ''' </summary>
    Private selectedFieldIds As New List(Of Integer)
    ''' <summary>
    ''' Preview map whose control is placed inside MapPanel on Load.
    ''' </summary>
    Private WithEvents mapDisplay As New MapFarmReport
    ''' <summary>
    ''' Centre copied from the main map. Whenever the checked fields give no extents, the preview
    ''' returns to this point.
    ''' </summary>
    Private startPoint As New GMap.NET.PointLatLng
    Private startZoom As Double
    Private exportTemplate As ShapeExportTemplate = New ShapeExportTemplate
    Private formLoading As Object = True
    ''' <summary>
    ''' Fetched once on Load. BuildBoundaryMaps finds each checked field's boundary here by FieldId,
    ''' so the preview reflects the boundaries as they were at load time.
    ''' </summary>
    Dim workingBoundariesForFarm As List(Of MapDTO) = New List(Of MapDTO)
    ''' <summary>
    ''' Bound to this control and DeferredCheckBoxUpdate. The list box events call Request so that
    ''' the handler reads CheckedItems after the check state has changed.
    ''' </summary>
    Private ReadOnly checkBoxUpdate As New DeferredUpdate(Me, AddressOf DeferredCheckBoxUpdate)

    ''' <summary>
    ''' The order matters: wizardForm must be set before InitForm, and the map and boundaries must
    ''' exist before render builds the list. If wizardData(0) cannot be taken as the template, the
    ''' handler stops after the state-change handler is attached, leaving no map and no field list.
    ''' </summary>
    Private Sub ShapeExportSelectFields_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.wizardForm = Me.Parent
        wizardForm.NextButton.Visible = True
        ButtonHelper.UpdatePrimaryEnabledButtonStyle(wizardForm.NextButton)

        EventInit()
        InitForm()
        ClearError()
        Try
            exportTemplate = wizardForm.wizardData(0)
        Catch ex As Exception
            Exit Sub
        End Try

        ' The saved output folder is prefilled only when the settings load succeeds. Otherwise the
        ' box keeps its current text.
        If TemplateSettingsHelper.Load Then
            ExportFolderText.Text = TemplateSettingsHelper.settings.ShapeExportFolder
        End If

        ' Copies the main map's centre and zoom so the preview opens on the same area.
        InitMap(frmMain.MainLayout1.mainView.MainMapDisplay.Map.ViewArea.LocationMiddle, frmMain.MainLayout1.mainView.MainMapDisplay.Map.Zoom)

        ' StartPos and StartZoom are assigned before Init so the map is created at that position.
        mapDisplay.StartPos = startPoint
        mapDisplay.StartZoom = startZoom
        mapDisplay.InitEvents()
        mapDisplay.Init(MapPanel.Width, MapPanel.Height, MapType.RoadMap, True)
        mapDisplay.Map.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right
        ' Once added here, the map is kept square by MapPanel_Resize.
        MapPanel.Controls.Add(mapDisplay.Map)

        Dim customer = CustomerStoreAPI.GetState.selectedCustomer
        Dim farm = CustomerStoreAPI.GetState.selectedFarm
        ' Loaded before render, because render leads through BuildFieldList and CheckBoxUpdated to
        ' BuildBoundaryMaps, which searches this list.
        workingBoundariesForFarm = MapHandler.GetWorkingBoundariesForFarm(customer, farm)

        render()
    End Sub

    Private Sub EventInit()
        AddHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
    End Sub

    Private Sub EventDestroy()
        RemoveHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
    End Sub

    Private Sub InitForm()
        UpdateButtons()
        ButtonHelper.UpdateGeneralButtonStyle(SelectAllButton)
        ButtonHelper.UpdateGeneralButtonStyle(SelectNoneButton)
    End Sub

    ''' <summary>
    ''' Draws the layout for the current state and disables the main customer tree, so the selection
    ''' cannot be changed from there while this step is shown.
    ''' </summary>
    Sub render()
        RenderLayout(CustomerStoreAPI.GetState)
        frmMain.MainLayout1.mainView.CustomerView.TreeCustomerList.Enabled = False
    End Sub

    ''' <summary>
    ''' Runs on Load and on every customer state change. The field list is rebuilt only when a farm
    ''' is the selected type; otherwise the list keeps its previous items.
    ''' </summary>
    Private Sub RenderLayout(ByVal customerState As CustomerAPIState)
        'Close any open dialogs
        DialogHelper.CloseDialogs()
        Me.Dock = DockStyle.Fill
        If customerState.getSelectedType().Equals(CustomerSelectedAPIType.FARM) Then
            'Get the fields for the farm
            GetFields()
        End If
        formLoading = False
    End Sub

    ''' <summary>
    ''' Copies latitude, longitude and zoom into the fields that Load passes to the preview map and
    ''' that serve as the fallback view.
    ''' </summary>
    Public Sub InitMap(ByVal startP As GMap.NET.PointLatLng, ByVal startZ As Double)
        startPoint.Lat = startP.Lat
        startPoint.Lng = startP.Lng
        startZoom = startZ
    End Sub

    Private Sub UpdateButtons()
        wizardForm.PreviousButton.Visible = True
    End Sub

    ''' <summary>
    ''' Checks every item in turn. Each SetItemCheckState raises ItemCheck, which requests the
    ''' deferred update.
    ''' </summary>
    Private Sub SelectAllButton_Click(sender As Object, e As EventArgs) Handles SelectAllButton.Click
        Dim i As Integer
        ' The ItemCheck redraw is deferred, so the map is redrawn explicitly
        ' below. selectedFieldIds is not refreshed here; ProcessNextButton rereads the checked
        ' items before using them.
        For i = 0 To CheckedListBoxOfFields.Items.Count - 1
            CheckedListBoxOfFields.SetItemCheckState(i, CheckState.Checked)
        Next
        CheckBoxUpdated()
    End Sub

    ''' <summary>
    ''' Unchecks every item, so the explicit CheckBoxUpdated clears the boundary overlays and
    ''' returns the map to the start view.
    ''' </summary>
    Private Sub SelectNoneButton_Click(sender As Object, e As EventArgs) Handles SelectNoneButton.Click
        Dim i As Integer
        For i = 0 To CheckedListBoxOfFields.Items.Count - 1
            CheckedListBoxOfFields.SetItemCheckState(i, CheckState.Unchecked)
        Next
        CheckBoxUpdated()
    End Sub

    ''' <summary>
    ''' Sizes the map as a square of the panel's shorter side. For example, a panel 600 wide and 400
    ''' high gives a 400 by 400 map.
    ''' </summary>
    Private Sub MapPanel_Resize(sender As Object, e As EventArgs) Handles MapPanel.Resize
        If MapPanel.Height > MapPanel.Width Then
            mapDisplay.Map.Width = MapPanel.Width
            mapDisplay.Map.Height = MapPanel.Width
        Else
            mapDisplay.Map.Width = MapPanel.Height
            mapDisplay.Map.Height = MapPanel.Height
        End If
    End Sub

    ''' <summary>
    ''' Copies each farm field's Id and Name into a FieldBasic, sorts the copies by name with
    ''' String.CompareTo and rebuilds the checked list. For example, fields "North", "East" and
    ''' "South" are listed as East, North, South.
    ''' </summary>
    Private Sub GetFields()
        Dim customer = CustomerStoreAPI.GetState().selectedCustomer
        Dim farm = CustomerStoreAPI.GetState().selectedFarm
        availableFields.Clear()

        ' Takes the selected farm's own field collection, so a farm with no fields produces an
        ' empty list and the map falls back to the start view.
        fields = farm.Fields
        For Each field As FieldDTO In fields
            Dim newField As New FieldBasic
            newField.Id = field.Id
            newField.Name = field.Name
            availableFields.Add(newField)
        Next

        availableFields.Sort(Function(x, y) x.Name.CompareTo(y.Name))
        BuildFieldList()
    End Sub

    ''' <summary>
    ''' Fills the list box with every available field already checked, so all fields start selected.
    ''' It then syncs selectedFieldIds and redraws the map directly instead of waiting for a
    ''' deferred update.
    ''' </summary>
    Private Sub BuildFieldList()
        CheckedListBoxOfFields.DisplayMember = "DisplayName"
        CheckedListBoxOfFields.ValueMember = "Value"
        CheckedListBoxOfFields.Items.Clear()
        For Each field In availableFields
            CheckedListBoxOfFields.Items.Add(field, True)
        Next

        UpdateSelectedCheckedIds()
        CheckBoxUpdated()
    End Sub

    ''' <summary>
    ''' With nothing checked, this removes the "Boundary" overlays and restores the start centre and
    ''' zoom. Otherwise it rebuilds the overlays for the checked fields.
    ''' </summary>
    Private Sub CheckBoxUpdated()
        If CheckedListBoxOfFields.CheckedItems.Count = 0 Then
            mapDisplay.ClearOverlays("Boundary")
            mapDisplay.Map.Position = startPoint
            mapDisplay.Map.Zoom = startZoom
        Else
            BuildBoundaryMaps()
        End If
    End Sub

    ''' <summary>
    ''' Clears the previous overlays and extents, then adds one overlay per checked field that is
    ''' still in the farm and has a working boundary. Fields without a boundary are skipped, so
    ''' three checked fields with one boundary missing give two overlays and a zoom to those two.
    ''' </summary>
    Private Sub BuildBoundaryMaps()
        Dim customer = CustomerStoreAPI.GetState.selectedCustomer
        Dim farm = CustomerStoreAPI.GetState.selectedFarm

        mapDisplay.ClearOverlays("Boundary")
        mapDisplay.ResetExtents()
        Dim i As Long

        For i = 0 To CheckedListBoxOfFields.CheckedItems.Count - 1
            Dim field As FieldBasic = CheckedListBoxOfFields.CheckedItems(i)
            If farm.Fields.FirstOrDefault(Function(farmField) farmField.Id = field.Id) IsNot Nothing Then
                Dim workingBoundaryMapDTO As Alriria.BlackBoxAPI.Client.Model.MapDTO = workingBoundariesForFarm.Find(Function(map) map.FieldId = field.Id)
                If workingBoundaryMapDTO IsNot Nothing Then
                    ' The overlay is drawn from the boundary's local XML file, whose path
                    ' APIFileIO derives from the MapDTO.
                    Dim path As String = APIFileIO.GetXMLFilenameForMap(workingBoundaryMapDTO)
                    mapDisplay.AddBoundaryMapForReport(field.Name, path, workingBoundaryMapDTO.MapType, FarmDTO.DefaultAreaUnitEnum.HA, Nothing)
                End If
            End If
        Next

        ' GetExtents returns Nothing when no overlay was added, for example when no checked field
        ' has a working boundary, and the map then returns to the start view.
        Dim extents As MapExtents = mapDisplay.GetExtents()
        If extents Is Nothing Then
            mapDisplay.Map.Position = startPoint
            mapDisplay.Map.Zoom = startZoom
        Else
            mapDisplay.ZoomToExtents(extents)
        End If
    End Sub

    ''' <summary>
    ''' Redraws the step for the new state. EventDestroy removes this handler on cancel and after
    ''' export.
    ''' </summary>
    Private Sub HandleCustomerStateChange(ByVal customerState As CustomerAPIState)
        RenderLayout(customerState)
    End Sub

    Private Sub ClearError()
        ErrorLabel.Visible = False
    End Sub

    Private Sub ShowError(ByVal ErrorText As String)
        ErrorLabel.Text = ErrorText
        ErrorLabel.Visible = True
    End Sub

    ''' <summary>
    ''' Relabels the wizard's Next button as "Export" for this step.
    ''' </summary>
    Public Sub UpdateNextButton(ByRef nextButton As Button) Implements IsWizardForm.UpdateNextButton
        nextButton.Text = "Export"
        nextButton.Visible = True
    End Sub

    ''' <summary>
    ''' Cancelling only detaches the customer state-change handler, so this step stops reacting to
    ''' selection changes.
    ''' </summary>
    Public Sub ProcessCancelButton() Implements IsWizardForm.ProcessCancelButton
        EventDestroy()
    End Sub

    ''' <summary>
    ''' Fetches every test item and returns the ids of those whose Element is in the given list,
    ''' such as "P". A failed request gives an empty list rather than Nothing.
    ''' </summary>
    Private Function GetTestItemsIds(nutrients As List(Of String)) As List(Of Long)
        Dim testItems = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.testItemControllerApi.GetAllTestItems(), Nothing, True, True)
        If Not testItems.isSuccessful Then
            Return New List(Of Long)
        End If
        Return testItems.getData().Where(Function(testItem) nutrients.Contains(testItem.Element)).Select(Function(testItem) testItem.Id).ToList()
    End Function

    ''' <summary>
    ''' Requests all report summaries for the team, farm and element from DateTime.MinValue to now.
    ''' It groups them by field name and element, keeps the newest summary per group by
    ''' SampleResultCreationDate, and picks the one for fieldId. Two P summaries for a field dated
    ''' January and March give the March one. It returns Nothing if the request fails or the field
    ''' has no summary.
    ''' </summary>
    Private Function BuildFertiliserProductForExport(fieldId As Long, product As String) As ShapeExportProductDTO
        Dim customer = CustomerStoreAPI.GetState.selectedCustomer
        Dim farm = CustomerStoreAPI.GetState.selectedFarm
        Dim testItemIds = GetTestItemsIds(New List(Of String) From {product})
        Dim reportSummaries = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.reportSummaryControllerApi.GetReportSummaries(customer.Team.Id, farm.Id, testItemIds, DateTime.MinValue, Now), Nothing, True, True)
        If Not reportSummaries.isSuccessful Then
            Return Nothing
        End If
        Dim recordGroups = reportSummaries.getData.GroupBy(Function(reportSummary) New With {Key .fieldName = reportSummary.Field.Name, Key .testItem = reportSummary.ResultTestItem.TestItem.Element})
        Dim record As ReportSummaryDTO = recordGroups.Select(Function(reportSummaryGroup) reportSummaryGroup.OrderByDescending(Function(reportSummary) reportSummary.SampleResultCreationDate).First).ToList().Find(
            Function(summary)
                Return summary.Field.Id = fieldId
            End Function)

        If record Is Nothing Then
            Return Nothing
        End If

        ' Every VrtSummary entry is cast to VRTFertiliserSummaryDTO, and the entries for years 1
        ' to 4 are found by their Year value. A year with no entry stays Nothing.
        Dim year1Vrt As VRTFertiliserSummaryDTO = record.VrtSummary.Cast(Of VRTFertiliserSummaryDTO)().ToList().Find(Function(summary) summary.Year = 1)
        Dim year2Vrt As VRTFertiliserSummaryDTO = record.VrtSummary.Cast(Of VRTFertiliserSummaryDTO)().ToList().Find(Function(summary) summary.Year = 2)
        Dim year3Vrt As VRTFertiliserSummaryDTO = record.VrtSummary.Cast(Of VRTFertiliserSummaryDTO)().ToList().Find(Function(summary) summary.Year = 3)
        Dim year4Vrt As VRTFertiliserSummaryDTO = record.VrtSummary.Cast(Of VRTFertiliserSummaryDTO)().ToList().Find(Function(summary) summary.Year = 4)
        Dim productDTO As New ShapeExportProductDTO
        ' A year's VRT job is copied only when the template asks for that year and a summary for
        ' that year exists. Other years stay empty on the DTO.
        If exportTemplate.Year1 And year1Vrt IsNot Nothing Then
            productDTO.Year1VRTJob = year1Vrt.VrtJob
        End If
        If exportTemplate.Year2 And year2Vrt IsNot Nothing Then
            productDTO.Year2VRTJob = year2Vrt.VrtJob
        End If
        If exportTemplate.Year3 And year3Vrt IsNot Nothing Then
            productDTO.Year3VRTJob = year3Vrt.VrtJob
        End If
        If exportTemplate.Year4 And year4Vrt IsNot Nothing Then
            productDTO.Year4VRTJob = year4Vrt.VrtJob
        End If

        ' The DTO is returned even when no year was filled, so a non-Nothing product can still
        ' carry no jobs.
        Return productDTO
    End Function

    ''' <summary>
    ''' Works like BuildFertiliserProductForExport, but drops summaries with no VRT entries before
    ''' grouping. A March summary with no VRT data therefore does not hide a January one that has
    ''' it, and January is chosen.
    ''' </summary>
    Private Function BuildLimeProductForExport(fieldId As Long, product As String) As ShapeExportProductDTO
        Dim customer = CustomerStoreAPI.GetState.selectedCustomer
        Dim farm = CustomerStoreAPI.GetState.selectedFarm
        Dim testItemIds = GetTestItemsIds(New List(Of String) From {product})
        Dim reportSummaries = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.reportSummaryControllerApi.GetReportSummaries(customer.Team.Id, farm.Id, testItemIds, DateTime.MinValue, Now), Nothing, True, True)
        If Not reportSummaries.isSuccessful Then
            Return Nothing
        End If

        Dim recordGroups = reportSummaries.getData.Where(Function(summary) summary.VrtSummary.Count > 0).GroupBy(Function(reportSummary) New With {Key .fieldName = reportSummary.Field.Name, Key .testItem = reportSummary.ResultTestItem.TestItem.Element})
        Dim record As ReportSummaryDTO = recordGroups.Select(Function(reportSummaryGroup) reportSummaryGroup.OrderByDescending(Function(reportSummary) reportSummary.SampleResultCreationDate).First).ToList().Find(
            Function(summary)
                Return summary.Field.Id = fieldId
            End Function)
        If record Is Nothing Then
            Return Nothing
        End If

        ' The entries are cast to VRTLimeSummaryDTO instead of the fertiliser type.
        Dim year1Vrt As VRTLimeSummaryDTO = record.VrtSummary.Cast(Of VRTLimeSummaryDTO)().ToList().Find(Function(summary) summary.Year = 1)
        Dim year2Vrt As VRTLimeSummaryDTO = record.VrtSummary.Cast(Of VRTLimeSummaryDTO)().ToList().Find(Function(summary) summary.Year = 2)
        Dim year3Vrt As VRTLimeSummaryDTO = record.VrtSummary.Cast(Of VRTLimeSummaryDTO)().ToList().Find(Function(summary) summary.Year = 3)
        Dim year4Vrt As VRTLimeSummaryDTO = record.VrtSummary.Cast(Of VRTLimeSummaryDTO)().ToList().Find(Function(summary) summary.Year = 4)
        Dim productDTO As New ShapeExportProductDTO
        If exportTemplate.Year1 And year1Vrt IsNot Nothing Then
            productDTO.Year1VRTJob = year1Vrt.VrtJob
        End If
        If exportTemplate.Year2 And year2Vrt IsNot Nothing Then
            productDTO.Year2VRTJob = year2Vrt.VrtJob
        End If
        If exportTemplate.Year3 And year3Vrt IsNot Nothing Then
            productDTO.Year3VRTJob = year3Vrt.VrtJob
        End If
        If exportTemplate.Year4 And year4Vrt IsNot Nothing Then
            productDTO.Year4VRTJob = year4Vrt.VrtJob
        End If

        Return productDTO
    End Function

    ''' <summary>
    ''' Builds one ShapeExportDTO per selected field id found in the farm, and silently skips ids
    ''' that are no longer in it. Each slot is filled from the field's map and job files according
    ''' to the template flags. Later matches overwrite earlier ones, so the last matching file in a
    ''' list fills its slot.
    ''' </summary>
    Private Function BuildListOfFilesToExport() As List(Of ShapeExportDTO)
        Dim exportList As List(Of ShapeExportDTO) = New List(Of ShapeExportDTO)

        Dim customer = CustomerStoreAPI.GetState().selectedCustomer
        Dim farm = CustomerStoreAPI.GetState().selectedFarm

        For Each fieldId As Integer In selectedFieldIds
            Dim field = farm.Fields.Where(Function(fld) fld.Id = fieldId).FirstOrDefault()
            If field IsNot Nothing Then
                Dim export As New ShapeExportDTO(field)
                Dim fileList As List(Of MapDTO) = MapHandler.GetAllMapFilesForField(customer, field, Nothing)
                For Each fileMapDTO In fileList
                    ' IMPORT maps fill the working boundary slot. Contour maps are told apart only
                    ' by their exact Description, such as "pH", "P", "K", "Mg", "Shallow",
                    ' "Shallow3", "Deep" or "Altitude".
                    If exportTemplate.ExportWorkingBoundary AndAlso fileMapDTO.MapType = MapDTO.MapTypeEnum.IMPORT Then
                        export.WorkingBoundary = fileMapDTO
                    End If
                    If exportTemplate.ExportFieldBoundary AndAlso fileMapDTO.MapType = MapDTO.MapTypeEnum.FIELDBOUNDARY Then
                        export.FieldBoundary = fileMapDTO
                    End If
                    If exportTemplate.ExportZoneMaps AndAlso fileMapDTO.MapType = MapDTO.MapTypeEnum.ZONE Then
                        export.Zonemap = fileMapDTO
                    End If
                    If exportTemplate.ExportContourMaps AndAlso fileMapDTO.MapType = MapDTO.MapTypeEnum.CONTOUR Then
                        If exportTemplate.MappH And fileMapDTO.Description = "pH" Then
                            export.pHMap = fileMapDTO
                        End If
                        If exportTemplate.MapP And fileMapDTO.Description = "P" Then
                            export.PMap = fileMapDTO
                        End If
                        If exportTemplate.MapK And fileMapDTO.Description = "K" Then
                            export.KMap = fileMapDTO
                        End If
                        If exportTemplate.MapMg And fileMapDTO.Description = "Mg" Then
                            export.MgMap = fileMapDTO
                        End If
                    End If
                    If exportTemplate.ExportECData AndAlso fileMapDTO.MapType = MapDTO.MapTypeEnum.CONTOUR Then
                        If exportTemplate.MapECShallow And fileMapDTO.Description = "Shallow" Then
                            export.ECShallowMap = fileMapDTO
                        End If
                        If exportTemplate.MapECShallow3 And fileMapDTO.Description = "Shallow3" Then
                            export.ECShallow3Map = fileMapDTO
                        End If
                        If exportTemplate.MapECDeep And fileMapDTO.Description = "Deep" Then
                            export.ECDeepMap = fileMapDTO
                        End If
                        If exportTemplate.MapECAltitude And fileMapDTO.Description = "Altitude" Then
                            export.ECAltitudeMap = fileMapDTO
                        End If
                    End If
                Next
                'Now do the jobs
                If exportTemplate.ExportSamples Or exportTemplate.ExportECData Then
                    Dim jobList As List(Of JobDTO) = JobHandler.GetAllJobFilesForField(customer, field, Nothing)
                    For Each jobFileDTO In jobList
                        If jobFileDTO.JobType = JobDTO.JobTypeEnum.SAMPLING Then
                            'Pick the most recent sample job
                            If export.SampleJob IsNot Nothing Then
                                If export.SampleJob.EndDate < jobFileDTO.EndDate Then
                                    export.SampleJob = jobFileDTO
                                End If
                            Else
                                export.SampleJob = jobFileDTO
                            End If
                        End If
                        ' Raw EC data is taken from SOILECDATA jobs, and the last one listed wins.
                        If exportTemplate.MapECRaw AndAlso jobFileDTO.JobType = JobDTO.JobTypeEnum.SOILECDATA Then
                            export.ECRawDataJob = jobFileDTO
                        End If
                    Next
                End If
                ' The field's job list is fetched again here. Seeding jobs are matched by exact
                ' Description, "Seed" or "N - 1" to "N - 5", and each is gated on its own product
                ' flag.
                If exportTemplate.ExportVRTOther Then
                    Dim jobList As List(Of JobDTO) = JobHandler.GetAllJobFilesForField(customer, field, Nothing)
                    For Each jobFileDTO In jobList
                        If jobFileDTO.JobType = JobDTO.JobTypeEnum.SEEDING AndAlso jobFileDTO.Description = "Seed" AndAlso exportTemplate.ProductSeed Then
                            export.SeedProduct = jobFileDTO
                        End If
                        If jobFileDTO.JobType = JobDTO.JobTypeEnum.SEEDING AndAlso jobFileDTO.Description = "N - 1" AndAlso exportTemplate.ProductN1 Then
                            export.NProduct.N1Product = jobFileDTO
                        End If
                        If jobFileDTO.JobType = JobDTO.JobTypeEnum.SEEDING AndAlso jobFileDTO.Description = "N - 2" AndAlso exportTemplate.ProductN2 Then
                            export.NProduct.N2Product = jobFileDTO
                        End If
                        If jobFileDTO.JobType = JobDTO.JobTypeEnum.SEEDING AndAlso jobFileDTO.Description = "N - 3" AndAlso exportTemplate.ProductN3 Then
                            export.NProduct.N3Product = jobFileDTO
                        End If
                        If jobFileDTO.JobType = JobDTO.JobTypeEnum.SEEDING AndAlso jobFileDTO.Description = "N - 4" AndAlso exportTemplate.ProductN4 Then
                            export.NProduct.N4Product = jobFileDTO
                        End If
                        If jobFileDTO.JobType = JobDTO.JobTypeEnum.SEEDING AndAlso jobFileDTO.Description = "N - 5" AndAlso exportTemplate.ProductN5 Then
                            export.NProduct.N5Product = jobFileDTO
                        End If
                    Next
                End If
                'Now do the VRT files
                If exportTemplate.ExportVRT Then
                    If exportTemplate.ProductP Then
                        export.PProduct = BuildFertiliserProductForExport(field.Id, "P")
                    End If
                    If exportTemplate.ProductK Then
                        export.KProduct = BuildFertiliserProductForExport(field.Id, "K")
                    End If
                    If exportTemplate.ProductMg Then
                        export.MgProduct = BuildFertiliserProductForExport(field.Id, "Mg")
                    End If
                    If exportTemplate.ProductLime Then
                        export.LimeProduct = BuildLimeProductForExport(field.Id, "pH")
                    End If
                End If
                ' The DTO is added even when none of its slots matched, so it still reaches
                ' ShapeExportHelper.
                exportList.Add(export)
            End If
        Next
        Return exportList
    End Function

    ''' <summary>
    ''' Collects every non-Nothing map and job from the export list, asks APIFileIO which are not
    ''' held locally, and downloads only those while showing progress. When nothing is missing it
    ''' returns before the status form is shown.
    ''' </summary>
    Private Sub DownloadAllFiles(ByVal exportDTO As List(Of ShapeExportDTO))
        Dim customer = CustomerStoreAPI.GetState().selectedCustomer

        Dim mapList As List(Of MapDTO) = New List(Of MapDTO)
        Dim jobList As List(Of JobDTO) = New List(Of JobDTO)

        For Each exportMapDTO In exportDTO
            If exportMapDTO.WorkingBoundary IsNot Nothing Then
                mapList.Add(exportMapDTO.WorkingBoundary)
            End If
            If exportMapDTO.FieldBoundary IsNot Nothing Then
                mapList.Add(exportMapDTO.FieldBoundary)
            End If
            If exportMapDTO.Zonemap IsNot Nothing Then
                mapList.Add(exportMapDTO.Zonemap)
            End If
            If exportMapDTO.PMap IsNot Nothing Then
                mapList.Add(exportMapDTO.PMap)
            End If
            If exportMapDTO.KMap IsNot Nothing Then
                mapList.Add(exportMapDTO.KMap)
            End If
            If exportMapDTO.MgMap IsNot Nothing Then
                mapList.Add(exportMapDTO.MgMap)
            End If
            If exportMapDTO.pHMap IsNot Nothing Then
                mapList.Add(exportMapDTO.pHMap)
            End If
            If exportMapDTO.ECShallowMap IsNot Nothing Then
                mapList.Add(exportMapDTO.ECShallowMap)
            End If
            If exportMapDTO.ECShallow3Map IsNot Nothing Then
                mapList.Add(exportMapDTO.ECShallow3Map)
            End If
            If exportMapDTO.ECDeepMap IsNot Nothing Then
                mapList.Add(exportMapDTO.ECDeepMap)
            End If
            If exportMapDTO.ECAltitudeMap IsNot Nothing Then
                mapList.Add(exportMapDTO.ECAltitudeMap)
            End If
            If exportMapDTO.SampleJob IsNot Nothing Then
                jobList.Add(exportMapDTO.SampleJob)
            End If
            If exportMapDTO.ECRawDataJob IsNot Nothing Then
                jobList.Add(exportMapDTO.ECRawDataJob)
            End If
            If exportMapDTO.PProduct IsNot Nothing AndAlso exportMapDTO.PProduct.Year1VRTJob IsNot Nothing Then
                jobList.Add(exportMapDTO.PProduct.Year1VRTJob)
            End If
            If exportMapDTO.PProduct IsNot Nothing AndAlso exportMapDTO.PProduct.Year2VRTJob IsNot Nothing Then
                jobList.Add(exportMapDTO.PProduct.Year2VRTJob)
            End If
            If exportMapDTO.PProduct IsNot Nothing AndAlso exportMapDTO.PProduct.Year3VRTJob IsNot Nothing Then
                jobList.Add(exportMapDTO.PProduct.Year3VRTJob)
            End If
            If exportMapDTO.PProduct IsNot Nothing AndAlso exportMapDTO.PProduct.Year4VRTJob IsNot Nothing Then
                jobList.Add(exportMapDTO.PProduct.Year4VRTJob)
            End If
            If exportMapDTO.KProduct IsNot Nothing AndAlso exportMapDTO.KProduct.Year1VRTJob IsNot Nothing Then
                jobList.Add(exportMapDTO.KProduct.Year1VRTJob)
            End If
            If exportMapDTO.KProduct IsNot Nothing AndAlso exportMapDTO.KProduct.Year2VRTJob IsNot Nothing Then
                jobList.Add(exportMapDTO.KProduct.Year2VRTJob)
            End If
            If exportMapDTO.KProduct IsNot Nothing AndAlso exportMapDTO.KProduct.Year3VRTJob IsNot Nothing Then
                jobList.Add(exportMapDTO.KProduct.Year3VRTJob)
            End If
            If exportMapDTO.KProduct IsNot Nothing AndAlso exportMapDTO.KProduct.Year4VRTJob IsNot Nothing Then
                jobList.Add(exportMapDTO.KProduct.Year4VRTJob)
            End If
            If exportMapDTO.MgProduct IsNot Nothing AndAlso exportMapDTO.MgProduct.Year1VRTJob IsNot Nothing Then
                jobList.Add(exportMapDTO.MgProduct.Year1VRTJob)
            End If
            If exportMapDTO.MgProduct IsNot Nothing AndAlso exportMapDTO.MgProduct.Year2VRTJob IsNot Nothing Then
                jobList.Add(exportMapDTO.MgProduct.Year2VRTJob)
            End If
            If exportMapDTO.MgProduct IsNot Nothing AndAlso exportMapDTO.MgProduct.Year3VRTJob IsNot Nothing Then
                jobList.Add(exportMapDTO.MgProduct.Year3VRTJob)
            End If
            If exportMapDTO.MgProduct IsNot Nothing AndAlso exportMapDTO.MgProduct.Year4VRTJob IsNot Nothing Then
                jobList.Add(exportMapDTO.MgProduct.Year4VRTJob)
            End If
            If exportMapDTO.LimeProduct IsNot Nothing AndAlso exportMapDTO.LimeProduct.Year1VRTJob IsNot Nothing Then
                jobList.Add(exportMapDTO.LimeProduct.Year1VRTJob)
            End If
            If exportMapDTO.LimeProduct IsNot Nothing AndAlso exportMapDTO.LimeProduct.Year2VRTJob IsNot Nothing Then
                jobList.Add(exportMapDTO.LimeProduct.Year2VRTJob)
            End If
            If exportMapDTO.SeedProduct IsNot Nothing Then
                jobList.Add(exportMapDTO.SeedProduct)
            End If
            If exportMapDTO.NProduct.N1Product IsNot Nothing Then
                jobList.Add(exportMapDTO.NProduct.N1Product)
            End If
            If exportMapDTO.NProduct.N2Product IsNot Nothing Then
                jobList.Add(exportMapDTO.NProduct.N2Product)
            End If
            If exportMapDTO.NProduct.N3Product IsNot Nothing Then
                jobList.Add(exportMapDTO.NProduct.N3Product)
            End If
            If exportMapDTO.NProduct.N4Product IsNot Nothing Then
                jobList.Add(exportMapDTO.NProduct.N4Product)
            End If
            If exportMapDTO.NProduct.N5Product IsNot Nothing Then
                jobList.Add(exportMapDTO.NProduct.N5Product)
            End If
        Next

        Dim missingMaps As List(Of MapDTO) = APIFileIO.GetMissingMaps(mapList)
        Dim missingJobs As List(Of JobDTO) = APIFileIO.GetMissingJobs(jobList)
        Dim downloadCount As Integer = 0
        ' One counter covers maps and then jobs, so the bar spans the whole download. Three
        ' missing maps and two missing jobs set a count of 5, and the value rises from 1 to 5.
        Dim filesToDownloadCount = missingMaps.Count + missingJobs.Count
        If filesToDownloadCount = 0 Then Exit Sub
        frmStatus.UpdateProgressText("Downloading files")
        frmStatus.SetProgressBarCount(filesToDownloadCount)
        frmStatus.TopMost = True
        frmStatus.Show()
        ' DoEvents and the short sleep let the status form paint before the downloads block the UI
        ' thread.
        Application.DoEvents()
        Threading.Thread.Sleep(10)
        For Each missingMap In missingMaps
            APIFileIO.DownloadMapFiles(customer, missingMap)
            downloadCount += 1
            frmStatus.SetProgressValue(downloadCount)
        Next
        For Each missingJob In missingJobs
            APIFileIO.DownloadJobFiles(customer, missingJob)
            downloadCount += 1
            frmStatus.SetProgressValue(downloadCount)
        Next
        frmStatus.Hide()
    End Sub

    ''' <summary>
    ''' Resyncs the checked ids first, because selectedFieldIds can lag the list box. The checks run
    ''' in order: at least one field, a non-empty folder, then a folder that exists. The first
    ''' failure shows its message and returns False, so the wizard stays on this step.
    ''' </summary>
    Public Function ProcessNextButton() As Boolean Implements IsWizardForm.ProcessNextButton
        UpdateSelectedCheckedIds()
        If selectedFieldIds.Count = 0 Then
            ShowError("Please select a field before exporting")
            Return False
        ElseIf ExportFolderText.Text = "" Then
            ShowError("Please select an output folder")
            Return False
        ElseIf Not IO.Directory.Exists(ExportFolderText.Text) Then
            ShowError("The output folder doesn't exist")
            Return False
        End If
        Me.Cursor = Cursors.WaitCursor
        If selectedFieldIds.Count > 0 Then
            'Build a list of files that need to be exported
            UtilHelper.ShowPleaseWait("Retrieving data for export")
            ' Building the list runs the per-field API lookups, so the files to download are known
            ' only after it returns.
            Dim exportDTO As List(Of ShapeExportDTO) = BuildListOfFilesToExport()

            'Download all the files
            UtilHelper.ShowPleaseWait("Retrieving data for export")
            DownloadAllFiles(exportDTO)

            'Export the data
            UtilHelper.ShowPleaseWait("Exporting files")
            ' A backslash is appended to the folder, so "C:\Exports" is passed as "C:\Exports\".
            ShapeExportHelper.ExportShapeForFarm(exportDTO, ExportFolderText.Text + "\", exportTemplate, CustomerStoreAPI.GetState.selectedFarm)

            UtilHelper.HidePleaseWait()
        End If
        Me.Cursor = Cursors.Default
        ' After the export the wizard is closed and the state-change handler detached before
        ' returning True.
        wizardForm.CloseAllFormsAndSelectMappingTab()
        EventDestroy()
        Return True
    End Function

    ''' <summary>
    ''' The dialog opens at the current folder. A chosen folder is saved to the settings at once, so
    ''' the next Load prefills it.
    ''' </summary>
    Private Sub ExportFolderButton_Click(sender As Object, e As EventArgs) Handles ExportFolderButton.Click
        FolderBrowserDialog.SelectedPath = ExportFolderText.Text
        If (FolderBrowserDialog.ShowDialog() = DialogResult.OK) Then
            ExportFolderText.Text = FolderBrowserDialog.SelectedPath
            TemplateSettingsHelper.settings.ShapeExportFolder = ExportFolderText.Text
            TemplateSettingsHelper.Save()
        End If
    End Sub

    ''' <summary>
    ''' Also handles ItemCheck, which fires before the checked state updates, so CheckedItems is
    ''' read in a deferred call after the change.
    ''' </summary>
    Private Sub CheckedListBoxOfFields_SelectedValueChanged(sender As Object, e As EventArgs) Handles CheckedListBoxOfFields.SelectedValueChanged, CheckedListBoxOfFields.ItemCheck
        checkBoxUpdate.Request()
    End Sub

    ''' <summary>
    ''' Runs after the check change has been applied, so both the id snapshot and the map reflect
    ''' the new CheckedItems.
    ''' </summary>
    Private Sub DeferredCheckBoxUpdate()
        UpdateSelectedCheckedIds()
        CheckBoxUpdated()
    End Sub

    ''' <summary>
    ''' Rebuilds the id snapshot from CheckedItems. Each item is typed as Object, so id is read
    ''' through late binding, which Visual Basic matches to FieldBasic's Id without regard to case.
    ''' </summary>
    Private Sub UpdateSelectedCheckedIds()
        selectedFieldIds.Clear()
        For Each item As Object In CheckedListBoxOfFields.CheckedItems
            selectedFieldIds.Add(item.id)
        Next
    End Sub

    ''' <summary>
    ''' The control is refilled to its parent, and the second column is made as wide as the table is
    ''' high. A table 500 high gives a second column 500 wide.
    ''' </summary>
    Private Sub TableLayoutPanel1_Resize(sender As Object, e As EventArgs) Handles TableLayoutPanel1.Resize
        'Make sure the user control sizes fully to the panel
        Me.Dock = DockStyle.Fill
        'Size the table layout column 2 to the height of the panel, this effectively makes the displayMap a square
        TableLayoutPanel1.ColumnStyles(1) = New ColumnStyle(SizeType.Absolute, TableLayoutPanel1.Height)
    End Sub

End Class
