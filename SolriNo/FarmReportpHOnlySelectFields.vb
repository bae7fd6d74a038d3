Imports System.ComponentModel
Imports System.Linq
Imports System.Web
Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' Lets the user pick which fields of the selected farm go into a pH-only farm report, drawing the
''' chosen fields' working boundaries on a small map, and then builds the report when the wizard's
''' next button is pressed. On load it reads the farm's working boundaries once and fills the
''' checked list from the latest pH report summaries in the chosen date range. Each change to the
''' checks redraws the boundary overlays. On next, the checked ids select summary records, which are
''' turned into report records, any missing map and job files are downloaded, and the farm maps and
''' document are built from the wizard's settings. The customer store's state-change handler is
''' attached on load and detached on cancel or after a build.
''' </summary>
Public Class FarmReportpHOnlySelectFields
    Implements IsWizardForm
    ''' <summary>
    ''' Parent wizard; its wizardData holds the output file name at index 0 and the report settings
    ''' at index 1.
    ''' </summary>
    Dim wizardForm As WizardView
    ''' <summary>
    ''' Fields shown in the checked list, rebuilt on each PopulateFields call; only fields with a
    ''' working boundary that belong to the selected farm are kept.
    ''' </summary>
    Dim availableFields As New List(Of FieldBasic)
    ''' <summary>
    ''' Ids of the checked fields, filled by UpdateSelectedFieldIds just before the report data is
    ''' gathered.
    ''' </summary>
    Dim selectedFieldIds As New List(Of Long)
    Dim mapReport As New List(Of FarmpHDetailReport)
    ''' <summary>
    ''' Preview map inside MapPanel; it is also passed to FarmMapBuilder to render the report's farm
    ''' maps.
    ''' </summary>
    Dim WithEvents mapDisplay As New MapFarmReport
    ''' <summary>
    ''' Centre and zoom copied from the main map view, used again to reset the preview when no field
    ''' is checked.
    ''' </summary>
    Dim startPoint As New GMap.NET.PointLatLng
    Dim startZoom As Double
    ''' <summary>
    ''' Latest pH summary per field name and test element, as grouped in PopulateFields;
    ''' GetSummaryRecordsForSelectedFields filters it by the checked ids.
    ''' </summary>
    Dim summaryRecords As List(Of ReportSummaryDTO)
    ''' <summary>
    ''' True until the first RenderLayout finishes, so state-change and date-picker events raised
    ''' during Load do not trigger extra API requests.
    ''' </summary>
    Dim formLoading = True
    ''' <summary>
    ''' Working boundary maps for the whole farm, loaded once in Load; both the field list filter
    ''' and the boundary preview look up boundaries here by field id.
    ''' </summary>
    Dim workingBoundariesForFarm As New List(Of MapDTO)
    ''' <summary>
    ''' Batches redraw requests from list events and runs CheckBoxUpdated later, once the new check
    ''' state is in place.
    ''' </summary>
    Private ReadOnly checkBoxUpdate As New DeferredUpdate(Me, AddressOf CheckBoxUpdated)
    '****************************************************
    Private Sub FarmReportSelectFields_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '****************************************************
        wizardForm = CType(Me.Parent, WizardView)
        ' The handler is attached before render, and later events are ignored until formLoading is
        ' cleared.
        InitEvents()
        InitForm()
        ClearError()
        MapTypeComboBox.SelectedIndex = 1
        ' Default range runs from one year ago to the picker's current To value; formLoading is
        ' still True here, so this change does not query the API yet.
        FromDateTimePicker.Value = DateAdd(DateInterval.Year, -1, Now)
        ' Starts the preview at the main map's current centre and zoom.
        InitMap(frmMain.MainLayout1.mainView.MainMapDisplay.Map.ViewArea.LocationMiddle, frmMain.MainLayout1.mainView.MainMapDisplay.Map.Zoom)
        mapDisplay.StartPos = startPoint
        mapDisplay.StartZoom = startZoom
        mapDisplay.InitEvents()
        ' Init must run before render, because BuildFieldList ends in CheckBoxUpdated, which uses
        ' mapDisplay.Map. The map type comes from the combo index set just above.
        mapDisplay.Init(MapPanel.Width, MapPanel.Height, CType(MapTypeComboBox.SelectedIndex, MapType), True)
        mapDisplay.Map.Anchor = AnchorStyles.Top Or
                AnchorStyles.Bottom Or AnchorStyles.Left Or
                AnchorStyles.Right
        MapPanel.Controls.Add(mapDisplay.Map)
        Dim selectedCustomer = CustomerStoreAPI.GetState().selectedCustomer
        Dim selectedFarm = CustomerStoreAPI.GetState().selectedFarm
        ' we get the maps once in case the fields have been taken away in the list
        workingBoundariesForFarm = MapHandler.GetWorkingBoundariesForFarm(selectedCustomer, selectedFarm)
        ' Runs last so that the map and workingBoundariesForFarm exist before the list is built
        ' and drawn.
        render()
    End Sub
    '****************************************************
    Sub InitEvents()
        '****************************************************

        AddHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
    End Sub
    '****************************************************
    Private Sub DestroyEvents()
        '****************************************************
        RemoveHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
    End Sub
    '****************************************************
    Sub InitForm()
        '****************************************************
        ButtonHelper.UpdateGeneralButtonStyle(SelectAllButton)
        ButtonHelper.UpdateGeneralButtonStyle(SelectNoneButton)
    End Sub
    '****************************************************
    Public Sub render()
        '****************************************************
        RenderLayout(CustomerStoreAPI.GetState())
        ' The customer tree stays disabled while this page is rendered, so the selected farm
        ' cannot change through it.
        frmMain.MainLayout1.mainView.CustomerView.TreeCustomerList.Enabled = False
    End Sub
    '****************************************************
    Private Sub RenderLayout(customerState As CustomerAPIState)
        '****************************************************
        DialogHelper.CloseDialogs()
        Me.Dock = DockStyle.Fill
        ' Fields are only listed when a farm is the current selection; for any other selection the
        ' list keeps what it had.
        If customerState.getSelectedType.Equals(CustomerSelectedAPIType.FARM) Then
            PopulateFields()
        End If
        ' From here on, state changes and date edits refresh the list.
        formLoading = False
    End Sub
    '****************************************************
    Public Sub InitMap(startP As GMap.NET.PointLatLng, startZ As Double)
        '****************************************************
        startPoint.Lat = startP.Lat
        startPoint.Lng = startP.Lng
        startZoom = startZ
    End Sub
    Private Sub SelectAllButton_Click(sender As Object, e As EventArgs) Handles SelectAllButton.Click
        For loopCounter = 0 To CheckedListBoxOfFields.Items.Count - 1
            Me.CheckedListBoxOfFields.SetItemCheckState(loopCounter, CheckState.Checked)
        Next
        ' Called directly so the map is redrawn once after the loop, in addition to the deferred
        ' requests raised by each check change.
        CheckBoxUpdated()
    End Sub
    Private Sub SelectNoneButton_Click(sender As Object, e As EventArgs) Handles SelectNoneButton.Click

        For loopCounter = 0 To CheckedListBoxOfFields.Items.Count - 1
            Me.CheckedListBoxOfFields.SetItemCheckState(loopCounter, CheckState.Unchecked)
        Next
        CheckBoxUpdated()
    End Sub
    Private Sub MapPanel_Resize(sender As Object, e As EventArgs) Handles MapPanel.Resize
        ' Keeps the map square, sized to the panel's smaller side; a 400 by 300 panel gives a 300
        ' by 300 map.
        If MapPanel.Height > MapPanel.Width Then
            mapDisplay.Map.Width = MapPanel.Width
            mapDisplay.Map.Height = MapPanel.Width
        Else
            mapDisplay.Map.Width = MapPanel.Height
            mapDisplay.Map.Height = MapPanel.Height
        End If
    End Sub

    '****************************************************
    Private Sub HandleCustomerStateChange(customerState As CustomerAPIState)
        '****************************************************
        If Not formLoading Then
            RenderLayout(customerState)
        End If
    End Sub
    '****************************************************
    Public Sub UpdateNextButton(ByRef nextButton As System.Windows.Forms.Button) Implements IsWizardForm.UpdateNextButton
        '****************************************************
        render()
        ' Set every time the wizard refreshes the button, after the page is re-rendered.
        nextButton.Text = "Build Report"
    End Sub
    '****************************************************
    Private Function GetTestItemsIds() As List(Of Long)
        '****************************************************

        'Retrieve Api response payload
        Dim apiResponseTestItemList As APIResponsePayload(Of List(Of TestItemDTO)) =
            ExceptionHandling.HandleRequest(Of List(Of TestItemDTO))(
                Function()
                    ' All test items are fetched and filtered locally; on a failed request the
                    ' caller gets an empty list.
                    Return BlackBoxAPI.testItemControllerApi.GetAllTestItems()
                End Function, Nothing, True, True)

        'Handle if not successful
        If Not apiResponseTestItemList.isSuccessful Then Return New List(Of Long)

        'Otherwise return Id's only
        Return (From testItem As TestItemDTO In apiResponseTestItemList.getData
                Where testItem.Element = "pH"
                Select testItem.Id).ToList

    End Function

    '****************************************************
    Private Sub PopulateFields()
        '****************************************************

        Me.Cursor = Cursors.WaitCursor
        ' Both values are read from the store each time, so a refresh uses the current selection.
        Dim userCustomer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim selectedFarm As FarmDTO = CustomerStoreAPI.GetState().selectedFarm

        'Get list of fields from the farm
        Dim fieldList = (From field In selectedFarm.Fields
                         Select field.Id).ToList

        'Get list of test item IDs
        Dim testItemsIds As List(Of Long) = GetTestItemsIds()

        'Request for all summary reports matching the fields
        Dim apiResponse =
            ExceptionHandling.HandleRequest(Of List(Of ReportSummaryDTO))(
                Function()
                    ' The date range comes straight from the two pickers, so both must hold their
                    ' final values before this runs.
                    Return BlackBoxAPI.reportSummaryControllerApi.GetReportSummaries(userCustomer.Team.Id, selectedFarm.Id, testItemsIds, FromDateTimePicker.Value, ToDateTimePicker.Value)
                End Function, Nothing, True, True)

        ' On a failed request availableFields and the checked list keep their previous contents.
        If apiResponse.isSuccessful Then
            availableFields.Clear()
            'Get only the fields we need
            summaryRecords = (From reportSummary As ReportSummaryDTO In apiResponse.getData
                              Group By
                                     ' Groups by field name and test element and keeps the newest
                                     ' record in each group. For example, two "North" pH summaries
                                     ' dated March and June leave only the June one.
                                     fieldName = reportSummary.Field.Name,
                                     testItem = reportSummary.ResultTestItem.TestItem.Element
                                     Into ReportSummaryGroup = Group
                              Select (From id In ReportSummaryGroup Order By id.SampleResultCreationDate Descending).First).ToList
            ' look thru the summary records and create field basic records
            For Each summaryRecord In summaryRecords
                ' because we are showing phases we may have the same field name a few times
                Dim f = availableFields.Find(Function(field) summaryRecord.Id = field.Id)
                ' is there a working boundary for this? if there is not then we skip it completely.
                Dim boundaryMap = workingBoundariesForFarm.Find(Function(map) map.FieldId = summaryRecord.Field.Id)
                ' A summary is listed only if there is a working boundary for its field; without
                ' one it never reaches the list.
                If f Is Nothing AndAlso boundaryMap IsNot Nothing Then
                    Dim nf = New FieldBasic
                    nf.Id = summaryRecord.Field.Id
                    nf.Name = summaryRecord.Field.Name
                    ' only show fields we have actualy done a report on
                    If fieldList.Contains(nf.Id) Then
                        availableFields.Add(nf)
                    End If
                End If
            Next
            ' Sorted by name so the list order does not depend on the API's order.
            availableFields.Sort(Function(x, y) x.Name.CompareTo(y.Name))
            ' Rebuilds the checked list and redraws the preview from the new availableFields.
            BuildFieldList()
        End If
        Me.Cursor = Cursors.Default

    End Sub
    '****************************************************
    Private Sub BuildFieldList()
        '****************************************************
        CheckedListBoxOfFields.DisplayMember = "DisplayName"
        CheckedListBoxOfFields.ValueMember = "Value"
        CheckedListBoxOfFields.Items.Clear()
        For Each availableField In availableFields
            ' Every field is added checked, so by default the report covers all listed fields.
            CheckedListBoxOfFields.Items.Add((availableField), True)
        Next
        ' Redraws the preview for the new set of checked items.
        CheckBoxUpdated()
    End Sub
    '****************************************************
    Private Sub ClearError()
        '****************************************************
        ErrorLabel.Visible = False
    End Sub
    '****************************************************
    Private Sub ShowError(ErrorText As String)
        '****************************************************
        ErrorLabel.Text = ErrorText
        ' The label stays visible until ClearError is called.
        ErrorLabel.Visible = True
    End Sub

    '****************************************************
    Private Sub CheckBoxUpdated()
        '****************************************************
        If Me.CheckedListBoxOfFields.CheckedItems.Count = 0 Then
            ' With nothing checked the preview is emptied and returned to the start position and
            ' zoom instead of zooming to an empty extent.
            mapDisplay.ClearOverlays("Boundary")
            mapDisplay.Map.Position = startPoint
            mapDisplay.Map.Zoom = startZoom
        Else
            BuildBoundaryMaps()
        End If
    End Sub

    '****************************************************
    Private Sub CheckedListBoxOfFields_SelectedValueChanged(sender As Object, e As EventArgs) Handles CheckedListBoxOfFields.SelectedValueChanged, CheckedListBoxOfFields.ItemCheck
        '****************************************************
        ' ItemCheck fires before the check state changes, so the redraw runs after it is applied.
        checkBoxUpdate.Request()
    End Sub

    '****************************************************
    Private Sub BuildBoundaryMaps()
        '****************************************************
        Dim selectedCustomer = CustomerStoreAPI.GetState().selectedCustomer
        Dim selectedFarm = CustomerStoreAPI.GetState().selectedFarm
        ' Old boundary overlays are removed first so each redraw shows only the currently checked
        ' fields.
        mapDisplay.ClearOverlays("Boundary")
        For loop1 As Long = 0 To CheckedListBoxOfFields.CheckedItems.Count - 1

            Dim fieldItem As FieldBasic = CType(CheckedListBoxOfFields.CheckedItems.Item(CInt(loop1)), FieldBasic)
            ' should we show the field?
            Dim matchingField = selectedFarm.Fields.FirstOrDefault(Function(farmField As FieldDTO) farmField.Id = fieldItem.Id)
            If Not matchingField Is Nothing Then
                Dim boundaryMap = workingBoundariesForFarm.Find(Function(map) map.FieldId = fieldItem.Id)
                If boundaryMap IsNot Nothing Then
                    ' Only the boundary's file name is computed here; the file itself is not
                    ' downloaded in this method.
                    Dim fileName = APIFileIO.GetXMLFilenameForMap(boundaryMap)
                    mapDisplay.AddBoundaryMapForReport(fieldItem.Name, fileName, boundaryMap.MapType.Value, FarmDTO.DefaultAreaUnitEnum.HECTARES, Nothing)
                End If
            End If
        Next loop1
        ' Fits the view to the extents of the overlays just added.
        mapDisplay.ZoomToExtents(mapDisplay.GetExtents())

    End Sub
    '****************************************************
    Private Sub UpdateSelectedFieldIds()
        '****************************************************
        selectedFieldIds.Clear()
        ' Rebuilt from scratch on each call, so unchecked fields drop out and no id is added twice
        ' for a single checked item.
        For loop1 As Long = 0 To CheckedListBoxOfFields.CheckedItems.Count - 1
            Dim fieldItem As FieldBasic = CType(CheckedListBoxOfFields.CheckedItems.Item(CInt(loop1)), FieldBasic)
            selectedFieldIds.Add(fieldItem.Id)
        Next loop1

    End Sub
    '****************************************************
    Private Sub DownloadAllFiles(customer As CustomerDTO, mapsToDownload As List(Of MapDTO), jobsToDownload As List(Of JobDTO))
        '****************************************************
        Dim mapsMissing = APIFileIO.GetMissingMaps(mapsToDownload)
        Dim jobsMissing = APIFileIO.GetMissingJobs(jobsToDownload)
        Dim counter As Integer = 0
        Dim progressMax As Integer = mapsMissing.Count + jobsMissing.Count
        ' Nothing to fetch means the status window is never shown.
        If progressMax = 0 Then Return
        frmStatus.UpdateProgressText("Downloading files")
        frmStatus.SetProgressBarCount(CType(progressMax, Short))
        frmStatus.TopMost = True
        frmStatus.Show()
        ' Lets the status window paint before the downloads block the UI thread.
        Application.DoEvents()
        System.Threading.Thread.Sleep(10)
        ' One counter covers maps then jobs, so the progress bar ends at mapsMissing.Count plus
        ' jobsMissing.Count.
        For Each map As MapDTO In mapsMissing
            APIFileIO.DownloadMapFiles(customer, map)
            counter += 1
            frmStatus.SetProgressValue(CType(counter, Short))
        Next
        For Each job As JobDTO In jobsMissing
            APIFileIO.DownloadJobFiles(customer, job)
            counter += 1
            frmStatus.SetProgressValue(CType(counter, Short))
        Next
        frmStatus.Hide()
    End Sub
    '****************************************************
    Private Function GetSummarySample(result As ReportSummaryDTO) As List(Of ReportSamplesDTO)
        '****************************************************
        Dim samples = New List(Of ReportSamplesDTO)
        ' add points
        For Each point As ResultPointDTO In result.ResultTestItem.ResultPoints
            ' One sample per result point, with longitude before latitude and the point value
            ' converted to Single; the last argument is an empty string.
            Dim rpt = New ReportSamplesDTO(point.Longitude, point.Latitude, point.PointReference, CSng(point.PointValue), "")
            samples.Add(rpt)
        Next
        Return samples
    End Function
    '****************************************************
    Private Function GetpHResult(result As ReportSummaryDTO) As PhReportMapDTO
        '****************************************************
        Dim contourSummary = result.ContourSummary
        Dim targetPh As Single
        Dim limeInput As String
        Dim limeMostUsed As VRTLimeSummaryDTO
        Dim limeLeastUsed As VRTLimeSummaryDTO
        ' Each VRT summary is deserialized to a VRTLimeSummaryDTO. Target pH and lime input end up
        ' from the last summary in the list, while Year 1 and Year 2 summaries are kept
        ' separately; a later summary of the same year replaces an earlier one.
        For Each jsonSummary In result.VrtSummary
            Dim vrtSummary = BlackBoxAPI.getApiClient.specifyType(Of VRTLimeSummaryDTO, Object)(jsonSummary)

            targetPh = CType(vrtSummary.LimeTemplate.TargetPhValue, Single)
            limeInput = vrtSummary.LimeTemplate.LimeInputName

            If vrtSummary.Year = 1 Then
                limeMostUsed = vrtSummary
            End If
            If vrtSummary.Year = 2 Then
                limeLeastUsed = vrtSummary
            End If
        Next
        ' The sample date is the summary's creation date in short date form.
        Dim mapReport = New PhReportMapDTO("pH", limeInput) With {
            .SampleDate = result.SampleResultCreationDate.ToShortDateString,
            .Samples = GetSummarySample(result)}

        ' The nutrient section is filled only when the summary carries a contour summary.
        If contourSummary IsNot Nothing Then
            Dim nutrientMap = APIFileIO.GetXMLFilenameForMap(contourSummary.ContourMap)
            mapReport.Nutrient = New pHReportNutrientMapDTO(nutrientMap, contourSummary.MinSample, contourSummary.MaxSample, contourSummary.AvgSample, targetPh, contourSummary.MinIndex, contourSummary.MaxIndex, contourSummary.AvgIndex)
        End If
        ' Each VRT year section is set only if a summary for that year was found, so a field with
        ' only Year 1 data leaves VRTYear2 unset.
        If limeMostUsed IsNot Nothing Then
            Dim vrtMap = APIFileIO.GetXMLFilenameForJob(limeMostUsed.VrtJob)
            mapReport.VRTYear1 = New pHReportVRTMapDTO(vrtMap, CType(limeMostUsed.TotalProduct, Single), CType(limeMostUsed.MinRate, Single), CType(limeMostUsed.MaxRate, Single), CType(limeMostUsed.AvgRate, Single), limeMostUsed.VrtJob.Description)
        End If
        If limeLeastUsed IsNot Nothing Then
            Dim vrtMap = APIFileIO.GetXMLFilenameForJob(limeLeastUsed.VrtJob)
            mapReport.VRTYear2 = New pHReportVRTMapDTO(vrtMap, CType(limeLeastUsed.TotalProduct, Single), CType(limeLeastUsed.MinRate, Single), CType(limeLeastUsed.MaxRate, Single), CType(limeLeastUsed.AvgRate, Single), limeLeastUsed.VrtJob.Description)
        End If
        Return mapReport
    End Function
    '****************************************************
    Private Function GetSummaryRecordsForSelectedFields() As List(Of pHReportDTO)
        '****************************************************
        Dim fields As New List(Of pHReportDTO)
        ' Only summaries whose field id is in selectedFieldIds are used, so UpdateSelectedFieldIds
        ' must run first.
        Dim selected = (From [record] As ReportSummaryDTO In summaryRecords Where selectedFieldIds.Contains([record].Field.Id)).ToList
        Dim selectedCustomer = CustomerStoreAPI.GetState().selectedCustomer
        ' work out all the maps we want to download the farm, field, contour maps and the
        ' boundary files.
        Dim mapsToDownload As New List(Of MapDTO)
        Dim jobsToDownload As New List(Of JobDTO)
        For Each selected_field In selected
            ' add in the field boundary
            Dim fieldMap = MapHandler.GetAllWorkingBoundariesForField(selectedCustomer, selected_field.Field).First
            Dim fileName = APIFileIO.GetXMLFilenameForMap(fieldMap)
            ' Working-size area rounded to three decimals, for example 12.34567 becomes 12.346.
            Dim fieldSize = Math.Round(selected_field.Field.FieldSizes.Find(Function(size) size.SizeType = FieldSizeDTO.SizeTypeEnum.WORKING).Size, 3)
            Dim field = New pHReportDTO(CStr(selected_field.Field.Id), selected_field.Field.Name, fieldSize, fileName)
            ' File names inside the pH result are computed now, while the files themselves are
            ' fetched by DownloadAllFiles before this method returns.
            field.pH = GetpHResult(selected_field)
            ' add field to list of fields
            fields.Add(field)
            mapsToDownload.Add(fieldMap)
            ' add in contour maps
            If selected_field.ContourSummary IsNot Nothing AndAlso selected_field.ContourSummary.ContourMap IsNot Nothing Then
                mapsToDownload.Add(selected_field.ContourSummary.ContourMap)
            End If
            ' Every VRT job of the field is queued, whatever its year.
            For Each jsonSummary In selected_field.VrtSummary
                Dim vrtSummary = BlackBoxAPI.getApiClient.specifyType(Of VRTLimeSummaryDTO, Object)(jsonSummary)
                ' add in vrt map
                jobsToDownload.Add(vrtSummary.VrtJob)
            Next
        Next
        ' Report records are ordered by field name.
        fields.Sort(Function(x, y) x.FieldName.CompareTo(y.FieldName))
        ' Downloads run before the records are returned, so the map builders can read the files.
        DownloadAllFiles(selectedCustomer, mapsToDownload, jobsToDownload)
        Return fields
    End Function
    '****************************************************
    Private Sub MapTypeComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MapTypeComboBox.SelectedIndexChanged
        '****************************************************
        mapDisplay.UpdateMapType(CType(MapTypeComboBox.SelectedIndex, MapType))
    End Sub
    '****************************************************
    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        '****************************************************

        If Not formLoading Then
            ' Changing either date re-queries the summaries and rebuilds the list, which resets
            ' all checks to checked.
            PopulateFields()
        End If
    End Sub
    '****************************************************
    Private Sub ToDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles ToDateTimePicker.ValueChanged
        '****************************************************

        If Not formLoading Then
            PopulateFields()
        End If
    End Sub
    '*****************************************************
    Public Sub ProcessCancelButton() Implements IsWizardForm.ProcessCancelButton
        '*****************************************************

        FarmReportBuilder.ReleaseDocument()
        DestroyEvents()
    End Sub
    '*****************************************************
    Public Function ProcessNextButton() As Boolean Implements IsWizardForm.ProcessNextButton
        '*****************************************************
        UpdateSelectedFieldIds()
        ' Returning False with an error shown keeps the wizard on this page.
        If selectedFieldIds.Count = 0 Then
            ShowError("Please select a field before building the report")

            Return False
        End If
        Me.Cursor = Cursors.WaitCursor
        ' The temp folder is emptied before downloading report data.
        FileHelper.EmptyTempFolder()
        ' get all data
        UtilHelper.ShowPleaseWait("Retrieving data for report")
        Dim fieldRecords = GetSummaryRecordsForSelectedFields()
        UtilHelper.HidePleaseWait()
        ' If no records came back, no report is built, but the page still detaches events and
        ' returns True.
        If fieldRecords.Count > 0 Then
            UtilHelper.ShowPleaseWait("Building report")
            ' Each section below is built only when its setting is on; Year 1 and Year 2 lime maps
            ' are separate settings under the application map section.
            Dim reportSettings = CType(wizardForm.wizardData(1), FarmSoilReportSettings)
            If reportSettings.SectionFarmMap Then
                FarmMapBuilder.BuildFarmBoundaryMappHOnly(mapDisplay, fieldRecords, reportSettings)
            End If
            If reportSettings.SectionFarmNutrientStatusMap Then
                FarmMapBuilder.BuildpHOnlyFarmMaps(mapDisplay, fieldRecords, reportSettings)
            End If
            If reportSettings.SectionApplicationFarmMap Then
                If reportSettings.ApplicationFarmMapYear1 Then
                    FarmMapBuilder.BuildLimeOnlyFarmMaps(mapDisplay, fieldRecords, reportSettings, 1)
                End If
                If reportSettings.ApplicationFarmMapYear2 Then
                    FarmMapBuilder.BuildLimeOnlyFarmMaps(mapDisplay, fieldRecords, reportSettings, 2)
                End If
            End If
            Dim selectedCustomer = CustomerStoreAPI.GetState().selectedCustomer
            Dim selectedFarm = CustomerStoreAPI.GetState().selectedFarm
            Dim fileName = (wizardForm.wizardData(0))
            ' The output file name comes from wizardData(0) and is converted to a string.
            FarmReportBuilderpHOnly.Build(fieldRecords, reportSettings, CStr(fileName), selectedCustomer, selectedFarm)
            UtilHelper.HidePleaseWait()
        End If
        ' Events are detached after the build so later store changes no longer reach this page.
        DestroyEvents()
        Me.Cursor = Cursors.Default
        Return True
    End Function

    '****************************************************
    Private Sub TableLayoutPanel1_Resize(sender As Object, e As EventArgs) Handles TableLayoutPanel1.Resize
        '****************************************************
        TableLayoutPanel1.ColumnStyles(1) = New ColumnStyle(SizeType.Absolute, CSng(TableLayoutPanel1.Height))
        ' The left column gets the remaining width, at least 1; for example a 900 by 600 panel
        ' gives 300 and 600, and a 500 by 600 panel gives 1 and 600.
        If TableLayoutPanel1.Width - TableLayoutPanel1.Height >= 0 Then
            TableLayoutPanel1.ColumnStyles(0) = New ColumnStyle(SizeType.Absolute, CSng(TableLayoutPanel1.Width - TableLayoutPanel1.Height))
        Else
            TableLayoutPanel1.ColumnStyles(0) = New ColumnStyle(SizeType.Absolute, 1)
        End If
    End Sub


End Class
