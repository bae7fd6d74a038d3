' Provides the dialog for editing an existing point job: it lists the field's zone-grid maps for
' linking and shows the job's description, then on save rebuilds the sample XML from the markers
' on the main map and replaces the job's files. Save acts only while NewPointJob.CurrentPointMode
' is Editing. Save and cancel both reset that mode, re-enable the main view's job grid and
' customer view, and close the dialog. Customer, farm and field come from the shared
' CustomerStoreAPI state rather than from the job.
Imports Alriria.BlackBoxAPI.Client.Client
Imports Alriria.BlackBoxAPI.Client.Model

Public Class frmEditPointJob
    ''' <summary>
    ''' Set once by the constructor and must not be Nothing, because loading reads its
    ''' AssociatedMaps and Description and saving uses its Id.
    ''' </summary>
    Private EditedPointJob As JobDTO
    ''' <summary>
    ''' Initialized as the form is constructed, so the main form's map table must already exist; the
    ''' dialog is anchored to its right-bottom corner with 6 pixels of top padding.
    ''' </summary>
    Public dialog As DialogHelper = New DialogHelper(Me) With
    {
        .anchorScope = frmMain.MainLayout1.mainView.MapTablePanel.MapTable,
        .anchorPoint = AnchorPoint.RIGHT_BOTTOM,
        .padding = New Padding(0, 6, 0, 0)
    }

    Public Sub New(selectedPointJob As JobDTO)
        Me.InitializeComponent()
        Me.EditedPointJob = selectedPointJob
    End Sub

    Private Sub frmEditPointJob_Load(sender As Object, e As EventArgs) Handles Me.Load
        dialog.UpdateSizeAndPosition()

        Me.LoadJobValues()
    End Sub

    Private Sub LoadJobValues()
        Dim customer As CustomerDTO = CustomerStoreAPI.GetState.selectedCustomer
        Dim field As FieldDTO = CustomerStoreAPI.GetState.selectedField

        LinkedZoneMapComboBox.DisplayMember = "Value"
        LinkedZoneMapComboBox.ValueMember = "Key"

        ' Index 0 is always the "Unlinked" entry with a Nothing key, which is why the rest of the
        ' form treats SelectedIndex > 0 as "a zone map is linked"; with ValueMember "Key",
        ' SelectedValue is the MapDTO itself.
        Dim ZoneMapsForCombo = New List(Of KeyValuePair(Of MapDTO, String))

        ZoneMapsForCombo.Add(New KeyValuePair(Of MapDTO, String)(Nothing, "Unlinked"))

        Dim zoneTypes As New List(Of String)
        zoneTypes.Add(EnumUtils.GetEnumName(MapDTO.MapTypeEnum.combinezonegrid))

        Dim allZoneMaps As List(Of MapDTO) = MapHandler.GetAllMapFilesForField(customer, field, zoneTypes)

        If allZoneMaps.Count = 0 Then
            ' Here no DataSource is bound, so the plain string at index 0 reads as unlinked
            ' everywhere else.
            LinkedZoneMapComboBox.Items.Add("No Zone Maps")
            LinkedZoneMapComboBox.SelectedIndex = 0
            LinkedZoneMapComboBox.Enabled = False
        Else
            allZoneMaps.ToList.ForEach(Sub(zoneMap) ZoneMapsForCombo.Add(New KeyValuePair(Of MapDTO, String)(zoneMap, "Zone Map - " + zoneMap.CreationDate.ToString)))
            LinkedZoneMapComboBox.DataSource = ZoneMapsForCombo

            'Select zoneMap if possible
            If EditedPointJob.AssociatedMaps.Count > 0 AndAlso EditedPointJob.AssociatedMaps(0).RelatedMap IsNot Nothing Then
                For Each item As KeyValuePair(Of MapDTO, String) In LinkedZoneMapComboBox.Items
                    If item.Key IsNot Nothing AndAlso item.Key.Id = EditedPointJob.AssociatedMaps(0).RelatedMap.Id Then
                        LinkedZoneMapComboBox.SelectedItem = item
                        Exit For
                    End If
                Next
            Else
                LinkedZoneMapComboBox.SelectedIndex = 0
            End If
            LinkedZoneMapComboBox.Enabled = True
        End If

        ' Runs after the combo selection, so it replaces any "From Zone Map" text set during
        ' loading with the stored description.
        LayerNameInput.Text = EditedPointJob.Description
    End Sub

    Private Sub btnFinished_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If NewPointJob.CurrentPointMode = NewPointMode.Editing Then
            Cursor = Cursors.WaitCursor

            Dim selectedCustomer As CustomerDTO = CustomerStoreAPI.GetState.selectedCustomer
            Dim selectedFarm As FarmDTO = CustomerStoreAPI.GetState.selectedFarm
            Dim selectedField As FieldDTO = CustomerStoreAPI.GetState.selectedField
            Dim samplePlan As JobDTO = JobHandler.GetJobByJobId(selectedCustomer, EditedPointJob.Id)
            Dim pointMarkers As List(Of SamplePointLatLng) = frmMain.MainLayout1.mainView.MainMapDisplay.GetPointJobMarkers()
            Dim allSampleFileStrings As List(Of String) = JobBuilder.BuildSamplePWXML(selectedCustomer, selectedFarm, selectedField, pointMarkers, samplePlan.Name)

            ' Stops before ClearJobFiles when no entry ends in ".xml", so the job's existing files
            ' are left untouched.
            If allSampleFileStrings.FirstOrDefault(Function(filename) filename.EndsWith(".xml")) Is Nothing Then
                'No XML Files to Add
                Cursor = Cursors.Default
                Exit Sub
            End If

            'Clear former sample files
            JobHandler.ClearJobFiles(selectedCustomer, samplePlan)

            ' Index 0 ("Unlinked") passes Nothing; any later index passes the selected MapDTO.
            Dim zoneMap As Object = If(LinkedZoneMapComboBox.SelectedIndex > 0, LinkedZoneMapComboBox.SelectedValue, Nothing)
            Dim updatedPointJob As JobDTO = JobHandler.UpdateJobAndFiles(selectedCustomer, samplePlan, allSampleFileStrings, LayerNameInput.Text, zoneMap)

            ' On a Nothing result the dialog stays open and the mode stays Editing.
            If updatedPointJob Is Nothing Then
                Cursor = Cursors.Default
                Exit Sub
            End If

            frmMain.MainLayout1.mainView.UpdateJobGridItem(updatedPointJob)

            'Update UI
            NewPointJob.CurrentPointMode = NewPointMode.None

            frmMain.MainLayout1.mainView.UpdateJobToolBar()
            ' The grid is rebuilt first, then rows are ticked, then the map is redrawn from the
            ' ticked rows, so this order matters.
            frmMain.MainLayout1.mainView.UpdateJobGrid()
            CheckRelevantJobGridItems(updatedPointJob.Id)
            frmMain.MainLayout1.mainView.UpdateMapFromJobGrid(False)

            frmMain.MainLayout1.mainView.JobGrid.Enabled = True
            frmMain.MainLayout1.mainView.CustomerView.Enabled = True
            frmMain.MainLayout1.mainView.UpdateTabs(True)

            Cursor = Cursors.Default

            dialog.Close(True)
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Discards the temporary job before the mode is reset and the map is redrawn from the
        ' grid.
        NewPointJob.CancelTemporaryPointJob()

        'Reset Point Mode
        NewPointJob.CurrentPointMode = NewPointMode.None

        frmMain.MainLayout1.mainView.UpdateMapFromJobGrid(False)
        frmMain.MainLayout1.mainView.UpdateJobToolBar()
        frmMain.MainLayout1.mainView.JobGrid.Enabled = True
        frmMain.MainLayout1.mainView.CustomerView.Enabled = True
        frmMain.MainLayout1.mainView.UpdateTabs(True)

        dialog.Close(True)
    End Sub

    Private Sub LinkedZoneMapComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LinkedZoneMapComboBox.SelectedIndexChanged
        CheckRelevantJobGridItems(EditedPointJob.Id)

        ' Choosing any linked zone map replaces the typed name; choosing "Unlinked" leaves it as
        ' it is.
        If LinkedZoneMapComboBox.SelectedIndex > 0 Then LayerNameInput.Text = "From Zone Map"

        frmMain.MainLayout1.mainView.UpdateMapFromJobGrid(True)
    End Sub

    ''' <summary>
    ''' Only ever ticks the column 0 checkbox, never clears it: it ticks the edited job's row, every
    ''' point-file row, and the linked zone map's row, matching Ids through the object in column 6
    ''' and the map type through column 1's text.
    ''' </summary>
    Private Sub CheckRelevantJobGridItems(samplePlanId As Long)
        For Each row As DataGridViewRow In frmMain.MainLayout1.mainView.JobGrid.Rows
            Dim cell As DataGridViewCheckBoxCell = row.Cells(0)

            If row.Cells(6).Value.Id = samplePlanId Then
                cell.Value = True
            End If
            If row.Cells(1).Value = MapHandler.GetMapTypeAsString(MapDTO.MapTypeEnum.PointFile) Then
                cell.Value = True
            End If
            If LinkedZoneMapComboBox.SelectedIndex > 0 AndAlso row.Cells(6).Value.Id = LinkedZoneMapComboBox.SelectedValue.Id Then
                cell.Value = True
            End If
        Next
    End Sub
End Class
