' A wizard step that lists the selected farm's fields with PCN sample results inside a chosen date
' range, lets the user tick fields, and previews the ticked fields' working boundaries on an
' embedded map. On load it reads the report settings from the wizard's shared data and copies the
' main map's centre and zoom as the preview's fallback view. It also caches the farm's working
' boundaries, zone maps and sample jobs for the field lookups. PoplateFields turns the newest
' in-range result per field into a PCNField, and BuildFieldList shows them all pre-checked, with
' check changes redrawing the map. ProcessNextButton gathers the ticked fields, downloads any
' missing map and job files, and hands everything to PCNReportBuilder. formLoading stays True
' until the first RenderLayout, so date and customer-state events do nothing before then.
Imports Alriria.BlackBoxAPI.Client.Api
Imports Alriria.BlackBoxAPI.Client.Model

Public Class PCNReportSelectFields
    Implements IsWizardForm

    ''' <summary>
    ''' Set from Parent in Load; its wizardData holds the temp folder at index 0 and the
    ''' PCNReportSettings at index 1.
    ''' </summary>
    Dim wizardForm As WizardView

    ' List of all available PCN Fields
    Dim availableFields As List(Of PCNField) = New List(Of PCNField)

    ' List of selected PNC Fields
    Dim selectedFields As List(Of PCNField) = New List(Of PCNField)

    ''' <summary>
    ''' Preview map whose Map control is placed inside MapPanel during Load.
    ''' </summary>
    Private WithEvents mapDisplay As New MapFarmReport

    ''' <summary>
    ''' Copied from the main map by InitMap; CheckBoxUpdated returns the preview to this view when
    ''' nothing is checked.
    ''' </summary>
    Dim startPoint As New GMap.NET.PointLatLng
    Dim startZoom As Double

    Dim reportFilename As String

    Dim reportTemplate As New FarmReportTemplate
    Dim reportSettings As PCNReportSettings


    ''' <summary>
    ''' Stays True until RenderLayout first runs, so date-picker changes made during Load and early
    ''' customer-state events do not trigger PoplateFields.
    ''' </summary>
    Dim formLoading = True


    ''' <summary>
    ''' Filled once in Load for the farm selected at that moment; PoplateFields looks each field's
    ''' boundary, job and zone map up in these lists.
    ''' </summary>
    Dim workingBoundariesForFarm As New List(Of MapDTO)
    Dim zoneMapsForFarm As New List(Of MapDTO)
    Dim sampleJobsForFarm As New List(Of JobDTO)
    ''' <summary>
    ''' List events call Request on this rather than calling CheckBoxUpdated directly.
    ''' </summary>
    Private ReadOnly checkBoxUpdate As New DeferredUpdate(Me, AddressOf CheckBoxUpdated)

    Private Sub PCNReportSelectFields_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Parent must be a WizardView; the assignment narrows it implicitly.
        wizardForm = Parent
        reportSettings = wizardForm.wizardData(1)
        InitEvents()
        InitForm()
        ClearError()


        ' Sets the preview's map type index before mapDisplay.Init, which receives this index.
        MapTypeComboBox.SelectedIndex = 1

        ' The default range starts one year before now; the resulting ValueChanged is ignored
        ' because formLoading is still True.
        FromDateTimePicker.Value = DateAdd(DateInterval.Year, -1, Now())

        ' Must run before StartPos and StartZoom are assigned below, since those read startPoint
        ' and startZoom.
        InitMap(frmMain.MainLayout1.mainView.MainMapDisplay.Map.ViewArea.LocationMiddle, frmMain.MainLayout1.mainView.MainMapDisplay.Map.Zoom)

        mapDisplay.StartPos = startPoint
        mapDisplay.StartZoom = startZoom
        mapDisplay.InitEvents()

        ' The map is created at the panel's current size; MapPanel_Resize later keeps it square.
        mapDisplay.Init(MapPanel.Width, MapPanel.Height, MapTypeComboBox.SelectedIndex, True)


        mapDisplay.Map.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right

        MapPanel.Controls.Add(mapDisplay.Map)

        Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim farm As FarmDTO = CustomerStoreAPI.GetState().selectedFarm
        workingBoundariesForFarm = MapHandler.GetWorkingBoundariesForFarm(customer, farm)
        zoneMapsForFarm = MapHandler.GetZoneMapsForFarm(customer, farm)
        sampleJobsForFarm = JobHandler.GetSampleJobsForFarm(customer, farm)
        ' Re-reads the settings and disables the customer tree once the caches are loaded.
        Init()
    End Sub


    Private Sub InitEvents()
        ' Must be paired with DestroyEvents, which runs on cancel and after a build; otherwise the
        ' store's event keeps calling this form.
        AddHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
    End Sub

    Private Sub DestroyEvents()
        RemoveHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
    End Sub

    Private Sub FarmReportSelectFields_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint

    End Sub

    Private Sub EventInit()
        AddHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
    End Sub

    ''' <summary>
    ''' This method handles the initialization for the form elements
    ''' </summary>
    Private Sub InitForm()
        ' Uses wizardForm, so InitForm has to run after Load has assigned it.
        UpdateButtons()
        ButtonHelper.UpdateGeneralButtonStyle(SelectAllButton)
        ButtonHelper.UpdateGeneralButtonStyle(SelectNoneButton)
    End Sub

    Public Sub Init()
        reportSettings = wizardForm.wizardData(1)

        ' Disables the main window's customer tree so the customer and farm cannot be changed from
        ' it during this step.
        frmMain.MainLayout1.mainView.CustomerView.TreeCustomerList.Enabled = False

    End Sub

    ''' <summary>
    ''' This method renders the layout
    ''' </summary>
    ''' <param name="customerState"></param>
    Private Sub RenderLayout(ByVal customerState As CustomerAPIState)

        ' Fields are rebuilt only when a farm is selected; for any other selection the list keeps
        ' its old contents, but formLoading is still cleared.
        DialogHelper.CloseDialogs()

        Dock = DockStyle.Fill

        If customerState.getSelectedType.Equals(CustomerSelectedAPIType.FARM) Then
            PoplateFields()
        End If
        formLoading = False
    End Sub

    ''' <summary>
    ''' Fetches every test item, keeps those in the PCN category, drops five excluded elements and
    ''' returns the remaining ids; a failed request gives an empty list.
    ''' </summary>
    Private Function GetTestItemsIds() As List(Of Long)
        Dim responsePayload As APIResponsePayload(Of List(Of TestItemDTO)) = ExceptionHandling.HandleRequest(Of List(Of TestItemDTO))(Function() BlackBoxAPI.testItemControllerApi.GetAllTestItems(), Nothing, True, True)

        If Not responsePayload.isSuccessful Then Return New List(Of Long)
        Dim testItems As List(Of TestItemDTO) = responsePayload.getData

        ' make certain it is the correct category 
        Dim testItemsPCN As List(Of TestItemDTO) = testItems.Where(Function(testItem) testItem.Category.Equals(TestItemDTO.CategoryEnum.PCN)).ToList()
        ' Each nested test compares the full element name case-insensitively, so "CLUB ROOT" is
        ' excluded but "Club Root Galls" is kept; True is returned only when none of the five
        ' names match.
        Return testItemsPCN.Where(Function(items)
                                      If Not LCase(items.Element).Equals(LCase("Globodera - Viable Cysts")) Then
                                          If Not LCase(items.Element).Equals(LCase("Globodera - Nonviable Cysts")) Then
                                              If Not LCase(items.Element).Equals(LCase("Heterodera - Viable Cysts")) Then
                                                  If Not LCase(items.Element).Equals(LCase("Heterodera - Nonviable Cysts")) Then
                                                      If Not LCase(items.Element).Equals(LCase("Club Root")) Then
                                                          Return True
                                                      End If
                                                  End If
                                              End If
                                          End If
                                      End If
                                      Return False
                                  End Function).[Select](Function(items) items.Id).ToList()
    End Function

    ''' <summary>
    ''' Queries results by team and farm for the given test items; a null, failed or empty payload
    ''' yields an empty list rather than Nothing.
    ''' </summary>
    Private Function GetPCNResultsForFarm(ByVal customer As CustomerDTO, ByVal farm As FarmDTO, ByVal testItemIds As List(Of Long)) As List(Of Alriria.BlackBoxAPI.Client.Model.SampleResultDTO)
        Dim payload = ExceptionHandling.HandleRequest(Of List(Of SampleResultDTO))(Function() BlackBoxAPI.sampleResultControllerApi.GetSampleResultsByFarmIdAndTestItems(customer.Team.Id, farm.Id, testItemIds), Nothing, True, True)

        If payload Is Nothing OrElse Not payload.isSuccessful OrElse payload.getData() Is Nothing Then
            Return New List(Of SampleResultDTO)
        Else
            Dim results As List(Of SampleResultDTO) = payload.getData()

            Dim farmDataShare As FarmDataShareDTO = CustomerStoreAPI.GetState.selectedFarmDataShareInfo
            ' For a customer seen through a share that does not cover all fields, only results
            ' whose field id is in the share's FieldIds survive.
            If customer.FromShare AndAlso farmDataShare IsNot Nothing AndAlso Not farmDataShare.ShareAllFields Then
                Dim fieldIds As List(Of Long) = farmDataShare.FieldIds
                results = results.Where(Function(sresult) fieldIds.Contains(sresult.FieldId.Value)).ToList()
            End If

            Return results
        End If
    End Function


    ''' <summary>
    ''' Takes the first result test item whose element starts with elementName, ignoring case, and
    ''' summarises its points; Nothing is returned when no element matches.
    ''' </summary>
    Private Function GetPCNResult(ByVal sampleResults As SampleResultDTO, ByVal elementName As String, Optional withColour As Boolean = False) As PCNResult
        Dim result As New PCNResult
        ' Matching is by prefix, so "Full Cysts" does not match "Half Full Cysts" but would match
        ' any element beginning with those words.
        Dim tipFound As ResultTestItemDTO = sampleResults.ResultTestItems.Find(Function(ti) LCase(ti.TestItem.Element).StartsWith(LCase(elementName)))

        If tipFound Is Nothing Then Return Nothing

        Dim values As New List(Of Double)
        For Each rp In tipFound.ResultPoints
            Dim value As Double = rp.PointValue
            values.Add(value)

            result.ResultPoints.Add(rp)
        Next

        result.ElementName = tipFound.TestItem.Element
        ' For points 2, 4 and 9 the minimum is 2, the maximum 9 and the average 5.
        result.MinimumValue = values.Min()
        result.MaximumValue = values.Max()
        result.AverageValue = values.Average()

        ' Severities are looked up only when asked for; PoplateFields does this just for eggs and
        ' total cysts.
        If withColour Then
            result.MinimumSeverity = PCNValueBuilder.GetPCNSeverity(result.MinimumValue)
            result.MaximumSeverity = PCNValueBuilder.GetPCNSeverity(result.MaximumValue)
            result.AverageSeverity = PCNValueBuilder.GetPCNSeverity(result.AverageValue)
        End If
        Return result
    End Function

    ''' <summary>
    ''' Rebuilds availableFields from the farm's PCN results, keeping one entry per field from
    ''' results created between the two picker values inclusive.
    ''' </summary>
    Private Sub PoplateFields()

        Cursor = Cursors.WaitCursor

        Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim farm As FarmDTO = CustomerStoreAPI.GetState().selectedFarm
        Dim pcnTestItems As List(Of Long) = GetTestItemsIds()

        availableFields.Clear()

        Dim pcnResults As List(Of SampleResultDTO) = GetPCNResultsForFarm(customer, farm, pcnTestItems)
        For Each sresult In pcnResults
            ' Nothing when the result's field is not among farm.Fields; such results are skipped
            ' by the check below.
            Dim fieldData As FieldDTO = farm.Fields.Find(Function(fa) fa.Id = sresult.FieldId)

            ' Check if correct field
            Dim existingField As PCNField = availableFields.FirstOrDefault(Function(listField) listField.Id.Equals(sresult.FieldId))
            ' Only one entry is kept per field. A result created later within the date range
            ' replaces the stored one, and any other result is skipped.
            If existingField IsNot Nothing Then
                ' If current soil result is newer than the listfield result then remove listfield from list
                If sresult.CreationDate > existingField.SampleResults.CreationDate AndAlso sresult.CreationDate >= FromDateTimePicker.Value AndAlso sresult.CreationDate <= ToDateTimePicker.Value Then
                    ' The removed entry is replaced further down and re-added at the end; the sort
                    ' afterwards restores name order.
                    availableFields.Remove(existingField)
                Else
                    ' For one field with results from January and March, both in range, March
                    ' replaces January if it comes second, while January is skipped if it comes
                    ' after March.
                    Continue For
                End If

            End If

            If fieldData IsNot Nothing AndAlso sresult IsNot Nothing AndAlso sresult.CreationDate >= FromDateTimePicker.Value AndAlso sresult.CreationDate <= ToDateTimePicker.Value Then
                Dim fieldItem As New PCNField
                fieldItem.Id = fieldData.Id
                fieldItem.Name = fieldData.Name
                fieldItem.SampleResults = sresult
                ' Each of these may be Nothing when the result has no test item with that prefix.
                fieldItem.PCNEggsPerGram = GetPCNResult(sresult, "PCN Eggs", True)
                fieldItem.PCNTotal = GetPCNResult(sresult, "Total Cysts", True)
                fieldItem.PCNDead = GetPCNResult(sresult, "Dead Cysts")
                fieldItem.PCNHalf = GetPCNResult(sresult, "Half Full Cysts")
                fieldItem.PCNFull = GetPCNResult(sresult, "Full Cysts")
                fieldItem.WorkingBoundary = workingBoundariesForFarm.Find(Function(map) map.FieldId = fieldData.Id)
                ' Results without a SamplePlanJobId get no sample job and therefore no zone map.
                fieldItem.SampleJob = sampleJobsForFarm.Find(Function(samplejob) If(sresult.SamplePlanJobId.HasValue, samplejob.Id = sresult.SamplePlanJobId, False))
                ' The zone map is the cached map matching the first map associated with the sample
                ' job.
                fieldItem.ZoneMap = If(fieldItem.SampleJob IsNot Nothing AndAlso fieldItem.SampleJob.AssociatedMaps.Count > 0, zoneMapsForFarm.Find(Function(zone) zone.Id = fieldItem.SampleJob.AssociatedMaps.First().RelatedMap.Id), Nothing)
                Dim acresSize As FieldSizeDTO = fieldData.FieldSizes.FirstOrDefault(Function(fieldSize) fieldSize.SizeType.Equals(FieldSizeDTO.SizeTypeEnum.ACRES))
                ' A field with no size recorded in acres gets the Nothing branch.
                fieldItem.FieldSize = If(acresSize IsNot Nothing, acresSize.Size, Nothing)
                availableFields.Add(fieldItem)
            End If
        Next

        ' Sorting by field name fixes the list order regardless of which results were replaced.
        availableFields.Sort(
            Function(x, y) x.Name.CompareTo(y.Name)
        )

        BuildFieldList()
        Cursor = Cursors.Default
    End Sub

    Private Sub BuildFieldList()
        ' These bind to PCNField properties by name, so renaming those properties changes what the
        ' list shows without a compile error.
        CheckedListBoxOfFields.DisplayMember = "DisplayName"
        CheckedListBoxOfFields.ValueMember = "Value"


        CheckedListBoxOfFields.Items.Clear()
        For Each fieldListItem In availableFields
            ' Only fields with a working boundary are listed, and each is added checked, so every
            ' listed field is in the report unless unticked.
            If fieldListItem.WorkingBoundary IsNot Nothing Then
                CheckedListBoxOfFields.Items.Add(fieldListItem, True)
            End If
        Next
        ' Redraws the preview right away so it matches the freshly filled list.
        CheckBoxUpdated()
    End Sub

    ''' <summary>
    ''' Copies latitude and longitude into startPoint and stores the zoom; Load calls this before
    ''' handing them to mapDisplay.
    ''' </summary>
    Public Sub InitMap(startP As GMap.NET.PointLatLng, startZ As Double)
        startPoint.Lat = startP.Lat
        startPoint.Lng = startP.Lng
        startZoom = startZ
    End Sub


    ''' <summary>
    ''' Update the buttons for this step
    ''' </summary>
    Private Sub UpdateButtons()
        wizardForm.PreviousButton.Visible = True
    End Sub

    Private Sub SelectAllButton_Click(sender As Object, e As EventArgs) Handles SelectAllButton.Click
        ' SetItemCheckState raises ItemCheck for each item, and the direct call below redraws once
        ' every state has been applied.
        For indexItem = 0 To CheckedListBoxOfFields.Items.Count - 1
            CheckedListBoxOfFields.SetItemCheckState(indexItem, CheckState.Checked)
        Next

        CheckBoxUpdated()
    End Sub

    Private Sub SelectNoneButton_Click(sender As Object, e As EventArgs) Handles SelectNoneButton.Click
        For indexItem = 0 To CheckedListBoxOfFields.Items.Count - 1
            CheckedListBoxOfFields.SetItemCheckState(indexItem, CheckState.Unchecked)
        Next

        CheckBoxUpdated()
    End Sub

    Private Sub MapPanel_Resize(sender As Object, e As EventArgs) Handles MapPanel.Resize
        ' Keeps the map square with the smaller panel side, e.g. an 800 by 500 panel gives a 500
        ' by 500 map.
        If MapPanel.Height > MapPanel.Width Then
            mapDisplay.Map.Width = MapPanel.Width
            mapDisplay.Map.Height = MapPanel.Width
        Else
            mapDisplay.Map.Width = MapPanel.Height
            mapDisplay.Map.Height = MapPanel.Height
        End If
    End Sub


    Private Sub CheckBoxUpdated()

        ' With nothing checked the boundaries are removed and the view goes back to the captured
        ' main-map position and zoom.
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

    ''' <summary>
    ''' Clears the "Boundary" overlays, adds each checked field's boundary from its XML map file
    ''' labelled with the field's name, then zooms to fit everything drawn.
    ''' </summary>
    Private Sub BuildBoundaryMaps()

        Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim farm As FarmDTO = CustomerStoreAPI.GetState().selectedFarm

        mapDisplay.ClearOverlays("Boundary")
        For index As Long = 0 To CheckedListBoxOfFields.CheckedItems.Count - 1
            Dim checkedField As PCNField = CheckedListBoxOfFields.CheckedItems(index)
            If checkedField IsNot Nothing AndAlso checkedField.WorkingBoundary IsNot Nothing Then
                Dim boundaryFilename As String = APIFileIO.GetXMLFilenameForMap(checkedField.WorkingBoundary)
                ' The label comes from a fresh FieldHandler lookup by the boundary's field id, one
                ' call per checked field.
                mapDisplay.AddBoundaryMapForReport(FieldHandler.GetFieldById(CustomerStoreAPI.GetState.selectedCustomer.Team.Id, checkedField.WorkingBoundary.FieldId).Name, boundaryFilename, checkedField.WorkingBoundary.MapType.Value, FarmDTO.DefaultAreaUnitEnum.ACRES, Nothing)
            End If
        Next

        mapDisplay.ZoomToExtents(mapDisplay.GetExtents())


    End Sub

    Private Sub MapTypeComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MapTypeComboBox.SelectedIndexChanged
        mapDisplay.UpdateMapType(MapTypeComboBox.SelectedIndex)
    End Sub

    Private Sub TableLayoutPanel1_Resize(sender As Object, e As EventArgs) Handles TableLayoutPanel1.Resize

        ' Column 1 is made as wide as the panel is tall and column 0 takes the rest, at least 1
        ' pixel: 1000 by 600 gives 400 and 600, while 500 by 600 gives 1 and 600.
        TableLayoutPanel1.ColumnStyles(1) = New ColumnStyle(SizeType.Absolute, TableLayoutPanel1.Height)
        If TableLayoutPanel1.Width - TableLayoutPanel1.Height >= 0 Then
            TableLayoutPanel1.ColumnStyles(0) = New ColumnStyle(SizeType.Absolute, TableLayoutPanel1.Width - TableLayoutPanel1.Height)

        Else
            TableLayoutPanel1.ColumnStyles(0) = New ColumnStyle(SizeType.Absolute, 1)

        End If


    End Sub

    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        ' Rebuilding the list re-checks every listed field, so any manual unticking is lost when a
        ' date changes.
        If Not formLoading Then
            PoplateFields()
        End If
    End Sub

    Private Sub ToDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles ToDateTimePicker.ValueChanged
        If Not formLoading Then
            PoplateFields()
        End If
    End Sub

    ''' <summary>
    ''' This method is called when the main state is changes and the view must be re-rendered according
    ''' To the current state
    ''' </summary>
    ''' <param name="customerState"></param>
    Private Sub HandleCustomerStateChange(customerState As CustomerAPIState)
        ' State changes are ignored until the step has been rendered once.
        If Not formLoading Then
            RenderLayout(customerState)
        End If
    End Sub

#Region "Wizard specific routines"
    ''' <summary>
    ''' Update the next button on the wizard
    ''' </summary>
    ''' <param name="nextButton"></param>
    Public Sub UpdateNextButton(ByRef nextButton As Button) Implements IsWizardForm.UpdateNextButton
        ' Field population happens here, so the list is filled when the wizard asks this step for
        ' its Next button; this also clears formLoading.
        RenderLayout(CustomerStoreAPI.GetState())
        nextButton.Text = "Build Report"
    End Sub

    ''' <summary>
    ''' This method handles clearing up the form when the cancel button is pressed
    ''' </summary>
    Public Sub ProcessCancelButton() Implements IsWizardForm.ProcessCancelButton
        ' Releases the report builder's document and detaches the store handler attached in Load.
        PCNReportBuilder.ReleaseDocument()
        DestroyEvents()

    End Sub

    ''' <summary>
    ''' Copies the checked PCNField objects themselves, in list order, into selectedFields.
    ''' </summary>
    Private Sub UpdateSelectedFieldIds()
        selectedFields.Clear()

        For index As Long = 0 To CheckedListBoxOfFields.CheckedItems.Count - 1
            Dim checkedField As PCNField = CheckedListBoxOfFields.CheckedItems(index)
            selectedFields.Add(checkedField)
        Next

    End Sub

#End Region

#Region "Input validation methods"

    ''' <summary>
    ''' This method clears the error message
    ''' </summary>
    Private Sub ClearError()
        ErrorLabel.Visible = False
    End Sub


    ''' <summary>
    ''' This method just sets the text and makes the error visible we can add a example with formatting
    ''' </summary>
    ''' <param name="ErrorText">The error we want to show to the user</param>
    Private Sub ShowError(ErrorText As String)
        ErrorLabel.Text = ErrorText
        ErrorLabel.Visible = True
    End Sub

