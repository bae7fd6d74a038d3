Imports BrightIdeasSoftware
Imports Alriria.BlackBoxAPI.Client.Model

Public Class RPAMapForm
    Implements IsWizardForm
    Private wizardForm As WizardView

    Public WithEvents MapDisplay As MapRPA = New MapRPA
    Private rpaBoundaryRecords As New List(Of RPABoundary)
    Private lastClickInMap As Int16 = 0

    ''' <summary>
    ''' Initialises controls and assigns image getters and renderers
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        BBFieldName.Renderer = New ComboBoxRenderer()
        Import.ImageGetter = AddressOf GetImportImage
    End Sub

    ''' <summary>
    ''' Returns the path to the import indicator image getter
    ''' </summary>
    ''' <param name="rowObject">Object representing the grid row</param>
    ''' <returns>Image path</returns>
    ''' <remarks></remarks>
    Private Function GetImportImage(rowObject As Object) As Object
        ' The returned keys must match the ImportImageList key names set in the designer.
        If CType(rowObject, RPABoundary).import Then
            Return "tick"
        Else
            Return "untick"
        End If
    End Function
    ''' <summary>
    ''' Prepares UI for Load event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub RPAMapForm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        'super ugly.......
        wizardForm = Me.Parent

        MapDisplay.InitEvents()
        ' The map is sized to the panel once here, and MapPanel_Resize keeps it in step
        ' afterwards.
        MapDisplay.Init(MapPanel.Width, MapPanel.Height, MapType.Satellite, True)
        MapPanel.Controls.Add(MapDisplay.Map)
        Init()
    End Sub

    ''' <summary>
    ''' Initialise form
    ''' </summary>
    Private Sub Init()
        UpdateButtons()
        Me.Dock = DockStyle.Fill
        AddBoundariesToMap()
        BuildRPATable()
        ' The customer tree stays disabled while this step is shown and is re-enabled when the
        ' wizard closes.
        frmMain.MainLayout1.mainView.CustomerView.TreeCustomerList.Enabled = False
    End Sub
    ''' <summary>
    ''' Performs search by map mouse position
    ''' </summary>
    ''' <param name="mousePoint">Mouse point</param>
    ''' <param name="latLngPosition">Lat/long mouse position</param>
    ''' <param name="utmPoisiton">UTM mouse position</param>
    Private Sub Map_MouseDown(ByVal mousePoint As GMap.NET.GPoint, ByVal latLngPosition As GMap.NET.PointLatLng, utmPoisiton As UTMPosition) Handles MapDisplay.MapMouseDownEvent

        Dim mapType As MapDTO.MapTypeEnum
        If WorkingBoundaryRadioButton.Checked Then
            mapType = MapDTO.MapTypeEnum.WorkingArea
        Else
            mapType = MapDTO.MapTypeEnum.FieldBoundary
        End If
        Dim mapReference As String = MapDisplay.SearchByLatLng(latLngPosition, mapType)
        ' An empty reference means no boundary lies under the clicked point.
        If Not mapReference = "" Then
            SelectRowByMapReference(mapReference)
        End If

    End Sub
    ''' <summary>
    ''' Updates navigation buttons
    ''' </summary>
    Private Sub UpdateButtons()
        ' wizardForm is assigned in Load, so calls that come earlier do nothing here.
        If Not (wizardForm Is Nothing) Then
            wizardForm.PreviousButton.Visible = True


            wizardForm.NextButton.Enabled = True
            wizardForm.NextButton.Visible = True
            ButtonHelper.UpdatePrimaryEnabledButtonStyle(wizardForm.NextButton)
        End If
    End Sub

    ''' <summary>
    ''' Adds gathered RPA mapping boundary records to the map
    ''' </summary>
    Private Sub AddBoundariesToMap()

        If Not (wizardForm Is Nothing) Then
            Try
                ' Records come from the previous wizard step. If they cannot be read, the current
                ' list is kept and the map is not redrawn.
                rpaBoundaryRecords = wizardForm.wizardData(0) 'record list of rpaFilefields read form BB from previous step
            Catch ex As Exception
                Return
            End Try
            Dim mapType As MapDTO.MapTypeEnum
            If WorkingBoundaryRadioButton.Checked Then
                mapType = MapDTO.MapTypeEnum.WorkingArea
            Else
                mapType = MapDTO.MapTypeEnum.FieldBoundary
            End If
            MapDisplay.AddBoundary(rpaBoundaryRecords, mapType)
        End If

    End Sub

    Private Sub BuildRPATable()
        RPABoundaryList.SetObjects(rpaBoundaryRecords)
    End Sub


    Private Sub RPAMapForm_VisibleChanged(sender As System.Object, e As System.EventArgs) Handles Me.VisibleChanged
        ' Runs on both show and hide, reloading records, map and list from the wizard data each
        ' time.
        Init()
    End Sub

    ''' <summary>
    ''' Resizes map
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MapPanel_Resize(sender As System.Object, e As System.EventArgs) Handles MapPanel.Resize
        MapDisplay.Map.Width = MapPanel.Width
        MapDisplay.Map.Height = MapPanel.Height
    End Sub

    Dim overList As Boolean = False

    ''' <summary>
    ''' Event fired when RPABoundaryList cell is added
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub RPABoundaryList_CellOver(sender As Object, e As BrightIdeasSoftware.CellOverEventArgs) Handles RPABoundaryList.CellOver
        overList = True
    End Sub

    ''' <summary>
    ''' Event fired when selection in RPABoundaryList has changed
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub RPABoundaryList_SelectionChanged(sender As Object, e As System.EventArgs) Handles RPABoundaryList.SelectionChanged
        ' overList is set once the pointer has passed over a list cell and is not cleared in this
        ' class. Until then, selection changes do not move the map.
        If overList = True Then
            Dim selectedBoundary As RPABoundary = RPABoundaryList.SelectedObject
            If Not selectedBoundary Is Nothing Then
                Dim mapType As MapDTO.MapTypeEnum
                If WorkingBoundaryRadioButton.Checked Then
                    mapType = MapDTO.MapTypeEnum.WorkingArea
                Else
                    mapType = MapDTO.MapTypeEnum.FieldBoundary
                End If
                MapDisplay.SearchByMapReference(selectedBoundary.mapReference, mapType)
            End If
        End If

    End Sub


    ''' <summary>
    ''' Event fired when cell editing begins in RPABoundaryList
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub RPABoundaryList_CellEditStarting(sender As Object, e As CellEditEventArgs) Handles RPABoundaryList.CellEditStarting
        Dim comboBox = New ComboBox()
        comboBox.Items.Clear()
        ' Cleared at the start of each edit, so a stale name from the previous row is not written
        ' back to this one.
        newFieldName = Nothing
        Dim selectedFarm As FarmDTO = CustomerStoreAPI.GetState().selectedFarm
        If Not selectedFarm Is Nothing Then

            Dim comboBoxDS As New List(Of KeyValuePair(Of FieldDTO, String))
            ' These three entries have no FieldDTO key, and UpdateSelectedFieldName tells them
            ' apart only by their display text. Changing this wording means changing the matching
            ' strings there too.
            comboBoxDS.Add(New KeyValuePair(Of FieldDTO, String)(Nothing, "Ignore Field"))
            comboBoxDS.Add(New KeyValuePair(Of FieldDTO, String)(Nothing, "Add New Field"))
            comboBoxDS.Add(New KeyValuePair(Of FieldDTO, String)(Nothing, "Use RPA Field Ref"))

            For Each farmField In selectedFarm.Fields
                comboBoxDS.Add(New KeyValuePair(Of FieldDTO, String)(farmField, farmField.Name))
            Next
            comboBox.DisplayMember = "Value"
            comboBox.ValueMember = "Key"
            comboBox.DataSource = comboBoxDS

            Select Case e.Column.AspectName
                Case "bbFieldName"
                    comboBox.SetBounds(e.CellBounds.X, e.CellBounds.Y, e.CellBounds.Width, e.CellBounds.Height)

                    comboBox.Font = CType(sender, ObjectListView).Font

                    comboBox.DropDownStyle = ComboBoxStyle.DropDownList

                    Dim thisBoundary As RPABoundary = e.RowObject
                    comboBox.Name = thisBoundary.mapReference
                    e.Control = comboBox
                    AddHandler comboBox.SelectedIndexChanged, AddressOf UpdateSelectedFieldName
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Event fired when cell editing has finished in RPABoundaryList
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub RPABoundaryList_CellEditFinishing(sender As Object, e As CellEditEventArgs) Handles RPABoundaryList.CellEditFinishing

        If TypeOf (e.Control) Is ComboBox Then
            Dim thisBoundary As RPABoundary = e.RowObject
            ' The cell value written back to the bbFieldName aspect comes from newFieldName, which
            ' the UpdateBoundary helpers set. The combo's own value is not used, so every branch
            ' that should change the cell must set newFieldName.
            e.NewValue = newFieldName

            ' The handler is detached before disposal so the disposed combo cannot call back into
            ' the list.
            RemoveHandler CType(e.Control, ComboBox).SelectedIndexChanged, AddressOf UpdateSelectedFieldName
            e.Control.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Event fired when the combobox selected field is changed.  Updates relevant record.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub UpdateSelectedFieldName(sender As Object, e As EventArgs)

        Dim comboBox = CType(sender, ComboBox)

        ' The list row index is used straight into rpaBoundaryRecords. This holds because
        ' SetObjects is given this same list and every column is non-sortable and non-groupable.
        ' Enabling sorting or grouping would make rows and records point at different parcels.
        Dim idx = RPABoundaryList.SelectedIndex
        Dim record As RPABoundary = rpaBoundaryRecords(idx)

        If Not record Is Nothing Then
            If Not comboBox.SelectedItem.key Is Nothing Then
                Dim thisBBField As FieldDTO = comboBox.SelectedItem.key
                record.bbFieldId = thisBBField.Id
                record.bbFieldName = comboBox.SelectedItem.value
                ' A field with no working-area size counts as 0 in the subscription check.
                Dim sizeDTO = thisBBField.FieldSizes.Find(Function(size) size.SizeType = FieldSizeDTO.SizeTypeEnum.WorkingArea)
                record.currentFieldWorkingArea = If(sizeDTO Is Nothing, 0, sizeDTO.Size)
                record = UpdateBoundarySelectField(record)
            ElseIf comboBox.SelectedItem.value = "Add New Field" Then

                Dim newFieldDialog As NewFieldName = New NewFieldName
                newFieldDialog.ShowDialog()
                Dim newFieldName As String = newFieldDialog.newFieldName

                If newFieldName <> "" Then

                    ' The typed name reaches the record through newFieldName, which
                    ' CellEditFinishing writes back as the cell value. An empty name leaves the
                    ' record unchanged.
                    record = UpdateBoundaryNewField(record, newFieldName) 'add field, overwrites existing field with new field on save, map not overwritten

                End If
            ElseIf comboBox.SelectedItem.value = "Ignore Field" Then
                record = UpdateBoundaryIgnore(record)
            ElseIf comboBox.SelectedItem.value = "Use RPA Field Ref" Then
                record = UpdateBoundaryUseRPAFieldRef(record)
            End If
        End If


        ' Choosing an item ends the edit at once, which runs CellEditFinishing, detaching this
        ' handler and disposing the combo.
        RPABoundaryList.FinishCellEdit()

    End Sub

    ''' <summary>
    ''' Selects an list row based on passed in map reference
    ''' </summary>
    ''' <param name="mapReference">Id to pass to selection</param>
    Private Sub SelectRowByMapReference(mapReference As String)
        Dim i = 0
        For Each anObject In RPABoundaryList.Objects
            If TypeOf (anObject) Is RPABoundary Then
                If CType(anObject, RPABoundary).mapReference = mapReference Then
                    ' The loop does not stop at a match, so the last row with this reference ends
                    ' up selected.
                    RPABoundaryList.EnsureVisible(i)
                    RPABoundaryList.SelectedIndex = i
                End If
            End If
            i += 1
        Next
    End Sub

    ''' <summary>
    ''' Updates record data to select an existing boundary field that has been matched to an RPA map reference
    ''' </summary>
    ''' <param name="thisBoundary">RPABoundary record</param>
    ''' <returns>Updated RPABoundary record</returns>
    Private Function UpdateBoundarySelectField(ByVal thisBoundary As RPABoundary) As RPABoundary
        Dim selectedFarm = CustomerStoreAPI.GetState().selectedFarm
        If selectedFarm Is Nothing Then
            Return Nothing
        End If
        For Each farmField As FieldDTO In selectedFarm.Fields
            If farmField.Name = thisBoundary.bbFieldName Then
                ' Fields are matched by name, so if names repeat, the last matching field's area
                ' wins.
                thisBoundary.bbFieldArea = FieldHandler.GetFieldSize(farmField, FieldSizeDTO.SizeTypeEnum.FieldArea).Size
                ' Setting newFieldName keeps the chosen field name in the cell once the edit
                ' finishes.
                newFieldName = thisBoundary.bbFieldName 'reset so combo returns back to orignal value
            End If

        Next
        thisBoundary.import = True


        Return thisBoundary
    End Function

    ''' <summary>
    ''' Updates record data to ignore importing the RPA field
    ''' </summary>
    ''' <param name="thisBoundary">RPABoundary record</param>
    ''' <returns>Updated RPABoundary record</returns>
    Private Function UpdateBoundaryIgnore(ByVal thisBoundary As RPABoundary) As RPABoundary
        thisBoundary.bbFieldName = "Ignore Field"
        newFieldName = "Ignore Field" 'reset so combo returns back to original value
        thisBoundary.bbFieldArea = 0
        thisBoundary.import = False
        thisBoundary.newField = False
        Return thisBoundary
    End Function
    Private newFieldName As String = Nothing

    ''' <summary>
    ''' Updates record data to import the boundary as a new field
    ''' </summary>
    ''' <param name="thisBoundary">RPABoundary record</param>
    ''' <returns>Updated RPABoundary record</returns>
    Private Function UpdateBoundaryNewField(ByVal thisBoundary As RPABoundary, ByVal inputFieldName As String) As RPABoundary

        thisBoundary.bbFieldName = newFieldName
        newFieldName = inputFieldName
        thisBoundary.bbFieldArea = 0
        thisBoundary.import = True
        thisBoundary.newField = True

        Return thisBoundary
    End Function
    ''' <summary>
    ''' Updates record data to import the boundary and use the RPA field refence as the field name
    ''' </summary>
    ''' <param name="thisBoundary">RPABoundary record</param>
    ''' <returns>Updated RPABoundary record</returns>
    Private Function UpdateBoundaryUseRPAFieldRef(ByVal thisBoundary As RPABoundary) As RPABoundary

        thisBoundary.bbFieldName = thisBoundary.mapReference
        newFieldName = thisBoundary.bbFieldName
        thisBoundary.bbFieldArea = 0
        thisBoundary.import = True
        thisBoundary.newField = True

        Return thisBoundary
    End Function
    ''' <summary>
    ''' Event fired when _RPABoundaryList control is added
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub RPABoundaryList_ControlAdded(sender As Object, e As System.Windows.Forms.ControlEventArgs) Handles RPABoundaryList.ControlAdded
        If TypeOf (e.Control) Is ComboBox Then
            ' Opens the drop-down as soon as the editor is placed, so one click both starts the
            ' edit and shows choices.
            CType(e.Control, ComboBox).DroppedDown = True
        End If
    End Sub

#Region "IWizard Interface"
    ''' <summary>
    ''' Updates the Next Button to Import
    ''' </summary>
    ''' <param name="nextButton">Next button</param>
    Public Sub UpdateNextButton(ByRef nextButton As Button) Implements IsWizardForm.UpdateNextButton
        ' Only the label changes; the click still runs ProcessNextButton.
        nextButton.Text = "Import"

    End Sub

    ''' <summary>
    ''' Process Next button event
    ''' </summary>
    ''' <returns>True if record imports successful</returns>
    Public Function ProcessNextButton() As Boolean Implements IsWizardForm.ProcessNextButton
        Dim newFieldCount As Int16 = 0
        Dim updateFieldCount As Int16 = 0
        Dim cfg As MapDTO.MapTypeEnum


        For Each record As RPABoundary In rpaBoundaryRecords
            ' "Select a field" marks a row never matched. The prompt is shown once, and a Yes lets
            ' those rows through, where they are not imported.
            If record.bbFieldName = "Select a field" Then
                If MsgBox("You still have entries in the RPA list which have either not been matched or added as new fields. Any fields not matched will be ignored. Are you sure you wish to continue?", MsgBoxStyle.YesNo, "Not all data is matched") = MsgBoxResult.No Then
                    Return False
                Else
                    Exit For
                End If

            End If
        Next

        ' Blocks any two rows with the same bbFieldName where the second row is marked for import.
        ' For example, two parcels both set to "North" with import on are rejected. Two "Ignore
        ' Field" rows pass because ignored rows have import off. Unmatched "Select a field" rows
        ' are skipped.
        For rowindex = 0 To rpaBoundaryRecords.Count - 1
            For rowidx = 0 To rpaBoundaryRecords.Count - 1
                If rpaBoundaryRecords.Item(rowindex).bbFieldName <> "Select a field" And
                    rpaBoundaryRecords.Item(rowidx).import And
                    rpaBoundaryRecords.Item(rowindex).bbFieldName = rpaBoundaryRecords.Item(rowidx).bbFieldName And
                    rowindex <> rowidx Then
                    MsgBox("You have matched multiple incoming RPA boundaries with the same field in BlackBox Core.  Please remove any duplicates then try the import again.", vbOKOnly, "Duplicate field name")
                    Return False
                End If
            Next
        Next


        'data capture part 
        'get data needed to save capture data against
        Dim currentCustomer As CustomerDTO = CustomerStoreAPI.GetState.selectedCustomer
        Dim currentFarm As FarmDTO = CustomerStoreAPI.GetState.selectedFarm


        If WorkingBoundaryRadioButton.Checked Then
            cfg = MapDTO.MapTypeEnum.WorkingArea
        Else
            cfg = MapDTO.MapTypeEnum.FieldBoundary
        End If

        If cfg.Equals(MapDTO.MapTypeEnum.WorkingArea) OrElse cfg.Equals(MapDTO.MapTypeEnum.FieldBoundary) Then
            ' The incoming sum counts importing records only, but the current working area is
            ' summed over every record. Unmatched or new rows contribute 0, for example parcels of
            ' 10.5 and 4.5 ha matched to fields with 8 and 0 ha working area give 15 against 8.
            Dim totalRPAWorkingAreakSum = (From record In rpaBoundaryRecords Where record.import Select record.fieldArea).Sum()
            Dim totalCurrentFieldWorkingAreaSum As Double = (From boundaryRecord In rpaBoundaryRecords Select boundaryRecord.currentFieldWorkingArea).Sum()

            If Not CoreSecurity.checkFieldsInSubscription(totalCurrentFieldWorkingAreaSum, totalRPAWorkingAreakSum) Then

                ' Returning here happens before anything is written, so a subscription refusal
                ' leaves fields and maps untouched.
                Return False

            End If

        End If

        UtilHelper.ShowPleaseWait("Importing fields")

        For Each rpaBoundaryRecord In rpaBoundaryRecords
            If rpaBoundaryRecord.import Then
                Dim thisField As FieldDTO = Nothing
                ' For new fields this placeholder is never deleted, because the delete step runs
                ' only for existing fields.
                Dim fieldsMap As New MapDTO(0, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, 0, Nothing, 0, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False, 0)

                If rpaBoundaryRecord.newField Then
                    'new field
                    Dim fieldResponseCode = FieldHandler.AddField(rpaBoundaryRecord.bbFieldName, rpaBoundaryRecord.fieldArea, rpaBoundaryRecord.OSReference, errorPanel, rpaBoundaryRecord.fieldArea)

                    ' Stops at the first failed add. Fields and maps created for earlier records
                    ' stay in place.
                    If Not fieldResponseCode.isSuccessful Then
                        UtilHelper.HidePleaseWait()
                        Return False
                    Else
                        thisField = fieldResponseCode.getData
                    End If

                    frmMain.MainLayout1.mainView.CustomerView.addFieldNodeToFarm(currentCustomer, currentFarm, thisField, CoreSecurity.GroupSettingsContext)
                    newFieldCount += 1


                Else
                    'update existing field
                    If rpaBoundaryRecord.bbFieldId.HasValue Then
                        thisField = currentFarm.Fields.Find(Function(f) f.Id = rpaBoundaryRecord.bbFieldId)
                    End If

                    Dim oldMapList = MapHandler.GetLatestBoundaryMapFilesForField(currentCustomer, thisField)
                    ' Nothing when the field has no earlier map of the chosen type, which is why
                    ' the delete is guarded.
                    fieldsMap = oldMapList.Find(Function(map) map.MapType = cfg)

                End If

                ' Records without a resolved field or with an empty boundary are skipped and not
                ' counted.
                If Not thisField Is Nothing And rpaBoundaryRecord.boundary.Count > 0 Then

                    'Add map files
                    Dim mapFileList = MapBuilder.BuildBoundaryPWXML(currentCustomer, currentFarm, thisField, rpaBoundaryRecord.boundary, rpaBoundaryRecord.fieldArea)

                    ' The map is named after the first built file, without its extension.
                    Dim mapName As String = System.IO.Path.GetFileNameWithoutExtension(mapFileList.First())

                    'update map files
                    Dim theMapFile = APIFileIO.AddMapJobAndFiles(currentCustomer, thisField, mapFileList, cfg, rpaBoundaryRecord.fieldArea, mapName, Nothing, Nothing)

                    If Not theMapFile Is Nothing Then
                        If Not rpaBoundaryRecord.newField Then
                            Dim updateFieldResponse As Object
                            ' Field boundaries update the field area; working areas update the
                            ' working area argument instead. New fields skip this because AddField
                            ' already received the area.
                            If cfg = MapDTO.MapTypeEnum.FieldBoundary Then
                                updateFieldResponse = FieldHandler.UpdateFieldSize(rpaBoundaryRecord.fieldArea, currentCustomer, thisField, rpaBoundaryRecord.mapReference, Nothing)
                            Else
                                updateFieldResponse = FieldHandler.UpdateFieldSize(Nothing, currentCustomer, thisField, rpaBoundaryRecord.mapReference, rpaBoundaryRecord.fieldArea)
                            End If
                            frmMain.MainLayout1.mainView.CustomerView.updateFieldNode(currentCustomer, currentFarm, updateFieldResponse.getData)
                            ' The previous map of the same type is deleted only after the new map
                            ' upload returned a result. A failed upload keeps the old boundary.
                            If fieldsMap IsNot Nothing Then
                                MapHandler.DeleteMap(currentCustomer, fieldsMap)
                            End If

                        End If

                    End If
                    ' Counts every record that reached the upload step, new fields included, and
                    ' feeds the "boundaries imported" figure.
                    updateFieldCount += 1
                End If

            End If
        Next
        ' Pushes the farm back into the store so other views pick up the created fields.
        CustomerStoreAPI.SetState(New CustomerAPIAction(CustomerActionAPIType.UPDATE_SELECTED_FARM, New CustomerAPIPayload(currentCustomer, currentFarm)))

        frmMain.MainLayout1.mainView.CustomerView.selectFarmNode(currentCustomer, currentFarm)
        frmMain.MainLayout1.mainView.CustomerView.EnableTree()

        UtilHelper.HidePleaseWait()

        MessageBox.Show(newFieldCount.ToString + " new fields have been created and " + updateFieldCount.ToString + " field boundaries have been imported", "Import complete", MessageBoxButtons.OK)
        wizardForm.CloseAllFormsAndSelectMappingTab()

        Return True
    End Function

    ''' <summary>
    ''' Handles cancel button in wizard
    ''' </summary>
    Public Sub ProcessCancelButton() Implements IsWizardForm.ProcessCancelButton
        'do nothing
    End Sub
