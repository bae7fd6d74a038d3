' Provides a wizard step that lets the user pick a shapefile, preview it on a map, say what kind
' of data it holds and which attribute columns to read, then runs the matching import. Load
' attaches the step to its parent wizard, subscribes to the customer store and draws the preview.
' Browsing, picking a data type and any store change all pass through UpdateForm. UpdateForm hides
' every optional row, reveals only what the chosen type and selection need, and refills the column
' lists from the .dbf beside the shapefile. The combo-box handlers copy their selected indexes
' into the currentDBField and VRT fields, which ProcessNextButton later validates and passes to
' the import routine before it detaches the store handler and closes the wizard.
Imports SolriNo.ShapeImportHelper
Imports SolriNo.ButtonHelper
Imports SolriNo.DialogHelper
Imports Alriria.BlackBoxAPI.Client.Api
Imports Alriria.BlackBoxAPI.Client.Model
Imports System.ComponentModel

''' <summary>
''' The wizard drives this step through IsWizardForm: UpdateNextButton sets the caption,
''' ProcessCancelButton re-enables Next, and ProcessNextButton decides whether the import runs.
''' </summary>
Public Class ShapeImportSelectOptions
    Implements IsWizardForm
    ''' <summary>
    ''' Set in Load to the control two levels up, so this step must be hosted inside a WizardView's
    ''' container. Every call that touches the Next button fails before Load has run.
    ''' </summary>
    Private wizardForm As WizardView
    ''' <summary>
    ''' Cached copy of wizardForm.NextButton taken in Load. EnableWizardNextButton sets Enabled
    ''' through this field but applies the style through wizardForm.NextButton, and both refer to
    ''' the same button.
    ''' </summary>
    Private wizardFormNextButton As Button

    Private WithEvents mapDisplay As New MapShapeImport

    ''' <summary>
    ''' Filled only by InitMap, which Load calls with the main map's centre and zoom, so the preview
    ''' opens on the same view.
    ''' </summary>
    Private startPoint As GMap.NET.PointLatLng = New GMap.NET.PointLatLng()
    Private startZoom As Double

    ''' <summary>
    ''' Assigned straight from DataTypeListBox.SelectedIndex, so the list items must stay in the
    ''' same order as the ShapeFileType values.
    ''' </summary>
    Private currentFileType As ShapeFileType
    ''' <summary>
    ''' Assigned from Column2ComboBox.SelectedIndex while importing variable rate data, where index
    ''' 0 is "Nitrogen VRT" and 1 is "Seed VRT", so that order must match ShapeFileVRTType.
    ''' </summary>
    Private currentVRTType As ShapeFileVRTType
    ''' <summary>
    ''' One-based application number, for example "3rd application" at index 2 gives 3. Only read
    ''' when the VRT type is not Seed.
    ''' </summary>
    Private currentVRTApplication As Short

    ''' <summary>
    ''' True when the store selection matches what the current type needs: a farm for MultiBoundary,
    ''' a field for every other type. ProcessNextButton refuses to continue while it is False.
    ''' </summary>
    Private farmFieldSelected As Boolean

    ''' <summary>
    ''' Zero-based column indexes from the three column combo boxes, with -1 meaning nothing chosen.
    ''' Load resets them to -1.
    ''' </summary>
    Private currentDBField1 As Short
    Private currentDBField2 As Short
    Private currentDBField3 As Short

    ''' <summary>
    ''' Stays Nothing when the selected field has no boundary map. Otherwise UpdateMap passes the
    ''' map's XML filename to AddShapeFile.
    ''' </summary>
    Private existingWorkingBoundary As MapDTO = Nothing
    ''' <summary>
    ''' True only when the .dbf has no columns, in which case the single column choice is "Auto
    ''' number fields".
    ''' </summary>
    Private multiFieldAutoNumbering As Boolean = False

#Region "Init and render"

    ''' <summary>
    ''' wizardFormNextButton must be captured before render runs at the end, because render reaches
    ''' EnableWizardNextButton through RenderLayout and UpdateForm.
    ''' </summary>
    Private Sub ShapeExportSelectFields_Load(sender As Object, e As EventArgs) Handles Me.Load
        wizardForm = Me.Parent.Parent
        wizardForm.PreviousButton.Visible = False
        wizardForm.NextButton.Visible = True
        UpdatePrimaryEnabledButtonStyle(wizardForm.NextButton)
        wizardFormNextButton = wizardForm.NextButton

        EventInit()

        'Setup initial map size and location
        InitMap(MapHelper.MainMap.ViewArea.LocationMiddle(), MapHelper.MainMap.Zoom)
        ' startPoint and startZoom are only populated by the InitMap call just above, so these two
        ' assignments must come after it.
        mapDisplay.StartPos = startPoint
        mapDisplay.StartZoom = startZoom
        mapDisplay.InitEvents()

        ' The map is initialised at the panel's current size, added to the panel, then resized to
        ' fill it.
        mapDisplay.Init(MapPanel.Width, MapPanel.Height, MapType.Satellite, True)
        MapPanel.Controls.Add(mapDisplay.Map)
        mapDisplay.Resize(MapPanel, 0, 0)

        ' With no type selected, UpdateForm shows only the type list once a file is chosen.
        DataTypeListBox.SelectedIndex = -1
        ' Index 1 makes the MapTypeComboBox handler choose Satellite, matching the type passed to
        ' Init. This happens after Init so the handler has a map to update.
        MapTypeComboBox.SelectedIndex = 1

        currentDBField1 = -1
        currentDBField2 = -1
        currentDBField3 = -1

        ' Get the existing working boundary - if there is one
        Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim field As FieldDTO = CustomerStoreAPI.GetState().selectedField
        ' Only when a boundary id comes back is the map fetched; otherwise existingWorkingBoundary
        ' keeps its Nothing default.
        Dim workingBoundaryId As Long? = MapHandler.FindMapIdBoundaryForField(customer, field)
        If (workingBoundaryId.HasValue) Then existingWorkingBoundary = MapHandler.GetMapByMapId(customer, workingBoundaryId.Value)

        HideError()
        render()
    End Sub

    ''' <summary>
    ''' Copies latitude and longitude into the existing startPoint field and stores the zoom. Load
    ''' reads these values into the preview map.
    ''' </summary>
    Public Sub InitMap(ByVal startP As GMap.NET.PointLatLng, ByVal startZ As Double)
        startPoint.Lat = startP.Lat
        startPoint.Lng = startP.Lng
        startZoom = startZ
    End Sub

    Public Sub render()
        RenderLayout(CustomerStoreAPI.GetState())
    End Sub

    ''' <summary>
    ''' The handler added here is removed in ProcessNextButton just before an import, and again
    ''' before the wizard closes.
    ''' </summary>
    Private Sub EventInit()
        ' Assign state Change event handler for customer state store
        AddHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
    End Sub

    ''' <summary>
    ''' Re-renders whenever the store changes, for example when another farm or field is picked, so
    ''' the selected-farm label and farmFieldSelected follow the tree.
    ''' </summary>
    Private Sub HandleCustomerStateChange(ByVal customerState As CustomerAPIState)
        RenderLayout(customerState)
    End Sub

    ''' <summary>
    ''' Reads the store directly rather than the passed state. It resets the form through
    ''' UpdateForm, then, only for a customer that comes from a share, rebuilds TableLayoutPanel3
    ''' and checks both the farm share and the customer share.
    ''' </summary>
    Private Sub RenderLayout(ByVal customerState As CustomerAPIState)
        CloseDialogs()
        Me.Dock = DockStyle.Fill

        ShapeFileTableLayoutPanel.Visible = True
        HideError()
        UpdateForm()

        If Not (CustomerStoreAPI.GetState().selectedCustomer Is Nothing) AndAlso CustomerStoreAPI.GetState().selectedCustomer.FromShare Then

            ' When there are at least two controls, the one at index 1 is removed and
            ' OptionsTableLayout is added to cell 0,0. This puts the options panel in place before
            ' the share checks below may swap it for the error label.
            If TableLayoutPanel3.Controls.Count > 1 Then
                TableLayoutPanel3.Controls.RemoveAt(1)
            End If

            TableLayoutPanel3.Controls.Add(OptionsTableLayout, 0, 0)

            ' hasValidShare is given a list holding FIELDWRITE and SAMPLINGWRITE. A rejected farm
            ' share or a rejected customer share each call AddDataShareError, and a share that is
            ' Nothing is not checked.
            If (Not (CustomerStoreAPI.GetState().selectedCustomer Is Nothing) AndAlso CustomerStoreAPI.GetState().selectedCustomer.FromShare AndAlso Not (CustomerStoreAPI.GetState().selectedFarmDataShareInfo Is Nothing) AndAlso Not DataShareUtils.hasValidShare(CustomerStoreAPI.GetState().selectedFarmDataShareInfo, New List(Of FarmDataShareDTO.DataSharePermissionTypeEnum)(
                    New FarmDataShareDTO.DataSharePermissionTypeEnum() {FarmDataShareDTO.DataSharePermissionTypeEnum.FIELDWRITE, FarmDataShareDTO.DataSharePermissionTypeEnum.SAMPLINGWRITE}))) Then
                AddDataShareError()
            End If

            If (Not (CustomerStoreAPI.GetState().selectedCustomer Is Nothing) AndAlso CustomerStoreAPI.GetState().selectedCustomer.FromShare AndAlso Not (CustomerStoreAPI.GetState().selectedCustomerDataShareInfo Is Nothing) AndAlso Not DataShareUtils.hasValidShare(CustomerStoreAPI.GetState().selectedCustomerDataShareInfo, New List(Of FarmDataShareDTO.DataSharePermissionTypeEnum)(
                    New FarmDataShareDTO.DataSharePermissionTypeEnum() {FarmDataShareDTO.DataSharePermissionTypeEnum.FIELDWRITE, FarmDataShareDTO.DataSharePermissionTypeEnum.SAMPLINGWRITE}))) Then
                AddDataShareError()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Does nothing unless TableLayoutPanel3 has at least two controls. Otherwise it puts a red
    ''' 14-point label in cell 0,0 in place of the control at index 1.
    ''' </summary>
    Private Sub AddDataShareError()
        If (TableLayoutPanel3.Controls.Count > 1) Then
            Dim tempLabel As New Label
            tempLabel.Width = 450
            tempLabel.Height = 120
            tempLabel.Font = New Font(tempLabel.Font.FontFamily, 14)
            tempLabel.Text = "You have restricted permissions on this shared farm." & vbNewLine &
                             "You cannot import new field data into this farm."

            tempLabel.ForeColor = Color.Red
            TableLayoutPanel3.Controls.RemoveAt(1)
            TableLayoutPanel3.Controls.Add(tempLabel, 0, 0)
            ' Runs after UpdateForm inside RenderLayout, so it overrides any Next enabling that
            ' UpdateForm just did.
            EnableWizardNextButton(False)
        End If
    End Sub

    ''' <summary>
    ''' The step and the panel both forward resizes so the map keeps filling MapPanel.
    ''' </summary>
    Private Sub ShapeImportSelectOptions_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        mapDisplay.Resize(MapPanel, 0, 0)
    End Sub

    Private Sub MapPanel_Resize(sender As Object, e As EventArgs) Handles MapPanel.Resize
        mapDisplay.Resize(MapPanel, 0, 0)
    End Sub

    ''' <summary>
    ''' The dialog opens with "*.shp" as its file name. On cancel the text box keeps its old path,
    ''' but UpdateForm still runs.
    ''' </summary>
    Private Sub BrowseButton_Click(sender As Object, e As EventArgs) Handles BrowseButton.Click
        OpenFileDialog.FileName = "*.shp"
        If OpenFileDialog.ShowDialog() = DialogResult.OK Then
            ShapeFilenameTextBox.Text = OpenFileDialog.FileName
            UpdateMap()
        End If
        UpdateForm()
    End Sub

    ''' <summary>
    ''' Does nothing until a file path is set. Otherwise it replaces every overlay with the chosen
    ''' shapefile and zooms to its extents.
    ''' </summary>
    Private Sub UpdateMap()
        If ShapeFilenameTextBox.Text <> "" Then
            Dim myPen As Pen, myBrush As SolidBrush

            ' Set the map colour based on if this is the field map or the working map
            If WorkingBoundaryRadioButton.Checked Then
                myPen = New Pen(Color.Black, 3)
                myBrush = New SolidBrush(Color.FromArgb(128, 128, 128, 128))
            Else
                myPen = New Pen(Color.White, 3)
                myBrush = New SolidBrush(Color.FromArgb(128, 255, 255, 255))
            End If

            ' Find the existing map file if it exists
            Dim xmlFilename = Nothing
            If Not (existingWorkingBoundary Is Nothing) Then
                xmlFilename = APIFileIO.GetXMLFilenameForMap(existingWorkingBoundary)
            End If

            ' Add the shape file to the map
            mapDisplay.ClearAllOverlays()
            ' The extents returned by AddShapeFile drive the zoom on the next step.
            Dim shapeFileExtents = mapDisplay.AddShapeFile(ShapeFilenameTextBox.Text, myPen, myBrush, xmlFilename)

            ' Zoom to the extents of the shape file
            mapDisplay.ZoomToExtents(shapeFileExtents)
        End If
    End Sub

    Private Sub ShowError(ByVal errorText As String)
        ErrorLabel.Text = errorText
        ErrorLabel.ForeColor = Color.Red
        ErrorLabel.Visible = True
    End Sub

    Private Sub HideError()
        ErrorLabel.Visible = False
    End Sub

    Private Sub SetAllColumnVisibility(visible As Boolean)
        SetColumn1Visible(visible)
        SetColumn2Visible(visible)
        SetColumn3Visible(visible)
    End Sub

    ''' <summary>
    ''' Rows 5 and 6 of OptionsTableLayout hold column 1's label and combo box, rows 7–8 column 2,
    ''' and rows 9–10 column 3. A height of 0 collapses a row.
    ''' </summary>
    Private Sub SetColumn1Visible(visible As Boolean)
        With OptionsTableLayout.RowStyles
            .Item(5).Height = If(visible, 30, 0)
            .Item(6).Height = If(visible, 40, 0)
        End With
        Column1Label.Visible = visible
        Column1ComboBox.Visible = visible
    End Sub

    Private Sub SetColumn2Visible(visible As Boolean)
        With OptionsTableLayout.RowStyles
            .Item(7).Height = If(visible, 30, 0)
            .Item(8).Height = If(visible, 40, 0)
        End With
        Column2Label.Visible = visible
        Column2ComboBox.Visible = visible
    End Sub

    Private Sub SetColumn3Visible(visible As Boolean)
        With OptionsTableLayout.RowStyles
            .Item(9).Height = If(visible, 30, 0)
            .Item(10).Height = If(visible, 40, 0)
        End With
        Column3Label.Visible = visible
        Column3ComboBox.Visible = visible
    End Sub

    ''' <summary>
    ''' Row 11 holds the field/working boundary choice.
    ''' </summary>
    Private Sub SetBoundaryOptionVisible(visible As Boolean)
        OptionsTableLayout.RowStyles.Item(11).Height = If(visible, 100, 0)
        BoundaryGroupBox.Visible = visible
    End Sub

    ''' <summary>
    ''' Only the row height changes here, so whatever sits in row 12 is shown or hidden purely by
    ''' collapsing the row.
    ''' </summary>
    Private Sub SetModuleErrorVisible(visible As Boolean)
        OptionsTableLayout.RowStyles.Item(12).Height = If(visible, 130, 0)
    End Sub

    Private Sub EnableWizardNextButton(enable As Boolean)
        wizardFormNextButton.Enabled = enable
        If (enable) Then
            UpdatePrimaryEnabledButtonStyle(wizardForm.NextButton)
        Else
            UpdatePrimaryDisabledButtonStyle(wizardForm.NextButton)
        End If
    End Sub

    ''' <summary>
    ''' Starts from everything optional hidden and Next disabled, then reveals controls step by
    ''' step. For example, with a file chosen, VariableRate picked and a field selected, rows 5–8
    ''' show, column 2 is refilled with the two VRT categories and set to index 0, and Next is
    ''' enabled.
    ''' </summary>
    Private Sub UpdateForm()
        UpdateFarmFieldText()

        DataTypeLabel.Visible = False
        DataTypeListBox.Visible = False
        SelectedFarmLabel.Visible = False
        SelectFarmFieldLabel.Visible = False

        SetAllColumnVisibility(False)
        SetModuleErrorVisible(False)
        SetBoundaryOptionVisible(False)

        EnableWizardNextButton(False)

        ' Without a file path only the browse controls remain, and Next stays disabled.
        If ShapeFilenameTextBox.Text <> "" Then

            If DataTypeListBox.SelectedIndex = -1 Then
                DataTypeLabel.Visible = True
                DataTypeListBox.Visible = True
            Else
                DataTypeLabel.Visible = True
                DataTypeListBox.Visible = True
                SelectedFarmLabel.Visible = True
                SelectFarmFieldLabel.Visible = True

                ' Boundary imports enable Next without checking farmFieldSelected;
                ' ProcessNextButton performs that check instead.
                If currentFileType = ShapeFileType.FieldBoundary Then
                    SelectFarmFieldLabel.Text = "Selected Field:"
                    SetBoundaryOptionVisible(True)
                    EnableWizardNextButton(True)
                ElseIf currentFileType = ShapeFileType.MultiBoundary Then
                    SelectFarmFieldLabel.Text = "Selected Farm:"
                    Column1Label.Text = "Please select the field column"
                    SetBoundaryOptionVisible(True)
                    SetColumn1Visible(True)
                    EnableWizardNextButton(True)
                ElseIf currentFileType = ShapeFileType.SamplePoints Or currentFileType = ShapeFileType.ZoneMap Then
                    ' When neither the pH nor the P/K mapping flag is set, the module error row is
                    ' shown and Next stays disabled.
                    If (Not CoreSecurity.PHMappingContext And Not CoreSecurity.PKMappingContext) Then
                        SetModuleErrorVisible(True)
                    Else
                        SelectFarmFieldLabel.Text = "Selected Field:"
                        EnableWizardNextButton(True)
                    End If
                Else
                    ' Variable rate, EC and EMI types reveal their column pickers, and enable
                    ' Next, only once a field is selected.
                    SelectFarmFieldLabel.Text = "Selected Field:"
                    If (farmFieldSelected) Then
                        If currentFileType = ShapeFileType.VariableRate Then
                            Column1Label.Text = "Please select the Rate column"
                            Column1ComboBox.SelectedIndex = -1
                            SetColumn1Visible(True)
                            Column2Label.Text = "Select VRT plan category"
                            Column2ComboBox.Items.Clear()
                            Column2ComboBox.Items.Add("Nitrogen VRT")
                            Column2ComboBox.Items.Add("Seed VRT")
                            ' Setting index 0 fires Column2ComboBox_SelectedIndexChanged, which
                            ' makes Nitrogen the VRT type and shows the application picker in
                            ' column 3.
                            Column2ComboBox.SelectedIndex = 0
                            SetColumn2Visible(True)
                            EnableWizardNextButton(True)
                        End If
                        ' The shallow, deep and altitude choices become currentDBField1, 2 and 3,
                        ' which are passed to ImportECData in that order.
                        If currentFileType = ShapeFileType.ECPointValues Then
                            Column1Label.Text = "Please select the Shallow column"
                            SetColumn1Visible(True)

                            Column2Label.Text = "Please select the Deep column"
                            SetColumn2Visible(True)

                            Column3Label.Text = "Please select the Altitude column"
                            SetColumn3Visible(True)

                            EnableWizardNextButton(True)
                        End If
                        If currentFileType = ShapeFileType.EMIPointValues Then
                            Column1Label.Text = "Please select the EMI column"
                            SetColumn1Visible(True)

                            Column2Label.Text = "Please select the Altitude column"
                            SetColumn2Visible(True)

                            EnableWizardNextButton(True)
                        End If
                    End If
                End If
            End If
        End If

        ' Runs last, so the column lists are refilled after every layout change, including those
        ' made by a store change.
        UpdateColumns()

    End Sub

    ''' <summary>
    ''' MultiBoundary needs a farm selected in the store, while every other type needs a field. With
    ''' a field selected and MultiBoundary chosen, the label reads "Not selected" and
    ''' farmFieldSelected is False.
    ''' </summary>
    Private Sub UpdateFarmFieldText()
        Dim customerState As CustomerAPIState = CustomerStoreAPI.GetState()

        If currentFileType = ShapeFileType.MultiBoundary Then
            If customerState.getSelectedType().Equals(CustomerSelectedAPIType.FARM) Then
                SelectedFarmLabel.Text = "Farm: " + customerState.selectedFarm.Name
                SelectedFarmLabel.ForeColor = Color.Green
                farmFieldSelected = True
            Else
                SelectedFarmLabel.Text = "Not selected"
                SelectedFarmLabel.ForeColor = Color.Black
                farmFieldSelected = False
            End If
        Else
            If customerState.getSelectedType().Equals(CustomerSelectedAPIType.FIELD) Then
                SelectedFarmLabel.Text = "Field: " + customerState.selectedField.Name
                SelectedFarmLabel.ForeColor = Color.Green
                farmFieldSelected = True
            Else
                SelectedFarmLabel.Text = "Not selected"
                SelectedFarmLabel.ForeColor = Color.Black
                farmFieldSelected = False
            End If
        End If

    End Sub

    Private Sub UpdateColumns()
        Dim tempPWDBase As New PWDBase
        ' Reads the attribute table stored beside the shapefile under the same name, so fields.shp
        ' gives fields.dbf.
        tempPWDBase.DBFReadFile(IO.Path.ChangeExtension(ShapeFilenameTextBox.Text, "dbf"))


        multiFieldAutoNumbering = False
        Column1ComboBox.Items.Clear()
        ' A table with no columns leaves one disabled "Auto number fields" entry. Selecting index
        ' 0 fires the Column1 handler, so currentDBField1 becomes 0 and the -1 check for multi
        ' boundaries passes.
        If tempPWDBase.DBFFields.Count = 0 Then
            multiFieldAutoNumbering = True
            Column1ComboBox.Items.Add("Auto number fields")
            Column1ComboBox.SelectedIndex = 0
            Column1ComboBox.Enabled = False
        Else
            Column1ComboBox.Enabled = True
            For Each DBFColumn In tempPWDBase.DBFFields
                Column1ComboBox.Items.Add(DBFColumn.FieldName)
            Next
        End If


        ' For variable rate, columns 2 and 3 hold the VRT category and application lists set up in
        ' UpdateForm and the Column2 handler, so they are not overwritten with .dbf columns.
        If currentFileType <> ShapeFileType.VariableRate Then
            Column2ComboBox.Items.Clear()
            For Each DBFColumn In tempPWDBase.DBFFields
                Column2ComboBox.Items.Add(DBFColumn.FieldName)
            Next
            Column3ComboBox.Items.Clear()
            For Each DBFColumn In tempPWDBase.DBFFields
                Column3ComboBox.Items.Add(DBFColumn.FieldName)
            Next
        End If
    End Sub

    Private Sub DataTypeListBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DataTypeListBox.SelectedIndexChanged
        currentFileType = DataTypeListBox.SelectedIndex

        Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        ' The farm is read from the store before any node is selected below, so it is the farm of
        ' the currently selected field.
        Dim farm As FarmDTO = CustomerStoreAPI.GetState().selectedFarm

        ' If we are now importing a multi boundary and the selected object is a field then select its parent farm
        If (CustomerStoreAPI.GetState().getSelectedType().Equals(CustomerSelectedAPIType.FIELD) And currentFileType = ShapeFileType.MultiBoundary) Then frmMain.MainLayout1.mainView.CustomerView.selectFarmNode(customer, farm)

        UpdateForm()
    End Sub

    ''' <summary>
    ''' Index 0 shows the road map, and every other index shows satellite imagery.
    ''' </summary>
    Private Sub MapTypeComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MapTypeComboBox.SelectedIndexChanged
        If MapTypeComboBox.SelectedIndex = 0 Then
            mapDisplay.UpdateMapType(MapType.RoadMap)
        Else
            mapDisplay.UpdateMapType(MapType.Satellite)
        End If
    End Sub

    ''' <summary>
    ''' Set to -1 whenever the list is cleared of its selection.
    ''' </summary>
    Private Sub Column1ComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Column1ComboBox.SelectedIndexChanged
        currentDBField1 = Column1ComboBox.SelectedIndex
        HideError()
    End Sub

    ''' <summary>
    ''' For variable rate the column 2 index is also the VRT category. Nitrogen offers applications
    ''' 1 to 5 starting at the first, whose selection fires the Column3 handler and sets the
    ''' application to 1. Seed hides column 3.
    ''' </summary>
    Private Sub Column2ComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Column2ComboBox.SelectedIndexChanged
        currentDBField2 = Column2ComboBox.SelectedIndex
        If currentFileType = ShapeFileType.VariableRate Then
            currentVRTType = currentDBField2
            If currentVRTType = ShapeFileVRTType.Nitrogen Then
                Column3Label.Text = "Select application number"
                Column3ComboBox.Items.Clear()
                Column3ComboBox.Items.Add("1st application")
                Column3ComboBox.Items.Add("2nd application")
                Column3ComboBox.Items.Add("3rd application")
                Column3ComboBox.Items.Add("4th application")
                Column3ComboBox.Items.Add("5th application")
                Column3ComboBox.SelectedIndex = 0
                SetColumn3Visible(True)
            Else
                SetColumn3Visible(False)
            End If
        End If
        HideError()
    End Sub

    Private Sub Column3ComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Column3ComboBox.SelectedIndexChanged
        currentDBField3 = Column3ComboBox.SelectedIndex
        If (currentFileType = ShapeFileType.VariableRate And currentVRTType = ShapeFileVRTType.Nitrogen) Then
            ' Converts the zero-based index into the application number used in the "N - " import
            ' label.
            currentVRTApplication = currentDBField3 + 1
        End If
        HideError()
    End Sub

    Public Sub UpdateNextButton(ByRef nextButton As Button) Implements IsWizardForm.UpdateNextButton
        nextButton.Text = "Import"
    End Sub

    ''' <summary>
    ''' Cancelling re-enables Next regardless of the current form state.
    ''' </summary>
    Public Sub ProcessCancelButton() Implements IsWizardForm.ProcessCancelButton
        EnableWizardNextButton(True)
    End Sub

    ''' <summary>
    ''' Returns False to keep the wizard on this step and True once an import has run and the wizard
    ''' has closed. Each type matches only one of the blocks below.
    ''' </summary>
    Public Function ProcessNextButton() As Boolean Implements IsWizardForm.ProcessNextButton
        ' Checked first for every type, since Next can be enabled for boundaries without a
        ' selection.
        If Not farmFieldSelected Then
            ShowError("Select a farm or field to continue")
            Return False
        End If

        HideError()

        ' The store handler is detached just before an import starts and before the wizard
        ' closes, so store changes no longer re-render this step from then on.

        If currentFileType = ShapeFileType.FieldBoundary Then
            ' Boundary imports only ask hasValidShare about FIELDWRITE, unlike the render check,
            ' which also lists SAMPLINGWRITE.
            If Not (CustomerStoreAPI.GetState().selectedCustomer Is Nothing) AndAlso CustomerStoreAPI.GetState().selectedCustomer.FromShare AndAlso Not (CustomerStoreAPI.GetState().selectedFarmDataShareInfo Is Nothing) AndAlso Not DataShareUtils.hasValidShare(CustomerStoreAPI.GetState().selectedFarmDataShareInfo, New List(Of FarmDataShareDTO.DataSharePermissionTypeEnum)(
                    New FarmDataShareDTO.DataSharePermissionTypeEnum() {FarmDataShareDTO.DataSharePermissionTypeEnum.FIELDWRITE})) Then
                ShowError("You have restricted permissions on this shared farm." & vbNewLine &
                             "Boundry shapefile import is disabled.")
                Return False
            Else
                ' The radio button decides whether the shape is stored as the field boundary or
                ' the working boundary.
                Dim boundaryMapType As MapDTO.MapTypeEnum = If(FieldBoundaryRadioButton.Checked, MapDTO.MapTypeEnum.FIELDBOUNDARY, MapDTO.MapTypeEnum.WORKINGBOUNDARY)
                RemoveHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
                ImportBoundary(ShapeFilenameTextBox.Text, boundaryMapType)
            End If
        End If

        If currentFileType = ShapeFileType.MultiBoundary Then
            If Not (CustomerStoreAPI.GetState().selectedCustomer Is Nothing) AndAlso CustomerStoreAPI.GetState().selectedCustomer.FromShare AndAlso Not (CustomerStoreAPI.GetState().selectedFarmDataShareInfo Is Nothing) AndAlso Not DataShareUtils.hasValidShare(CustomerStoreAPI.GetState().selectedFarmDataShareInfo, New List(Of FarmDataShareDTO.DataSharePermissionTypeEnum)(
                    New FarmDataShareDTO.DataSharePermissionTypeEnum() {FarmDataShareDTO.DataSharePermissionTypeEnum.FIELDWRITE})) Then
                ShowError("You have restricted permissions on this shared farm." & vbNewLine &
                             "Multi Field Boundry shapefile import is disabled.")
                Return False
            Else
                ' Still -1 until a column is picked. Auto-numbering has already set it to 0.
                If currentDBField1 = -1 Then
                    ShowError("Select a column for the field name to continue")
                    Return False
                End If
                Dim boundaryMapType As MapDTO.MapTypeEnum = If(FieldBoundaryRadioButton.Checked, MapDTO.MapTypeEnum.FIELDBOUNDARY, MapDTO.MapTypeEnum.WORKINGBOUNDARY)
                RemoveHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
                ImportMultiFieldBoundary(ShapeFilenameTextBox.Text, currentDBField1, boundaryMapType, ErrorPanel, multiFieldAutoNumbering)
            End If
        End If

        If currentFileType = ShapeFileType.SamplePoints Then
            ' Stays False when no sample lies outside the boundary or when the user answers No, so
            ' every point is imported.
            Dim checkWithinBoundary As Boolean = False
            ' Judged by the message below, a False from CheckAllSamplesOutsideOfBoundary means no
            ' sample lies inside the boundary, and the import is refused.
            If mapDisplay.CheckSamplesOutsideOfBoundary Then
                If Not mapDisplay.CheckAllSamplesOutsideOfBoundary Then
                    MsgBox("There are no samples within the selected boundary. Please check you have the correct field selected.", MsgBoxStyle.OkOnly, "Points outside boundary")
                    Return False
                End If
                ' Yes excludes the outside points, No keeps them all, and Cancel leaves the wizard
                ' on this step.
                Select Case MsgBox("Some of the samples are outside of the current working boundary. Do you want to exclude these points during import?", MsgBoxStyle.YesNoCancel, "Points outside boundary")
                    Case MsgBoxResult.Cancel
                        Return False
                    Case MsgBoxResult.Yes
                        checkWithinBoundary = True
                    Case MsgBoxResult.No

                End Select
            End If
            ' Get the boundary for the field
            Dim boundaryPoly As GMap.NET.WindowsForms.GMapPolygon = mapDisplay.GetBoundaryAsPolygon()
            RemoveHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
            ImportSampleJob(ShapeFilenameTextBox.Text, checkWithinBoundary, boundaryPoly)
        End If

        If currentFileType = ShapeFileType.ZoneMap Then
            RemoveHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
            ImportZoneMap(ShapeFilenameTextBox.Text)
        End If

        If currentFileType = ShapeFileType.VariableRate Then
            If Column1ComboBox.SelectedItem Is Nothing Then
                MsgBox("Please select a column from the shape file for the rate", MsgBoxStyle.OkOnly, "Select the rate column")
                Return False
            End If

            ' The VRT label is "Seed" for seed plans and otherwise "N - " with the application
            ' number, for example "N - 2".
            Dim VRTType = If(currentVRTType = ShapeFileVRTType.Seed, "Seed", "N - " + currentVRTApplication.ToString())
            RemoveHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
            ImportVRTFile(ShapeFilenameTextBox.Text, currentDBField1, VRTType)
        End If

        If currentFileType = ShapeFileType.ECPointValues Then
            RemoveHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
            ImportECData(ShapeFilenameTextBox.Text, currentDBField1, currentDBField2, currentDBField3)
        End If

        If currentFileType = ShapeFileType.EMIPointValues Then
            RemoveHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
            ImportEMIData(ShapeFilenameTextBox.Text, currentDBField1, currentDBField2)
        End If

        ' Also covers types whose block did not remove the handler. Removing a handler that is no
        ' longer attached has no effect.
        RemoveHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
        wizardForm.CloseAllFormsAndSelectMappingTab()

        Return True
    End Function

    Private Sub WorkingBoundaryRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles WorkingBoundaryRadioButton.CheckedChanged
        UpdateMap()
    End Sub

    Private Sub FieldBoundaryRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles FieldBoundaryRadioButton.CheckedChanged
        UpdateMap()
    End Sub

    ''' <summary>
    ''' Passes the configured admin panel path to Process.Start, which opens it with the system's
    ''' default handler.
    ''' </summary>
    Private Sub OpenAdminPanelButton_Click(sender As Object, e As EventArgs) Handles OpenAdminPanelButton.Click
        Process.Start(BuildConfig.AdminPanelBasePath)
    End Sub

#End Region

End Class