#End Region

#Region "Report Processing Methods"
    ''' <summary>
    ''' Download all maps and boundaries that are needed for the report
    ''' </summary>
    ''' <param name="customer"></param>
    ''' <param name="mapsToDownload"></param>
    ''' <param name="jobsToDownload"></param>
    Private Sub DownloadAllFiles(customer As CustomerDTO, mapsToDownload As List(Of MapDTO), jobsToDownload As List(Of JobDTO))
        ' Only files not already present are fetched; when either list is non-empty both download
        ' calls are made, even if one list is empty.
        Dim missingMaps As List(Of MapDTO) = APIFileIO.GetMissingMaps(mapsToDownload)
        Dim missingJobs As List(Of JobDTO) = APIFileIO.GetMissingJobs(jobsToDownload)

        If missingMaps.Count + missingJobs.Count <> 0 Then
            APIFileIO.DownloadZipFileForMaps(customer, missingMaps)
            APIFileIO.DownloadZipFileForJobs(customer, missingJobs)
        End If
    End Sub

    ''' <summary>
    ''' Collects each field's boundary, zone map and sample job; a map shared by several fields is
    ''' added once per field.
    ''' </summary>
    Private Sub GetAllFilesForReport(fields As List(Of PCNField), customer As CustomerDTO, farm As FarmDTO)
        Dim mapsToDownload As New List(Of MapDTO)
        Dim jobsToDownload As New List(Of JobDTO)

        For Each fa In fields
            If fa.WorkingBoundary IsNot Nothing Then
                mapsToDownload.Add(fa.WorkingBoundary)
            End If
            If fa.ZoneMap IsNot Nothing Then
                mapsToDownload.Add(fa.ZoneMap)
            End If

            If fa.SampleJob IsNot Nothing Then
                jobsToDownload.Add(fa.SampleJob)
            End If
        Next
        DownloadAllFiles(customer, mapsToDownload, jobsToDownload)
    End Sub

    ''' <summary>
    ''' Process Report Request using the PCNReportBuilder
    ''' </summary>
    Public Function ProcessNextButton() As Boolean Implements IsWizardForm.ProcessNextButton

        ' Update the selected field ids
        UpdateSelectedFieldIds()

        ' Check if any fields were found on the farm
        If selectedFields.Count = 0 Then
            ' Returns False with a visible error, leaving the caches and the event handler in
            ' place.
            ShowError("Please select a field before building the report")
            Return False
        End If

        Cursor = Cursors.WaitCursor
        ' The temp folder is emptied before the map image and report files are produced.
        FileHelper.EmptyTempFolder()

        ' If stuff selected then build the report
        If selectedFields.Count > 0 Then
            UtilHelper.ShowPleaseWait("Building report")
            If reportSettings.SectionFarmMap = True Then
                ' The farm map is built from mapDisplay's current overlays, so it shows whatever
                ' BuildBoundaryMaps last drew.
                PCNMapBuilder.BuildFarmBoundaryMap(mapDisplay, selectedFields, reportSettings)
            End If

            Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
            Dim farm As FarmDTO = CustomerStoreAPI.GetState().selectedFarm
            ' Map and job files must be local before PCNReportBuilder.Build reads them.
            GetAllFilesForReport(selectedFields, customer, farm)

            ' Index 0 of the wizard's shared data holds the output folder for the report.
            Dim tempFolder As String = wizardForm.wizardData(0)

            PCNReportBuilder.Build(selectedFields, reportSettings, tempFolder, customer, farm)
            UtilHelper.HidePleaseWait()

        End If

        ' After a build the store handler is detached, as on cancel.
        DestroyEvents()

        Cursor = Cursors.Default

        Return True

    End Function

#End Region

End Class
