' Lets the user pick fields of the selected farm, previews their boundaries on a map, and builds a
' PDF boundary report when the wizard moves on. On load it subscribes to customer-state changes,
' builds the map and renders the page; RenderLayout then branches on what is selected in the
' customer panel. Check changes in the field list flow through LoadFields into selectedFieldIds.
' DisplayMap uses that list to filter and draw the farm's boundaries, collect fieldNames and widen
' savedExtents. ProcessNextButton saves the template options, drops the state-change handler and
' passes the drawn map and fieldNames to the report builder.
Imports Alriria.BlackBoxAPI.Client.Model

Public Class BoundaryReportSelectFields
    Implements IsWizardForm

    ''' <summary>
    ''' Host wizard, taken as the grandparent control in Load; it must be set before RenderLayout
    ''' runs, because that method writes its title and Next button.
    ''' </summary>
    Private wizardForm As WizardView
    Private WithEvents MapDisplay As New MapFarmReport
    ''' <summary>
    ''' Union of the extents of every boundary drawn in the current redraw; Nothing means nothing
    ''' has been drawn yet.
    ''' </summary>
    Private savedExtents As MapExtents
    ''' <summary>
    ''' Sorted by name, so index i matches item i of CheckedListBoxOfFields; LoadFields depends on
    ''' this alignment.
    ''' </summary>
    Private fields As New List(Of FieldDTO)
    Private selectedFieldIds As New List(Of Integer)

    ''' <summary>
    ''' One entry per drawn field name, merged across field and working boundaries, and handed to
    ''' the report builder.
    ''' </summary>
    Private fieldNames As List(Of BoundaryReportBuilderFieldNames) = New List(Of BoundaryReportBuilderFieldNames)
    Private formLoading As Object = True

    ''' <summary>
    ''' Both boundary lists cover the whole farm and are fetched once per farm selection; DisplayMap
    ''' filters them by selectedFieldIds.
    ''' </summary>
    Private workingBoundariesForFarm As List(Of MapDTO) = New List(Of MapDTO)
    Private fieldBoundariesForFarm As List(Of MapDTO) = New List(Of MapDTO)
    ''' <summary>
    ''' Requested by the field list's events, and runs DeferredCheckBoxUpdate.
    ''' </summary>
    Private ReadOnly checkBoxUpdate As New DeferredUpdate(Me, AddressOf DeferredCheckBoxUpdate)

    ''' <summary>
    ''' Order matters: the map must exist before Render, because RenderLayout invalidates and draws
    ''' on MapDisplay.Map.
    ''' </summary>
    Private Sub BoundaryReportSelectFields_Load(sender As Object, e As EventArgs) Handles Me.Load

        'Set up wizard
        wizardForm = Parent.Parent

        'Dock user control
        Dock = DockStyle.Fill

        EventInit()

        'Init
        InitForm()

        'Init map
        MapInit()

        'Initial render
        Render()

        wizardForm.PreviousButton.Visible = False

    End Sub

    Private Sub EventInit()
        ' Removed again in ProcessCancelButton and ProcessNextButton; while subscribed, every
        ' customer-state change re-renders this page.
        AddHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
    End Sub

    Private Sub InitForm()
        ButtonHelper.UpdateGeneralButtonStyle(SelectAllButton)
        ButtonHelper.UpdateGeneralButtonStyle(SelectNoneButton)
    End Sub

    Private Sub MapInit()

        'Init map
        MapDisplay.InitEvents()
        ' Sized to the panel once here; MapPanel_Resize keeps it square afterwards.
        MapDisplay.Init(MapPanel.Width, MapPanel.Height, MapType.Satellite, True)
        MapDisplay.Map.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom
        MapPanel.Controls.Add(MapDisplay.Map)

    End Sub

#Region "Render"

    ''' <summary>
    ''' The template is loaded first because RenderLayout reads its options to set the checkboxes,
    ''' map type and drawing.
    ''' </summary>
    Public Sub Render()

        'Load from stored template
        LoadTemplate()

        'Render things depending on app state
        RenderLayout(CustomerStoreAPI.GetState)

    End Sub


    Private Sub LoadTemplate()

        'Load saved options
        BoundaryReportTemplateHelper.Load()
        ' The stored MapType is used directly as the dropdown index, so the item order must follow
        ' the MapType values. A changed index raises MapTypeDropdown_SelectedIndexChanged, which
        ' redraws.
        MapTypeDropdown.SelectedIndex = BoundaryReportTemplateHelper.BoundaryReportTemplate.MapType

    End Sub
    ''' <summary>
    ''' Three cases: a field selection reselects its farm node and stops, a farm selection loads the
    ''' farm and draws it, and anything else shows a prompt with the report controls hidden.
    ''' </summary>
    Private Sub RenderLayout(customerState As CustomerAPIState)

        DialogHelper.CloseDialogs()

        'Clear the field list
        CheckedListBoxOfFields.Items.Clear()

        'Update status and whether controls are enabled or disabled
        Dim farmSelected As Boolean = customerState.getSelectedType().Equals(CustomerSelectedAPIType.FARM)
        ' This branch returns early, so the options, visibility and formLoading below are not
        ' updated on this pass.
        If customerState.getSelectedType().Equals(CustomerSelectedAPIType.FIELD) Then
            Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
            Dim farm As FarmDTO = CustomerStoreAPI.GetState().selectedFarm
            My.Forms.frmMain.MainLayout1.mainView.CustomerView.selectFarmNode(customer, farm)
            Exit Sub
        ElseIf farmSelected Then

            'Load field boundaries and working boundaries for farm
            Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
            Dim farm As FarmDTO = CustomerStoreAPI.GetState().selectedFarm

            ' Fetched here instead of in DisplayMap, so toggling fields or options only filters
            ' data already held.
            workingBoundariesForFarm = MapHandler.GetWorkingBoundariesForFarm(customer, farm)
            fieldBoundariesForFarm = MapHandler.GetFieldBoundariesForFarm(customer, farm)

            'Set premade farm
            TableLayoutPanel2.RowStyles(0).Height = 0

            'Display farm name in title
            wizardForm.titleLabel.Text = "Boundary Report for " & customerState.selectedFarm.Name

            'Redraw map
            MapDisplay.Map.Invalidate()

            'Get fields for selected farm
            GetFields()

            'Select all fields
            UpdateSelectField(True)

            'Display map
            DisplayMap()

            'Update the next button
            UpdateNextButton()
        Else

            'Allow selection of farm
            TableLayoutPanel2.RowStyles(0).Height = 60
            FieldSelectionLabel.Text = "Please select a farm from the panel on the left"
            FieldSelectionLabel.ForeColor = Color.Black


            ' With no farm there is nothing to report, so Next is hidden and styled as disabled.
            wizardForm.NextButton.Visible = False
            wizardForm.titleLabel.Text = "Boundary Report"
            ButtonHelper.UpdatePrimaryDisabledButtonStyle(wizardForm.NextButton)
        End If

        'Check options
        ReportOptions.SetItemChecked(0, BoundaryReportTemplateHelper.BoundaryReportTemplate.WorkingBoundaries)
        ReportOptions.SetItemChecked(1, BoundaryReportTemplateHelper.BoundaryReportTemplate.FieldBoundaries)
        ReportOptions.SetItemChecked(2, BoundaryReportTemplateHelper.BoundaryReportTemplate.FieldNamesOnMap)

        MapDisplay.UpdateMapType(BoundaryReportTemplateHelper.BoundaryReportTemplate.MapType)

        'Set visiblity of controls
        StatusLabel.Visible = farmSelected
        ReportOptions.Visible = farmSelected
        TableLayoutPanel3.Visible = farmSelected
        TableLayoutPanel5.Visible = farmSelected
        MapPanel.Visible = farmSelected


        formLoading = False
    End Sub

#End Region


    ''' <summary>
    ''' Starts from the farm's own field list. If the request fails, that list is kept unsorted and
    ''' the cleared list box stays empty, so no field can be selected.
    ''' </summary>
    Private Sub GetFields()

        Dim currentCustomer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim currentFarm As FarmDTO = CustomerStoreAPI.GetState().selectedFarm
        fields = currentFarm.Fields

        ' Get fields from the server and update the UI
        Dim response As APIResponsePayload(Of List(Of FieldDTO)) = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.fieldControllerApi.GetFieldsByFarmId(currentCustomer.Team.Id, currentFarm.Id), Nothing, True, True)
        If response.isSuccessful() Then

            ' For a shared customer, the server's fields are narrowed to the IDs already on the
            ' farm's local list.
            If currentCustomer.FromShare Then
                Dim fieldIds = currentFarm.Fields.Select(Function(field) field.Id).ToList()
                fields = response.getData().Where(Function(field) fieldIds.Contains(field.Id)).ToList()
            Else
                fields = response.getData()
            End If
            ' Sorted before the items are added, so list-box index and fields index refer to the
            ' same field.
            fields.Sort(Function(x, y) x.Name.CompareTo(y.Name))

            ' Add fields to Checkedlist

            fields.ForEach(Sub([field]) CheckedListBoxOfFields.Items.Add([field].Name))

        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the selection from scratch by position; for example, checked items 0 and 2 give the
    ''' IDs of fields(0) and fields(2).
    ''' </summary>
    Private Sub LoadFields()


        selectedFieldIds.Clear()

        For i As Integer = 0 To CheckedListBoxOfFields.Items.Count - 1 Step 1
            If CheckedListBoxOfFields.GetItemChecked(i) Then
                selectedFieldIds.Add(CInt(fields(i).Id))
            End If
        Next

    End Sub

    Private Sub ResetMap()
        savedExtents = Nothing
    End Sub
    ''' <summary>
    ''' Keeps the map square at the smaller panel side; an 800x500 panel gives a 500x500 map.
    ''' </summary>
    Private Sub MapPanel_Resize(sender As Object, e As EventArgs) Handles MapPanel.Resize
        If MapPanel.Height > MapPanel.Width Then
            MapDisplay.Map.Width = MapPanel.Width
            MapDisplay.Map.Height = MapPanel.Width
        Else
            MapDisplay.Map.Width = MapPanel.Height
            MapDisplay.Map.Height = MapPanel.Height
        End If
    End Sub

    Private Sub DisplayMap()

        MapDisplay.ClearAllOverlays()

        ' Stops with an empty map when no field is checked or both boundary options are off. This
        ' is the same condition under which UpdateNextButton hides Next.
        If selectedFieldIds.Count = 0 Or Not (BoundaryReportTemplateHelper.BoundaryReportTemplate.WorkingBoundaries Or BoundaryReportTemplateHelper.BoundaryReportTemplate.FieldBoundaries) Then
            MapDisplay.Map.Invalidate()
            Exit Sub
        End If

        My.Forms.frmMain.ShowWaitCursor()

        Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim farm As FarmDTO = CustomerStoreAPI.GetState().selectedFarm

        Dim fieldBoundaries As List(Of MapDTO) = New List(Of MapDTO)
        Dim workingBoundaries As List(Of MapDTO) = New List(Of MapDTO)

        ' Get Maps.
        fieldBoundariesForFarm.ForEach(Sub(map)
                                           ' FieldId is converted with CInt to match the Integer
                                           ' IDs held in selectedFieldIds.
                                           If selectedFieldIds.Contains(CInt(map.FieldId)) Then
                                               fieldBoundaries.Add(map)
                                           End If
                                       End Sub)
        workingBoundariesForFarm.ForEach(Sub(map)
                                             If selectedFieldIds.Contains(CInt(map.FieldId)) Then
                                                 workingBoundaries.Add(map)
                                             End If
                                         End Sub)
        My.Forms.frmMain.HideWaitCursor()

        ' Checks the farm-wide lists, not the filtered ones. For example, with field boundaries
        ' off and a farm that has no working boundaries, the first clause is true and the map is
        ' left empty with names and extents cleared.
        If (Not BoundaryReportTemplateHelper.BoundaryReportTemplate.FieldBoundaries And workingBoundariesForFarm.Count = 0) Or (Not BoundaryReportTemplateHelper.BoundaryReportTemplate.WorkingBoundaries And fieldBoundariesForFarm.Count = 0) Then
            ResetMap()
            fieldNames.Clear()
            MapDisplay.Map.Invalidate()
            Exit Sub
        End If

        ' Extents and names are rebuilt on every redraw, so they cover only the maps drawn below.
        ResetMap()

        fieldNames.Clear()

        ' Draw Field Boundaries.
        If BoundaryReportTemplateHelper.BoundaryReportTemplate.FieldBoundaries Then
            fieldBoundaries.ForEach(Sub(map)
                                        Me.DrawMap(map, farm.DefaultAreaUnit.Value)
                                    End Sub)
        End If

        ' Draw Work Areas.
        If BoundaryReportTemplateHelper.BoundaryReportTemplate.WorkingBoundaries Then
            workingBoundaries.ForEach(Sub(map)
                                          Me.DrawMap(map, farm.DefaultAreaUnit.Value)
                                      End Sub)
        End If

        ' Sorted by name so the report lists fields alphabetically, whichever order they were
        ' drawn in.
        fieldNames.Sort(Function(x, y) x.FieldName.CompareTo(y.FieldName))

        MapDisplay.ZoomToExtents(savedExtents)
    End Sub

    ''' <summary>
    ''' Draws the map's .xml shape file labelled with its field's name. The size returned goes into
    ''' the fourth constructor argument for a field boundary and into the fifth for a working
    ''' boundary, with 0 in the other.
    ''' </summary>
    Private Sub DrawMap(map As MapDTO, areaUnit As FarmDTO.DefaultAreaUnitEnum)
        Dim filenames As List(Of String) = APIFileIO.GetFilenamesForMap(map)
        ' A map with no files is skipped, so it adds neither a name entry nor extents.
        If filenames IsNot Nothing Then
            Dim filenameShape As String = filenames.Find(Function(filename As String) filename.EndsWith(".xml"))
            Dim fieldName As String = fields.Find(Function(fld) fld.Id = map.FieldId).Name
            Dim res As FarmMapBuilderFieldNames = MapDisplay.AddBoundaryMapForReport(fieldName, filenameShape, map.MapType.Value, areaUnit, Nothing)
            Dim fieldNamesToUpdate As BoundaryReportBuilderFieldNames = New BoundaryReportBuilderFieldNames(res.FieldName, res.MapExtents, res.Center, If(map.MapType = MapDTO.MapTypeEnum.FieldBoundary, res.FieldSize, 0), If(map.MapType = MapDTO.MapTypeEnum.WORKING, res.FieldSize, 0), "", map.FieldId)

            Me.UpdateFieldNames(fieldNamesToUpdate)
            Me.UpdateExtents(fieldNamesToUpdate.MapExtents)
        End If
    End Sub

    ''' <summary>
    ''' Merges by field name. An existing entry only takes a non-zero working size, and a new entry
    ''' gets its reference and sizes from the matching FieldDTO.
    ''' </summary>
    Private Sub UpdateFieldNames(newField As BoundaryReportBuilderFieldNames)

        For Each fld In Me.fieldNames
            If fld.FieldName = newField.FieldName Then
                If newField.WorkingSize <> 0 Then
                    fld.WorkingSize = newField.WorkingSize
                End If
                Exit Sub
            End If
        Next

        If newField.FieldId.HasValue() Then
            Dim customer = CustomerStoreAPI.GetState().selectedCustomer
            Dim field As FieldDTO = Me.fields.Find(Function(fld) fld.Id = newField.FieldId)
            If field IsNot Nothing Then
                newField.FieldReference = field.MapReference
                ' Replaces the drawn size with the field's stored FIELD size; Aggregate … Into
                ' First() expects at least one FIELD entry in FieldSizes.
                newField.FieldSize = (Aggregate FieldSize In field.FieldSizes Where FieldSize.SizeType = FieldSizeDTO.SizeTypeEnum.FIELD Into First()).Size
                Dim workingSizes = From FieldSize In field.FieldSizes Where FieldSize.SizeType = FieldSizeDTO.SizeTypeEnum.WORKING
                ' Without a stored WORKING size, the value from DrawMap is kept.
                If workingSizes.Count > 0 Then
                    newField.WorkingSize = workingSizes.First().Size
                End If
            End If
        End If

        Me.fieldNames.Add(newField)
    End Sub

    ''' <summary>
    ''' The first extents are copied so the Min/Max updates never change the drawn map's own object.
    ''' For example, (0,0,10,10) followed by (5,-2,20,8) gives (0,-2,20,10).
    ''' </summary>
    Private Sub UpdateExtents(extents As MapExtents)
        If savedExtents Is Nothing Then
            savedExtents = New MapExtents(extents.MinX, extents.MinY, extents.MaxX, extents.MaxY)
        Else
            savedExtents.MinX = Math.Min(savedExtents.MinX, extents.MinX)
            savedExtents.MinY = Math.Min(savedExtents.MinY, extents.MinY)
            savedExtents.MaxX = Math.Max(savedExtents.MaxX, extents.MaxX)
            savedExtents.MaxY = Math.Max(savedExtents.MaxY, extents.MaxY)
        End If
    End Sub

    Private Sub HandleCustomerStateChange(customerState As CustomerAPIState)
        RenderLayout(customerState)
    End Sub

    ''' <summary>
    ''' Each checkbox is written back to the shared template only when it differs, then the map and
    ''' Next button are refreshed to match.
    ''' </summary>
    Private Sub ReportOptions_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ReportOptions.SelectedIndexChanged

        If Not ReportOptions.GetItemChecked(0).Equals(BoundaryReportTemplateHelper.BoundaryReportTemplate.WorkingBoundaries) Then
            BoundaryReportTemplateHelper.BoundaryReportTemplate.WorkingBoundaries = ReportOptions.GetItemChecked(0)

        End If

        If Not ReportOptions.GetItemChecked(1).Equals(BoundaryReportTemplateHelper.BoundaryReportTemplate.FieldBoundaries) Then
            BoundaryReportTemplateHelper.BoundaryReportTemplate.FieldBoundaries = ReportOptions.GetItemChecked(1)

        End If

        If Not ReportOptions.GetItemChecked(2).Equals(BoundaryReportTemplateHelper.BoundaryReportTemplate.FieldNamesOnMap) Then
            BoundaryReportTemplateHelper.BoundaryReportTemplate.FieldNamesOnMap = ReportOptions.GetItemChecked(2)
        End If

        DisplayMap()
        'Enable or disable next button

        UpdateNextButton()

    End Sub

    Private Sub CheckedListBoxOfFields_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CheckedListBoxOfFields.SelectedIndexChanged, CheckedListBoxOfFields.ItemCheck
        ' ItemCheck fires before the check state changes, so the redraw runs after it is applied.
        checkBoxUpdate.Request()
    End Sub

    ''' <summary>
    ''' Order matters: the selection must be rebuilt before DisplayMap filters by it and
    ''' UpdateNextButton counts it.
    ''' </summary>
    Private Sub DeferredCheckBoxUpdate()
        LoadFields()
        DisplayMap()
        UpdateNextButton()
    End Sub

    ''' <summary>
    ''' SetItemCheckState raises ItemCheck, which requests a deferred update. LoadFields is also
    ''' called directly, so callers see the new selection before their own DisplayMap call.
    ''' </summary>
    Private Sub UpdateSelectField(selected As Boolean)

        'Change status of list of fields
        Dim state As CheckState = If(selected, CheckState.Checked, CheckState.Unchecked)
        For i As Integer = 0 To CheckedListBoxOfFields.Items.Count - 1 Step 1
            CheckedListBoxOfFields.SetItemCheckState(i, state)
        Next

        LoadFields()

    End Sub

    Private Sub SelectAllButton_Click(sender As Object, e As EventArgs) Handles SelectAllButton.Click
        UpdateSelectField(True)
        DisplayMap()
        UpdateNextButton()
    End Sub

    Private Sub SelectNoneButton_Click(sender As Object, e As EventArgs) Handles SelectNoneButton.Click
        UpdateSelectField(False)
        DisplayMap()
        UpdateNextButton()
    End Sub

#Region "Wizard Processing"

    ''' <summary>
    ''' Only relabels the wizard's Next button; whether it shows is decided by the private
    ''' UpdateNextButton.
    ''' </summary>
    Public Sub UpdateNextButton(ByRef nextButton As Button) Implements IsWizardForm.UpdateNextButton
        nextButton.Text = "Build Report"
    End Sub

    ''' <summary>
    ''' Unsubscribes so a cancelled wizard no longer re-renders on customer changes.
    ''' </summary>
    Public Sub ProcessCancelButton() Implements IsWizardForm.ProcessCancelButton
        RemoveHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
    End Sub

    ''' <summary>
    ''' Copies the helper's current options into template, then persists them with
    ''' BoundaryReportTemplateHelper.Save.
    ''' </summary>
    Private Sub SaveTemplate(template As BoundaryReportTemplate)

        'Update report template
        template.WorkingBoundaries = BoundaryReportTemplateHelper.BoundaryReportTemplate.WorkingBoundaries
        template.FieldBoundaries = BoundaryReportTemplateHelper.BoundaryReportTemplate.FieldBoundaries
        template.FieldNamesOnMap = BoundaryReportTemplateHelper.BoundaryReportTemplate.FieldNamesOnMap
        template.MapType = BoundaryReportTemplateHelper.BoundaryReportTemplate.MapType

        'Save report template
        BoundaryReportTemplateHelper.Save()

    End Sub

    ''' <summary>
    ''' Returns True once the report is written. wizardData ends up holding just the PDF path, and
    ''' the map is built with its name labels before BuildReport runs.
    ''' </summary>
    Public Function ProcessNextButton() As Boolean Implements IsWizardForm.ProcessNextButton

        UtilHelper.ShowPleaseWait("Building report")

        ' TempFolder is joined without a separator, so it must already end with one; each build
        ' reuses the same file name.
        Dim reportFilename As String = FileHelper.TempFolder & "BoundaryReport.pdf"
        wizardForm.wizardData.Clear()
        wizardForm.wizardData.Add(reportFilename)

        'Save template
        Dim template As BoundaryReportTemplate = BoundaryReportTemplateHelper.BoundaryReportTemplate
        SaveTemplate(template)

        'Remember to remove the handler for the app state before the wizard completes
        RemoveHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange

        'Build a farm map and add the field name labels
        BoundaryReportBuilder.BuildFarmBoundaryMap(MapDisplay, fieldNames, template)

        'Generate report
        BoundaryReportBuilder.BuildReport(template, reportFilename, CustomerStoreAPI.GetState().selectedCustomer,
                                          CustomerStoreAPI.GetState().selectedFarm, fieldNames)

        UtilHelper.HidePleaseWait()

        Return True

    End Function

