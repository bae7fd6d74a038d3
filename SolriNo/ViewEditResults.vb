' Lists the sample results recorded for one field in a combo box, lays the chosen result out in an
' editable grid, and saves edits back through the sample result API. The grid has one row per
' sample plan point and a trailing average row. Loading runs populateSampleResults, and choosing
' an entry there runs SampleResultsComboBox_SelectedIndexChanged, which rebuilds the grid with
' buildSampleGrid and snapshots its values into initialGridValues. Cell edits pass through the two
' SampleGrid_CellValueChanged handlers, which keep the average row in step with the sample rows,
' compare the grid to the snapshot and decide whether Save is enabled. Saving validates the grid,
' serialises it into an update DTO and posts it, then optionally removes old VRT jobs and rebuilds
' contour and VR maps through BuildMaps before closing the host dialog. Shared farm permissions
' and subscription modules decide whether the edit controls are shown at all.
Imports Alriria.BlackBoxAPI.Client.Model
Imports Alriria.Libraries.PWXML.Win32
Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' A control hosted inside an EnterResultsDialog, which it closes on cancel, after a successful
''' save, and when VR recommendation entry is cancelled.
''' </summary>
Public Class ViewEditResults

    ''' <summary>
    ''' Supplied by the constructor and used for the team and field ids of every API call. Several
    ''' methods read the customer and field from CustomerStoreAPI state instead, so a mismatch
    ''' between the two sources would mix data from different records.
    ''' </summary>
    Private selectedCustomer As CustomerDTO
    Private selectedField As FieldDTO

    ''' <summary>
    ''' The dialog that hosts this control; Cancel, a completed save and the sample plan flow close
    ''' it.
    ''' </summary>
    Private currentDialog As EnterResultsDialog

    ''' <summary>
    ''' Used both as the minimum width of every grid column and by resizeGrid to size the grid
    ''' itself, so changing it changes both.
    ''' </summary>
    Dim columnWidth As Integer = 106

    ''' <summary>
    ''' Set on each selection change and read by grid building, validation, serialisation, save and
    ''' delete, so those all act on the result currently shown.
    ''' </summary>
    Private selectedSampleResult As SampleResultDTO
    ''' <summary>
    ''' Collects validation messages for the layout panel. Once a save has been attempted, isDirty
    ''' is True, and later edits and selection changes re-run validation straight away.
    ''' </summary>
    Private formValidatorMain As FormValidation
    Private sampleGridChanged As Boolean = False
    ''' <summary>
    ''' False while a result is being loaded into the grid and the date picker, so the change
    ''' handlers ignore values written by code rather than by the user.
    ''' </summary>
    Private formLoaded As Boolean = False

    Private selectedVRTemplate As VRTemplateDTO

    ''' <summary>
    ''' Row by column snapshot of the grid, taken at the end of buildSampleGrid; isGridChanged is
    ''' computed by comparing the live grid against it.
    ''' </summary>
    Private initialGridValues As New List(Of List(Of Object))
    ''' <summary>
    ''' True while any cell differs from the snapshot; it feeds both the contour checkbox lock and
    ''' the Save button state.
    ''' </summary>
    Private isGridChanged As Boolean = False
    ''' <summary>
    ''' Plan jobs for the field, used to label each combo entry with its plan description.
    ''' </summary>
    Private sampleJobsForField As New List(Of JobDTO)

    ''' <summary>
    ''' Elements listed here are skipped when hasContourMapsInSummary checks for existing contour
    ''' maps, so a missing map for them does not force contour creation.
    ''' </summary>
    Private testItemsNoContour As New List(Of String) From {"OM"}

    ''' <summary>
    ''' The designer controls must exist before FormValidation is built, because the validator is
    ''' bound to ViewEditResultsLayoutPanel.
    ''' </summary>
    Public Sub New(selectedCustomer As CustomerDTO, selectedField As FieldDTO, currentDialog As EnterResultsDialog)

        ' This call is required by the designer.
        InitializeComponent()

        Me.selectedCustomer = selectedCustomer
        Me.selectedField = selectedField
        Me.currentDialog = currentDialog

        formValidatorMain = New FormValidation(ViewEditResultsLayoutPanel)

    End Sub

    ''' <summary>
    ''' Every edit control is shown first and then hidden again when the farm share lacks write
    ''' rights, so the screen starts from a known state before the permission check.
    ''' </summary>
    Private Sub ViewEditResults_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        DeleteButton.Show()
        SaveButton.Show()
        AddResultsButton.Show()
        ResultDate.Enabled = True
        SampleGrid.Enabled = True
        CreateContourMapsCheckBox.Show()
        CreateVRRecommendationsCheckBox.Show()
        VRLimingTemplateGroupBox.Show()

        Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim field As FieldDTO = CustomerStoreAPI.GetState().selectedField

        ' Loaded before populateSampleResults runs, because the combo labels look up plan
        ' descriptions in this list.
        sampleJobsForField = JobHandler.GetSampleJobsForField(customer, field)


        titleLabel.Text = "Sample Results for " & selectedField.Name

        ' Binding and selecting an entry in the combo drives
        ' SampleResultsComboBox_SelectedIndexChanged, which builds the grid for that entry.
        populateSampleResults()

        ' Without a pH or PK mapping context, neither map option can be used, so both checkboxes
        ' are locked and contour creation is cleared.
        If Not CoreSecurity.PHMappingContext AndAlso Not CoreSecurity.PKMappingContext Then
            CreateVRRecommendationsCheckBox.Enabled = False
            CreateContourMapsCheckBox.Enabled = False
            CreateContourMapsCheckBox.Checked = False
        End If

        ' Without READ_WRITE or ADMIN on a shared farm, the screen becomes view only. Selecting a
        ' result keeps the edit controls hidden on such a farm.
        If selectedCustomer.FromShare Then
            ' The share must carry READ_WRITE or ADMIN. Any other permission hides saving,
            ' deleting and adding, and freezes the grid and the date.
            If Not DataShareUtils.hasValidShare(CustomerStoreAPI.GetState.selectedFarmDataShareInfo, New List(Of FarmDataShareDTO.DataSharePermissionTypeEnum) From {FarmDataShareDTO.DataSharePermissionTypeEnum.READ_WRITE, FarmDataShareDTO.DataSharePermissionTypeEnum.ADMIN}) Then
                DeleteButton.Hide()
                SaveButton.Hide()
                AddResultsButton.Hide()
                ResultDate.Enabled = False
                SampleGrid.Enabled = False
                CreateContourMapsCheckBox.Hide()
                CreateVRRecommendationsCheckBox.Hide()
                VRLimingTemplateGroupBox.Hide()
            End If
        End If

    End Sub


    ''' <summary>
    ''' Rebinds the combo to the field's results, oldest first, and selects the newest. When there
    ''' are none, it shows a single placeholder entry and disables the combo.
    ''' </summary>
    Private Sub populateSampleResults()

        ' Cleared before rebinding so entries from an earlier call, such as one made by
        ' reloadForm, do not remain.
        SampleResultsComboBox.Items.Clear()

        ' Binding to the KeyValuePair properties shows the label text while SelectedValue returns
        ' the SampleResultDTO key.
        SampleResultsComboBox.DisplayMember = "Value"
        SampleResultsComboBox.ValueMember = "Key"

        ' The placeholder has a Nothing key. Several handlers recognise it by its exact text, so
        ' the string here and those comparisons must stay identical.
        Dim options As New List(Of KeyValuePair(Of SampleResultDTO, String)) From {
            New KeyValuePair(Of SampleResultDTO, String)(Nothing, "No Items Available...")
        }

        ' When results exist, the placeholder is removed; otherwise it stays as the only entry and
        ' the combo is disabled.
        Dim samples = GetSampleResults()
        If samples.Count > 0 Then
            options.Clear()
        Else
            SampleResultsComboBox.Enabled = False
        End If

        ' Sorting ascending by creation date puts the newest result last, which is the entry
        ' selected below.
        samples.Sort(Function(x, y) x.CreationDate.CompareTo(y.CreationDate))

        samples.ToList.ForEach(
                Sub(sampleResult)
                    Dim testItems = sampleResult.ResultTestItems.Select(Function(rti) rti.TestItem).ToList()
                    ' Sorted by test item Id, the same order buildSampleGrid uses for columns, so
                    ' the label lists elements in column order.
                    testItems.Sort(Function(x, y) x.Id.CompareTo(y.Id))
                    Dim formatTestItems() As String = testItems.Select(Function(testItem) testItem.Element).ToArray()
                    ' A result without a plan job id matches no job, and its label ends in "Whole
                    ' Field" instead of a plan description.
                    Dim sampleJob = sampleJobsForField.Find(Function(job) sampleResult.SamplePlanJobId IsNot Nothing AndAlso job.Id = sampleResult.SamplePlanJobId)
                    ' Labels take the form "<date> - pH, P, K - <plan description>".
                    options.Add(New KeyValuePair(Of SampleResultDTO, String)(sampleResult, sampleResult.CreationDate.Date & " - " & Join(formatTestItems, ", ") & " - " & If(sampleJob IsNot Nothing, sampleJob.Description, "Whole Field")))
                End Sub)

        SampleResultsComboBox.DataSource = options
        ' Count - 1 selects the newest result. With only the placeholder, it is index 0.
        SampleResultsComboBox.SelectedIndex = SampleResultsComboBox.Items.Count - 1

        ' PH
        If CoreSecurity.PHMappingContext OrElse CoreSecurity.PKMappingContext Then

            ' Fills the template combo and pre-selects the lime template already used in the
            ' selected result's report summary, if any.
            AddVRTemplates(GetLimeTemplateFromSelectedResults())

            ' If we only have pH results then show the VR template groupbox
            VRLimingTemplateGroupBox.Visible = pHOnly()

        End If

    End Sub

    ''' <summary>
    ''' Reads the report summary of the selected result's first test item and returns the lime
    ''' template id of its first VRT summary. It returns Nothing when nothing is selected, the
    ''' summary request yields no data, or there are no VRT summaries.
    ''' </summary>
    Private Function GetLimeTemplateFromSelectedResults() As Long?

        Dim resultId As Long? = pHResultId()
        ' A field with no results has no summary to read.
        If resultId Is Nothing Then Return Nothing
        ' getData is Nothing when the request fails, which the check below treats the same as
        ' having no summary.
        Dim reportSummary As ReportSummaryDTO = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.reportSummaryControllerApi.GetReportSummaryByResultTestItemWithDataShare(selectedCustomer.Team.Id, selectedField.Id, resultId.Value), Nothing, True, False).getData
        Dim selectedLimeTemplate As Long? = Nothing
        If reportSummary IsNot Nothing AndAlso reportSummary.VrtSummary.Count <> 0 Then
            ' The first VRT summary is cast to VRTLimeSummaryDTO, and its template id is returned.
            selectedLimeTemplate = CType(reportSummary.VrtSummary.First(), VRTLimeSummaryDTO).LimeTemplate.Id
        End If

        Return selectedLimeTemplate

    End Function


    ''' <summary>
    ''' A failed request yields an empty list, so the combo falls back to the placeholder instead of
    ''' failing.
    ''' </summary>
    Private Function GetSampleResults() As List(Of SampleResultDTO)

        Dim response = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.sampleResultControllerApi.GetSampleResultsByFieldId(selectedCustomer.Team.Id, selectedField.Id), Nothing, True, True)

        Return If(response.isSuccessful, response.getData, New List(Of SampleResultDTO))

    End Function

    ''' <summary>
    ''' Asks JobHandler for the field's job files, filtered to the sample plan job type by its enum
    ''' name string.
    ''' </summary>
    Private Function GetSamplePlans() As List(Of JobDTO)
        ' Get all sample plans
        Dim jobTypes As New List(Of String) From {Alriria.BlackBoxAPI.Client.Client.EnumUtils.getEnumName(JobDTO.JobTypeEnum.SOILSAMPLESAMPLEPLAN)}

        Return JobHandler.GetAllJobFilesForField(selectedCustomer, selectedField, jobTypes)
    End Function


    ' Add Result
    Public Event AddButtonClicked(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Only raises AddButtonClicked; whatever subscribes to the event handles adding results.
    ''' </summary>
    Private Sub AddResultsButton_Click(sender As Object, e As EventArgs) Handles AddResultsButton.Click
        RaiseEvent AddButtonClicked(Me, e)

    End Sub

    ''' <summary>
    ''' Opens the create-sample-plan dialog, but only when the field has a working boundary. A
    ''' rotated grid then continues in the rotate-grid dialog; other modes refresh the job grid,
    ''' close the host dialog and, in editing mode, open the new plan for editing.
    ''' </summary>
    Private Sub showCreateSamplePlan()

        Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim field As FieldDTO = CustomerStoreAPI.GetState().selectedField

        Dim allRootBoundaries As List(Of MapDTO) = MapHandler.GetAllWorkingBoundariesForField(customer, field)

        ' The map tab is selected before the boundary check, so it is showing even when the user
        ' is then told to create a boundary.
        frmMain.MainLayout1.mainView.tabMain.SelectedTab = frmMain.MainLayout1.mainView.tabMap

        If allRootBoundaries.Count = 0 Then
            MsgBox("Please create a working boundary before creating a sample plan", vbOKOnly, "No working boundary")
            Exit Sub
        End If


        ' Display create sample plan form
        Dim result = frmCreateSamplePlan.ShowDialog()
        ' Everything after this point runs only when the plan dialog returns OK; any other result
        ' leaves the screen as it is.
        If result = DialogResult.OK Then

            ' If rotated grid show form for rotating grid
            If NewPointJob.CurrentPointMode = NewPointMode.RotatedGrid Or NewPointJob.CurrentPointMode = NewPointMode.RotatedGridWithZoneMap Then

                Dim allBoundaries As List(Of MapDTO) = MapHandler.GetAllWorkingBoundariesForField(customer, field)

                If allBoundaries IsNot Nothing Then
                    ' clear the map
                    frmMain.MainLayout1.mainView.MainMapDisplay.ClearAllOverlays()
                    ' Clears the map overlays and shows the field's first working boundary before
                    ' the grid is rotated over it.
                    frmMain.MainLayout1.mainView.SelectAndShowMap(allBoundaries.First.Id, True)

                End If

                Dim newLoc As Point = frmMain.MainLayout1.mainView.MainMapDisplay.Map.PointToScreen(New Point(0, 0))

                newLoc = Me.PointToClient(newLoc)

                ' Opens the rotate-grid dialog with this control as its owner.
                frmRotateGrid.dialog.Open(Me)

            Else
                ' The job grid is refreshed before the host dialog closes, so the new plan appears
                ' in the list.
                frmMain.MainLayout1.mainView.UpdateJobGrid()
                currentDialog.Close()

                If NewPointJob.CurrentPointMode = NewPointMode.Editing Then

                    ' In editing mode, the new plan is selected on the map and point editing
                    ' starts on it.
                    frmMain.MainLayout1.mainView.SelectAndShowJob(frmCreateSamplePlan.newPointJobDTO.Id)
                    frmMain.MainLayout1.mainView.StartPointJobEditMode(frmCreateSamplePlan.newPointJobDTO)
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' True only when the selected result has exactly one test item and its element is "pH". When
    ''' SelectedItem is Nothing the pair defaults to a Nothing key, so the placeholder and no
    ''' selection both give False.
    ''' </summary>
    Private Function pHOnly() As Boolean

        Dim selectedItem = SampleResultsComboBox.SelectedItem
        Dim selectedSample As KeyValuePair(Of SampleResultDTO, String) = If(selectedItem IsNot Nothing, DirectCast(selectedItem, KeyValuePair(Of SampleResultDTO, String)), Nothing)

        Return If(selectedSample.Key Is Nothing, False, selectedSample.Key.ResultTestItems.Count = 1 AndAlso selectedSample.Key.ResultTestItems.First().TestItem.Element = "pH")

    End Function

    ''' <summary>
    ''' Returns the id of the selected result's first test item, whatever its element, or Nothing
    ''' for the placeholder or no selection. GetLimeTemplateFromSelectedResults uses it to look up
    ''' the report summary.
    ''' </summary>
    Private Function pHResultId() As Long?

        Dim selectedItem = SampleResultsComboBox.SelectedItem
        Dim selectedSample As KeyValuePair(Of SampleResultDTO, String) = If(selectedItem IsNot Nothing, DirectCast(selectedItem, KeyValuePair(Of SampleResultDTO, String)), Nothing)

        Return If(selectedSample.Key Is Nothing, Nothing, New Long?(selectedSample.Key.ResultTestItems.First().Id))

    End Function


    ''' <summary>
    ''' Runs on every combo selection. It sets control visibility, applies the share and module
    ''' permissions, loads the date and grid, then sets the map checkboxes for the chosen result.
    ''' </summary>
    Private Sub SampleResultsComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SampleResultsComboBox.SelectedIndexChanged

        ' Once a save has been attempted, the previous error display is refreshed before the grid
        ' changes.
        If formValidatorMain.isDirty Then
            formValid()
        End If

        Dim sampleResult = DirectCast(SampleResultsComboBox.SelectedItem, KeyValuePair(Of SampleResultDTO, String))
        ' The placeholder is detected by its text, not by its Nothing key.
        Dim sampleResultSelected = sampleResult.Value <> "No Items Available..."
        Dim farmDataShareInfo = CustomerStoreAPI.GetState.selectedFarmDataShareInfo
        ' Only a READ share counts as read only here; missing share info counts as editable.
        Dim farmReadOnly As Boolean? = If(farmDataShareInfo Is Nothing, False, farmDataShareInfo.DataSharePermissionType = FarmDataShareDTO.DataSharePermissionTypeEnum.READ)

        UpdateControls(sampleResultSelected, pHOnly(), farmReadOnly)

        If sampleResultSelected Then

            ' Suppresses the cell and date change handlers while the grid and date are filled in
            ' from the result.
            formLoaded = False

            selectedSampleResult = DirectCast(SampleResultsComboBox.SelectedItem, KeyValuePair(Of SampleResultDTO, String)).Key
            Dim testItems = selectedSampleResult.ResultTestItems.Select(Function(rti) rti.TestItem).ToList()

            ' Module types of the current subscription. A test item is editable only if at least
            ' one of its required module types appears in this list.
            Dim subscriptionModuleTypes = CoreSecurity.subscriptionModules.Select(Function(m) m.ModuleType.Value).ToList()
            ' A result is read only on a shared farm without READ_WRITE or ADMIN, and when any of
            ' its test items needs a module that none of the subscription modules match.
            If (selectedCustomer.FromShare AndAlso Not DataShareUtils.hasValidShare(CustomerStoreAPI.GetState.selectedFarmDataShareInfo, New List(Of FarmDataShareDTO.DataSharePermissionTypeEnum) From {FarmDataShareDTO.DataSharePermissionTypeEnum.READ_WRITE, FarmDataShareDTO.DataSharePermissionTypeEnum.ADMIN})) OrElse
                testItems.Any(Function(ti) Not ti.RequiredModules.Select(Function(rm) rm.ModuleType.Value).Intersect(subscriptionModuleTypes).Any()) Then

                ' If this is a permissionless result then disable all controls on the page

                DeleteButton.Hide()
                ' Unlike the load-time check, this branch leaves AddResultsButton as it is and
                ' acts only on editing the selected result.
                SaveButton.Hide()
                ResultDate.Enabled = False
                SampleGrid.Enabled = False
                CreateContourMapsCheckBox.Hide()
                CreateVRRecommendationsCheckBox.Hide()
                VRLimingTemplateGroupBox.Hide()

            Else

                ' Edit controls come back for a result the user may change, which undoes any
                ' hiding left by an earlier selection.
                DeleteButton.Show()
                SaveButton.Show()
                ResultDate.Enabled = True
                SampleGrid.Enabled = True
                CreateContourMapsCheckBox.Show()
                CreateVRRecommendationsCheckBox.Show()
                VRLimingTemplateGroupBox.Show()

            End If

            ' Written while formLoaded is False, so ResultDate_ValueChanged does not treat the
            ' loaded date as an edit.
            ResultDate.Value = selectedSampleResult.CreationDate

            ' Rebuilds columns, rows, averages and the value snapshot for the newly selected
            ' result.
            buildSampleGrid()

            ' From here on, programmatic checkbox changes reach EnableSaveButton. Checking the
            ' contour box below for a result with missing maps therefore enables Save straight
            ' away.
            formLoaded = True

            ' Set up contour maps
            If selectedSampleResult.ResultTestItems.Find(Function(ti) ti.TestItem.Category.Equals(TestItemDTO.CategoryEnum.ISOXML)) Is Nothing Then
                ' Set the contour maps checkbox if there aren't any for this sample result
                Dim allContourMapsInSummary = hasContourMapsInSummary(sampleResult.Key)
                ' If every eligible test item already has a contour map, the box is left optional
                ' and unchecked. If any is missing, the box is checked and locked. For example, a
                ' pH result with no contour map gets False here, so contour creation is forced.
                CreateContourMapsCheckBox.Enabled = allContourMapsInSummary
                CreateContourMapsCheckBox.Checked = Not allContourMapsInSummary
                CreateVRRecommendationsCheckBox.Enabled = True
            Else
                ' Results with ISOXML items get no contour maps or VR recommendations, so both
                ' boxes are cleared and locked.
                CreateContourMapsCheckBox.Enabled = False
                CreateContourMapsCheckBox.Checked = False
                CreateVRRecommendationsCheckBox.Enabled = False
                CreateVRRecommendationsCheckBox.Checked = False
            End If

            ' Disable contour maps checkbox for any sample results that are not linked to a Sampling Job
            If selectedSampleResult.SamplePlanJobId Is Nothing Then
                ' Whole-field results have no plan points to contour, so both options are cleared
                ' and hidden whatever was set above.
                CreateContourMapsCheckBox.Checked = False
                CreateVRRecommendationsCheckBox.Checked = False
                CreateContourMapsCheckBox.Visible = False
                CreateVRRecommendationsCheckBox.Visible = False
            Else
                CreateContourMapsCheckBox.Visible = True
                CreateVRRecommendationsCheckBox.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns False at the first test item that should have a contour map but whose report summary
    ''' has none. Elements in testItemsNoContour and items derived from an average are skipped. With
    ''' nothing eligible, it returns True. Each eligible item costs one summary request until one
    ''' fails the check.
    ''' </summary>
    Private Function hasContourMapsInSummary(sampleResult As SampleResultDTO)

        For Each ti In sampleResult.ResultTestItems
            If Not testItemsNoContour.Contains(ti.TestItem.Element) AndAlso Not ti.DerivedFromAverage Then
                ' The field id comes from store state here, not from the constructor's field.
                Dim selectedField As FieldDTO = CustomerStoreAPI.GetState().selectedField
                Dim reportSummary As ReportSummaryDTO = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.reportSummaryControllerApi.GetReportSummaryByResultTestItemWithDataShare(selectedCustomer.Team.Id, selectedField.Id, ti.Id), Nothing, True, False).getData

                If reportSummary Is Nothing OrElse reportSummary.ContourSummary Is Nothing OrElse reportSummary.ContourSummary.ContourMap Is Nothing Then
                    Return False
                End If
            End If
        Next

        Return True

    End Function

    ''' <summary>
    ''' Sets visibility for the selected result: without a real selection, the date, grid, map
    ''' options and save panel are hidden. Map options are also hidden on a read-only share.
    ''' </summary>
    Private Sub UpdateControls(sampleResultSelected As Boolean, pHOnly As Boolean, farmReadOnly As Boolean)

        ResultDateGroupBox.Visible = sampleResultSelected
        SampleGrid.Visible = sampleResultSelected
        CreateContourMapsCheckBox.Visible = sampleResultSelected And Not farmReadOnly
        CreateVRRecommendationsCheckBox.Visible = sampleResultSelected And Not farmReadOnly
        ' The template group appears only when VR recommendations are ticked and the selected
        ' result is pH only.
        VRLimingTemplateGroupBox.Visible = CreateVRRecommendationsCheckBox.Checked And sampleResultSelected And pHOnly
        SavePanel.Visible = sampleResultSelected

        ' Selects the lime template corresponding to the current sample result
        If pHOnly Then SelectVRTTemplate(GetLimeTemplateFromSelectedResults())

    End Sub

    ''' <summary>
    ''' Rebuilds the grid for selectedSampleResult. Column 0 holds the sample labels, followed by
    ''' one column per test item in Id order. There is one row per plan point, then an average row.
    ''' Values come from the result points, and averages are computed from the numeric ones. The
    ''' grid is then resized and snapshotted.
    ''' </summary>
    Private Sub buildSampleGrid()

        ' Drops the current cell so no edit is left on a column that is about to be removed.
        SampleGrid.CurrentCell = Nothing
        SampleGrid.Columns.Clear()

        ' Column 0 is the label column; every loop over test items starts at index 1 because of
        ' it.
        SampleGrid.Columns.Add("SampleNumber", "Sample No.")

        ' At this point only column 0 exists, so checkGridValues loops over no columns and this
        ' call just clears the old error messages.
        If formValidatorMain.isDirty Then
            formValid()
        End If


        Dim testItems = selectedSampleResult.ResultTestItems.Select(Function(resultTestItem) resultTestItem.TestItem).ToList()

        ' Sorted by Id so the column order matches the element order shown in the combo label.
        testItems.Sort(Function(x, y) x.Id.CompareTo(y.Id))

        testItems.ForEach(
            Sub(testItem)

                ' "Club Root" is entered as a choice between two fixed values, not as free text.
                If testItem.Element.Equals("Club Root") Then

                    Dim col As New DataGridViewComboBoxColumn
                    With col
                        ' Other methods find a column's result test item by matching HeaderText to
                        ' the element, and read the TestItemDTO back from Tag in CreateAverageRow
                        ' and validateCell.
                        .Name = testItem.Description
                        .HeaderText = testItem.Element
                        .Tag = testItem
                        .Items.Add("Present")
                        .Items.Add("None Found")

                        .FlatStyle = FlatStyle.Flat

                    End With
                    SampleGrid.Columns.Add(col)

                Else

                    Dim col As New DataGridViewTextBoxColumn
                    With col
                        .Name = testItem.Description
                        .HeaderText = testItem.Element
                        .Tag = testItem

                    End With
                    SampleGrid.Columns.Add(col)

                End If

            End Sub)


        'Set columns widths and styling
        For Each col In SampleGrid.Columns

            ' Sorting is turned off, because row order must stay aligned with the result point
            ' order and with the average row being last.
            col.MinimumWidth = columnWidth
            col.SortMode = DataGridViewColumnSortMode.NotSortable


            ' The label column is greyed to show it is not editable; data columns start white.
            If col Is SampleGrid.Columns.Item(0) Then
                col.DefaultCellStyle.BackColor = Color.DarkGray
                col.DefaultCellStyle.SelectionBackColor = Color.DarkGray
            Else
                col.DefaultCellStyle.BackColor = Color.White
                col.DefaultCellStyle.SelectionBackColor = SystemColors.ActiveCaption
            End If

        Next


        ' Header colours take effect only because visual styles for headers are switched off
        ' below.
        SampleGrid.ColumnHeadersDefaultCellStyle.BackColor = Color.DarkGray
        SampleGrid.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black
        SampleGrid.EnableHeadersVisualStyles = False


        'Fill the rows with coords and avg row
        If selectedSampleResult.SamplePlanJobId IsNot Nothing Then
            Dim sampleJob As JobDTO = JobHandler.GetJobByJobId(CustomerStoreAPI.GetState.selectedCustomer, selectedSampleResult.SamplePlanJobId)
            ' Runs before the filename lookup and file load that follow.
            JobHandler.GetMissingJobFiles(selectedCustomer, sampleJob)


            Dim jobFilename As String = JobHandler.GetFilenameForSoilSamplePlan(sampleJob)

            ' If the plan file cannot be found or loaded, no rows are added, not even the average
            ' row.
            If jobFilename IsNot Nothing Then
                Dim samplePlanXML As New PWXML

                Dim loadedOK As Boolean = samplePlanXML.LoadXMLFile(jobFilename)

                If loadedOK Then
                    samplePlanXML.ReadWholeJob()

                    Dim samplePoints = samplePlanXML.PWXMLPoints.ToList

                    ' Every point of the plan gives one row,
                    ' and its PWXMLPointType is kept in the Tag for the location used on save.


                    samplePoints.ForEach(Sub(point)
                                             ' Each point adds one row and then works on the last
                                             ' row, so rows follow the plan's point order.
                                             SampleGrid.Rows.Add(1)

                                             Dim row As DataGridViewRow = SampleGrid.Rows(SampleGrid.Rows.Count - 1)

                                             ' The point kept in Tag supplies latitude and
                                             ' longitude when the grid is serialised; the label
                                             ' cell is read only.
                                             row.Cells(0).Tag = point
                                             row.Cells(0).Value = point.Text
                                             row.Cells(0).ReadOnly = True

                                         End Sub)

                    'create average row
                    CreateAverageRow()

                End If

            End If

        Else
            'create average row
            CreateAverageRow()

        End If

        ' Fills each test item column. Sample values come from the result points, and the average
        ' is computed, unless the item was stored as a single average value.
        For i As Integer = 1 To SampleGrid.Columns.Count - 1

            ' Matched on element name, so if two test items shared an element, both columns would
            ' read the first one.
            Dim resultTestItem = selectedSampleResult.ResultTestItems.Find(Function(rti) rti.TestItem.Element = SampleGrid.Columns(i).HeaderText)

            ' Result points are matched to rows by position, so point n fills row n.
            If Not resultTestItem.DerivedFromAverage Then

                Dim resultValues As New List(Of Double)

                For row As Integer = 0 To SampleGrid.Rows.Count - 2 'ignore avg result row
                    Dim resultRow As DataGridViewRow = SampleGrid.Rows(row)

                    ' The count is used as a Boolean here: zero points leaves every sample cell in
                    ' the column empty.
                    If resultTestItem.ResultPoints.Count Then
                        ' The point id kept in Tag identifies which stored point a cell came from.
                        resultRow.Cells(i).Tag = resultTestItem.ResultPoints(row).Id
                        resultRow.Cells(i).Value = resultTestItem.ResultPoints(row).PointValue

                        'how to check for numeric result
                        Dim check As String = resultTestItem.ResultPoints(row).PointValue
                        Dim parsedValue As Double = 0

                        ' Only values that parse as numbers count toward the average; text such as
                        ' "Present" is shown but left out.
                        If Double.TryParse(check, parsedValue) Then
                            resultValues.Add(resultTestItem.ResultPoints(row).PointValue)
                        End If
                    End If
                Next

                'this should make avg values auto calc but not entirely happy with it
                SampleGrid.Rows(SampleGrid.Rows.Count - 1).Cells(i).ReadOnly = True
                ' Whenever sample values exist, the average cell is computed and locked, and is
                ' greyed to match.
                SampleGrid.Rows(SampleGrid.Rows.Count - 1).Cells(i).Style.BackColor = Color.DarkGray
                SampleGrid.Rows(SampleGrid.Rows.Count - 1).Cells(i).Style.SelectionBackColor = Color.DarkGray

                ' Rounded to two places. For example, 6.1, 6.4 and 6.6 average to 6.3666, shown as
                ' 6.37. With no numeric values, the cell stays empty but locked.
                If resultValues.Count > 0 Then
                    SampleGrid.Rows(SampleGrid.Rows.Count - 1).Cells(i).Value = Math.Round(resultValues.Where(Function(value)
                                                                                                                  Dim parsedValue As Double = 0
                                                                                                                  Return Double.TryParse(CStr(value), parsedValue)
                                                                                                              End Function).Select(Function(value) Double.Parse(CStr(value))).Average, 2)
                End If
            Else
                ' An item derived from an average stores one point, which goes into the average
                ' row. The sample cells are locked and greyed, so serialiseDataGrid later sees row
                ' 0 as read only and saves the column as an average again.
                Dim avgCell As DataGridViewCell = SampleGrid.Rows(SampleGrid.Rows.Count - 1).Cells(i)
                avgCell.Tag = resultTestItem.ResultPoints(0).Id
                avgCell.Value = resultTestItem.ResultPoints(0).PointValue
                For row As Integer = 0 To SampleGrid.Rows.Count - 2 'ignore avg result row
                    Dim resultRow As DataGridViewRow = SampleGrid.Rows(row)
                    resultRow.Cells(i).ReadOnly = True
                    resultRow.Cells(i).Style.BackColor = Color.DarkGray
                    resultRow.Cells(i).Style.SelectionBackColor = Color.DarkGray
                Next
            End If
        Next
        ' The snapshot must be taken after every value above is written, or loaded values would
        ' count as edits.
        resizeGrid()
        SaveInitialValues()

    End Sub

    ''' <summary>
    ''' Appends the "Avg Result" row. Its location is the centroid of the field's first working
    ''' boundary, kept in Tag. Cells for the unit tested as Value8 are blanked and locked when plan
    ''' rows exist. If the boundary file fails to load, no row is added.
    ''' </summary>
    Private Sub CreateAverageRow()

        'create avg row
        Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim field As FieldDTO = CustomerStoreAPI.GetState().selectedField
        Dim boundariesForField As List(Of MapDTO) = MapHandler.GetAllWorkingBoundariesForField(customer, field)
        Dim filepath As String = APIFileIO.GetXMLFilenameForMap(boundariesForField.First)
        Dim boundaryXML As New Alriria.Libraries.PWXML.Win32.PWXML
        Dim success As Boolean = boundaryXML.LoadXMLFile(filepath)
        If success Then
            boundaryXML.ReadXMLHeaderRecord()
            boundaryXML.ReadWholeJob()

            ' Create Boundary as GMapPolygon
            Dim points As New List(Of GMap.NET.PointLatLng)
            ' The boundary's points are copied into a GMap polygon so MapBase can compute its
            ' centre.
            For i As Int64 = 0 To boundaryXML.PWXMLPointCount - 1
                points.Add(New GMap.NET.PointLatLng(boundaryXML.PWXMLPoints(i).Latitude, boundaryXML.PWXMLPoints(i).Longitude))
            Next

            Dim centroid As NetTopologySuite.Geometries.Point = MapBase.FindCenterOfMapPolygon(New GMap.NET.WindowsForms.GMapPolygon(points, "Boundary"))

            Dim avgPoint As New PWXMLPointType

            ' The centroid's X is the longitude and its Y is the latitude.
            avgPoint.Longitude = centroid.X
            avgPoint.Latitude = centroid.Y

            SampleGrid.Rows.Add(1)

            Dim avgRow As DataGridViewRow = SampleGrid.Rows(SampleGrid.Rows.Count - 1)

            avgRow.Cells(0).Tag = avgPoint
            avgRow.Cells(0).Value = "Avg Result"
            avgRow.Cells(0).ReadOnly = True

            For i As Integer = 1 To SampleGrid.Columns.Count - 1

                ' When plan rows exist (RowCount above 1), the average cell for this unit is
                ' blanked and locked. On a whole-field result it stays editable, because the
                ' average row is then the only row.
                Dim isFraction As Boolean? = DirectCast(SampleGrid.Columns(i).Tag, TestItemDTO).Unit = TestItemDTO.UnitEnum.Value8

                If isFraction AndAlso SampleGrid.RowCount > 1 Then
                    avgRow.Cells(i).Value = ""
                    avgRow.Cells(i).ReadOnly = True
                    avgRow.Cells(i).Style.BackColor = Color.DarkGray
                    avgRow.Cells(i).Style.SelectionBackColor = Color.DarkGray
                End If

            Next
        End If

    End Sub

    ''' <summary>
    ''' Stores every cell value in row and column order so later comparisons can index it the same
    ''' way as the grid.
    ''' </summary>
    Private Sub SaveInitialValues()

        initialGridValues.Clear()

        ' Iterate over the rows in the DataGridView
        For Each row As DataGridViewRow In SampleGrid.Rows
            ' Create a list to hold the values for this row
            Dim rowValues As New List(Of Object)

            ' Iterate over the cells in this row and add their values to the list
            For Each cell As DataGridViewCell In row.Cells
                rowValues.Add(cell.Value)
            Next

            ' Add the list for this row to the overall list of initial values for all rows
            initialGridValues.Add(rowValues)
        Next

    End Sub
    ''' <summary>
    ''' Width is columnWidth per column plus 3. More than 10 rows adds 17 for the vertical scroll
    ''' bar. For example, 4 columns and 12 rows give 106 × 4 + 3 + 17 = 444. Fewer than 6 columns
    ''' need only vertical scrolling.
    ''' </summary>
    Private Sub resizeGrid()

        'Might need to change this "priority" slightly to accomodate window resize etc
        Dim columnCount As Integer = SampleGrid.Columns.Count

        SampleGrid.Width = columnWidth * columnCount + 3
        If SampleGrid.Rows.Count > 10 Then
            SampleGrid.Width += 17
        End If

        If columnCount < 6 Then
            SampleGrid.ScrollBars = ScrollBars.Vertical
        Else
            SampleGrid.ScrollBars = ScrollBars.Both
        End If

    End Sub

    ''' <summary>
    ''' Clicks on the header row or the label column are ignored; any other click selects the cell
    ''' and makes it current.
    ''' </summary>
    Private Sub SampleGrid_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles SampleGrid.CellClick
        If e.RowIndex = -1 Or e.ColumnIndex = 0 Then Exit Sub

        Dim c As DataGridViewCell = SampleGrid.Rows(e.RowIndex).Cells(e.ColumnIndex)

        c.Selected = True
        SampleGrid.CurrentCell = c

    End Sub

    ''' <summary>
    ''' Clearing the selection while scrolling keeps highlighted cells from being carried across the
    ''' scroll.
    ''' </summary>
    Private Sub SampleGrid_Scroll(sender As Object, e As ScrollEventArgs) Handles SampleGrid.Scroll

        If SampleGrid.SelectedCells.Count > 0 Then SampleGrid.ClearSelection()

    End Sub


    ''' <summary>
    ''' Clears earlier messages before re-checking, so only errors from the current grid are shown.
    ''' </summary>
    Private Sub formValid()
        formValidatorMain.clearValidationErrors()
        checkGridValues()
    End Sub

    ''' <summary>
    ''' Walks the columns left to right and, within each, the rows top to bottom, average row
    ''' included. It stops at the first invalid cell, so at most one cell is marked and one message
    ''' is added per run.
    ''' </summary>
    Private Sub checkGridValues()

        Dim testItems = selectedSampleResult.ResultTestItems.Select(Function(resultTestItem) resultTestItem.TestItem).ToList()

        For i As Integer = 1 To SampleGrid.Columns.Count - 1

            Dim testItem = testItems.Find(Function(ti) ti.Element = SampleGrid.Columns(i).HeaderText)


            Dim selected As Boolean = False

            For Each row As DataGridViewRow In SampleGrid.Rows

                ' The last row's cell in the same column is passed as the average cell for the
                ' rule on empty sample cells.
                If validateCell(row.Cells(i), testItem.Unit, SampleGrid.Rows(SampleGrid.Rows.Count - 1).Cells(i)) = False Then
                    selected = True
                    Exit For
                End If

            Next
            If selected = True Then
                Exit For
            End If
        Next

    End Sub

    'Should only need to check number format and 0-14 for ph
    Private Function validateCell(cell As DataGridViewCell, unit As TestItemDTO.UnitEnum, avgCellValue As DataGridViewCell) As Boolean

        ' VB string equality treats Nothing as "", so a cell that was never filled counts as empty
        ' in the checks below.
        Dim cellValue As String = cell.Value

        ' An empty sample cell is accepted when the average cell holds a value the user can edit,
        ' which is how a single result is entered in the average row. For example, an editable
        ' average of 6.5 lets every sample cell in that column stay blank.
        If avgCellValue.Value IsNot Nothing AndAlso Not avgCellValue.Value.Equals("") AndAlso avgCellValue.ReadOnly = False AndAlso cellValue = "" Then

            Return True

        End If

        Dim testItem As TestItemDTO = CType(SampleGrid.Columns(cell.ColumnIndex).Tag, TestItemDTO)

        Dim isAverageRow As Boolean = (SampleGrid.Rows.Count - 1 = cell.RowIndex)

        ' Fraction values are not validated on the average row
        Dim isFraction As Boolean? = testItem.Unit = TestItemDTO.UnitEnum.Value8
        ' On the average row, the unit treated as a fraction is not checked at all, because
        ' CreateAverageRow blanks and locks that cell.
        If isFraction AndAlso isAverageRow Then
            Return True
        End If

        ' Any other empty cell fails and is marked red, including an empty average row cell on a
        ' whole-field result.
        If cellValue = "" Then
            showValidationError("Please enter a result for all samples rows. If you only have a single result for a test item please enter the result in the Avg Result row.")
            cell.Style.BackColor = Color.Red
            cell.Style.SelectionBackColor = Color.Red
            Return False
        End If

        Select Case unit

            ' Accepts 0 to 14 inclusive, so 14 passes and 14.1 fails.
            Case (TestItemDTO.UnitEnum.Value1)
                ' PH value must be between 0 - 14
                Dim parsed As Double = 0
                If Not Double.TryParse(cellValue, parsed) Then
                    showValidationError("Cell is not a valid pH value.")
                    cell.Style.BackColor = Color.Red
                    cell.Style.SelectionBackColor = Color.Red
                    Return False
                End If
                ' Safe to parse directly, because TryParse has just succeeded on the same text.
                Dim value As Double = Double.Parse(cellValue)
                If value < 0 OrElse value > 14 Then
                    showValidationError("pH value must be between 0 and 14.")
                    cell.Style.BackColor = Color.Red
                    cell.Style.SelectionBackColor = Color.Red
                    Return False
                End If

            ' These units only need to parse as a number; no range is checked.
            Case TestItemDTO.UnitEnum.Value2, TestItemDTO.UnitEnum.Value3, TestItemDTO.UnitEnum.Value5, TestItemDTO.UnitEnum.Value7
                ' Single values just need to be a valid double
                Dim value As Double
                If Not Double.TryParse(cellValue, value) Then

                    showValidationError("Cell is not a valid number.")
                    cell.Style.BackColor = Color.Red
                    cell.Style.SelectionBackColor = Color.Red
                    Return False
                End If
            ' The text must contain ":" and both parts must parse as numbers. For example, "2:1"
            ' passes, while "2:" fails because its second part is empty. Split always has at least
            ' two parts here, since the colon is present.
            Case (TestItemDTO.UnitEnum.Value6)
                ' Fractions need to contain ":" and be followed by a number
                If Not cellValue.Contains(":") Then
                    showValidationError("Cell is not a fraction.")
                    cell.Style.BackColor = Color.Red
                    cell.Style.SelectionBackColor = Color.Red
                    Return False
                ElseIf Not Double.TryParse(cellValue.Split(":"c)(0), New Double) Or Not Double.TryParse(cellValue.Split(":"c)(1), New Double) Then
                    showValidationError("Cell is not a valid fraction.")
                    cell.Style.BackColor = Color.Red
                    cell.Style.SelectionBackColor = Color.Red
                    Return False
                End If
            ' Accepts 0 to 100 inclusive.
            Case (TestItemDTO.UnitEnum.Value4)
                ' Percentage values 
                Dim value As Double
                If Not Double.TryParse(cellValue, value) Then
                    showValidationError("Cell is not a percentage.")
                    cell.Style.BackColor = Color.Red
                    cell.Style.SelectionBackColor = Color.Red
                    Return False
                ElseIf value < 0 OrElse value > 100 Then
                    showValidationError("Percentage value must be between 0 and 100.")
                    cell.Style.BackColor = Color.Red
                    cell.Style.SelectionBackColor = Color.Red
                    Return False
                End If
        End Select

        ' A cell that passes gets its normal colour back, which clears red left by an earlier
        ' failed run. Units not named above are only required to be non-empty.
        If cell.ReadOnly Then
            cell.Style.BackColor = Color.DarkGray
        Else
            cell.Style.BackColor = Color.White
        End If

        Return True
    End Function

    ' Create update sample result dto to serialise and post to the api
    Private Function Serialize()

        ' The version read with the result is sent back with the update.
        Dim updateSampleResult As New UpdateSampleResultDTO(Nothing, selectedSampleResult.Id, Nothing, selectedSampleResult._Version)

        ' The picked date and time are labelled UTC as they stand, without converting from local
        ' time.
        updateSampleResult.CreationDate = DateTime.SpecifyKind(ResultDate.Value, DateTimeKind.Utc)

        updateSampleResult.ResultTestItems = serialiseDataGrid(selectedSampleResult.WholeFieldSample)

        Return updateSampleResult

    End Function

    ''' <summary>
    ''' Builds one update item per test item column. A column stored as an average produces one
    ''' point at the average row's centroid. Any other column produces one point per sample row with
    ''' a non-empty value, placed at that row's plan point.
    ''' </summary>
    Private Function serialiseDataGrid(isWholeField As Boolean) As List(Of UpdateResultTestItemDTO)

        Dim updateResultTestItems As New List(Of UpdateResultTestItemDTO)

        For columnIndex As Integer = 1 To SampleGrid.Columns.Count - 1

            Dim resultTestItem = selectedSampleResult.ResultTestItems.Find(Function(rti) rti.TestItem.Element = SampleGrid.Columns(columnIndex).HeaderText)

            ' Starts as not derived; the average branch below switches it on.
            Dim updateResultTestItem As New UpdateResultTestItemDTO(False, resultTestItem.Id, Nothing)
            Dim resultPoints As New List(Of NewResultPointDTO)

            ' A whole-field result, or a column whose first sample cell is locked because a value
            ' was typed into the average row, is saved as a single averaged point.
            If isWholeField OrElse SampleGrid.Rows(0).Cells(columnIndex).ReadOnly Then
                ' The average row's Tag is the centroid point built in CreateAverageRow, and its
                ' label "Avg Result" is sent as the point label.
                Dim locationTag = SampleGrid.Rows(SampleGrid.Rows.Count - 1).Cells(0).Tag
                Dim newLoc As New NewLocationDTO(locationTag.Latitude, locationTag.Longitude, Nothing)
                resultPoints.Add(New NewResultPointDTO(newLoc,
                        SampleGrid.Rows(SampleGrid.Rows.Count - 1).Cells(0).Value,
                        SampleGrid.Rows(SampleGrid.Rows.Count - 1).Cells(columnIndex).Value))
                updateResultTestItem.DerivedFromAverage = True
                updateResultTestItem.ResultPoints = resultPoints
                updateResultTestItems.Add(updateResultTestItem)
            Else
                For Each row In SampleGrid.Rows
                    Dim locationTag = DirectCast(row, DataGridViewRow).Cells(0).Tag
                    ' the average row gets skipped because locationTag is of type PWXMLPointType and avg row isnt a point

                    If TypeOf (locationTag) Is PWXMLPointType AndAlso DirectCast(row, DataGridViewRow).Cells(columnIndex).Value IsNot Nothing AndAlso Not DirectCast(row, DataGridViewRow).Cells(columnIndex).Value.Equals("") AndAlso Not DirectCast(row, DataGridViewRow).Index = SampleGrid.Rows.Count - 1 Then

                        ' Only sample rows with a value reach this point. The index test is what
                        ' leaves out the average row, whose Tag is a PWXMLPointType as well.
                        Dim newLoc As New NewLocationDTO(locationTag.Latitude, locationTag.Longitude, Nothing)
                        resultPoints.Add(New NewResultPointDTO(newLoc,
                            DirectCast(row, DataGridViewRow).Cells(0).Value,
                            DirectCast(row, DataGridViewRow).Cells(columnIndex).Value))

                    End If
                Next

                updateResultTestItem.ResultPoints = resultPoints
                updateResultTestItems.Add(updateResultTestItem)
            End If


        Next

        Return updateResultTestItems

    End Function

    ''' <summary>
    ''' Handles value changes committed by the grid. After loading, it re-validates if needed,
    ''' recomputes isGridChanged against the snapshot, locks the contour option after an edit and
    ''' refreshes the Save button.
    ''' </summary>
    Private Sub SampleGrid_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles SampleGrid.CellValueChanged

        ' Ignored during loading, so values written by buildSampleGrid are not treated as edits.
        If Not formLoaded Then Exit Sub

        If formValidatorMain IsNot Nothing AndAlso formValidatorMain.isDirty Then
            formValid()
        End If

        ' Header events (index -1) are skipped, because the snapshot has no entry for them.
        If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then
            ' initialGridValues is indexed by the same row and column as the grid, so it must have
            ' been taken from the current grid layout.
            ' isGridChanged is set while any cell differs from its value from when the grid was
            ' loaded.
            isGridChanged = SampleGrid.Rows.Cast(Of DataGridViewRow).Any(Function(row) row.Cells.Cast(Of DataGridViewCell).Any(Function(cell) Not Object.Equals(cell.Value, initialGridValues(row.Index)(cell.ColumnIndex))))
            ' Check table contains contour data first
            If selectedSampleResult.ResultTestItems.Find(Function(ti) ti.TestItem.Category.Equals(TestItemDTO.CategoryEnum.ISOXML)) Is Nothing Then
                ' Unless the result has ISOXML items, an edited value forces contour maps to be
                ' built: the box is checked and locked. Restoring every loaded value unchecks and
                ' unlocks it.
                CreateContourMapsCheckBox.Enabled = Not isGridChanged
                CreateContourMapsCheckBox.Checked = isGridChanged
            End If
        End If
        ' Runs on every change, including header events, so Save always reflects the current
        ' state.
        EnableSaveButton()

    End Sub

    ''' <summary>
    ''' A date change is one of the conditions that enables Save.
    ''' </summary>
    Private Sub ResultDate_ValueChanged(sender As Object, e As EventArgs) Handles ResultDate.ValueChanged

        EnableSaveButton()
    End Sub

    Private Sub EnableSaveButton()

        ' Ignored until a result has been loaded, because the comparison needs
        ' selectedSampleResult.
        If Not formLoaded Then Exit Sub

        ' Save becomes available when the date differs from the loaded one, when either map option
        ' is checked, or when any cell differs from its loaded value.
        SaveButton.Enabled = (Not ResultDate.Value.Equals(selectedSampleResult.CreationDate) OrElse CreateContourMapsCheckBox.Checked OrElse CreateVRRecommendationsCheckBox.Checked OrElse isGridChanged)

    End Sub


    Private Sub showValidationError(ByVal errorMessage As String)

        ' Messages are placed on the save panel at 12 point.
        formValidatorMain.addValidationError(errorMessage, SavePanel, 12.0F)

    End Sub

    Private Sub SaveButton_EnabledChanged(sender As Object, e As EventArgs) Handles SaveButton.EnabledChanged

        ' The button's colour follows its enabled state, so a disabled Save looks grey.
        SaveButton.BackColor = If(Me.SaveButton.Enabled, Color.FromArgb(41, 78, 160), Color.Gray)

    End Sub

    ''' <summary>
    ''' The template group is hidden first and shown again only through UpdateControls, after
    ''' confirming that lime templates exist. If they do not, unchecking re-enters this handler,
    ''' which hides the group again and refreshes Save.
    ''' </summary>
    Private Sub CreateVRRecommendationsCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles CreateVRRecommendationsCheckBox.CheckedChanged

        VRLimingTemplateGroupBox.Visible = False
        EnableSaveButton()


        If CreateVRRecommendationsCheckBox.Checked Then

            ' VR maps need a lime template to calculate rates, so the box cannot stay ticked
            ' without one.
            If Not TemplateHandler.CheckLimeTemplates() Then
                CreateVRRecommendationsCheckBox.Checked = False
                MsgBox("VRT maps cannot yet be created. You need to create a Lime Template to calculate the application rates.")
            Else

                Dim sampleResult = DirectCast(SampleResultsComboBox.SelectedItem, KeyValuePair(Of SampleResultDTO, String))
                Dim sampleResultSelected = sampleResult.Value <> "No Items Available..."
                Dim farmDataShareInfo = CustomerStoreAPI.GetState.selectedFarmDataShareInfo
                Dim farmReadOnly As Boolean? = If(farmDataShareInfo Is Nothing, False, farmDataShareInfo.DataSharePermissionType = FarmDataShareDTO.DataSharePermissionTypeEnum.READ)
                ' With the box now ticked, UpdateControls shows the template group for a pH-only
                ' result and re-selects its recorded lime template.
                UpdateControls(sampleResultSelected, pHOnly(), farmReadOnly)
                If pHOnly() Then

                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Loads up to 1000 templates from the first page sorted by name and selects the one with the
    ''' given id. Nothing is changed when there are no templates, the id is Nothing or no template
    ''' matches.
    ''' </summary>
    Private Sub SelectVRTTemplate(selectedLimeTemplateId As Long?)
        Dim templates As List(Of VRTemplateDTO) = TemplateHandler.GetVrTemplates(TemplateHandler.GetPageableByName(1, 1000), Nothing)

        If templates.Count <> 0 AndAlso selectedLimeTemplateId.HasValue Then
            Dim foundTemplate As VRTemplateDTO = templates.Find(Function(template) template.Id = selectedLimeTemplateId.Value)

            If foundTemplate IsNot Nothing Then
                VRTemplateComboBox.SelectedValue = foundTemplate
            End If
        End If
    End Sub

    ''' <summary>
    ''' Binds the template combo to every loaded template. It selects the given one when found and
    ''' otherwise the first. With no templates, the combo is left as it was.
    ''' </summary>
    Private Sub AddVRTemplates(selectedLimeTemplateId As Long?)
        Dim templates As List(Of VRTemplateDTO) = TemplateHandler.GetVrTemplates(TemplateHandler.GetPageableByName(1, 1000), Nothing)

        If templates.Count <> 0 Then
            VRTemplateComboBox.DisplayMember = "Value"
            VRTemplateComboBox.ValueMember = "Key"

            Dim options As New List(Of KeyValuePair(Of VRTemplateDTO, String))
            templates.ForEach(Sub(template)
                                  options.Add(New KeyValuePair(Of VRTemplateDTO, String)(template, template.Name))

                              End Sub)

            VRTemplateComboBox.DataSource = options

            If selectedLimeTemplateId Is Nothing Then
                VRTemplateComboBox.SelectedIndex = 0
            Else
                Dim foundTemplate = templates.Find(Function(template) template.Id = selectedLimeTemplateId)
                If foundTemplate IsNot Nothing Then
                    VRTemplateComboBox.SelectedValue = foundTemplate
                Else
                    VRTemplateComboBox.SelectedIndex = 0
                End If
            End If
        End If
    End Sub

    Private Sub VRTemplateComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles VRTemplateComboBox.SelectedIndexChanged
        ' The combo is bound with the template as its value, so this holds the chosen
        ' VRTemplateDTO.
        selectedVRTemplate = VRTemplateComboBox.SelectedValue
    End Sub

    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelButton.Click
        currentDialog.Close()
    End Sub

    ''' <summary>
    ''' Validates, asks for confirmation when zeros are present, posts the update, and then, for a
    ''' successful update, removes replaced VRT jobs and builds the chosen maps for each test item
    ''' before closing the host dialog.
    ''' </summary>
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click

        ' Marking the validator dirty makes later edits and selection changes re-validate live.
        formValidatorMain.isDirty = True
        formValid()

        If Not formValidatorMain.isValid() Then
            Exit Sub
        End If

        ' The zero warning is skipped for results that include ISOXML test items.
        If tableContainsZeros() Then

            Dim filterZeros = selectedSampleResult.ResultTestItems.Where(Function(resultTestItem) resultTestItem.TestItem.Category.Equals(TestItemDTO.CategoryEnum.ISOXML))
            If filterZeros.Count = 0 Then
                If MsgBox("One or more of the sample results are zero.  Are you sure you want to Save these results?", MsgBoxStyle.YesNo, "Save Results?") = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If
        End If

        Dim updateSampleResult = Serialize()

        Dim user = CoreSecurity.LoggedInUserContext
        ' The update is posted before any map work, so later steps use the result returned by the
        ' server.
        Dim sampleResultResponse = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.sampleResultControllerApi.UpdateSampleResultWithDataShare(selectedCustomer.Team.Id, selectedField.Id, selectedSampleResult.Id, updateSampleResult), Nothing, True, True)

        If sampleResultResponse.isSuccessful Then

            Dim customer = CustomerStoreAPI.GetState().selectedCustomer
            Dim farm = CustomerStoreAPI.GetState.selectedFarm
            Dim field = CustomerStoreAPI.GetState().selectedField
            Dim sampleResult = sampleResultResponse.getData
            ' Whole-field results have no plan job; the map builders then get Nothing.
            Dim samplePlanJob = If(sampleResult.SamplePlanJobId IsNot Nothing, JobHandler.GetJobByJobId(customer, sampleResult.SamplePlanJobId), Nothing)

            ' Stays Nothing unless the PK recommendation dialog below runs and returns a result.
            Dim selectedNutrientRecommendation As PKRecommendation

            ' A VR request on anything other than a pH-only result goes through the PK
            ' recommendation dialog first.
            If CreateVRRecommendationsCheckBox.Checked AndAlso Not pHOnly() Then
                Dim recommendationsControl As New PKCroppingDialog(sampleResult)
                Dim result = recommendationsControl.ShowDialog

                ' return to the maps
                If result = DialogResult.Cancel Then
                    ' Cancelling closes the host dialog after the update has already been saved,
                    ' so no maps are built.
                    DirectCast(Me.Parent.Parent, EnterResultsDialog).Close()
                    Exit Sub
                Else
                    selectedNutrientRecommendation = recommendationsControl.PKRecommendationResult
                End If
            End If

            ' The lime template comes from the combo for a pH-only result and from the PK
            ' recommendation otherwise; it is Nothing when VR is not ticked.
            Dim selectedLimeTemplate = If(CreateVRRecommendationsCheckBox.Checked, If(pHOnly(), VRTemplateComboBox.SelectedValue, selectedNutrientRecommendation.VRLimeTemplate), Nothing)

            ' Show progress dialog.....
            BuildMaps.Init()
            ' Collects messages for VRT jobs that could not be deleted, shown together after all
            ' maps are built.
            Dim existingZonesToDelete As New List(Of String)


            ' Each test item is handled according to its element, using its existing report
            ' summary to find jobs to replace. Elements other than pH, P, K and Mg are skipped.
            For Each testItem In sampleResult.ResultTestItems

                Dim newSummaryRequest = New NewReportSummaryDTO(Nothing, Nothing)

                Dim existingSummary As ReportSummaryDTO = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.reportSummaryControllerApi.GetReportSummaryByResultTestItemWithDataShare(selectedCustomer.Team.Id, field.Id, testItem.Id), Nothing, True, False).getData

                Select Case testItem.TestItem.Element
                    Case "pH"
                        ' The wait notice is shown only for items built from sample points, not
                        ' for items derived from an average.
                        If Not testItem.DerivedFromAverage Then
                            UtilHelper.ShowPleaseWait("Building maps")
                        End If
                        ' Existing lime VRT jobs are removed only when new VR recommendations were
                        ' requested.
                        Dim jobsToDelete = getExistingVRTLimeJobs(existingSummary)
                        If CreateVRRecommendationsCheckBox.Checked Then
                            Dim errorMessages = cleanUpJobs(customer, jobsToDelete)
                            existingZonesToDelete.AddRange(errorMessages)
                        End If

                        ' Items derived from an average get no plan job and never request VR maps,
                        ' even when the box is ticked.
                        BuildMaps.ProcesspH(customer, farm, field, If(testItem.DerivedFromAverage, Nothing, samplePlanJob), testItem, CreateContourMapsCheckBox.Checked, If(Not testItem.DerivedFromAverage AndAlso CreateVRRecommendationsCheckBox.Checked, True, False), selectedLimeTemplate, existingSummary)
                    Case "P", "K", "Mg"
                        If Not testItem.DerivedFromAverage Then
                            UtilHelper.ShowPleaseWait("Building maps")
                        End If
                        ' Reaching this with VR ticked means the result is not pH only, so the PK
                        ' dialog has run and selectedNutrientRecommendation is set.
                        If CreateVRRecommendationsCheckBox.Checked Then
                            ' remove current VRT Jobs
                            Dim jobsToDelete As New List(Of JobDTO)
                            ' An existing fertiliser job for years 1 to 4 is removed only when the
                            ' new recommendation covers that year and the existing summary holds a
                            ' job for it.
                            If Not selectedNutrientRecommendation.Year1 Is Nothing AndAlso existingSummary IsNot Nothing AndAlso existingSummary.VrtSummary.Find(Function(vrtSummary) vrtSummary.Year = 1) IsNot Nothing Then
                                Dim vrtFertSummary As VRTFertiliserSummaryDTO = existingSummary.VrtSummary.Find(Function(vrtSummary) vrtSummary.Year = 1)
                                jobsToDelete.Add(vrtFertSummary.VrtJob)
                            End If
                            If Not selectedNutrientRecommendation.Year2 Is Nothing AndAlso existingSummary IsNot Nothing AndAlso existingSummary.VrtSummary.Find(Function(vrtSummary) vrtSummary.Year = 2) IsNot Nothing Then
                                Dim vrtFertSummary As VRTFertiliserSummaryDTO = existingSummary.VrtSummary.Find(Function(vrtSummary) vrtSummary.Year = 2)
                                jobsToDelete.Add(vrtFertSummary.VrtJob)
                            End If
                            If Not selectedNutrientRecommendation.Year3 Is Nothing AndAlso existingSummary IsNot Nothing AndAlso existingSummary.VrtSummary.Find(Function(vrtSummary) vrtSummary.Year = 3) IsNot Nothing Then
                                Dim vrtFertSummary As VRTFertiliserSummaryDTO = existingSummary.VrtSummary.Find(Function(vrtSummary) vrtSummary.Year = 3)
                                jobsToDelete.Add(vrtFertSummary.VrtJob)
                            End If
                            If Not selectedNutrientRecommendation.Year4 Is Nothing AndAlso existingSummary IsNot Nothing AndAlso existingSummary.VrtSummary.Find(Function(vrtSummary) vrtSummary.Year = 4) IsNot Nothing Then
                                Dim vrtFertSummary As VRTFertiliserSummaryDTO = existingSummary.VrtSummary.Find(Function(vrtSummary) vrtSummary.Year = 4)
                                jobsToDelete.Add(vrtFertSummary.VrtJob)
                            End If
                            Dim errorMessages = cleanUpJobs(customer, jobsToDelete)
                            existingZonesToDelete.AddRange(errorMessages)
                        End If
                        ' Builds the nutrient contour and VR maps for this element.
                        BuildMaps.ProcessNutrient(customer, farm, field, If(testItem.DerivedFromAverage, Nothing, samplePlanJob), testItem, CreateContourMapsCheckBox.Checked, If(Not testItem.DerivedFromAverage AndAlso CreateVRRecommendationsCheckBox.Checked, True, False), testItem.TestItem.Element, 1, selectedNutrientRecommendation, existingSummary)
                End Select
            Next

            ' Init before the loop and Final after it bracket the whole map build for this save.
            BuildMaps.Final(customer)

            UtilHelper.HidePleaseWait()

            ' Jobs that could not be deleted are reported in one message box, one message per job.
            If existingZonesToDelete.Count > 0 Then
                MsgBox(Join(existingZonesToDelete.ToArray(), vbCrLf & vbCrLf), MsgBoxStyle.OkOnly, "Unable to delete VRT Jobs.")
            End If

            If currentDialog IsNot Nothing Then
                currentDialog.Close()
            End If
        End If

    End Sub

    ''' <summary>
    ''' True when any data cell, average row included, holds a value that parses to zero, such as
    ''' "0" or "0.0".
    ''' </summary>
    Private Function tableContainsZeros() As Boolean
        Dim numericValue As Double

        For columnIndex As Integer = 1 To SampleGrid.Columns.Count - 1
            For Each row In SampleGrid.Rows
                ' A cell counts as zero whether it holds a Double, such as a computed average, or
                ' text such as "0".
                If DirectCast(row, DataGridViewRow).Cells(columnIndex).Value IsNot Nothing AndAlso Not DirectCast(row, DataGridViewRow).Cells(columnIndex).Value.Equals("") AndAlso Double.TryParse(DirectCast(row, DataGridViewRow).Cells(columnIndex).Value.ToString(), numericValue) AndAlso numericValue = 0 Then
                    Return True
                End If
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' For each job, first asks the API whether it can be deleted. If it can, it deletes it through
    ''' JobHandler; if not, it records a message naming the job and the reason. Returns only the
    ''' failure messages.
    ''' </summary>
    Private Function cleanUpJobs(customer As CustomerDTO, existingVRTJobs As List(Of JobDTO)) As List(Of String)

        ' The query is lazy: the checks and deletions run only when the ToList below enumerates
        ' it.
        Dim existingZonesDeletePromise = existingVRTJobs.Select(Function(vrtJob)
                                                                    Dim deleteRequest = New DeleteJobDTO(0, Nothing, vrtJob._Version)
                                                                    Dim deleteResponse = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.JobControllerApi.DeleteJobCheck(customer.Team.Id, vrtJob.Id, deleteRequest), Nothing, True, False)

                                                                    If deleteResponse.isSuccessful Then
                                                                        JobHandler.DeleteJob(customer, vrtJob)
                                                                    Else
                                                                        Return "VRT Job with name: " + vrtJob.Description + " can't be deleted becuase: " + deleteResponse.getErrorMessage
                                                                    End If

                                                                    Return Nothing

                                                                End Function)

        ' Successful deletions return Nothing and are filtered out, so an empty list means every
        ' job was removed.
        Return existingZonesDeletePromise.Where(Function(jobErrorMessage) jobErrorMessage IsNot Nothing).ToList()

    End Function

    ''' <summary>
    ''' Picks the fertiliser VRT jobs out of a summary by the runtime type name of each entry; a
    ''' missing summary gives an empty list.
    ''' </summary>
    Private Function getExistingVRTFertiliserJobs(existingSummary As ReportSummaryDTO) As List(Of JobDTO)
        If existingSummary Is Nothing Then
            Return New List(Of JobDTO)
        End If
        Return existingSummary.VrtSummary.Where(Function(vrtSummary) vrtSummary.GetType().Name.Equals("VRTFertiliserSummaryDTO")).Select(Function(vrtSummary) DirectCast(vrtSummary, VRTFertiliserSummaryDTO).VrtJob).ToList()
    End Function

    ''' <summary>
    ''' Picks the lime VRT jobs out of a summary the same way; a missing summary gives an empty
    ''' list.
    ''' </summary>
    Private Function getExistingVRTLimeJobs(existingSummary As ReportSummaryDTO) As List(Of JobDTO)
        If existingSummary Is Nothing Then
            Return New List(Of JobDTO)
        End If
        Return existingSummary.VrtSummary.Where(Function(vrtSummary) vrtSummary.GetType().Name.Equals("VRTLimeSummaryDTO")).Select(Function(vrtSummary) DirectCast(vrtSummary, VRTLimeSummaryDTO).VrtJob).ToList()
    End Function

    ''' <summary>
    ''' Deletes the selected result after confirmation. A plan-linked result with contour maps or
    ''' VRT jobs gets a stronger warning, and those maps' and jobs' local directories are removed
    ''' after the server delete succeeds.
    ''' </summary>
    Private Sub DeleteButton_Click(sender As Object, e As EventArgs) Handles DeleteButton.Click

        ' One summary request per test item; failed or missing summaries come back as Nothing and
        ' are filtered out below.
        Dim existingSummarys = selectedSampleResult.ResultTestItems.Select(Function(resultTestItem)
                                                                               Return ExceptionHandling.HandleRequest(Function() BlackBoxAPI.reportSummaryControllerApi.GetReportSummaryByResultTestItemWithDataShare(selectedCustomer.Team.Id, selectedField.Id, resultTestItem.Id), Nothing, True, False).getData
                                                                           End Function).ToList()

        Dim filteredSummaries = existingSummarys.FindAll(Function(summary) summary IsNot Nothing).ToList()

        Dim hasContourmapOrVRT = If(filteredSummaries.Count > 0, filteredSummaries.Exists(Function(existingSummary) (existingSummary.ContourSummary IsNot Nothing OrElse existingSummary.VrtSummary.Count > 0)), False)

        ' Whole-field results always take the simpler confirmation path below, even if summaries
        ' exist.
        If hasContourmapOrVRT AndAlso selectedSampleResult.SamplePlanJobId IsNot Nothing Then
            If MsgBox("Any contour maps or VR recommendations generated from this set of sample results will also be deleted.  Do you want to continue?", MsgBoxStyle.YesNo, "Are you sure?") = MsgBoxResult.No Then
                Exit Sub
            End If

            ' The version read with the result is sent with the delete request.
            Dim deleteRequest = New DeleteSampleResultDTO(0, Nothing, selectedSampleResult._Version)
            Dim deleteResponse = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.sampleResultControllerApi.DeleteSampleResultWithDataShare(selectedCustomer.Team.Id, selectedSampleResult.Id, selectedField.Id, deleteRequest), Nothing, True, True)

            If deleteResponse.isSuccessful Then
                Dim selectedContourMaps As List(Of MapDTO) = filteredSummaries.FindAll(Function(existingSummary) existingSummary.ContourSummary IsNot Nothing AndAlso existingSummary.ContourSummary.ContourMap IsNot Nothing).Select(Function(existingSummary) existingSummary.ContourSummary.ContourMap).ToList()
                ' Collects the VRT job of every summary entry across all test items.
                Dim selectedVRTJobs As List(Of Object) = filteredSummaries.FindAll(Function(existingSummary) existingSummary.VrtSummary.Count > 0).SelectMany(Function(existingSummary) existingSummary.VrtSummary.Select(Function(vrtSummary) vrtSummary.VrtJob)).ToList()

                selectedContourMaps.ForEach(Sub(map) APIFileIO.DeleteMapDirectory(map))
                selectedVRTJobs.ForEach(Sub(job) APIFileIO.DeleteJobDirectory(job))

                ' The form is rebuilt before the job grid refresh, so the deleted result
                ' disappears from the combo.
                reloadForm()
                frmMain.MainLayout1.mainView.UpdateJobGrid()

            End If
        Else

            If MsgBox("Are you sure that you want to delete this sample result entry?", MsgBoxStyle.YesNo, "Are you sure?") = MsgBoxResult.No Then
                Exit Sub
            End If

            Dim deleteRequest = New DeleteSampleResultDTO(0, Nothing, selectedSampleResult._Version)
            Dim deleteResponse = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.sampleResultControllerApi.DeleteSampleResultWithDataShare(selectedCustomer.Team.Id, selectedSampleResult.Id, selectedField.Id, deleteRequest), Nothing, True, True)

            If deleteResponse.isSuccessful Then
                reloadForm()
            End If
        End If
    End Sub

    Private Sub DeleteButton_Hover(sender As Object, e As EventArgs) Handles DeleteButton.MouseEnter
        ' White text on hover, maroon again on leave.
        CType(sender, Button).ForeColor = Color.White

    End Sub

    Private Sub DeleteButton_Leave(sender As Object, e As EventArgs) Handles DeleteButton.MouseLeave
        CType(sender, Button).ForeColor = Color.Maroon
    End Sub

    ''' <summary>
    ''' Rebuilds the designer controls and rebinds the combo, which selects the newest remaining
    ''' result. Load does not run again, so the share checks in ViewEditResults_Load are not
    ''' repeated; the selection change applies its own.
    ''' </summary>
    Private Sub reloadForm()
        Me.Controls.Clear()

        InitializeComponent()

        populateSampleResults()
    End Sub

    Private Sub CreateContourMapsCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles CreateContourMapsCheckBox.CheckedChanged
        ' Ticking or clearing contour maps is one of the conditions that enables Save.
        EnableSaveButton()
    End Sub

    Private Sub SampleGrid_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles SampleGrid.CurrentCellDirtyStateChanged
        ' Committing as soon as the cell turns dirty raises CellValueChanged without waiting for
        ' the user to leave the cell.
        If SampleGrid.IsCurrentCellDirty Then
            ' This fires the cell value changed handler below
            SampleGrid.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub


    ''' <summary>
    ''' Holds the text box the grid is currently editing with, so its TextChanged handler can be
    ''' detached when the grid switches controls.
    ''' </summary>
    Private WithEvents editingControl As TextBox

    ''' <summary>
    ''' The handler is removed from the previous control before being added to the new one, so the
    ''' grid's reused editing control never carries two handlers. Combo box cells are not wired.
    ''' </summary>
    Private Sub DataGridView1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles SampleGrid.EditingControlShowing
        If editingControl IsNot Nothing Then
            RemoveHandler editingControl.TextChanged, AddressOf EditingControl_TextChanged
        End If

        If TypeOf e.Control Is TextBox Then
            editingControl = DirectCast(e.Control, TextBox)
            AddHandler editingControl.TextChanged, AddressOf EditingControl_TextChanged
        End If
    End Sub

    ''' <summary>
    ''' On each keystroke, passes the text being typed to the average-keeping overload, before the
    ''' value is committed to the cell.
    ''' </summary>
    Private Sub EditingControl_TextChanged(sender As Object, e As EventArgs)
        ' Get the active cell
        Dim activeCell As DataGridViewCell = SampleGrid.CurrentCell

        If activeCell IsNot Nothing Then
            ' Do whatever you need to do with the active cell and the updated text
            Dim cellValue As String = DirectCast(sender, TextBox).Text
            ' Writes the cell position and new text to the console.
            Console.WriteLine($"Cell {activeCell.RowIndex},{activeCell.ColumnIndex} value changed to {cellValue}")
            SampleGrid_CellValueChanged(cellValue)
        End If
    End Sub

    ''' <summary>
    ''' Entering any data cell starts editing at once, so typing goes straight into the cell.
    ''' </summary>
    Private Sub SampleGrid_CellMouseClick(sender As Object, e As DataGridViewCellEventArgs) Handles SampleGrid.CellEnter
        If e.RowIndex >= 0 AndAlso e.ColumnIndex > 0 Then
            SampleGrid.BeginEdit(True)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the average row and the sample cells of the current column consistent with the typed
    ''' text. Typing in the average row locks and blanks the sample cells, and clearing it unlocks
    ''' them. Typing in a sample cell recomputes and locks the average. Clearing a sample cell
    ''' either unlocks an empty average or recomputes it from the others.
    ''' </summary>
    Private Sub SampleGrid_CellValueChanged(cellValue As String)
        If formValidatorMain IsNot Nothing AndAlso formValidatorMain.isDirty Then
            ' This fires the validation check on the whole grid
            formValid()
        End If

        ' Ignores typing in the label column and cases with no current row.
        If SampleGrid.CurrentRow IsNot Nothing AndAlso SampleGrid.CurrentCell.ColumnIndex <> 0 Then
            Dim isAverageRow = (SampleGrid.Rows.Count - 1 = SampleGrid.CurrentRow.Cells(0).RowIndex)

            ' Typing into the average row switches the column to single-value entry. For example,
            ' entering 6.5 there blanks and locks every sample cell in that column.
            If isAverageRow AndAlso cellValue <> "" Then
                For row As Integer = 0 To SampleGrid.Rows.Count - 1 - 1 'ignore avg result row
                    Dim resultCell As DataGridViewCell = SampleGrid.Rows(row).Cells(SampleGrid.CurrentCell.ColumnIndex)
                    resultCell.Value = ""
                    resultCell.ReadOnly = True
                    resultCell.Style.BackColor = Color.DarkGray
                    resultCell.Style.SelectionBackColor = Color.DarkGray
                Next
            ElseIf isAverageRow AndAlso cellValue = "" Then
                For row As Integer = 0 To SampleGrid.Rows.Count - 1 - 1 'ignore avg result row
                    Dim resultCell As DataGridViewCell = SampleGrid.Rows(row).Cells(SampleGrid.CurrentCell.ColumnIndex)
                    resultCell.Value = ""
                    resultCell.ReadOnly = False
                    resultCell.Style.BackColor = Color.White
                    resultCell.Style.SelectionBackColor = SystemColors.ActiveCaption
                Next
            ElseIf cellValue <> "" Then ' average the values, ignore blank cells but not empty
                ' The typed text is used for the current cell, because its Value has not been
                ' committed yet. For example, 6.0 and 7.0 in other rows plus "8" being typed give
                ' an average of 7. With no numeric values, the average becomes 0.
                Dim rowCount As Double = SampleGrid.Rows.Count - 1
                Dim resultValues As New List(Of Double)
                For row As Double = 0 To rowCount - 1 'ignore avg result row, ignore rownum is count - 1
                    Dim resultCell As DataGridViewCell = SampleGrid.Rows(row).Cells(SampleGrid.CurrentCell.ColumnIndex)
                    Dim check As Double = 0
                    If resultCell.Equals(SampleGrid.Rows(SampleGrid.CurrentCell.RowIndex).Cells(SampleGrid.CurrentCell.ColumnIndex)) Then
                        If Double.TryParse(cellValue, check) Then
                            resultValues.Add(cellValue)
                        End If
                    Else
                        If Double.TryParse(CStr(resultCell.Value), check) Then
                            resultValues.Add(resultCell.Value)
                        End If
                    End If
                Next

                Dim avgCell As DataGridViewCell = SampleGrid.Rows(SampleGrid.Rows.Count - 1).Cells(SampleGrid.CurrentCell.ColumnIndex)
                avgCell.Value = If(resultValues.Count > 0, Math.Round(resultValues.Where(Function(value)
                                                                                             Dim parsedValue As Double = 0
                                                                                             Return Double.TryParse(CStr(value), parsedValue)
                                                                                         End Function).Select(Function(value) Double.Parse(CStr(value))).Average(), 2), 0)

                ' A computed average is locked so it cannot be overwritten while sample values
                ' exist.
                avgCell.ReadOnly = True
                avgCell.Style.BackColor = Color.DarkGray
                avgCell.Style.SelectionBackColor = Color.DarkGray
            ElseIf cellValue = "" Then
                ' The average is emptied only when every other sample cell in the column is
                ' Nothing. A cell cleared to "" is not Nothing, so it still counts as filled.
                Dim shouldEmpty = True
                For i As Integer = 0 To SampleGrid.Rows.Count - 1 - 1 'ignore avg result row, ignore rownum is count - 1
                    Dim resultCell As DataGridViewCell = SampleGrid.Rows(i).Cells(SampleGrid.CurrentCell.ColumnIndex)
                    If Not resultCell.Equals(SampleGrid.Rows(SampleGrid.CurrentCell.RowIndex).Cells(SampleGrid.CurrentCell.ColumnIndex)) AndAlso resultCell.Value IsNot Nothing Then
                        shouldEmpty = False
                        Exit For
                    End If
                Next

                ' With no other sample values left, the average row becomes editable again for
                ' single-value entry.
                If shouldEmpty Then
                    Dim avgCell As DataGridViewCell = SampleGrid.Rows(SampleGrid.Rows.Count - 1).Cells(SampleGrid.CurrentCell.ColumnIndex)
                    avgCell.Value = ""
                    avgCell.ReadOnly = False
                    avgCell.Style.BackColor = Color.White
                    avgCell.Style.SelectionBackColor = SystemColors.ActiveCaption
                Else
                    ' Recomputes from the remaining cells; the cleared current cell fails to parse
                    ' and is left out.
                    Dim resultValues As New List(Of Double)
                    For i As Integer = 0 To SampleGrid.Rows.Count - 1 - 1 'ignore avg result row, ignore rownum is count - 1
                        Dim resultCell As DataGridViewCell = SampleGrid.Rows(i).Cells(SampleGrid.CurrentCell.ColumnIndex)
                        Dim check As Double = 0
                        If resultCell.Equals(SampleGrid.Rows(SampleGrid.CurrentCell.RowIndex).Cells(SampleGrid.CurrentCell.ColumnIndex)) Then
                            If Double.TryParse(cellValue, check) Then
                                resultValues.Add(cellValue)
                            End If
                        Else
                            If Double.TryParse(CStr(resultCell.Value), check) Then
                                resultValues.Add(resultCell.Value)
                            End If
                        End If
                    Next

                    Dim avgCell As DataGridViewCell = SampleGrid.Rows(SampleGrid.Rows.Count - 1).Cells(SampleGrid.CurrentCell.ColumnIndex)
                    avgCell.Value = If(resultValues.Count > 0, Math.Round(resultValues.Where(Function(value)
                                                                                                 Dim parsedValue As Double = 0
                                                                                                 Return Double.TryParse(CStr(value), parsedValue)
                                                                                             End Function).Select(Function(value) Double.Parse(CStr(value))).Average(), 2), 0)

                    avgCell.ReadOnly = True
                    avgCell.Style.BackColor = Color.DarkGray
                    avgCell.Style.SelectionBackColor = Color.DarkGray
                End If

            End If
        End If

    End Sub
End Class
