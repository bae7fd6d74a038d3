' Lets the user pick a date range and a subset of the selected farm's fields, previews those
' fields' working boundaries on a map, and builds a summary pH PDF report. On load it captures the
' main map's centre and zoom, creates the preview map, and renders from the customer store's
' state. It then re-renders on every store stateChange until DestroyEvents runs on cancel or next.
' PopulateFields fetches report summaries for the pH test items in the date range, keeps the
' newest per field name and element, and fills the checklist. Check changes redraw boundaries
' through a deferred update. ProcessNextButton turns the checked fields into report DTOs,
' downloads missing map and job files, and writes the PDF into the temp folder for the wizard.
Imports Geocoding
Imports Alriria.BlackBoxAPI.Client.Model

Public Class FarmSummaryReportpHOnlySelectFields
    Implements IsWizardForm

    Private wizardForm As WizardView
    ''' <summary>
    ''' Fields listed in the checklist, rebuilt and sorted by name each time PopulateFields
    ''' succeeds.
    ''' </summary>
    Private availableFields As New List(Of FieldBasic)
    ''' <summary>
    ''' Filled only by UpdateSelectedFieldIds when Next is pressed;
    ''' GetSummaryRecordsForSelectedFields filters summaryRecords by it.
    ''' </summary>
    Private selectedFieldIds As New List(Of Long)
    Private mapReport As New List(Of FarmpHDetailReport)
    Private WithEvents mapDisplay As New MapFarmReport
    ''' <summary>
    ''' The main map's centre and zoom at load time; CheckBoxUpdated returns the preview to this
    ''' view when nothing is checked.
    ''' </summary>
    Private startPoint As New GMap.NET.PointLatLng
    Private startZoom As Double
    ''' <summary>
    ''' Stays Nothing until a summary request succeeds; holds at most one record per field name and
    ''' element.
    ''' </summary>
    Private summaryRecords As List(Of ReportSummaryDTO)
    ''' <summary>
    ''' Declared without a type, so it is an Object holding a Boolean. While True, the date picker
    ''' handlers skip refetching. Only a RenderLayout pass that doesn't take the field branch clears
    ''' it.
    ''' </summary>
    Private formLoading = True

    ''' <summary>
    ''' Loaded in RenderLayout for a farm selection. It decides which fields may be listed and
    ''' supplies the boundary map each one draws.
    ''' </summary>
    Private workingBoundariesForFarm As List(Of MapDTO) = New List(Of MapDTO)
    ''' <summary>
    ''' Coalesces checklist events into one CheckBoxUpdated call.
    ''' </summary>
    Private ReadOnly checkBoxUpdate As New DeferredUpdate(Me, AddressOf CheckBoxUpdated)


    Private Sub FarmReportSelectFields_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The form sits two container levels inside the wizard view, whose title, Next button and
        ' wizardData are used later.
        wizardForm = Parent.Parent
        InitEvents()
        InitForm()
        ClearError()
        ' This fires FromDateTimePicker_ValueChanged while formLoading is still True, so no
        ' summary fetch happens before the first render.
        FromDateTimePicker.Value = DateAdd(DateInterval.Year, -1, Now)
        ' The start view must be captured before it is copied into mapDisplay below.
        InitMap(frmMain.MainLayout1.mainView.MainMapDisplay.Map.ViewArea.LocationMiddle, frmMain.MainLayout1.mainView.MainMapDisplay.Map.Zoom)
        mapDisplay.StartPos = startPoint
        mapDisplay.StartZoom = startZoom
        mapDisplay.InitEvents()
        mapDisplay.Init(MapPanel.Width, MapPanel.Height, MapType.Satellite, True)
        mapDisplay.Map.Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top Or AnchorStyles.Bottom
        MapPanel.Controls.Add(mapDisplay.Map)
        ' Rendering comes last because PopulateFields ends in CheckBoxUpdated, which needs the map
        ' to exist.
        render()
    End Sub

    Private Sub InitEvents()
        AddHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
    End Sub

    Private Sub DestroyEvents()
        RemoveHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
    End Sub


    Private Sub InitForm()
        ButtonHelper.UpdateGeneralButtonStyle(SelectAllButton)
        ButtonHelper.UpdateGeneralButtonStyle(SelectNoneButton)
    End Sub

    Public Sub render()
        RenderLayout(CustomerStoreAPI.GetState())
    End Sub

    ''' <summary>
    ''' Has three outcomes: a field selection redirects the tree to that field's farm; a farm
    ''' selection shows the controls and loads fields; anything else hides them and disables Next.
    ''' </summary>
    Private Sub RenderLayout(customerState As CustomerAPIState)
        DialogHelper.CloseDialogs()
        Me.Dock = DockStyle.Fill

        ' The field check reads the store's current state, while the farm check below uses the
        ' state passed in.
        Dim type As CustomerSelectedAPIType = CustomerStoreAPI.GetState().getSelectedType()
        If type.Equals(CustomerSelectedAPIType.FIELD) Then
            Dim selectedCustomer = CustomerStoreAPI.GetState().selectedCustomer
            Dim selectedFarm = CustomerStoreAPI.GetState().selectedFarm
            frmMain.MainLayout1.mainView.CustomerView.selectFarmNode(selectedCustomer, selectedFarm)
            ' Returns before formLoading is cleared, so the date pickers stay inert until a later
            ' render reaches the end.
            Return
        Else
            type = customerState.getSelectedType()
            If type.Equals(CustomerSelectedAPIType.FARM) Then

                Dim selectedCustomer = CustomerStoreAPI.GetState().selectedCustomer
                Dim selectedFarm = CustomerStoreAPI.GetState().selectedFarm

                ' Must be loaded before PopulateFields, which lists only fields that have a
                ' working boundary here.
                workingBoundariesForFarm = MapHandler.GetWorkingBoundariesForFarm(selectedCustomer, selectedFarm)

                HeadingLabel.Text = "Soil Sample Date Range"
                HeadingLabel.ForeColor = Color.Green
                HeadingLabel.Font = New Font("Arial", 12, FontStyle.Regular)
                SelectedFieldsLabel.Visible = True
                CheckedListBoxOfFields.Visible = True
                TableLayoutPanel4.Visible = True
                MapPanel.Visible = True
                SelectAllButton.Visible = True
                SelectNoneButton.Visible = True

                PopulateFields()

                wizardForm.titleLabel.Text = "Summary pH Report for " & CustomerStoreAPI.GetState().selectedFarm.Name

                wizardForm.NextButton.Enabled = True
                ButtonHelper.UpdatePrimaryEnabledButtonStyle(wizardForm.NextButton)
            Else
                HeadingLabel.Text = "Please select a farm from the panel on the left"
                HeadingLabel.ForeColor = Color.Black
                HeadingLabel.Font = New Font("Arial", 14, FontStyle.Regular)
                SelectedFieldsLabel.Visible = False
                ' Items are cleared so a later farm selection doesn't briefly show the previous
                ' farm's fields.
                CheckedListBoxOfFields.Items.Clear()
                CheckedListBoxOfFields.Visible = False
                TableLayoutPanel4.Visible = False
                MapPanel.Visible = False
                SelectAllButton.Visible = False
                SelectNoneButton.Visible = False

                wizardForm.titleLabel.Text = "Summary pH Report"

                wizardForm.NextButton.Enabled = False
                ButtonHelper.UpdatePrimaryDisabledButtonStyle(wizardForm.NextButton)
            End If
        End If

        formLoading = False

    End Sub

    Sub InitMap(ByVal startP As GMap.NET.PointLatLng, ByVal startZ As Double)
        startPoint.Lat = startP.Lat
        startPoint.Lng = startP.Lng
        startZoom = startZ
    End Sub

    Private Sub SelectAllButton_Click(sender As Object, e As EventArgs) Handles SelectAllButton.Click
        ' The map redraw from ItemCheck is deferred, so the explicit CheckBoxUpdated after the loop
        ' redraws at once.
        For i = 0 To CheckedListBoxOfFields.Items.Count - 1
            CheckedListBoxOfFields.SetItemCheckState(i, CheckState.Checked)
        Next
        CheckBoxUpdated()
    End Sub

    Private Sub SelectNoneButton_Click(sender As Object, e As EventArgs) Handles SelectNoneButton.Click
        For i = 0 To CheckedListBoxOfFields.Items.Count - 1
            CheckedListBoxOfFields.SetItemCheckState(i, CheckState.Unchecked)
        Next
        CheckBoxUpdated()
    End Sub

    ''' <summary>
    ''' Keeps the map square, using the panel's smaller side: a 400 x 300 panel gives a 300 x 300
    ''' map.
    ''' </summary>
    Private Sub MapPanel_Resize(sender As Object, e As EventArgs) Handles MapPanel.Resize
        If (MapPanel.Height > MapPanel.Width) Then
            mapDisplay.Map.Width = MapPanel.Width
            mapDisplay.Map.Height = MapPanel.Width
        Else
            mapDisplay.Map.Width = MapPanel.Height
            mapDisplay.Map.Height = MapPanel.Height
        End If
    End Sub

    Private Sub HandleCustomerStateChange(customerState As CustomerAPIState)
        RenderLayout(customerState)
    End Sub

    ''' <summary>
    ''' Relabels the wizard's Next button for this step.
    ''' </summary>
    Public Sub UpdateNextButton(ByRef nextButton As Button) Implements IsWizardForm.UpdateNextButton
        nextButton.Text = "Build Report"
    End Sub

    ''' <summary>
    ''' Returns the ids of test items whose Element is exactly "pH". A failed request yields an
    ''' empty list, which is then sent as the element filter.
    ''' </summary>
    Private Function GetTestItemsIds() As List(Of Long)
        Dim testItemsResp = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.testItemControllerApi.GetAllTestItems, Nothing, True, True)
        If Not testItemsResp.isSuccessful Then
            Return New List(Of Long)
        End If
        Return testItemsResp.getData.Where(Function(testItem) testItem.Element = "pH").Select(Function(testItem) testItem.Id).ToList
    End Function

    ''' <summary>
    ''' Refetches summaries for the whole farm and date range, then lists a field only if it has a
    ''' working boundary and belongs to the selected farm. On a failed request the list and
    ''' checklist keep their previous contents.
    ''' </summary>
    Private Sub PopulateFields()
        Me.Cursor = Cursors.WaitCursor
        Dim selectedCustomer = CustomerStoreAPI.GetState().selectedCustomer
        Dim selectedFarm = CustomerStoreAPI.GetState().selectedFarm
        Dim fieldIds = selectedFarm.Fields.Select(Function(field) field.Id).ToList

        Dim elementIds = GetTestItemsIds()

        Dim getSummaryRecordsResp = ExceptionHandling.HandleRequest(
            Function() BlackBoxAPI.reportSummaryControllerApi.
                GetReportSummaries(selectedCustomer.Team.Id, selectedFarm.Id, elementIds,
                                   FromDateTimePicker.Value,
                                   ToDateTimePicker.Value), Nothing, True, True)
        If getSummaryRecordsResp.isSuccessful Then
            availableFields.Clear()
            ' The anonymous type uses Key members, so groups compare by value. If a field has pH
            ' records from March and June, only the June record is kept.
            summaryRecords = getSummaryRecordsResp.getData.GroupBy(Function(reportSummary) New With {Key .fieldName = reportSummary.Field.Name, Key .testItem = reportSummary.ResultTestItem.TestItem.Element}) _
                                  .Select(Function(reportSummaryGroup) reportSummaryGroup.OrderByDescending(Function(reportSummary) reportSummary.SampleResultCreationDate).First()).ToList
            For Each summaryRecord In summaryRecords
                Dim existingField = availableFields.Find(Function(field) summaryRecord.Id = field.Id)
                Dim farmWorkingBoundary = workingBoundariesForFarm.Find(Function(map) map.FieldId = summaryRecord.Field.Id)
                If existingField Is Nothing AndAlso farmWorkingBoundary IsNot Nothing Then
                    Dim fieldBasic = New FieldBasic
                    fieldBasic.Id = summaryRecord.Field.Id
                    fieldBasic.Name = summaryRecord.Field.Name
                    ' Summaries for fields no longer on the farm are dropped even though they have
                    ' a boundary.
                    If fieldIds.Contains(fieldBasic.Id) Then
                        availableFields.Add(fieldBasic)
                    End If
                End If
            Next
            ' CompareTo uses the current culture's string ordering.
            availableFields.Sort(Function(x, y) x.Name.CompareTo(y.Name))
            BuildFieldList()
        End If
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Each field is added already checked. The explicit CheckBoxUpdated redraws at once, so the
    ''' map shows every listed boundary after a refetch.
    ''' </summary>
    Private Sub BuildFieldList()
        CheckedListBoxOfFields.DisplayMember = "DisplayName"
        CheckedListBoxOfFields.ValueMember = "Value"
        CheckedListBoxOfFields.Items.Clear()
        For Each TestID In availableFields
            CheckedListBoxOfFields.Items.Add(TestID, True)
        Next

        CheckBoxUpdated()

    End Sub

    Private Sub ClearError()
        ErrorLabel.Visible = False
    End Sub

    Private Sub ShowError(ByVal ErrorText As String)
        ErrorLabel.Text = ErrorText
        ErrorLabel.Visible = True
    End Sub

    ''' <summary>
    ''' With nothing checked, it clears boundary overlays and returns to the start view. Otherwise
    ''' it redraws the checked boundaries.
    ''' </summary>
    Private Sub CheckBoxUpdated()
        If (CheckedListBoxOfFields.CheckedItems.Count = 0) Then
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

    ''' <summary>
    ''' Redraws from scratch: clears the "Boundary" overlays, adds one per checked field that is
    ''' still on the farm and has a working boundary, then zooms to fit everything on the map.
    ''' </summary>
    Private Sub BuildBoundaryMaps()
        Dim selectedFarm = CustomerStoreAPI.GetState().selectedFarm

        mapDisplay.ClearOverlays("Boundary")
        For i As Long = 0 To CheckedListBoxOfFields.CheckedItems.Count - 1
            Dim checkedItem As FieldBasic = CheckedListBoxOfFields.CheckedItems.Item(i)
            Dim matchingField = selectedFarm.Fields.FirstOrDefault(Function(farmField) farmField.Id = checkedItem.Id)
            If matchingField IsNot Nothing Then
                Dim boundaryMap = workingBoundariesForFarm.Find(New Predicate(Of MapDTO)(Function(map) map.FieldId = checkedItem.Id))
                If boundaryMap IsNot Nothing Then
                    Dim contourMapName = APIFileIO.GetXMLFilenameForMap(boundaryMap)
                    ' The file (or dir for contour maps) has to be downloaded from the API before this can be done... 
                    mapDisplay.AddBoundaryMapForReport(checkedItem.Name, contourMapName, boundaryMap.MapType.Value, FarmDTO.DefaultAreaUnitEnum.HECTARES, Nothing)
                End If
            End If
        Next

        ' The extents cover all overlays, so the zoom changes with the set of checked fields.
        mapDisplay.ZoomToExtents(mapDisplay.GetExtents)

    End Sub

    ''' <summary>
    ''' Reads the checklist at call time, so selectedFieldIds reflects the check state when Next is
    ''' pressed.
    ''' </summary>
    Private Sub UpdateSelectedFieldIds()
        selectedFieldIds.Clear()
        For i As Long = 0 To CheckedListBoxOfFields.CheckedItems.Count - 1
            Dim checkedItem As FieldBasic = CheckedListBoxOfFields.CheckedItems.Item(i)
            selectedFieldIds.Add(checkedItem.Id)
        Next
    End Sub

    ''' <summary>
    ''' Downloads only the maps and jobs that APIFileIO reports as missing, maps first, then jobs,
    ''' with one progress step per file.
    ''' </summary>
    Private Sub DownloadAllFiles(customer As CustomerDTO, mapsToDownload As List(Of MapDTO), jobsToDownload As List(Of JobDTO))
        Dim missingMaps = APIFileIO.GetMissingMaps(mapsToDownload)

        Dim missingJobs = APIFileIO.GetMissingJobs(jobsToDownload)

        Dim filesDownloaded As Integer = 0
        Dim totalFilesToDownload As Integer = missingMaps.Count + missingJobs.Count

        ' Returning early keeps the status form hidden when everything is already present.
        If totalFilesToDownload = 0 Then 'No files to download
            Return
        End If

        frmStatus.UpdateProgressText("Downloading files")
        frmStatus.SetProgressBarCount(totalFilesToDownload)
        frmStatus.TopMost = True
        frmStatus.Show()

        ' DoEvents and the short sleep let the status form paint before the downloads block the UI
        ' thread.
        Application.DoEvents()

        Threading.Thread.Sleep(10)

        For Each map In missingMaps
            APIFileIO.DownloadMapFiles(customer, map)
            filesDownloaded = filesDownloaded + 1
            frmStatus.SetProgressValue(filesDownloaded)
        Next

        For Each job In missingJobs
            APIFileIO.DownloadJobFiles(customer, job)
            filesDownloaded = filesDownloaded + 1
            frmStatus.SetProgressValue(filesDownloaded)
        Next

        frmStatus.Hide()

    End Sub

    ''' <summary>
    ''' Copies each result point into a ReportSamplesDTO. The constructor takes longitude before
    ''' latitude, and the last argument is an empty string.
    ''' </summary>
    Private Function GetSummarySample(ByVal result As ReportSummaryDTO) As List(Of ReportSamplesDTO)
        Dim HighResSamplePoints As New List(Of ReportSamplesDTO)
        For Each ResultPoint In result.ResultTestItem.ResultPoints
            Dim NewResultPoint = New ReportSamplesDTO(ResultPoint.Longitude, ResultPoint.Latitude, ResultPoint.PointReference, ResultPoint.PointValue, "")
            HighResSamplePoints.Add(NewResultPoint)
        Next
        Return HighResSamplePoints
    End Function

    ''' <summary>
    ''' Builds the pH section for one field from its contour summary and VRT lime summaries.
    ''' </summary>
    Private Function GetpHResult(ByVal result As ReportSummaryDTO) As pHReportMapDTO
        Dim contour = result.ContourSummary

        Dim targetValue As Single
        Dim amendmentName As String
        Dim vrtLime1 As VRTLimeSummaryDTO = Nothing
        Dim vrtLime2 As VRTLimeSummaryDTO = Nothing
        ' Target pH and amendment name come from the last VRT summary in the list. With no VRT
        ' summaries, amendmentName stays Nothing and targetValue stays 0.
        For Each VRTResult In result.VrtSummary
            ' Each VRT summary item is untyped, so the API client converts it to
            ' VRTLimeSummaryDTO.
            Dim vrtLimeSummary = BlackBoxAPI.getApiClient().specifyType(Of VRTLimeSummaryDTO, Object)(VRTResult)
            targetValue = vrtLimeSummary.LimeTemplate.TargetPhValue
            amendmentName = vrtLimeSummary.LimeTemplate.LimeInputName
            ' If several summaries share a year, the last one for that year wins.
            If vrtLimeSummary.Year = 1 Then
                vrtLime1 = vrtLimeSummary
            End If
            If vrtLimeSummary.Year = 2 Then
                vrtLime2 = vrtLimeSummary
            End If
        Next

        Dim pHResult = New pHReportMapDTO("pH", amendmentName)
        pHResult.SampleDate = result.SampleResultCreationDate.ToShortDateString()
        pHResult.Samples = GetSummarySample(result)

        ' Without a contour the nutrient section gets an empty file name and all-zero statistics.
        Dim nutrientMapFile = If(contour IsNot Nothing, APIFileIO.GetXMLFilenameForMap(contour.ContourMap), "")
        pHResult.Nutrient = If(contour IsNot Nothing,
                                New pHReportNutrientMapDTO(nutrientMapFile, contour.MinSample, contour.MaxSample, contour.AvgSample, targetValue,
                                                             contour.MinIndex, contour.MaxIndex, contour.AvgIndex),
                                New pHReportNutrientMapDTO(nutrientMapFile, 0, 0, 0, 0, 0, 0, 0))

        ' The VRT year sections are left unset when no summary exists for that year.
        If vrtLime1 IsNot Nothing Then
            Dim vrtMapFile = APIFileIO.GetXMLFilenameForJob(vrtLime1.VrtJob)
            pHResult.VRTYear1 = New pHReportVRTMapDTO(vrtMapFile, vrtLime1.TotalProduct, vrtLime1.MinRate, vrtLime1.MaxRate, vrtLime1.AvgRate, vrtLime1.VrtJob.Description)
        End If

        If vrtLime2 IsNot Nothing Then
            Dim vrtMapFile = APIFileIO.GetXMLFilenameForJob(vrtLime2.VrtJob)
            pHResult.VRTYear2 = New pHReportVRTMapDTO(vrtMapFile, vrtLime2.TotalProduct, vrtLime2.MinRate, vrtLime2.MaxRate, vrtLime2.AvgRate, vrtLime2.VrtJob.Description)
        End If

        Return pHResult
    End Function

    ''' <summary>
    ''' Builds one pHReportDTO per selected summary record whose field has a working boundary,
    ''' collects the boundary, contour and VRT files those records reference, and downloads the
    ''' missing ones before returning.
    ''' </summary>
    Private Function GetSummaryRecordsForSelectedFields() As List(Of pHReportDTO)
        Dim fieldData As New List(Of pHReportDTO)
        Dim selectedSummaryRecords = summaryRecords.Where(Function(record) selectedFieldIds.Contains(record.Field.Id)).ToList()

        Dim selectedCustomer = CustomerStoreAPI.GetState().selectedCustomer
        Dim mapsToDownload As New List(Of MapDTO)
        Dim jobsToDownload As New List(Of JobDTO)
        For Each reportSummary In selectedSummaryRecords
            ' The first of the field's working boundaries is used. Records whose field has none
            ' are skipped entirely.
            Dim boundary = MapHandler.GetAllWorkingBoundariesForField(selectedCustomer, reportSummary.Field).FirstOrDefault
            If boundary IsNot Nothing Then
                Dim boundaryFile = APIFileIO.GetXMLFilenameForMap(boundary)

                ' The WORKING size entry is rounded to three decimal places, for example 12.34567
                ' becomes 12.346.
                Dim fieldSizeAcres = Math.Round(reportSummary.Field.FieldSizes.Find(Function(size) size.SizeType = FieldSizeDTO.SizeTypeEnum.WORKING).Size, 3)
                Dim field = New pHReportDTO(reportSummary.Field.Id, reportSummary.Field.Name, fieldSizeAcres, boundaryFile)

                field.pH = GetpHResult(reportSummary)

                ' The file has to be downloaded from the API before this can be done... 
                fieldData.Add(field)
                ' The DTOs carry only file names, so these files are downloaded after the loop,
                ' before the report is built.
                mapsToDownload.Add(boundary)
                If reportSummary.ContourSummary IsNot Nothing AndAlso reportSummary.ContourSummary.ContourMap IsNot Nothing Then
                    mapsToDownload.Add(reportSummary.ContourSummary.ContourMap)
                End If

                For Each VRTResult In reportSummary.VrtSummary
                    Dim vrtLimeSummary = BlackBoxAPI.getApiClient().specifyType(Of VRTLimeSummaryDTO, Object)(VRTResult)
                    jobsToDownload.Add(vrtLimeSummary.VrtJob)
                Next
            End If
        Next

        ' Sorted by field name, so report order doesn't follow record order.
        fieldData.Sort(Function(x, y) x.FieldName.CompareTo(y.FieldName))
        DownloadAllFiles(selectedCustomer, mapsToDownload, jobsToDownload)
        Return fieldData
    End Function

    ''' <summary>
    ''' Refetches only for a farm selection after the first full render. A field selection or the
    ''' load-time default doesn't trigger a fetch.
    ''' </summary>
    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        If CustomerStoreAPI.GetState().getSelectedType().Equals(CustomerSelectedAPIType.FARM) AndAlso (Not formLoading) Then
            PopulateFields()
        End If
    End Sub

    Private Sub ToDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles ToDateTimePicker.ValueChanged
        If CustomerStoreAPI.GetState().getSelectedType().Equals(CustomerSelectedAPIType.FARM) AndAlso (Not formLoading) Then
            PopulateFields()
        End If
    End Sub

    ''' <summary>
    ''' Unhooks the store handler so this step no longer re-renders after the wizard is cancelled.
    ''' </summary>
    Public Sub ProcessCancelButton() Implements IsWizardForm.ProcessCancelButton
        FarmReportBuilder.ReleaseDocument()
        DestroyEvents()
    End Sub

    ''' <summary>
    ''' Returns False, keeping the wizard on this step, only when no field is checked. Otherwise it
    ''' returns True, even when no selected field produced report data.
    ''' </summary>
    Public Function ProcessNextButton() As Boolean Implements IsWizardForm.ProcessNextButton
        UpdateSelectedFieldIds()

        If selectedFieldIds.Count = 0 Then
            ShowError("Please select a field before building the report")
            Return False
        End If
        Me.Cursor = Cursors.WaitCursor

        ' The temp folder is emptied before data is retrieved; the report file is written into it
        ' below.
        FileHelper.EmptyTempFolder()

        UtilHelper.ShowPleaseWait("Retrieving data for report")
        Dim pHFieldData = GetSummaryRecordsForSelectedFields()
        UtilHelper.HidePleaseWait()

        ' When no selected field had a working boundary, no report is built and wizardData is left
        ' untouched.
        If pHFieldData.Count > 0 Then
            UtilHelper.ShowPleaseWait("Building report")
            Dim selectedCustomer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
            Dim selectedFarm As FarmDTO = CustomerStoreAPI.GetState().selectedFarm
            Dim reportFile As String = FileHelper.TempFolder & "FarmSummarypHReport.pdf"
            ' wizardData ends up holding only the report path for the next wizard step.
            wizardForm.wizardData.Clear()
            wizardForm.wizardData.Add(reportFile)

            FarmReportBuilderpHOnlySummary.Build(pHFieldData, reportFile, selectedCustomer, selectedFarm)
            UtilHelper.HidePleaseWait()
        End If

        ' Stops state-change re-renders once this step is left.
        DestroyEvents()

        Me.Cursor = Cursors.Default

        Return True
    End Function

    ''' <summary>
    ''' Column 1 becomes a square with side equal to the panel height, and column 0 takes the
    ''' remaining width, at least 1 pixel. A 900 x 300 panel gives 600 and 300; a 200 x 300 panel
    ''' gives 1 and 300.
    ''' </summary>
    Private Sub TableLayoutPanel1_Resize(sender As Object, e As EventArgs) Handles TableLayoutPanel1.Resize
        TableLayoutPanel1.ColumnStyles.Item(1) = New ColumnStyle(SizeType.Absolute, TableLayoutPanel1.Height)
        TableLayoutPanel1.ColumnStyles.Item(0) = If(TableLayoutPanel1.Width - TableLayoutPanel1.Height >= 0, New ColumnStyle(SizeType.Absolute, TableLayoutPanel1.Width - TableLayoutPanel1.Height), New ColumnStyle(SizeType.Absolute, 1))
    End Sub

End Class