#End Region

    Private Sub UpdateNextButton()
        ' Uses the non-short-circuit And/Or; Next shows only with at least one checked field and
        ' at least one boundary type enabled.
        wizardForm.NextButton.Visible = selectedFieldIds.Count > 0 And (BoundaryReportTemplateHelper.BoundaryReportTemplate.WorkingBoundaries Or BoundaryReportTemplateHelper.BoundaryReportTemplate.FieldBoundaries)

        If wizardForm.NextButton.Visible() Then
            ButtonHelper.UpdatePrimaryEnabledButtonStyle(wizardForm.NextButton)
        Else
            ButtonHelper.UpdatePrimaryDisabledButtonStyle(wizardForm.NextButton)
        End If
    End Sub

    ''' <summary>
    ''' The dropdown index is cast to MapType and stored in the template, and DisplayMap then refits
    ''' the view to the drawn boundaries.
    ''' </summary>
    Private Sub MapTypeDropdown_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MapTypeDropdown.SelectedIndexChanged
        BoundaryReportTemplateHelper.BoundaryReportTemplate.MapType = CType(MapTypeDropdown.SelectedIndex, MapType)
        MapDisplay.UpdateMapType(CType(MapTypeDropdown.SelectedIndex, MapType))

        'Update extents
        DisplayMap()
    End Sub

    Private Sub TableLayoutPanel1_Resize(sender As Object, e As EventArgs) Handles TableLayoutPanel1.Resize
        ' Column 1 is a square of the panel's height and column 0 takes the rest, with a minimum
        ' of 1 pixel. A 900x600 panel gives 300 and 600; a 500x600 panel gives 1 and 600.
        TableLayoutPanel1.ColumnStyles(1) = New ColumnStyle(SizeType.Absolute, TableLayoutPanel1.Height)
        TableLayoutPanel1.ColumnStyles(0) = If(TableLayoutPanel1.Width - TableLayoutPanel1.Height >= 0, New ColumnStyle(SizeType.Absolute, TableLayoutPanel1.Width - TableLayoutPanel1.Height), New ColumnStyle(SizeType.Absolute, 1))
        ' Reposition Map
        MapDisplay.ZoomToExtents(savedExtents)
    End Sub


End Class