#End Region


    ''' <summary>
    ''' Event fired when Working / field boundary radio button is selected
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub FieldBoundaryRadioButton_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles FieldBoundaryRadioButton.CheckedChanged
        ' CheckedChanged fires inside InitializeComponent when Checked is set to True, which
        ' happens before TableLayoutPanel4 gets its row styles. Indexing RowStyles then would
        ' throw.
        If TableLayoutPanel4.RowStyles.Count = 0 Then
            Exit Sub
        End If

        ' Switching type fires both radio handlers, one unchecking and one checking, so the map is
        ' rebuilt twice per switch.
        AddBoundariesToMap()


        If FieldBoundaryRadioButton.Checked Then

            ' Zero heights hide the working-area explanation rows without removing the labels. The
            ' other handler restores the designer heights of 50 and 35.
            TableLayoutPanel4.RowStyles(0).Height = 0 'working areas
            TableLayoutPanel4.RowStyles(1).Height = 0 'working areas
            MapTypeLabel.Text = "Any existing field areas will be overwritten with the RPA boundary areas."
        End If

    End Sub

    ''' <summary>
    ''' Event fired when Working / field boundary radio button is selected
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub WorkingBoundaryRadioButton_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles WorkingBoundaryRadioButton.CheckedChanged

        If TableLayoutPanel4.RowStyles.Count = 0 Then
            Exit Sub
        End If

        AddBoundariesToMap()


        If WorkingBoundaryRadioButton.Checked Then
            TableLayoutPanel4.RowStyles(0).Height = 50 'working areas
            TableLayoutPanel4.RowStyles(1).Height = 35 'working areas
            MapTypeLabel.Text = "Existing working areas will be overwritten with the RPA boundary areas."
        End If

    End Sub
End Class
