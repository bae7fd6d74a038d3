Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' Second step of the CSV import wizard: maps the file's columns for its data type, previews the
''' data on the map, optionally saves the mapping as a template, and imports through
''' CSVImportHelper into the selected field.
''' </summary>
Public Class CSVFileSelectOptions
    Implements IsWizardForm

    ''' <summary>
    ''' Set in the Load handler to the page's direct parent. ShowTemplate does nothing while it is
    ''' still Nothing.
    ''' </summary>
    Private wizardForm As WizardView
    Private WithEvents mapDisplay As New MapShapeImport
    ''' <summary>
    ''' The preview map opens at the main map's centre and zoom, captured once in the Load handler.
    ''' </summary>
    Private startPoint As GMap.NET.PointLatLng = New GMap.NET.PointLatLng()
    Private startZoom As Double

    ''' <summary>
    ''' The file name and template come from wizardData items 0 and 1, filled by the previous page.
    ''' ReadTemplate writes the user's choices into this same template before preview, save and
    ''' import.
    ''' </summary>
    Private filename As String
    Private template As CSVImportTemplate
    ''' <summary>
    ''' Keyed by column name. The keys must be the same strings used in ColumnsForType, GetColumn
    ''' and SetColumn.
    ''' </summary>
    Private columnCombos As New Dictionary(Of String, ComboBox)

    Private Sub CSVFileSelectOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Later pages are placed straight in the wizard.
        wizardForm = CType(Me.Parent, WizardView)
        Me.Dock = DockStyle.Fill
        ' A key that ColumnsForType never returns keeps its combo and label hidden. A key missing
        ' from GetColumn and SetColumn would always show "(none)" and never reach the template.
        columnCombos = New Dictionary(Of String, ComboBox) From {
            {"Longitude", LongitudeComboBox}, {"Latitude", LatitudeComboBox}, {"SampleNumber", SampleNumberComboBox},
            {"P", PComboBox}, {"K", KComboBox}, {"Mg", MgComboBox}, {"pH", pHComboBox},
            {"Shallow", ShallowComboBox}, {"Deep", DeepComboBox}, {"Altitude", AltitudeComboBox},
            {"WetYield", WetYieldComboBox}, {"DryYield", DryYieldComboBox}, {"Moisture", MoistureComboBox}}

        startPoint.Lat = MapHelper.MainMap.ViewArea.LocationMiddle().Lat
        startPoint.Lng = MapHelper.MainMap.ViewArea.LocationMiddle().Lng
        startZoom = MapHelper.MainMap.Zoom
        mapDisplay.StartPos = startPoint
        mapDisplay.StartZoom = startZoom
        mapDisplay.InitEvents()
        ' Init runs before the map control is added to MapPanel, and Resize then fits it to the
        ' panel.
        mapDisplay.Init(MapPanel.Width, MapPanel.Height, MapType.Satellite, True)
        MapPanel.Controls.Add(mapDisplay.Map)
        mapDisplay.Resize(MapPanel, 0, 0)
        ButtonHelper.UpdateGeneralButtonStyle(PreviewButton)
        ' ShowTemplate runs here and again from UpdateNextButton, so the lists are rebuilt from
        ' wizardData whenever the page is shown.
        ShowTemplate()
    End Sub

    Private Sub MapPanel_Resize(sender As Object, e As EventArgs) Handles MapPanel.Resize
        mapDisplay.Resize(MapPanel, 0, 0)
    End Sub

    ''' <summary>
    ''' The columns each data type needs, the first ones required.
    ''' </summary>
    Public Shared Function ColumnsForType(fileType As CSVFileType) As String()
        ' The order of the names only decides which combos are visible. ValidateTemplate decides
        ' which are required. For YieldValues, only longitude and latitude are checked.
        Select Case fileType
            Case CSVFileType.Boundary
                Return {"Longitude", "Latitude"}
            Case CSVFileType.SamplePoints
                Return {"Longitude", "Latitude", "SampleNumber"}
            Case CSVFileType.ECPointValues
                Return {"Longitude", "Latitude", "Shallow", "Deep", "Altitude"}
            Case CSVFileType.PKPoints
                Return {"Longitude", "Latitude", "SampleNumber", "P", "K", "Mg", "pH"}
            Case CSVFileType.pHPoints
                Return {"Longitude", "Latitude", "SampleNumber", "pH"}
            Case CSVFileType.YieldValues
                Return {"Longitude", "Latitude", "WetYield", "DryYield", "Moisture", "Altitude"}
        End Select
        ' A type not listed, such as None, gets no columns, so every combo is hidden and
        ' ReadTemplate writes no column.
        Return {}
    End Function

    Private Shared Function GetColumn(template As CSVImportTemplate, name As String) As Int16
        Select Case name
            Case "Longitude" : Return template.LongitudeColumn
            Case "Latitude" : Return template.LatitudeColumn
            Case "SampleNumber" : Return template.SampleNumber
            Case "P" : Return template.PColumn
            Case "K" : Return template.KColumn
            Case "Mg" : Return template.MgColumn
            Case "pH" : Return template.pHColumn
            Case "Shallow" : Return template.ShallowColumn
            Case "Deep" : Return template.DeepColumn
            Case "Altitude" : Return template.AltitudeColumn
            Case "WetYield" : Return template.WetYieldColumn
            Case "DryYield" : Return template.DryYieldColumn
            Case "Moisture" : Return template.MoistureColumn
        End Select
        ' An unknown name gives -1, the same value as an unmapped column, so its combo shows
        ' "(none)".
        Return -1
    End Function

    ''' <summary>
    ''' An unknown name changes nothing.
    ''' </summary>
    Public Shared Sub SetColumn(template As CSVImportTemplate, name As String, column As Int16)
        Select Case name
            Case "Longitude" : template.LongitudeColumn = column
            Case "Latitude" : template.LatitudeColumn = column
            Case "SampleNumber" : template.SampleNumber = column
            Case "P" : template.PColumn = column
            Case "K" : template.KColumn = column
            Case "Mg" : template.MgColumn = column
            Case "pH" : template.pHColumn = column
            Case "Shallow" : template.ShallowColumn = column
            Case "Deep" : template.DeepColumn = column
            Case "Altitude" : template.AltitudeColumn = column
            Case "WetYield" : template.WetYieldColumn = column
            Case "DryYield" : template.DryYieldColumn = column
            Case "Moisture" : template.MoistureColumn = column
        End Select
    End Sub

    ''' <summary>
    ''' The reason the template cannot import its data type, or "" when it can.
    ''' </summary>
    Public Shared Function ValidateTemplate(template As CSVImportTemplate) As String
        ' Every data type needs both positions. Boundary and YieldValues need nothing more.
        ' PKPoints with a sample number and only a K column passes, but with no result column at
        ' all it fails.
        If template.LongitudeColumn < 0 Or template.LatitudeColumn < 0 Then Return "Select the longitude and latitude columns"
        Select Case template.CSVFileType
            Case CSVFileType.SamplePoints
                If template.SampleNumber < 0 Then Return "Select the sample number column"
            Case CSVFileType.pHPoints
                If template.SampleNumber < 0 Or template.pHColumn < 0 Then Return "Select the sample number and pH columns"
            Case CSVFileType.PKPoints
                If template.SampleNumber < 0 Then Return "Select the sample number column"
                If template.PColumn < 0 And template.KColumn < 0 And template.MgColumn < 0 And template.pHColumn < 0 Then Return "Select at least one result column"
            Case CSVFileType.ECPointValues
                If template.ShallowColumn < 0 Or template.DeepColumn < 0 Or template.AltitudeColumn < 0 Then Return "Select the shallow, deep and altitude columns"
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Fills the column lists from the file read on the previous step and shows the rows the data
    ''' type uses.
    ''' </summary>
    Private Sub ShowTemplate()
        ' ShowTemplate returns with the lists unchanged until the wizard holds both the file name
        ' and the template.
        If wizardForm Is Nothing OrElse wizardForm.wizardData.Count < 2 Then Return
        filename = CStr(wizardForm.wizardData(0))
        template = CType(wizardForm.wizardData(1), CSVImportTemplate)
        ' "(none)" sits at index 0, so a combo's index is the file column plus 1. Column 2 shows
        ' at index 3, and ReadTemplate takes 1 off again.
        Dim columnNames As New List(Of String) From {"(none)"}
        ' The list covers whichever is wider, the header or the longest row. With 3 header names
        ' and rows of up to 5 cells, it gives the three names, then "Column 4" and "Column 5". An
        ' empty heading is also shown as "Column n".
        Dim columnCount As Integer = If(CSVData.CSVDataString.Count > 0, CSVData.CSVDataString.Max(Function(r) r.Values.Count), 0)
        For i = 0 To Math.Max(columnCount, CSVData.CSVHeaderRow.Header.Count) - 1
            If i < CSVData.CSVHeaderRow.Header.Count AndAlso CSVData.CSVHeaderRow.Header(i) <> "" Then
                columnNames.Add(CSVData.CSVHeaderRow.Header(i))
            Else
                columnNames.Add("Column " & (i + 1).ToString)
            End If
        Next
        Dim used = ColumnsForType(template.CSVFileType)
        For Each entry In columnCombos
            entry.Value.Items.Clear()
            entry.Value.Items.AddRange(columnNames.ToArray)
            Dim column = GetColumn(template, entry.Key)
            ' A stored column past the end of this file's columns falls back to "(none)" instead
            ' of throwing.
            entry.Value.SelectedIndex = If(column >= 0 AndAlso column + 1 < columnNames.Count, column + 1, 0)
            Dim visible = used.Contains(entry.Key)
            entry.Value.Visible = visible
            ColumnLabel(entry.Value).Visible = visible
        Next
        WorkingBoundaryRadioButton.Visible = template.CSVFileType = CSVFileType.Boundary
        FieldBoundaryRadioButton.Visible = template.CSVFileType = CSVFileType.Boundary
        ' Working boundary is the default. It is unchecked only when the template sets
        ' ImportAsFieldBoundary and not ImportAsWorkingBoundary, so with both False the working
        ' boundary is checked.
        WorkingBoundaryRadioButton.Checked = template.ImportAsWorkingBoundary Or Not template.ImportAsFieldBoundary
        FieldBoundaryRadioButton.Checked = Not WorkingBoundaryRadioButton.Checked
        TemplateNameText.Text = If(template.TemplateName, "")
        ClearError()
    End Sub

    Private Function ColumnLabel(combo As ComboBox) As Label
        ' Finds the label by name, searching child controls too. "PComboBox" maps to "PLabel".
        ' First throws if no control has that name.
        Return CType(Me.Controls.Find(combo.Name.Replace("ComboBox", "Label"), True).First, Label)
    End Function

    Private Sub ReadTemplate()
        ' Only the columns the data type uses are written back. The rest keep whatever
        ' ClearAllColumns leaves, so mappings for other types are not carried into the saved
        ' template.
        template.ClearAllColumns()
        Dim used = ColumnsForType(template.CSVFileType)
        For Each entry In columnCombos
            ' "(none)" at index 0 becomes -1. A combo with nothing selected gives -2, which
            ' ValidateTemplate also treats as unmapped.
            If used.Contains(entry.Key) Then SetColumn(template, entry.Key, CShort(entry.Value.SelectedIndex - 1))
        Next
        template.ImportAsWorkingBoundary = WorkingBoundaryRadioButton.Checked
        template.ImportAsFieldBoundary = FieldBoundaryRadioButton.Checked
        ' The name is trimmed, so a name of only spaces counts as empty and SaveTemplate skips it.
        template.TemplateName = TemplateNameText.Text.Trim()
    End Sub

    Private Sub PreviewButton_Click(sender As Object, e As EventArgs) Handles PreviewButton.Click
        ReadTemplate()
        Dim message = ValidateTemplate(template)
        If message <> "" Then
            ShowError(message)
            Return
        End If
        ClearError()
        ShowPreview()
    End Sub

    Private Sub ShowPreview()
        Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim field As FieldDTO = CustomerStoreAPI.GetState().selectedField
        Dim boundaryXML As String = Nothing
        ' When the field has a boundary map, its XML file is passed so the preview can draw it.
        ' Otherwise Nothing is passed.
        Dim boundaryId As Long? = MapHandler.FindMapIdBoundaryForField(customer, field)
        If boundaryId.HasValue Then boundaryXML = APIFileIO.GetXMLFilenameForMap(MapHandler.GetMapByMapId(customer, boundaryId.Value))
        mapDisplay.ClearAllOverlays()
        Try
            ' Overlays are cleared first, so a failed preview leaves the map empty. Only a
            ' FormatException is turned into a message; any other exception propagates.
            mapDisplay.ZoomToExtents(mapDisplay.AddCSVFile(filename, template.CSVFileType, template, boundaryXML))
        Catch ex As FormatException
            ShowError("The selected columns do not hold positions")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the file again with the template's header and skip settings, so CSVData holds just
    ''' the records to import.
    ''' </summary>
    Public Shared Function ReadRecords(filename As String, template As CSVImportTemplate) As Boolean
        ' The previous page read the whole file without skipping rows, so it is read again here
        ' and the skip is applied to the result.
        If Not CSVData.ImportCSVDataWithOptions(filename, template.FirstRowAsHeader) Then Return False
        ' The skip is clamped to the row count so RemoveRange cannot throw. With 5 rows to skip
        ' and 3 read, all 3 are removed and the function returns False.
        Dim skip = Math.Min(CInt(template.NoOfRowsToSkip), CSVData.CSVDataString.Count)
        If skip > 0 Then CSVData.CSVDataString.RemoveRange(0, skip)
        Return CSVData.CSVDataString.Count > 0
    End Function

    ''' <summary>
    ''' Runs the CSVImportHelper import for the template's data type on the records in CSVData.
    ''' </summary>
    Public Shared Sub Import(template As CSVImportTemplate, excludePointsOutsideBoundary As Boolean, boundaryPolygon As GMap.NET.WindowsForms.GMapPolygon)
        ' A type not listed imports nothing and raises no error.
        Select Case template.CSVFileType
            Case CSVFileType.Boundary
                CSVImportHelper.ImportBoundary(template)
            Case CSVFileType.SamplePoints
                CSVImportHelper.ImportSampleJobs(template, excludePointsOutsideBoundary, boundaryPolygon)
            Case CSVFileType.ECPointValues
                CSVImportHelper.ImportECData(template)
            Case CSVFileType.PKPoints
                CSVImportHelper.ImportPKData(template, excludePointsOutsideBoundary, boundaryPolygon)
            Case CSVFileType.pHPoints
                CSVImportHelper.ImportpHData(template, excludePointsOutsideBoundary, boundaryPolygon)
            Case CSVFileType.YieldValues
                CSVImportHelper.ImportYieldData(template)
        End Select
    End Sub

    Private Sub SaveTemplate()
        If template.TemplateName = "" Then Return
        ' A template is matched by both type and name, so the same name under another data type is
        ' a separate entry. A match is replaced in the list and the list is saved.
        Dim index = CSVImportTemplateHelper.CSVImportTemplates.FindIndex(Function(t) t.CSVFileType = template.CSVFileType AndAlso t.TemplateName = template.TemplateName)
        If index >= 0 Then
            CSVImportTemplateHelper.CSVImportTemplates(index) = template
            CSVImportTemplateHelper.Save()
        Else
            CSVImportTemplateHelper.Add(template)
        End If
    End Sub

    Private Sub ClearError()
        ErrorLabel.Visible = False
    End Sub

    Private Sub ShowError(errorText As String)
        ErrorLabel.Text = errorText
        ErrorLabel.ForeColor = Color.Red
        ErrorLabel.Visible = True
    End Sub

    Public Sub UpdateNextButton(ByRef nextButton As Button) Implements IsWizardForm.UpdateNextButton
        ShowTemplate()
        nextButton.Text = "Import"
    End Sub

    Public Sub ProcessCancelButton() Implements IsWizardForm.ProcessCancelButton
    End Sub

    Public Function ProcessNextButton() As Boolean Implements IsWizardForm.ProcessNextButton
        ' Validation comes before saving, so a template that cannot import is never stored.
        ReadTemplate()
        Dim message = ValidateTemplate(template)
        If message <> "" Then
            ShowError(message)
            Return False
        End If
        If SaveTemplateCheckBox.Checked Then
            If template.TemplateName = "" Then
                ShowError("Enter a name for the template")
                Return False
            End If
            SaveTemplate()
        End If
        ClearError()

        Dim excludeOutside As Boolean = False
        Dim boundaryPoly As GMap.NET.WindowsForms.GMapPolygon = Nothing
        ' Only the three sample point types are checked against the boundary. ShowPreview draws
        ' the points that mapDisplay then tests.
        If template.CSVFileType = CSVFileType.SamplePoints Or template.CSVFileType = CSVFileType.PKPoints Or template.CSVFileType = CSVFileType.pHPoints Then
            ShowPreview()
            If mapDisplay.CheckSamplesOutsideOfBoundary Then
                ' When CheckAllSamplesOutsideOfBoundary returns False, the message reports no
                ' samples inside the boundary and the import stops.
                If Not mapDisplay.CheckAllSamplesOutsideOfBoundary Then
                    MsgBox("There are no samples within the selected boundary. Please check you have the correct field selected.", MsgBoxStyle.OkOnly, "Points outside boundary")
                    Return False
                End If
                ' Yes excludes the outside points, No imports them all, and Cancel leaves the
                ' wizard on this page.
                Select Case MsgBox("Some of the samples are outside of the current working boundary. Do you want to exclude these points during import?", MsgBoxStyle.YesNoCancel, "Points outside boundary")
                    Case MsgBoxResult.Cancel
                        Return False
                    Case MsgBoxResult.Yes
                        excludeOutside = True
                End Select
            End If
            ' The boundary polygon is passed even when no points are excluded. For other data
            ' types it stays Nothing.
            boundaryPoly = mapDisplay.GetBoundaryAsPolygon()
        End If

        ' This runs after the preview, so the records are reloaded with the template's header and
        ' skip settings before importing.
        If Not ReadRecords(filename, template) Then
            ShowError("The file could not be read or holds no rows")
            Return False
        End If
        ' The cursor is restored both after a successful import and when a column holds a value
        ' that is not a number.
        Me.Cursor = Cursors.WaitCursor
        Try
            Import(template, excludeOutside, boundaryPoly)
        Catch ex As FormatException
            Me.Cursor = Cursors.Default
            ShowError("A selected column holds a value that is not a number")
            Return False
        End Try
        Me.Cursor = Cursors.Default
        ' Success closes the wizard and switches to the mapping tab, so Next returns True only
        ' after that.
        wizardForm.CloseAllFormsAndSelectMappingTab()
        Return True
    End Function
End Class
