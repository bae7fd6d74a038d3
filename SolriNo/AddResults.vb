' Lets a user enter soil analysis results for one field, either against the points of a chosen
' sample plan or as a single whole-field result, then posts them to the API and starts map builds.
' Choosing a sample plan fills the template list. Choosing a template builds one grid column per
' test item, one row per plan point read from its PWXML file, and a final "Avg Result" row placed
' at the boundary centre. Values come from typing, where each keystroke runs updateAverage, or
' from a lab CSV import that writes cells and calls updateAverage itself. Save validates through
' FormValidation, serialises the grid, posts it, builds pH and nutrient maps and raises
' ExitAddScreen. Throughout, the last grid row is read as the average row, and column 0 holds each
' sample's name with its point in the cell Tag.
Imports Alriria.BlackBoxAPI.Client.Client
Imports Alriria.BlackBoxAPI.Client.Model
Imports Alriria.Libraries.PWXML.Win32

''' <summary>
''' The two combo boxes decide the grid's shape, pcn records whether the current template holds cyst
''' tests, and currentImportedFile feeds the import panel's text. Order matters: setting a combo
''' box's DataSource or SelectedIndex can raise its SelectedIndexChanged handler, and those handlers
''' clear grid rows or columns.
''' </summary>
Public Class AddResults

    ''' <summary>
    ''' Customer and field given at construction. They are used to list sample plans, to fetch
    ''' missing job files and to supply the team id on save, while several other steps read the
    ''' customer store's current selection instead.
    ''' </summary>
    Dim selectedCustomer As CustomerDTO
    Dim selectedField As FieldDTO
    ''' <summary>
    ''' Pixel width per grid column. ResizeGrid multiplies it by the column count, and each column
    ''' uses it as its minimum width.
    ''' </summary>
    Dim columnWidth As Integer = 106
    ''' <summary>
    ''' Collects validation messages. Its isDirty flag is set when Save is pressed; from then on
    ''' every plan, template or cell change reruns formValid, so the messages follow the grid as it
    ''' changes.
    ''' </summary>
    Dim formValidatorMain As FormValidation
    Dim currentDialog As EnterResultsDialog
    ''' <summary>
    ''' Full path of the last chosen CSV, or empty when there is none. PaintImportPanel shows its
    ''' file-name part, and every failed or rejected import resets it to empty.
    ''' </summary>
    Dim currentImportedFile As String = ""
    ''' <summary>
    ''' True when the selected template contains a test item in the Cyst category. It sends imports
    ''' to performPCNImport, picks the hint text on the import panel and turns off the map check
    ''' boxes.
    ''' </summary>
    Dim pcn As Boolean = False
    ''' <summary>
    ''' Raised after a successful save and its map builds, or on Cancel, so the host can leave this
    ''' screen.
    ''' </summary>
    Public Event ExitAddScreen(sender As Object, e As EventArgs)

    ''' <summary>
    ''' The TextBox the grid currently shows for editing. The EditingControlShowing handler moves
    ''' the TextChanged subscription onto it, so every keystroke reaches EditingControl_TextChanged.
    ''' </summary>
    Private WithEvents editingControl As TextBox


    ''' <summary>
    ''' Stores the chosen customer and field and creates the form validator; nothing is read from
    ''' the API until the Load event.
    ''' </summary>
    Public Sub New(selectedCustomer As CustomerDTO, selectedField As FieldDTO)

        ' This call is required by the designer.
        InitializeComponent()

        Me.selectedCustomer = selectedCustomer
        Me.selectedField = selectedField

        Me.currentDialog = currentDialog

        ' The validator covers AddResultsLayoutPanel, while showValidationError places each
        ' message in Panel1.
        formValidatorMain = New FormValidation(AddResultsLayoutPanel)

    End Sub

    ''' <summary>
    ''' Builds the first screen state. Sample plans are bound before templates, so the plan combo's
    ''' change handler can run while the template combo has no DataSource yet; that handler checks
    ''' for this before touching the template index.
    ''' </summary>
    Private Sub AddResults_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Left unchecked so the first plan list holds only plans whose status is Planned.
        IncludePlannedCheckBox.Checked = False
        PopulateSamplePlan()
        PopulateSoilAnalysisTemplates()

        ' VR templates are only loaded with a pH or P/K mapping context. Without either, VR
        ' recommendations are disabled and contour maps start unchecked.
        If CoreSecurity.PHMappingContext OrElse CoreSecurity.PKMappingContext Then
            AddVRTemplates()
        Else
            CreateVRRecommendationsCheckBox.Enabled = False
            CreateContourMapsCheckBox.Checked = False
        End If

        ' The result date defaults to today; UpdateControls keeps the picker disabled until a
        ' template is chosen.
        ResultDate.Value = Date.Today

    End Sub

    ''' <summary>
    ''' Draws the import panel by hand. It draws a dashed border and three lines of text, each
    ''' centred by measuring its width and starting at half the panel width minus half the text
    ''' width. Example: a 400-pixel panel and a 120-pixel heading put the heading at x = 200 - 60 =
    ''' 140. The mouse and drag handlers darken BackColor, and a darkened colour switches the border
    ''' and text to lighter shades.
    ''' </summary>
    Private Sub PaintImportPanel(gr As Graphics)

        ' Only the two dark shades set by the hover, press and drag handlers count as dark.
        Dim darkMode As Boolean = ImportResultsPanel.BackColor = SystemColors.ControlDark OrElse ImportResultsPanel.BackColor = SystemColors.ControlDarkDark

        ' The rectangle starts one pixel in from the top-left corner, so the dashes stay visible
        ' inside the panel edge.
        ControlPaint.DrawBorder(gr, New Rectangle(1, 1, ImportResultsPanel.Width - 2, ImportResultsPanel.Height - 2),
                                                  If(darkMode, Color.LightGray, Color.Gray), ButtonBorderStyle.Dashed)

        Dim mainString As String = "Import your results"
        Dim subHeading As String = "Drag and drop, or click to browse for your .csv file"
        ' Only the part after the last backslash is shown, so a path such as folder\lab.csv is
        ' shown as lab.csv.
        Dim fileString As String = "Current File: " & currentImportedFile.Split("\"c).Last

        ' With no file yet, the third line becomes a hint about supported sources, chosen by
        ' whether the current template is a PCN one.
        If currentImportedFile = "" Then
            If pcn Then
                fileString = "PCN results can be imported from Anglian Soil, Richard Austin Laboratories and FERA."
            Else
                fileString = "Soil Analysis Results can be imported from Lancrop."
            End If
        End If

        ' Fonts and brushes hold GDI+ resources, so the Using blocks release them after each
        ' paint.
        Using mainFont As New Font(FontFamily.GenericSansSerif, 10, FontStyle.Bold), subFont As New Font(FontFamily.GenericSansSerif, 8)
        Using mainBrush As New SolidBrush(If(darkMode, Color.White, Color.Black)), subBrush As New SolidBrush(If(darkMode, Color.White, Color.FromArgb(255, 60, 60, 60)))

        Dim mainLength As Single = gr.MeasureString(mainString, mainFont).Width
        Dim subLength As Single = gr.MeasureString(subHeading, subFont).Width
        Dim fileLength As Single = gr.MeasureString(fileString, subFont).Width

        ' The fixed y offsets of 10, 25 and 45 stack the heading, the sub-heading and the file
        ' line.
        gr.DrawString(mainString, mainFont, mainBrush, New PointF(CSng((ImportResultsPanel.Width / 2) - (mainLength / 2)), 10))
        gr.DrawString(subHeading, subFont, subBrush, New PointF(CSng((ImportResultsPanel.Width / 2) - (subLength / 2)), 25))
        gr.DrawString(fileString, subFont, subBrush, New PointF(CSng((ImportResultsPanel.Width / 2) - (fileLength / 2)), 45))
        End Using
        End Using

    End Sub

    ''' <summary>
    ''' Fetches the soil analysis templates of the logged-in user's group, sorted by id ascending,
    ''' and passes shouldFilterByModules straight to the API query. A failed request yields an empty
    ''' list, which leaves only the placeholder in the combo.
    ''' </summary>
    Private Function GetSoilAnalysisTemplates(shouldFilterByModules As Boolean) As List(Of SoilAnalysisTemplateDTO)

        Dim loggedInUser = CoreSecurity.LoggedInUserContext
        Dim pageable As New Pageable(0, -1, New List(Of String) From {"id,asc"})

        Dim response As APIResponsePayload(Of PageSoilAnalysisTemplateDTO) = ExceptionHandling.HandleRequest(Of PageSoilAnalysisTemplateDTO)(
            Function() BlackBoxAPI.soilAnalysisTemplateControllerApi.QuerySoilAnalysisTemplates(loggedInUser.Group.Id, pageable, Nothing, shouldFilterByModules), Nothing, True, True)

        ' HandleRequest reports failure through isSuccessful, so an empty list is returned rather
        ' than reading data that is not there.
        If Not response.isSuccessful Then Return New List(Of SoilAnalysisTemplateDTO)

        ' Without the PCN module, any template holding a Cyst-category test item is dropped; with
        ' the module, every returned template is kept.
        If Not CoreSecurity.PCNModuleContext Then
            Return response.getData.Content.
                Where(Function(template) template.TestItems.Find(Function(testItem)
                                                                      Return testItem.Category.Value = TestItemDTO.CategoryEnum.Cyst
                                                                  End Function) Is Nothing).ToList
        Else
            Return response.getData.Content
        End If

    End Function

    ''' <summary>
    ''' Rebuilds the sample plan list. Index 0 is a placeholder and index 1 is "Whole field". Both
    ''' have a Nothing key, so SelectedValue is Nothing for either, and the handlers tell them apart
    ''' by SelectedIndex. Plans are only listed when the user has the mapping module.
    ''' </summary>
    Private Sub PopulateSamplePlan()

        SamplePlanComboBox.DisplayMember = "Value"
        SamplePlanComboBox.ValueMember = "Key"
        Dim cbSamplePlanList As New List(Of KeyValuePair(Of JobDTO, String))
        cbSamplePlanList.Add(New KeyValuePair(Of JobDTO, String)(Nothing, "Please choose a Sample Plan..."))
        cbSamplePlanList.Add(New KeyValuePair(Of JobDTO, String)(Nothing, "Whole field"))

        GetSamplePlans().ToList.ForEach(
            Sub(samplePlan)
                If CoreSecurity.HasMappingModule Then
                    ' Status is nullable, so this comparison gives Nothing for a plan without a
                    ' status, and such a plan is skipped unless the check box is ticked. By
                    ' default only plans whose status is Planned are listed; ticking
                    ' IncludePlannedCheckBox lists every plan.
                    Dim isPlannedSamplePlan As Boolean? =
                        samplePlan.Status = JobDTO.StatusEnum.Planned
                    If IncludePlannedCheckBox.Checked Then
                        isPlannedSamplePlan = True
                    End If
                    If isPlannedSamplePlan Then
                        ' The label joins the description and the start date in the current
                        ' culture's short date format.
                        Dim samplePlanLabel As String = samplePlan.Description &
                                                                            " - " & samplePlan.StartDate.Value.ToShortDateString
                        cbSamplePlanList.Add(New KeyValuePair(Of JobDTO, String)(samplePlan, samplePlanLabel))
                    End If
                End If
            End Sub
        )

        ' Binding the list and setting SelectedIndex below can run
        ' SamplePlanComboBox_SelectedIndexChanged, which clears the grid and rebinds templates.
        SamplePlanComboBox.DataSource = cbSamplePlanList

        ' A count of 2 means no plan was added, so "Whole field" is the only choice: it is
        ' selected and the combo is locked. IncludePlannedCheckBox stays usable with the mapping
        ' module, so plans hidden by the status filter can still be listed.
        If cbSamplePlanList.Count = 2 Then
            SamplePlanComboBox.SelectedIndex = 1
            SamplePlanComboBox.Enabled = False
            IncludePlannedCheckBox.Enabled = CoreSecurity.HasMappingModule
        Else
            SamplePlanComboBox.SelectedIndex = 0
            SamplePlanComboBox.Enabled = True
            IncludePlannedCheckBox.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Rebinds the template combo behind a placeholder entry. Ending on index 0 makes the template
    ''' change handler clear the grid columns, so after any plan change a template must be chosen
    ''' again.
    ''' </summary>
    Private Sub PopulateSoilAnalysisTemplates()

        SoilAnalysisTemplateComboBox.DisplayMember = "Value"
        SoilAnalysisTemplateComboBox.ValueMember = "Key"

        Dim cbSoilAnalysisTemplateList As New List(Of KeyValuePair(Of SoilAnalysisTemplateDTO, String))
        cbSoilAnalysisTemplateList.Add(New KeyValuePair(Of SoilAnalysisTemplateDTO, String)(Nothing, "Please choose a Template..."))

        ' Index 1 is "Whole field"; only for that choice is module filtering turned off in the API
        ' query.
        Dim filterByModules As Boolean = Not SamplePlanComboBox.SelectedIndex.Equals(1)
        GetSoilAnalysisTemplates(filterByModules).ToList.ForEach(Sub(soilAnalysisTemplate) cbSoilAnalysisTemplateList.Add(New KeyValuePair(Of SoilAnalysisTemplateDTO, String)(soilAnalysisTemplate, soilAnalysisTemplate.Name)))

        SoilAnalysisTemplateComboBox.DataSource = cbSoilAnalysisTemplateList
        SoilAnalysisTemplateComboBox.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Returns the field's jobs of sample plan type, passing the enum's name as the only job-type
    ''' filter to JobHandler.
    ''' </summary>
    Private Function GetSamplePlans() As List(Of JobDTO)

        Dim jobTypeFilter As List(Of String) = New List(Of String) From {
            EnumUtils.getEnumName(JobDTO.JobTypeEnum.SAMPLEPLAN)
        }

        Return JobHandler.GetAllJobFilesForField(selectedCustomer, selectedField, jobTypeFilter)

    End Function

    ''' <summary>
    ''' Enables ResultDate only when a template other than the placeholder is selected; the date is
    ''' sent as the result's creation date on save.
    ''' </summary>
    Private Sub UpdateControls()
        ' Update things like node text and brush colour based on changes to other parts of the GUI.

        Dim shouldEnableResultDate As Boolean = Not SoilAnalysisTemplateComboBox.SelectedIndex = 0

        ResultDate.Enabled = shouldEnableResultDate

    End Sub
    Private Sub ResizeGrid()
        ' Adjust the size of the grid and scroll bars to stretch to the size needed but no wider, only appear when needed, and stay within the window
        Dim myColumnCount = SampleGrid.Columns.Count
        ' The width covers every column plus 3 pixels, e.g. 4 columns give 106 * 4 + 3 = 427.
        ' Above 10 rows, 17 more pixels make room for a vertical scroll bar.
        SampleGrid.Width = columnWidth * myColumnCount + 3
        If SampleGrid.Rows.Count > 10 Then SampleGrid.Width += 17

        ' Below 6 columns only vertical scrolling is allowed; from 6 columns on, horizontal
        ' scrolling is allowed as well.
        If myColumnCount < 6 Then
            SampleGrid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Else
            SampleGrid.ScrollBars = System.Windows.Forms.ScrollBars.Both
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the validator's message list from scratch: missing template, missing plan, an empty
    ''' grid, then the per-cell checks. It returns nothing; SaveButton_Click reads
    ''' formValidatorMain.isValid afterwards.
    ''' </summary>
    Private Sub formValid()

        formValidatorMain.clearValidationErrors()

        If SoilAnalysisTemplateComboBox.SelectedIndex = 0 Then showValidationError("Please select a Template.")
        If SamplePlanComboBox.SelectedIndex = 0 Then
            showValidationError("Please select a Sample Plan.")
        End If

        ' The grid has no rows when no template is chosen or when the plan's point file could not
        ' be loaded.
        If SampleGrid.Rows.Count() = 0 Then
            showValidationError("Please select a Sample Plan with at least 1 point.")
        End If

        checkGridValues()
    End Sub


    ''' <summary>
    ''' Validates data cells column by column against the unit of the template test item whose
    ''' Element equals the column header. Each column, including its average row, is checked from
    ''' the top and stops at the first bad cell. The whole scan ends after the first column holding
    ''' one, so each run adds at most one cell message.
    ''' </summary>
    Private Sub checkGridValues()
        ' Both selections are needed, since without a template there are no test items to look up.
        If SoilAnalysisTemplateComboBox.SelectedIndex = 0 Or SamplePlanComboBox.SelectedIndex = 0 Then Return

        Dim selectedSoilAnalysisTemplate As KeyValuePair(Of SoilAnalysisTemplateDTO, String) = SoilAnalysisTemplateComboBox.SelectedItem

        For columnIndex As Integer = 1 To SampleGrid.Columns.Count - 1

            Dim testItem As TestItemDTO = selectedSoilAnalysisTemplate.Key.TestItems.Find(Function(t As TestItemDTO) t.Element = SampleGrid.Columns(columnIndex).HeaderText)
            Dim isInvalid As Boolean = False
            For Each row As DataGridViewRow In SampleGrid.Rows
                ' The last row is the average row. Its cell is passed so that validateCell can
                ' accept blank sample cells once an average has been typed.
                Dim average As DataGridViewRow = SampleGrid.Rows(SampleGrid.Rows.Count() - 1)
                If Not validateCell(row.Cells(columnIndex), testItem.Unit.Value, average.Cells(columnIndex)) Then
                    isInvalid = True
                    Exit For
                End If
            Next

            If (isInvalid) Then

                ' If cell first encountered is invalid then formcheck will terminate and then potentially not check
                ' all columns. So only break if found invalid cell. If no invalid cell then continue as importing
                ' may have broken columns further down the table.
                Exit For
            End If
        Next


    End Sub

    ''' <summary>
    ''' Returns whether one cell is acceptable, adding a message and colouring the cell red when it
    ''' is not. The value must be non-blank and fit the unit: pH from 0 to 14, a plain number for
    ''' PPM, TON and the other listed units, two numbers around a colon for a fraction, and 0 to 100
    ''' for a percent. Units not listed, including the club-root picklist, pass once non-blank.
    ''' </summary>
    Private Function validateCell(
                                 Cell As DataGridViewCell,
                                 Unit As TestItemDTO.UnitEnum,
                                 avgCellValue As DataGridViewCell) As Boolean

        ' Value is an Object, so a cell never filled gives Nothing. In VB a Nothing string
        ' compares equal to "", so such a cell counts as blank below.
        Dim cellValue As String = Cell.Value

        ' An average typed by hand stays editable while the sample cells are locked blank, so a
        ' blank sample cell is valid in that case. A computed average is read-only and does not
        ' grant this.
        If Not avgCellValue.Value Is Nothing AndAlso Not avgCellValue.Value.Equals("") AndAlso Not avgCellValue.ReadOnly AndAlso cellValue = "" Then
            Return True
        End If

        ' Club-root columns are tagged with a test item whose Unit is NONE. Unit is nullable,
        ' hence Boolean?. Their average cell is kept locked and blank, so here it passes without a
        ' value.
        Dim isClubRoot As Boolean? = CType(SampleGrid.Columns(Cell.ColumnIndex).Tag, TestItemDTO).Unit = TestItemDTO.UnitEnum.NONE
        Dim isAverageRow As Boolean = SampleGrid.Rows.Count() - 1 = Cell.RowIndex
        If isClubRoot IsNot Nothing AndAlso isClubRoot AndAlso isAverageRow Then Return True
        If cellValue = "" Then
            showValidationError("Please enter a result for all samples rows. If you only have a single result for a test item please enter the result in the Avg Result row.")
            Cell.Style.BackColor = Color.Red
            Cell.Style.SelectionBackColor = Color.Red
            Return False
        End If
        Select Case Unit
            Case TestItemDTO.UnitEnum.PH

                ' Double.TryParse uses the current culture's number format. The literal 0 only
                ' fills the ByRef result, and the value is parsed again below.
                If Not Double.TryParse(cellValue, 0) Then
                    showValidationError("Cell is not a valid pH value.")
                    Cell.Style.BackColor = Color.Red
                    Cell.Style.SelectionBackColor = Color.Red
                    Return False
                End If

                Dim doubleCellValue As Double = Double.Parse(cellValue)

                ' Both bounds are inclusive: 0 and 14 pass, 14.1 fails.
                If doubleCellValue < 0 OrElse doubleCellValue > 14 Then
                    showValidationError("pH value must be between 0 and 14.")
                    Cell.Style.BackColor = Color.Red
                    Cell.Style.SelectionBackColor = Color.Red
                    Return False
                End If

            ' These units only need a number; no range is checked, so negative values pass.
            Case TestItemDTO.UnitEnum.PPM,
             TestItemDTO.UnitEnum.TON,
             TestItemDTO.UnitEnum.CMO,
             TestItemDTO.UnitEnum.CEC20CMO5001,
             TestItemDTO.UnitEnum.GJOVER8ABASE20CMO300

                If Not Double.TryParse(cellValue, 0) Then
                    showValidationError("Cell is not a valid number.")
                    Cell.Style.BackColor = Color.Red
                    Cell.Style.SelectionBackColor = Color.Red
                    Return False
                End If

            Case TestItemDTO.UnitEnum.FRACTION
                ' For now just check that cell contains a ':' and both sides can be converted to a valid double
                If Not cellValue.Contains(":") Then
                    showValidationError("Cell is not a fraction.")
                    Cell.Style.BackColor = Color.Red
                    Cell.Style.SelectionBackColor = Color.Red
                    Return False
                End If

                ' Both sides of the first colon must parse, e.g. "3:1" passes while "3:" and "a:1"
                ' fail.
                If Not Double.TryParse(cellValue.Split(":"c)(0), 0) Or Not Double.TryParse(cellValue.Split(":"c)(1), 0) Then
                    showValidationError("Cell is not a valid fraction.")
                    Cell.Style.BackColor = Color.Red
                    Cell.Style.SelectionBackColor = Color.Red
                    Return False
                End If

            Case TestItemDTO.UnitEnum.PERCENT
                If Not Double.TryParse(cellValue, 0) Then
                    showValidationError("Cell is not a percentage.")
                    Cell.Style.BackColor = Color.Red
                    Cell.Style.SelectionBackColor = Color.Red
                    Return False
                End If

                Dim doubleCellValue As Double = Double.Parse(cellValue)

                ' Inclusive range: 100 passes, 100.5 fails.
                If doubleCellValue < 0 OrElse doubleCellValue > 100 Then
                    showValidationError("Percentage value must be between 0 and 100.")
                    Cell.Style.BackColor = Color.Red
                    Cell.Style.SelectionBackColor = Color.Red
                    Return False
                End If

        End Select

        '' Setting cell back to white.
        Cell.Style.BackColor = If(Cell.ReadOnly, Color.DarkGray, Color.White)
        ' Only reached when the cell passed, after BackColor returns to the grey of locked cells
        ' or to white.
        Return True

    End Function
    ''' <summary>
    ''' Every message goes to Panel1 through the shared validator, so the clear at the start of
    ''' formValid removes them all.
    ''' </summary>
    Private Sub showValidationError(errorMessage As String)
        formValidatorMain.addValidationError(errorMessage, Panel1, 12)
    End Sub

    ''' <summary>
    ''' True only when a template is selected and it has exactly one test item, whose Element is
    ''' "pH". Save and the VR check box use it to choose between the lime template combo and the P/K
    ''' cropping dialog.
    ''' </summary>
    Private Function pHOnly() As Boolean
        Dim selectedSoilAnalysisTemplate As KeyValuePair(Of SoilAnalysisTemplateDTO, String) = SoilAnalysisTemplateComboBox.SelectedItem
        If selectedSoilAnalysisTemplate.Key Is Nothing OrElse selectedSoilAnalysisTemplate.Key.TestItems.Count <> 1 OrElse selectedSoilAnalysisTemplate.Key.TestItems.First.Element <> "pH" Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Clears the rows, then sets up the template list for the new choice. Rows for a plan are only
    ''' created once a template is chosen, in the template handler.
    ''' </summary>
    Private Sub SamplePlanComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SamplePlanComboBox.SelectedIndexChanged
        '' Whenever a SamplePlan is changed, the grid needs to be updated.

        SampleGrid.Rows.Clear()

        ' Revalidation only happens after Save has been pressed once, so earlier changes show no
        ' errors.
        If formValidatorMain.isDirty Then formValid()

        SoilAnalysisTemplateComboBox.Enabled = True

        If SamplePlanComboBox.SelectedIndex = 0 Then

            ' The placeholder disables template choice. Its index is reset only when a template
            ' list is bound, which is not yet so during Load.
            SoilAnalysisTemplateComboBox.Enabled = False
            ' Selection in SamplePlanComboBox has been set to blank
            ' Set selection in SoilAnalysisTemplateComboBox to blank, so that the grid is cleared
            If Not SoilAnalysisTemplateComboBox.DataSource Is Nothing Then SoilAnalysisTemplateComboBox.SelectedIndex = 0
            Return
        End If

        ' SelectedValue is Nothing for "Whole field" because its key is Nothing; index 0 was
        ' handled above.
        If SamplePlanComboBox.SelectedValue Is Nothing Then

            ' "Whole field" gets templates without module filtering, and no map check boxes, with
            ' VR unticked.
            PopulateSoilAnalysisTemplates()
            CreateContourMapsCheckBox.Visible = False
            CreateVRRecommendationsCheckBox.Visible = False
            CreateVRRecommendationsCheckBox.Checked = False
            Return

        End If

        ' A real plan: templates are filtered by modules and both map check boxes are shown.
        PopulateSoilAnalysisTemplates()
        CreateContourMapsCheckBox.Visible = True
        CreateVRRecommendationsCheckBox.Visible = True

        ResizeGrid()

    End Sub

    ''' <summary>
    ''' Rebuilds the grid for the chosen template. It adds a sample-number column and one column per
    ''' test item in Id order, then for a real plan one read-only row per plan point and the average
    ''' row. "Whole field" gets only the average row, added before the test-item columns. It also
    ''' sets pcn and the map check boxes from the template's test items.
    ''' </summary>
    Private Sub SoilAnalysisTemplatesComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SoilAnalysisTemplateComboBox.SelectedIndexChanged

        SampleGrid.Columns.Clear()

        ' Revalidates after the columns are cleared, so stale messages about the old template go
        ' away.
        If formValidatorMain.isDirty Then formValid()

        UpdateControls()


        ' No template has been selected so just clear the grid and reset the size.
        If SoilAnalysisTemplateComboBox.SelectedIndex = 0 Then

            ' With no template the grid drops back to the width of a single column.
            SampleGrid.Columns.Clear()
            SampleGrid.Width = columnWidth
            Return

        End If

        ' Whole field selected or no list selected.

        If Not SamplePlanComboBox.SelectedIndex = 0 AndAlso SamplePlanComboBox.SelectedValue Is Nothing Then
            ' "Whole field": the first header is blank and the grid holds only the average row,
            ' which is therefore also row 0.
            SampleGrid.Columns.Add("SampleNumber", "")
            SampleGrid.Update()
            CreateAverageRow()
        Else
            ' The placeholder plan and real plans both get a "Sample No." header; only a real plan
            ' adds point rows below.
            SampleGrid.Columns.Add("SampleNumber", "Sample No.")
        End If

        Dim selectedSoilAnalysisTemplate As KeyValuePair(Of SoilAnalysisTemplateDTO, String) = SoilAnalysisTemplateComboBox.SelectedItem
        Dim soilAnalysisTemplate As SoilAnalysisTemplateDTO = selectedSoilAnalysisTemplate.Key

        ' Sorts the template's own TestItems list in place by Id, so columns always appear in Id
        ' order. The list held by the combo item is changed too.
        soilAnalysisTemplate.TestItems.Sort(Function(x, y) x.Id.CompareTo(y.Id))

        soilAnalysisTemplate.TestItems.ForEach(
            Sub(testItem)
                ' Club Root results are one of two fixed strings, so that test item gets a
                ' drop-down column. When edited, the grid then shows a ComboBox rather than a
                ' TextBox, and the keystroke averaging does not run for it.
                If (testItem.Element.Equals("Club Root")) Then 'if ClubRoot is selected convert the result to the present scale
                    Dim newColumn As DataGridViewComboBoxColumn = New DataGridViewComboBoxColumn
                    newColumn.Name = testItem.Description
                    newColumn.HeaderText = testItem.Element
                    ' The Tag keeps the test item, so validateCell and CreateAverageRow can read
                    ' its Unit from the column.
                    newColumn.Tag = testItem
                    newColumn.Items.Add("Present")
                    newColumn.Items.Add("None Found")
                    newColumn.FlatStyle = FlatStyle.Flat
                    SampleGrid.Columns.Add(newColumn)
                Else
                    Dim newColumn As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn
                    newColumn.Name = testItem.Description
                    newColumn.HeaderText = testItem.Element
                    newColumn.Tag = testItem
                    SampleGrid.Columns.Add(newColumn)
                End If

            End Sub
        )
        ' pcn is true when any test item is in the Cyst category.
        pcn = soilAnalysisTemplate.TestItems.Find(Function(ti) ti.Category.Equals(TestItemDTO.CategoryEnum.Cyst)) IsNot Nothing
        ' Columns are iterated As Object, so the property sets below are late bound.
        For Each column As Object In SampleGrid.Columns

            column.MinimumWidth = columnWidth
            ' Sorting stays off because the rest of the class reads the last row as the average
            ' row and row i as the plan's point i.
            column.SortMode = DataGridViewColumnSortMode.NotSortable

            ' The sample-number column is shaded grey like other locked cells; data columns start
            ' white.
            If column Is SampleGrid.Columns(0) Then
                column.DefaultCellStyle.BackColor = Color.DarkGray
                column.DefaultCellStyle.SelectionBackColor = Color.DarkGray
            Else
                column.DefaultCellStyle.BackColor = Color.White
                column.DefaultCellStyle.SelectionBackColor = SystemColors.ActiveCaption
            End If

        Next

        ' Header colours only take effect because EnableHeadersVisualStyles is set to False below.
        SampleGrid.ColumnHeadersDefaultCellStyle.BackColor = Color.DarkGray
        SampleGrid.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black

        SampleGrid.EnableHeadersVisualStyles = False
        ' For PCN templates both map options are cleared and disabled; otherwise contour maps
        ' start ticked and VR becomes available.
        If pcn = True Then
            CreateContourMapsCheckBox.Checked = False
            CreateContourMapsCheckBox.Enabled = False
            CreateVRRecommendationsCheckBox.Checked = False
            CreateVRRecommendationsCheckBox.Enabled = False
        Else
            CreateContourMapsCheckBox.Checked = True
            CreateVRRecommendationsCheckBox.Enabled = True
        End If
        ' Repaints so the panel's hint text follows the new pcn value.
        ImportResultsPanel.Invalidate()


        ' Populate individual sample point rows into SampleGrid 

        Dim selectedSamplePlan As KeyValuePair(Of JobDTO, String) = SamplePlanComboBox.SelectedItem
        ' Only a real plan has a JobDTO key; the placeholder and "Whole field" load no points.
        If selectedSamplePlan.Key IsNot Nothing Then

            Dim samplePlanJob As JobDTO = selectedSamplePlan.Key

            ' The job's files are requested first, then the plan's PWXML file name; a Nothing name
            ' means no points are loaded.
            JobHandler.GetMissingJobFiles(selectedCustomer, samplePlanJob)
            Dim boundaryFilename As String = JobHandler.GetFilenameForSoilSamplePlan(samplePlanJob)
            If boundaryFilename IsNot Nothing Then

                ' Read in Sample plan PWXML
                Dim myPWXML As New PWXML
                If myPWXML.LoadXMLFile(boundaryFilename) Then

                    myPWXML.ReadWholeJob()
                    ' Each point in the plan becomes one row, in file order. Both imports fill
                    ' grid row i from CSV row i, so they rely on this order.
                    Dim myPoints As List(Of PWXMLPointType) = myPWXML.PWXMLPoints.ToList()


                    ' Save is only turned on here when the plan has points; an empty plan leaves
                    ' the button as it was.
                    If (myPoints.Count > 0) Then
                        SaveButton.Enabled = True
                    End If


                    myPoints.ForEach(
                    Sub(point)

                        SampleGrid.Rows.Add(1)
                        Dim newRow As DataGridViewRow = SampleGrid.Rows(SampleGrid.Rows.Count - 1)

                        ' The point goes into the first cell's Tag so SerialiseDataGrid can send
                        ' its latitude and longitude. The cell shows the point's Text and cannot
                        ' be edited.
                        newRow.Cells(0).Tag = point
                        newRow.Cells(0).Value = point.Text
                        newRow.Cells(0).ReadOnly = True

                    End Sub)

                    ' The average row is appended after every point row, which keeps it last.
                    CreateAverageRow()
                End If
            End If
        End If

        ' Resizes now that the final column and row counts are known.
        ResizeGrid()


    End Sub
    ''' <summary>
    ''' Appends the "Avg Result" row. Its location is the centre of the field boundary: the first
    ''' working boundary of the store's selected field is read from its PWXML file, and its points
    ''' become a polygon that MapBase.FindCenterOfMapPolygon reduces to a centre. If that file fails
    ''' to load, no average row is added.
    ''' </summary>
    Private Sub CreateAverageRow()
        ' The store's current customer and field are used here, not the ones given to the
        ' constructor.
        Dim selCustomer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim selField As FieldDTO = CustomerStoreAPI.GetState().selectedField
        Dim boundaries As List(Of MapDTO) = MapHandler.GetAllWorkingBoundariesForField(selCustomer, selField)
        Dim filenameToLoad As String = APIFileIO.GetXMLFilenameForMap(boundaries.First)

        Dim newPWXML As New PWXML
        If newPWXML.LoadXMLFile(filenameToLoad) Then
            newPWXML.ReadXMLHeaderRecord()
            newPWXML.ReadWholeJob()

            '' Calculate the center of the field/boundary whih is a grown center of all points points.
            Dim fieldPoints As List(Of GMap.NET.PointLatLng) = New List(Of GMap.NET.PointLatLng)

            ' PWXMLPointCount is a Long, hence the Long loop counter.
            For i As Long = 0 To newPWXML.PWXMLPointCount - 1
                fieldPoints.Add(New GMap.NET.PointLatLng(newPWXML.PWXMLPoints(i).Latitude, newPWXML.PWXMLPoints(i).Longitude))
            Next
            Dim fieldCenter As NetTopologySuite.Geometries.Point = MapBase.FindCenterOfMapPolygon(New GMap.NET.WindowsForms.GMapPolygon(fieldPoints, "Boundary"))

            ' A new point at the centre: the geometry's X is longitude and its Y latitude.
            Dim average As PWXMLPointType =
            New PWXMLPointType With {
                .Longitude = fieldCenter.X,
                .Latitude = fieldCenter.Y
            }
            SampleGrid.Rows.Add(1)
            Dim newRow As DataGridViewRow = SampleGrid.Rows(SampleGrid.Rows.Count - 1)
            ' The centre point in the Tag is the location SerialiseDataGrid sends for results
            ' taken from the average.
            newRow.Cells(0).Tag = average
            newRow.Cells(0).Value = "Avg Result"
            newRow.Cells(0).ReadOnly = True


            For i As Integer = 1 To SampleGrid.Columns.Count - 1

                ''If it is a clubroot test item, do not fill in the avgResult - because clubroot is a picklist
                '' and cannot have a Avg value.

                Dim isClubRoot As Boolean? = CType(SampleGrid.Columns(i).Tag, TestItemDTO).Unit = TestItemDTO.UnitEnum.NONE
                ' isClubRoot is a Boolean?, so a column whose test item has no Unit gives Nothing
                ' and is treated as not club root.
                If isClubRoot Then
                    Dim cell As DataGridViewCell = newRow.Cells(i)
                    cell.Value = ""
                    cell.ReadOnly = True
                    cell.Style.BackColor = Color.DarkGray
                    cell.Style.SelectionBackColor = Color.DarkGray
                End If
            Next
        End If

    End Sub

    Private Sub SampleGrid_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles SampleGrid.CellClick
        ' Handle which cell gets edited when clicked on, (especially for top-left and bottom-right cells)

        If e.RowIndex = -1 Or e.ColumnIndex = 0 Then Return

        ' Set cell to the one clicked in and force it to take the focus for editing
        Dim newSampleGridCell As DataGridViewCell = SampleGrid.Rows(e.RowIndex).Cells(e.ColumnIndex)
        ' Making the clicked cell current moves focus there, which raises CellEnter and so starts
        ' editing it.
        newSampleGridCell.Selected = True

        SampleGrid.CurrentCell = newSampleGridCell

    End Sub

    ''' <summary>
    ''' Any scroll clears the current selection.
    ''' </summary>
    Private Sub SampleGrid_Scroll(sender As Object, e As ScrollEventArgs) Handles SampleGrid.Scroll
        If SampleGrid.SelectedCells.Count > 0 Then SampleGrid.ClearSelection()
    End Sub


    ''' <summary>
    ''' Not an event handler despite its name: EditingControl_TextChanged calls it with the editor's
    ''' live text on each keystroke. For a sample plan or the placeholder it passes the text and
    ''' current cell to updateAverage. For "Whole field" the grid has only the average row, so
    ''' nothing is averaged.
    ''' </summary>
    Private Sub SampleGrid_CellValueChanged(cellValue As String)

        ' The Nothing check guards calls made before the constructor has created the validator.
        If Not formValidatorMain Is Nothing AndAlso formValidatorMain.isDirty Then formValid()

        ' The sample-number column is never averaged.
        If SampleGrid.CurrentRow IsNot Nothing AndAlso SampleGrid.CurrentCell.ColumnIndex <> 0 Then

            '' A change to either the value of the average cell or the value of another cell needs to be handled differently
            If SamplePlanComboBox.SelectedIndex = 0 OrElse SamplePlanComboBox.SelectedValue IsNot Nothing Then
                ' A real Sample Plan has been selected from the list (as opposed to whole field)
                ' perform  average processing.
                updateAverage(cellValue, SampleGrid.CurrentCell)

            End If

        End If
    End Sub

    ''' <summary>
    ''' Blanks and locks every sample cell in currentCell's column, leaving the last (average) row
    ''' alone. Imports call it after writing a lab average straight into the average row, where no
    ''' keystroke runs the two-argument overload.
    ''' </summary>
    Private Sub updateAverage(currentCell As DataGridViewCell)

        ' Rows.Count - 1 - 1 is the last sample row's index, e.g. 5 rows (4 samples plus the
        ' average) visit rows 0 to 3.
        For i As Integer = 0 To SampleGrid.Rows.Count - 1 - 1

            Dim cell As DataGridViewCell = SampleGrid.Rows(i).Cells(currentCell.ColumnIndex)
            cell.Value = ""
            cell.ReadOnly = True
            cell.Style.BackColor = Color.DarkGray
            cell.Style.SelectionBackColor = Color.DarkGray

        Next
    End Sub

    ''' <summary>
    ''' Keeps the sample cells and the average cell of one column consistent. An average typed by
    ''' hand blanks and locks the sample cells. Sample values lock the average cell and fill it with
    ''' their mean. cellValue is the editor's live text, so the stored Value of the cell being
    ''' edited may not be updated yet. Both the row and the column of the edit come from
    ''' currentCell.
    ''' </summary>
    Private Sub updateAverage(cellValue As String, currentCell As DataGridViewCell)

        '' Check if the current row is the Average row
        Dim currentRowIsAverage As Boolean = SampleGrid.Rows.Count() - 1 = currentCell.RowIndex

        ' The current cell is in the 'Average' row, the value has changed and is not blank
        ' Clear the other rows in the column and prevent them from being edited
        If currentRowIsAverage AndAlso cellValue <> "" Then
            ' Once samples are locked, SerialiseDataGrid sees the first sample cell read-only and
            ' sends only the average.
            For i As Integer = 0 To SampleGrid.Rows.Count - 1 - 1

                Dim cell As DataGridViewCell = SampleGrid.Rows(i).Cells(currentCell.ColumnIndex)
                cell.Value = ""
                cell.ReadOnly = True
                cell.Style.BackColor = Color.DarkGray
                cell.Style.SelectionBackColor = Color.DarkGray

            Next

        ElseIf currentRowIsAverage AndAlso cellValue = "" Then       ' No list match - cell left blank so re-enable edit and reset BackColor
            ' The average was cleared, so the sample cells open again for entry.
            For i As Integer = 0 To SampleGrid.Rows.Count - 1 - 1
                Dim cell As DataGridViewCell = SampleGrid.Rows(i).Cells(currentCell.ColumnIndex)
                cell.Value = ""
                cell.ReadOnly = False
                cell.Style.BackColor = Color.White
                cell.Style.SelectionBackColor = SystemColors.ActiveCaption
            Next

            ' The  Current cell is NOT in the 'Average' row, the value has changed and is not blank
        ElseIf cellValue <> "" Then
            '' Calculate and format the new average value (using the last sample column as the temaplate)...

            Dim lastRowIndex As Double = SampleGrid.Rows.Count - 1

            ' Find the items in the column that need to be averaged
            Dim liToBeAveraged As New List(Of Double)

            ' Rows from 0 up to the one before the average row are read; the average row itself is
            ' never included.
            For i As Double = 0 To lastRowIndex - 1

                Dim cell As DataGridViewCell = SampleGrid.Rows(i).Cells(currentCell.ColumnIndex)

                If cell.Equals(SampleGrid.Rows(currentCell.RowIndex).Cells(currentCell.ColumnIndex)) Then
                    '' Must check against the current value of the cell and not the cell value - this ensures
                    '' brand new cells values are appended to the list - other cells are set to 0 but if checked
                    '' this will prevent the new value being added and calculated.

                    '' This checks that the new value is percieved to be a valid "double".
                    If Double.TryParse(cellValue, 0) Then
                        ' The live text is used for the edited cell, because its stored Value may
                        ' still hold the old text.
                        liToBeAveraged.Add(CDbl(cellValue))
                    End If
                Else
                    ''This section checks if the cell is a valid "double".  If decesion is made to append values a 
                    '' valid double is reuired to prevent a crash when averaging.  Stingy values are ignored.
                    If Double.TryParse(cell.Value, 0) Then
                        ' Text that does not parse, such as "n/a", is left out of the average
                        ' rather than counted as zero.
                        liToBeAveraged.Add(CDbl(cell.Value))
                    End If
                End If
            Next

            ' Average and format the calculated amount according to whether it contains decimal places...
            Dim avgCell As DataGridViewCell = SampleGrid.Rows(SampleGrid.Rows.Count - 1).Cells(currentCell.ColumnIndex)
            ' Mean of the numbers rounded to 2 places, or 0 when none parse. Example: stored 6.2
            ' and 6.5 plus 7 being typed give (6.2 + 6.5 + 7) / 3 = 6.5667, shown as 6.57.
            avgCell.Value =
            If(liToBeAveraged.Count > 0,
               Math.Round(liToBeAveraged _
                .Where(Function(value) Double.TryParse(value, 0)) _
                .Select(Function(value) Double.Parse(value)) _
                .Average(), 2), 0)
            ' A computed average is read-only, so validateCell treats it as not typed by hand and
            ' requires every sample cell to be filled.
            avgCell.ReadOnly = True
            avgCell.Style.BackColor = Color.DarkGray
            avgCell.Style.SelectionBackColor = Color.DarkGray

            ' The  Current cell is NOT in the 'Average' row, the value has changed and is blank.
        ElseIf cellValue = "" Then

            ' Only a Value of Nothing counts as empty in this check; a sample cell holding ""
            ' counts as filled.
            Dim allCellsBlank As Boolean = True
            ' Check if all the individual cells are blank ("Nothing" from initial cbActiveList)
            ' and if they are, ensure that the user can enter a value and reset BackColor
            For i As Integer = 0 To SampleGrid.Rows.Count - 1 - 1
                Dim cell As DataGridViewCell = SampleGrid.Rows(i).Cells(currentCell.ColumnIndex)
                If Not cell.Equals(SampleGrid.Rows(currentCell.RowIndex).Cells(currentCell.ColumnIndex)) AndAlso cell.Value IsNot Nothing Then
                    allCellsBlank = False
                    Exit For
                End If
            Next

            ' When every other sample cell is empty, the average is cleared and reopened so it can
            ' be typed instead.
            If allCellsBlank Then
                Dim avgCell As DataGridViewCell = SampleGrid.Rows(SampleGrid.Rows.Count - 1).Cells(currentCell.ColumnIndex)
                avgCell.Value = ""
                avgCell.ReadOnly = False
                avgCell.Style.BackColor = Color.White
                avgCell.Style.SelectionBackColor = SystemColors.ActiveCaption
            End If

        End If

    End Sub

    ''' <summary>
    ''' Turns each test-item column into a NewResultTestItemDTO. A column becomes one point flagged
    ''' DerivedFromAverage when the result is for the whole field or its first row is read-only, as
    ''' after a typed or imported average locks the sample cells. That point sits at the boundary
    ''' centre stored in the average row's Tag. Otherwise each plan-point row with a non-blank value
    ''' becomes a point at its plan location, and the average row is left out. Example: 3 points
    ''' with the middle one blank give 2 result points.
    ''' </summary>
    Private Function SerialiseDataGrid(selectedSoilAnalysisTemplate As KeyValuePair(Of SoilAnalysisTemplateDTO, String), isWholeField As Boolean) As List(Of NewResultTestItemDTO)

        Dim newTestItems As List(Of NewResultTestItemDTO) = New List(Of NewResultTestItemDTO)

        For colIndex As Integer = 1 To SampleGrid.Columns.Count() - 1

            ' The test item is found by header text equal to its Element, the same match
            ' checkGridValues uses; headers are set from Element when columns are built.
            Dim testItem As TestItemDTO = selectedSoilAnalysisTemplate.Key.TestItems.Find(Function(t As TestItemDTO) t.Element = SampleGrid.Columns(colIndex).HeaderText)
            Dim newTestItem As New NewResultTestItemDTO(False, Nothing, testItem.Id)
            Dim resultPoints As New List(Of NewResultPointDTO)

            If isWholeField OrElse SampleGrid.Rows(0).Cells(colIndex).ReadOnly Then

                ' cellTag is an Object, so Latitude and Longitude are read late bound from the
                ' PWXMLPointType set by CreateAverageRow.
                Dim cellTag As Object = SampleGrid.Rows(SampleGrid.Rows.Count() - 1).Cells(0).Tag
                Dim averageLocation As New NewLocationDTO(cellTag.Latitude, cellTag.Longitude, Nothing)
                resultPoints.Add(New NewResultPointDTO(averageLocation, SampleGrid.Rows.Item(SampleGrid.Rows.Count() - 1).Cells(0).Value, SampleGrid.Rows.Item(SampleGrid.Rows.Count() - 1).Cells(colIndex).Value))
                newTestItem.DerivedFromAverage = True
                newTestItem.ResultPoints = resultPoints
                newTestItems.Add(newTestItem)

            Else

                For Each row As DataGridViewRow In SampleGrid.Rows

                    Dim cellTag As Object = row.Cells(0).Tag

                    ' A row needs a plan point in its Tag, a non-blank value and must not be the
                    ' last row, so the average row is never sent here.
                    If TypeOf cellTag Is PWXMLPointType AndAlso Not row.Cells(colIndex).Value Is Nothing AndAlso Not row.Cells(colIndex).Value.Equals("") AndAlso row.Index() <> SampleGrid.Rows.Count() - 1 Then
                        Dim pointLocation As New NewLocationDTO(cellTag.Latitude, cellTag.Longitude, Nothing)
                        resultPoints.Add(New NewResultPointDTO(pointLocation, row.Cells(0).Value, row.Cells(colIndex).Value))
                    End If

                Next
                newTestItem.ResultPoints = resultPoints
                newTestItems.Add(newTestItem)

            End If
        Next

        Return newTestItems

    End Function


    ''' <summary>
    ''' Binds the VR templates from TemplateHandler to the lime template combo and selects the
    ''' first. With none returned the method exits before binding, so the combo has no entries.
    ''' </summary>
    Private Sub AddVRTemplates()

        Dim vrTemplates As List(Of VRTemplateDTO) = TemplateHandler.GetVrTemplates(TemplateHandler.GetPageableByName(1, 1000), Nothing)

        If vrTemplates.Count = 0 Then Return

        VRLimingTemplateComboBox.DisplayMember = "Value"
        VRLimingTemplateComboBox.ValueMember = "Key"

        Dim cbVRTemplateList As New List(Of KeyValuePair(Of VRTemplateDTO, String))
        vrTemplates.ForEach(Sub(template) cbVRTemplateList.Add(New KeyValuePair(Of VRTemplateDTO, String)(template, template.Name)))
        VRLimingTemplateComboBox.DataSource = cbVRTemplateList
        VRLimingTemplateComboBox.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Builds the NewSampleResultDTO sent on save; with no declared return type it returns Object.
    ''' The template's name is sent, and the result is tied to the field for "Whole field" or to the
    ''' plan's job otherwise.
    ''' </summary>
    Private Function Serialize()

        Dim selectedSoilAnalysisTemplate As KeyValuePair(Of SoilAnalysisTemplateDTO, String) = SoilAnalysisTemplateComboBox.SelectedItem
        Dim selectedSamplePlan As KeyValuePair(Of JobDTO, String) = SamplePlanComboBox.SelectedItem
        Dim isWholeField As Boolean = selectedSamplePlan.Key Is Nothing

        ' SpecifyKind only labels the picker's value as UTC; the clock time is not shifted, so
        ' local midnight is sent as midnight UTC.
        Dim newSampleResult As New NewSampleResultDTO(Nothing, Nothing, Nothing, Nothing, selectedSoilAnalysisTemplate.Key.Name) With {
            .CreationDate = DateTime.SpecifyKind(ResultDate.Value, DateTimeKind.Utc)
        }

        If isWholeField Then

            newSampleResult.FieldId = CustomerStoreAPI.GetState().selectedField.Id

        Else

            newSampleResult.SamplePlanJobId = selectedSamplePlan.Key.Id

        End If

        ' The test items come from the grid as it stands, so any locks set by typing or import
        ' decide whether averages or points are sent.
        newSampleResult.ResultTestItems = SerialiseDataGrid(selectedSoilAnalysisTemplate, isWholeField)
        Return newSampleResult
    End Function

    ''' <summary>
    ''' Saves the results and starts map builds. It forces validation and warns on zeros, then posts
    ''' the result and may ask for P/K cropping data. It then picks the lime template, builds maps
    ''' for each returned test item and raises ExitAddScreen. A failed post returns early and leaves
    ''' the screen open with its data.
    ''' </summary>
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click

        Dim selectedSoilAnalysisTemplate As KeyValuePair(Of SoilAnalysisTemplateDTO, String) = SoilAnalysisTemplateComboBox.SelectedItem
        ' Marking the validator dirty here makes every later grid or combo change revalidate at
        ' once.
        formValidatorMain.isDirty = True
        formValid()
        If formValidatorMain.isValid Then

            ' Zero results need confirmation, except for templates containing Cyst-category items,
            ' which save zeros without asking.
            If tableContainsZeros() Then

                If selectedSoilAnalysisTemplate.Key.TestItems.Where(Function(testItem) testItem.Category.Equals(TestItemDTO.CategoryEnum.Cyst)).Count = 0 Then
                    If MsgBox("One or more of the sample results are zero.  Are you sure you want to Save these results?", vbYesNo, "Save Results?") = vbNo Then
                        Exit Sub
                    End If
                End If
            End If


            Dim sampleResult = Serialize()
            Dim loggedInUser As AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext

            Dim currentCustomer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
            Dim selectedFarm As FarmDTO = CustomerStoreAPI.GetState().selectedFarm
            Dim selectedField As FieldDTO = CustomerStoreAPI.GetState().selectedField

            ' Posted under the constructor customer's team, with the store's selected field id.
            Dim response As APIResponsePayload(Of SampleResultDTO) = ExceptionHandling.HandleRequest(Of SampleResultDTO)(
                Function() BlackBoxAPI.sampleResultControllerApi.AddSampleResultForField(Me.selectedCustomer.Team.Id, selectedField.Id, sampleResult), Nothing, True, True)


            If Not response.isSuccessful Then Return

            Dim newSampleResultDTO As SampleResultDTO = response.getData
            ' A whole-field result has no sample plan job id, so no job is fetched and the map
            ' builds receive Nothing.
            Dim samplePlanJob As JobDTO = If(newSampleResultDTO.SamplePlanJobId Is Nothing, Nothing, JobHandler.GetJobByJobId(currentCustomer, newSampleResultDTO.SamplePlanJobId.Value))

            '' Calculate PKRecommendation
            Dim pKRecommendation As PKRecommendation = Nothing
            ' pH-only templates skip the cropping dialog and take their lime template from the
            ' combo instead.
            If CreateVRRecommendationsCheckBox.Checked AndAlso Not pHOnly() = True Then

                Dim dialog As PKCroppingDialog = New PKCroppingDialog(newSampleResultDTO)

                Dim result As DialogResult = dialog.ShowDialog()
                ' Cancel closes the host EnterResultsDialog, found two parents up. The result has
                ' already been posted by then, so only the map builds are skipped.
                If result = DialogResult.Cancel Then
                    CType(Me.Parent.Parent, EnterResultsDialog).Close()
                    Return
                End If

                pKRecommendation = dialog.PKRecommendationResult

            End If

            ' Declared without a type, so it holds whatever SelectedValue or VRLimeTemplate
            ' returns, or Nothing when VR is off.
            Dim selectedHeaviestLimeTemplateId = Nothing
            If CreateVRRecommendationsCheckBox.Checked Then
                If pHOnly() = True Then
                    ' SelectedValue is the VRTemplateDTO key of the chosen entry, because
                    ' ValueMember is Key.
                    selectedHeaviestLimeTemplateId = VRLimingTemplateComboBox.SelectedValue
                Else
                    selectedHeaviestLimeTemplateId = pKRecommendation.VRLimeTemplate
                End If
            End If

            '' On completion of the API upload, launch a call to the api build maps procedure
            '' So it is built in the background
            BuildMaps.Init()

            ' Test items are read from the API response, not the grid. Items derived from an
            ' average never get VR maps and are built without the plan job. Only pH, P, K and Mg
            ' build maps; other elements are skipped.
            For Each thisTestItem As ResultTestItemDTO In newSampleResultDTO.ResultTestItems

                ' The please-wait message is only shown for point-based items, while
                ' HidePleaseWait runs after the loop in every case.
                If Not thisTestItem.DerivedFromAverage Then
                    UtilHelper.ShowPleaseWait("Building maps")
                End If


                '' Call the appropriate build map function based on the map type,nutrient to build,whether to build
                '' VRT maps or not, and the(maybe) selected VRT template, and whetherto build contour maps.
                Select Case thisTestItem.TestItem.Element
                    Case "pH"
                        BuildMaps.ProcesspH(currentCustomer, selectedFarm, selectedField, If(thisTestItem.DerivedFromAverage, Nothing, samplePlanJob), thisTestItem, CreateContourMapsCheckBox.Checked, If(thisTestItem.DerivedFromAverage, False, CreateVRRecommendationsCheckBox.Checked), selectedHeaviestLimeTemplateId, Nothing)
                    Case "P", "K", "Mg"
                        BuildMaps.ProcessNutrient(currentCustomer,
                                                  selectedFarm,
                                                  selectedField,
                                                  If(thisTestItem.DerivedFromAverage, Nothing, samplePlanJob),
                                                  thisTestItem,
                                                  CreateContourMapsCheckBox.Checked,
                                                  If(thisTestItem.DerivedFromAverage, False, CreateVRRecommendationsCheckBox.Checked),
                                                  thisTestItem.TestItem.Element,
                                                  0,
                                                  pKRecommendation,
                                                  Nothing)
                End Select
            Next

            ' Final is called once after the loop, pairing with the Init call before it.
            BuildMaps.Final(currentCustomer)

            UtilHelper.HidePleaseWait()

            RaiseEvent ExitAddScreen(Me, e)

        End If

    End Sub

    ''' <summary>
    ''' True when any data cell, the average row included, parses to exactly zero, e.g. "0" or
    ''' "0.00". Blanks and drop-down text such as "None Found" are skipped, while a computed average
    ''' of 0 counts.
    ''' </summary>
    Private Function tableContainsZeros() As Boolean
        Dim numericValue As Double
        For j As Integer = 1 To SampleGrid.Columns.Count - 1
            For Each row As DataGridViewRow In SampleGrid.Rows
                If Not row.Cells(j).Value Is Nothing AndAlso Not row.Cells(j).Value.Equals("") AndAlso Double.TryParse(row.Cells(j).Value.ToString(), numericValue) AndAlso numericValue = 0 Then
                    Return True
                End If
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' Leaves the screen without posting anything.
    ''' </summary>
    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelButton.Click
        RaiseEvent ExitAddScreen(Me, e)
    End Sub

    ''' <summary>
    ''' True when the API returns at least one VR template for the user's company and group; a
    ''' failed request also gives False. The whole list is asked for in one page of Integer.MaxValue
    ''' size.
    ''' </summary>
    Private Function CheckLimeTemplates() As Boolean

        Dim loggedInUser As AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext
        Dim pageable As New Pageable(0, Integer.MaxValue, Nothing)
        Dim response As APIResponsePayload(Of PageVRTemplateDTO) = ExceptionHandling.HandleRequest(Of PageVRTemplateDTO)(
            Function() BlackBoxAPI.vrtControllerApi.QueryVRTemplatesByGroupId(loggedInUser.Company.Id, loggedInUser.Group.Id, pageable, Nothing), Nothing, True, True)
        If Not response.isSuccessful OrElse response.getData.Content.Count() = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Shows the lime template box only for pH-only templates. When the box is ticked but no VR
    ''' template exists, it is unticked again; that re-enters this handler with Checked False, which
    ''' just hides the box, and then the message is shown.
    ''' </summary>
    Private Sub CreateVRRecommendationsCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles CreateVRRecommendationsCheckBox.CheckedChanged

        VRLimingTemplateGroupBox.Visible = False

        If CreateVRRecommendationsCheckBox.Checked Then
            If Not CheckLimeTemplates() Then
                CreateVRRecommendationsCheckBox.Checked = False

                MsgBox("VRT maps cannot yet be created. You need to create a Lime Template to calculate the application rates.")
                Return
            End If

            If pHOnly() = True Then
                VRLimingTemplateGroupBox.Visible = True
                SaveButton.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' SelectedIndex above 0 admits both "Whole field" and real plans; only the placeholders are
    ''' refused.
    ''' </summary>
    Private Sub ImportResultsPanel_Click(sender As Object, e As EventArgs) Handles ImportResultsPanel.Click
        '' Handle importing if a plan and template is selected otherwise throw alert
        If SamplePlanComboBox.SelectedIndex > 0 AndAlso SoilAnalysisTemplateComboBox.SelectedIndex > 0 Then
            handleImport()
            ' Repaints so the panel shows the imported file name, or the hint again if the import
            ' reset it.
            ImportResultsPanel.Invalidate()
        Else
            MsgBox("Please select a Soil Analysis Template and a Sample Plan", vbOKOnly)
            Return
        End If


    End Sub

    ''' <summary>
    ''' Lets the user pick a CSV file and passes it to the PCN or soil import, depending on pcn.
    ''' </summary>
    Private Sub handleImport(
       )


        openFile.FileName = "*.*"
        openFile.Filter = "txt|*.csv"

        ' On Cancel the previous file name stays as it was.
        If openFile.ShowDialog() = DialogResult.Cancel Then Return
        currentImportedFile = openFile.FileName

        ' EndsWith here is case-sensitive, so only names ending in lower-case .csv are accepted.
        If Not currentImportedFile.EndsWith(".csv") Then
            MsgBox("This file type is not supported.  Please try another file.")
            Return
        End If

        If pcn Then
            performPCNImport()
            Return
        End If

        performSoilAnalysisImport()

    End Sub

    ''' <summary>
    ''' Fills the grid from a lab CSV. The rows with a sample reference fill the sample rows in
    ''' file order, so they must be in the same order as the sample plan points. Nothing matches
    ''' them by sample reference. A row without one goes to the average row.
    ''' </summary>
    Private Sub performSoilAnalysisImport()

        ' ImportCSVLabData reads the file and FindLabColumns locates the lab columns. A column
        ' index of -1 means the file has no such column, and every check below tests for it.
        If CSVData.ImportCSVLabData(currentImportedFile) Then
            If CSVData.FindLabColumns Then
                Dim numberOfSamples As Integer

                ' Find distinct ref field names (usually only 1)
                If Not CSVData.LabResultFieldRefColumn = -1 Then
                    ' Distinct field references across all rows; more than one means the file
                    ' covers several fields.
                    Dim refFieldList As List(Of String) = CSVData.CSVData.Select(Function(row) row.Values(CSVData.LabResultFieldRefColumn)).Distinct.Cast(Of String).ToList

                    ' Import only one field of multiple fields of results data, if available
                    If refFieldList.Count > 1 Then
                        ' The dialog lets the user choose one field reference, and the rows of
                        ' every other field are dropped.
                        Dim newField As New SelectFieldForImportDialog(refFieldList)
                        newField.ShowDialog(Me)

                        CSVData.CSVData = CSVData.CSVData.Where(Function(row) row.Values(CSVData.LabResultFieldRefColumn).Equals(newField.dialogOutput)).ToList
                    End If
                End If

                ' Count the number of samples
                numberOfSamples = 0
                ' This counts the rows whose sample reference is blank, the rows meant for the
                ' average row. Example: 12 rows, one of them without a reference, match an
                ' 11-point plan (12 grid rows), since 12 - 1 equals 12 - 1.
                If Not CSVData.LabResultSampleRefColumn = -1 Then
                    numberOfSamples = CSVData.CSVData.Where(Function(row) row.Values(CSVData.LabResultSampleRefColumn) = "").ToList.Count
                End If

                ' Check that the number of samples found equals the number of sample grid slots
                ' need to -1 from the sample grid slots to allow for the avg row
                ' The SampleGrid will only be populated with the data after this import – so cannot check there.

                ' check whether field or sample template
                ' if field Check those with blank sampleID   must match number of sample slots - 1 (allowing for the avg row)

                If SampleGrid.Rows.Count > 1 AndAlso CSVData.CSVData.Count - numberOfSamples <> SampleGrid.Rows.Count - 1 Then
                    MsgBox("The number of sample results for this field (" & CSVData.CSVData.Count.ToString & ") is different to your selected sample plan (" & (SampleGrid.Rows.Count - 1).ToString & ").")
                    currentImportedFile = ""
                    ImportResultsPanel.Invalidate()
                    Return
                ElseIf SampleGrid.Rows.Count = 1 AndAlso CSVData.CSVData.Count <> 1 Then
                    MsgBox("The number of sample results for this field (" & CSVData.CSVData.Count.ToString & ") is different to your selected sample plan (" & (SampleGrid.Rows.Count).ToString & ").")
                    currentImportedFile = ""
                    ImportResultsPanel.Invalidate()
                    Return
                End If
                'end of checking the number of samples


                Dim hasPH As Boolean = Not CSVData.LabResultpHColumn = -1
                Dim hasP As Boolean = Not CSVData.LabResultPColumn = -1
                Dim hasK As Boolean = Not CSVData.LabResultKColumn = -1
                Dim hasMg As Boolean = Not CSVData.LabResultMgColumn = -1

                ' OM counts as present only when the first CSV row has a value in either OM
                ' column.
                Dim hasOM As Object = (CSVData.LabResultOMColumn <> -1 AndAlso CSVData.CSVData.First.Values(CSVData.LabResultOMColumn) <> "") Or
                                      (CSVData.LabResultOM2Column <> -1 AndAlso CSVData.CSVData.First.Values(CSVData.LabResultOM2Column) <> "")

                ' hasTwoOM needs both OM columns and OM data; it is the flag that lists OM as
                ' unmatched in the warning below.
                Dim hasTwoOM As Object = Not CSVData.LabResultOMColumn = -1 AndAlso Not CSVData.LabResultOM2Column = -1 AndAlso hasOM

                ' Rows without a sample reference move after the others, keeping their order, so
                ' each row with one fills the next sample row.
                CSVData.CSVData = CSVData.CSVData.OrderBy(Function(row) CSVData.LabResultSampleRefColumn <> -1 AndAlso row.Values(CSVData.LabResultSampleRefColumn) = "").ToList

                ' Within each column the sample rows come first after the sort, then any row
                ' without a reference. So when a file has both, the lab's average is written last,
                ' and the one-argument updateAverage wipes the sample values written just before
                ' it.
                Dim averageRow = SampleGrid.Rows(SampleGrid.Rows.Count - 1)
                For Each col As DataGridViewColumn In SampleGrid.Columns
                    ' Finding a grid column for an element clears its flag, so only flags still
                    ' set afterwards name results the template cannot hold.
                    If col.HeaderText.Equals("pH") Then
                        hasPH = False
                        For i As Integer = 0 To CSVData.CSVData.Count - 1
                            Dim hasSampleRef As Boolean = CSVData.LabResultSampleRefColumn = -1 OrElse CSVData.CSVData(i).Values(CSVData.LabResultSampleRefColumn) <> ""

                            If hasSampleRef Then
                                ' CSV row i fills grid row i, and updateAverage recomputes the
                                ' column average, because writes made in code do not raise the
                                ' editor TextChanged that drives averaging while typing.
                                SampleGrid.Rows(i).Cells(col.Index).Value = CSVData.CSVData(i).Values(CSVData.LabResultpHColumn)
                                Dim cellValue As Object = SampleGrid.Rows(i).Cells(col.Index).Value
                                updateAverage(cellValue, SampleGrid.Rows(i).Cells(col.Index))
                            End If
                            Dim hasPHResult As Boolean = CSVData.CSVData(i).Values(CSVData.LabResultpHColumn) <> ""
                            ' A row without a sample reference is written to the average row, and
                            ' then every sample cell in the column is blanked and locked.
                            If Not hasSampleRef And hasPHResult Then
                                averageRow.Cells(col.Index).Value = CSVData.CSVData(i).Values(CSVData.LabResultpHColumn)
                                updateAverage(averageRow.Cells(col.Index))
                            End If

                        Next
                    End If

                    ' P, K and Mg follow the same pattern as pH, each reading its own lab column.
                    If col.HeaderText.Equals("P") Then
                        hasP = False
                        For i As Integer = 0 To CSVData.CSVData.Count - 1
                            Dim hasSampleRef As Boolean = CSVData.LabResultSampleRefColumn = -1 OrElse CSVData.CSVData(i).Values(CSVData.LabResultSampleRefColumn) <> ""
                            If hasSampleRef Then
                                SampleGrid.Rows(i).Cells(col.Index).Value = CSVData.CSVData(i).Values(CSVData.LabResultPColumn)
                                Dim cellValue As Object = SampleGrid.Rows(i).Cells(col.Index).Value
                                updateAverage(cellValue, SampleGrid.Rows(i).Cells(col.Index))
                            End If
                            Dim hasPotash As Boolean = CSVData.CSVData(i).Values(CSVData.LabResultPColumn) <> ""
                            If Not hasSampleRef And hasPotash Then
                                averageRow.Cells(col.Index).Value = CSVData.CSVData(i).Values(CSVData.LabResultPColumn)
                                updateAverage(averageRow.Cells(col.Index))
                            End If
                        Next
                    End If

                    If col.HeaderText.Equals("K") Then
                        hasK = False
                        For i As Integer = 0 To CSVData.CSVData.Count - 1
                            Dim hasSampleRef As Boolean = CSVData.LabResultSampleRefColumn = -1 OrElse CSVData.CSVData(i).Values(CSVData.LabResultSampleRefColumn) <> ""
                            If hasSampleRef Then
                                SampleGrid.Rows(i).Cells(col.Index).Value = CSVData.CSVData(i).Values(CSVData.LabResultKColumn)
                                Dim cellValue As Object = SampleGrid.Rows(i).Cells(col.Index).Value
                                updateAverage(cellValue, SampleGrid.Rows(i).Cells(col.Index))
                            End If
                            Dim hasPotassium As Boolean = CSVData.CSVData(i).Values(CSVData.LabResultKColumn) <> ""
                            If Not hasSampleRef And hasPotassium Then
                                averageRow.Cells(col.Index).Value = CSVData.CSVData(i).Values(CSVData.LabResultKColumn)
                                updateAverage(averageRow.Cells(col.Index))
                            End If
                        Next
                    End If

                    If col.HeaderText.Equals("Mg") Then
                        hasMg = False
                        For i As Integer = 0 To CSVData.CSVData.Count - 1
                            Dim hasSampleRef As Boolean = CSVData.LabResultSampleRefColumn = -1 OrElse CSVData.CSVData(i).Values(CSVData.LabResultSampleRefColumn) <> ""
                            If hasSampleRef Then
                                SampleGrid.Rows(i).Cells(col.Index).Value = CSVData.CSVData(i).Values(CSVData.LabResultMgColumn)
                                Dim cellValue As Object = SampleGrid.Rows(i).Cells(col.Index).Value
                                updateAverage(cellValue, SampleGrid.Rows(i).Cells(col.Index))
                            End If
                            Dim hasMagnesium As Boolean = CSVData.CSVData(i).Values(CSVData.LabResultMgColumn) <> ""

                            If Not hasSampleRef And hasMagnesium Then
                                averageRow.Cells(col.Index).Value = CSVData.CSVData(i).Values(CSVData.LabResultMgColumn)
                                updateAverage(averageRow.Cells(col.Index))
                            End If
                        Next
                    End If

                    ' OM takes the first OM column of each row and falls back to the second. The
                    ' no-OM message is only a notice; the import carries on.
                    If col.HeaderText.Equals("OM") Then
                        If Not hasOM Then
                            MsgBox("No OM Values were found in the file for this field", MsgBoxStyle.OkOnly, "No OM Values")

                        End If
                        hasTwoOM = False
                        For i As Integer = 0 To CSVData.CSVData.Count - 1
                            Dim hasSampleRef As Boolean = CSVData.LabResultSampleRefColumn = -1 OrElse CSVData.CSVData(i).Values(CSVData.LabResultSampleRefColumn) <> ""
                            Dim hasOMimmediate As Boolean = CSVData.LabResultOMColumn <> -1 AndAlso CSVData.CSVData(i).Values(CSVData.LabResultOMColumn) <> ""
                            Dim hasOMalternative As Boolean = CSVData.LabResultOM2Column <> -1 AndAlso CSVData.CSVData(i).Values(CSVData.LabResultOM2Column) <> ""
                            If hasSampleRef AndAlso (hasOMimmediate Or hasOMalternative) Then
                                SampleGrid.Rows(i).Cells(col.Index).Value = If(hasOMimmediate, CSVData.CSVData(i).Values(CSVData.LabResultOMColumn), CSVData.CSVData(i).Values(CSVData.LabResultOM2Column))
                                Dim cellValue As Object = SampleGrid.Rows(i).Cells(col.Index).Value
                                updateAverage(cellValue, SampleGrid.Rows(i).Cells(col.Index))
                            End If

                            If Not hasSampleRef AndAlso (hasOMimmediate Or hasOMalternative) Then
                                averageRow.Cells(col.Index).Value = If(hasOMimmediate, CSVData.CSVData(i).Values(CSVData.LabResultOMColumn), CSVData.CSVData(i).Values(CSVData.LabResultOM2Column))
                                updateAverage(averageRow.Cells(col.Index))
                            End If
                        Next
                    End If
                Next

                '' Display a warning message if any of the imported results are not included in the selected template
                If hasPH OrElse hasP OrElse hasK OrElse hasMg OrElse hasTwoOM Then
                    ' Any flag still set means the file had that result but no grid column took
                    ' it. Choosing No blanks every data cell, the average row included, and
                    ' forgets the file.
                    If MessageBox.Show("This file contains results for test items: " & vbCrLf & vbCrLf &
                                        If(hasPH, Chr(149).ToString & "pH" & vbCrLf, "") &
                                        If(hasP, Chr(149).ToString & "P" & vbCrLf, "") &
                                        If(hasK, Chr(149).ToString & "K" & vbCrLf, "") &
                                        If(hasMg, Chr(149).ToString & "Mg" & vbCrLf, "") &
                                        If(hasTwoOM, Chr(149).ToString & "OM" & vbCrLf, "") & vbCrLf &
                                        "that are not included in your selected analysis template. Do you wish to continue? ", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then
                        For i As Integer = 1 To SampleGrid.Columns.Count - 1
                            For rowNum As Integer = 0 To SampleGrid.Rows.Count - 1
                                SampleGrid.Rows(rowNum).Cells(i).Value = ""

                            Next
                        Next
                        currentImportedFile = ""
                        ImportResultsPanel.Invalidate()
                        Return
                    End If
                End If
            Else
                ' Reached when the file opened but its columns were not recognised.
                MsgBox("Some data in your file has not been recognised, or is incorrectly formatted. Please try another file.")
                currentImportedFile = ""
                ImportResultsPanel.Invalidate()
            End If
        Else
            MsgBox("Unable to open the file. Maybe you already have the file open in another program.")
            currentImportedFile = ""
            ImportResultsPanel.Invalidate()
        End If
    End Sub
    ''' <summary>
    ''' Imports PCN lab results. Unlike the soil import there is no sample reference handling: CSV
    ''' row i fills grid row i, and the row count must equal the number of sample rows, or be
    ''' exactly one when the grid holds only the average row. Grid headers are matched to lab
    ''' columns by text, ignoring case.
    ''' </summary>
    Private Sub performPCNImport()
        If CSVDataPCN.ImportCSVLabData(currentImportedFile) Then
            If CSVDataPCN.FindLabColumns Then
                ' Find distinct field reference values
                If Not CSVDataPCN.LabResultFieldRefColumn = -1 Then
                    Dim liRefField As List(Of String) = CSVDataPCN.CSVData.Select(Function(row) row.Values(CSVDataPCN.LabResultFieldRefColumn)).Distinct.Cast(Of String).ToList

                    ' Select just one value if more than one found
                    If liRefField.Count > 1 Then

                        Dim newField As New SelectFieldForImportDialog(liRefField)
                        newField.ShowDialog(Me)

                        CSVDataPCN.CSVData = CSVDataPCN.CSVData.Where(Function(row) row.Values(CSVDataPCN.LabResultFieldRefColumn).Equals(newField.dialogOutput)).ToList
                    End If
                End If

                ' For example, a plan of 20 points has 21 grid rows, so the file needs exactly 20
                ' rows.
                If SampleGrid.Rows.Count > 1 AndAlso CSVDataPCN.CSVData.Count <> SampleGrid.Rows.Count - 1 Then
                    MsgBox("The number of sample results for this field (" & CSVDataPCN.CSVData.Count.ToString & ") is different to your selected sample plan (" & (SampleGrid.Rows.Count - 1).ToString & ").")
                    currentImportedFile = ""
                    ImportResultsPanel.Invalidate()
                    Return
                ElseIf SampleGrid.Rows.Count = 1 AndAlso CSVDataPCN.CSVData.Count <> 1 Then
                    MsgBox("The number of sample results for this field (" & CSVDataPCN.CSVData.Count.ToString & ") is different to your selected sample plan (" & (SampleGrid.Rows.Count).ToString & ").")
                    currentImportedFile = ""
                    ImportResultsPanel.Invalidate()
                    Return
                End If


                ' Each flag starts true when the lab column exists and is cleared when a grid
                ' column takes it; any left true are listed in the warning below.
                Dim hasPCNEggsg As Boolean = Not CSVDataPCN.LabResultPCNEggsGColumn = -1
                Dim hasDeadCysts100g As Boolean = Not CSVDataPCN.LabResultDeadCysts100gColumn = -1
                Dim hasFullCysts100g As Boolean = Not CSVDataPCN.LabResultFullCysts100gColumn = -1
                Dim hasHalfFullCysts100g As Boolean = Not CSVDataPCN.LabResultHalfFullCysts100gColumn = -1
                Dim hasTotalCysts100g As Boolean = Not CSVDataPCN.LabResultTotalCysts100gColumn = -1

                Dim hasDeadCysts200g As Boolean = Not CSVDataPCN.LabResultDeadCysts200gColumn = -1
                Dim hasFullCysts200g As Boolean = Not CSVDataPCN.LabResultFullCysts200gColumn = -1
                Dim hasHalfFullCysts200g As Boolean = Not CSVDataPCN.LabResultHalfFullCysts200gColumn = -1
                Dim hasTotalCysts200g As Boolean = Not CSVDataPCN.LabResultTotalCysts200gColumn = -1
                Dim hasGloboderaViable As Boolean = Not CSVDataPCN.LabResultGloboderaViableColumn = -1
                Dim hasGloboderaNonviable As Boolean = Not CSVDataPCN.LabResultGloboderaNonviableColumn = -1
                Dim hasHeteroderaViable As Boolean = Not CSVDataPCN.LabResultHeteroderaViableColumn = -1
                Dim hasHeteroderaNonviable As Boolean = Not CSVDataPCN.LabResultHeteroderaNonviableColumn = -1
                Dim hasClubRoot As Boolean = Not CSVDataPCN.LabResultClubRootColumn = -1

                For Each col As DataGridViewColumn In SampleGrid.Columns

                    ' LCase on both sides makes the match case-insensitive, e.g. "pcn eggs / G"
                    ' still matches.
                    If LCase(col.HeaderText).Equals(LCase("PCN Eggs / g")) Then
                        If hasPCNEggsg Then
                            hasPCNEggsg = False
                            For i As Integer = 0 To CSVDataPCN.CSVData.Count - 1
                                ' Every CSV row is written into the grid row with the same index,
                                ' so the file's row order must match the plan's point order.
                                SampleGrid.Rows(i).Cells(col.Index).Value = CSVDataPCN.CSVData(i).Values(CSVDataPCN.LabResultPCNEggsGColumn)
                                Dim cellValue As Object = SampleGrid.Rows(i).Cells(col.Index).Value
                                updateAverage(cellValue, SampleGrid.Rows(i).Cells(col.Index))

                            Next
                        End If
                    End If
                    If LCase(col.HeaderText).Equals(LCase("Dead Cysts / 100g")) Then
                        If hasDeadCysts100g Then
                            hasDeadCysts100g = False
                            For i As Integer = 0 To CSVDataPCN.CSVData.Count - 1
                                SampleGrid.Rows(i).Cells(col.Index).Value = CSVDataPCN.CSVData(i).Values(CSVDataPCN.LabResultDeadCysts100gColumn)
                                Dim cellValue As Object = SampleGrid.Rows(i).Cells(col.Index).Value
                                updateAverage(cellValue, SampleGrid.Rows(i).Cells(col.Index))
                            Next
                        End If
                    End If
                    If LCase(col.HeaderText).Equals(LCase("Full Cysts / 100g")) Then
                        If hasFullCysts100g Then
                            hasFullCysts100g = False
                            For i As Integer = 0 To CSVDataPCN.CSVData.Count - 1
                                SampleGrid.Rows(i).Cells(col.Index).Value = CSVDataPCN.CSVData(i).Values(CSVDataPCN.LabResultFullCysts100gColumn)
                                Dim cellValue As Object = SampleGrid.Rows(i).Cells(col.Index).Value
                                updateAverage(cellValue, SampleGrid.Rows(i).Cells(col.Index))
                            Next
                        End If
                    End If
                    If LCase(col.HeaderText).Equals(LCase("Half Full Cysts / 100g")) Then
                        If hasHalfFullCysts100g Then
                            hasHalfFullCysts100g = False
                            For i As Integer = 0 To CSVDataPCN.CSVData.Count - 1
                                SampleGrid.Rows(i).Cells(col.Index).Value = CSVDataPCN.CSVData(i).Values(CSVDataPCN.LabResultHalfFullCysts100gColumn)
                                Dim cellValue As Object = SampleGrid.Rows(i).Cells(col.Index).Value
                                updateAverage(cellValue, SampleGrid.Rows(i).Cells(col.Index))
                            Next
                        End If
                    End If
                    If LCase(col.HeaderText).Equals(LCase("Total Cysts / 100g")) Then
                        If hasTotalCysts100g Then
                            hasTotalCysts100g = False
                            For i As Integer = 0 To CSVDataPCN.CSVData.Count - 1
                                SampleGrid.Rows(i).Cells(col.Index).Value = CSVDataPCN.CSVData(i).Values(CSVDataPCN.LabResultTotalCysts100gColumn)
                                Dim cellValue As Object = SampleGrid.Rows(i).Cells(col.Index).Value
                                updateAverage(cellValue, SampleGrid.Rows(i).Cells(col.Index))
                            Next
                        End If
                    End If
                    If LCase(col.HeaderText).Equals(LCase("Dead Cysts / 200g")) Then
                        If hasDeadCysts200g Then
                            hasDeadCysts200g = False
                            For i As Integer = 0 To CSVDataPCN.CSVData.Count - 1
                                SampleGrid.Rows(i).Cells(col.Index).Value = CSVDataPCN.CSVData(i).Values(CSVDataPCN.LabResultDeadCysts200gColumn)
                                Dim cellValue As Object = SampleGrid.Rows(i).Cells(col.Index).Value
                                updateAverage(cellValue, SampleGrid.Rows(i).Cells(col.Index))
                            Next
                        End If
                    End If
                    If LCase(col.HeaderText).Equals(LCase("Full Cysts / 200g")) Then
                        If hasFullCysts200g Then
                            hasFullCysts200g = False
                            For i As Integer = 0 To CSVDataPCN.CSVData.Count - 1
                                SampleGrid.Rows(i).Cells(col.Index).Value = CSVDataPCN.CSVData(i).Values(CSVDataPCN.LabResultFullCysts200gColumn)
                                Dim cellValue As Object = SampleGrid.Rows(i).Cells(col.Index).Value
                                updateAverage(cellValue, SampleGrid.Rows(i).Cells(col.Index))
                            Next
                        End If
                    End If
                    If LCase(col.HeaderText).Equals(LCase("Half Full Cysts / 200g")) Then
                        If hasHalfFullCysts200g Then
                            hasHalfFullCysts200g = False
                            For i As Integer = 0 To CSVDataPCN.CSVData.Count - 1
                                SampleGrid.Rows(i).Cells(col.Index).Value = CSVDataPCN.CSVData(i).Values(CSVDataPCN.LabResultHalfFullCysts200gColumn)
                                Dim cellValue As Object = SampleGrid.Rows(i).Cells(col.Index).Value
                                updateAverage(cellValue, SampleGrid.Rows(i).Cells(col.Index))
                            Next
                        End If
                    End If
                    If LCase(col.HeaderText).Equals(LCase("Total Cysts / 200g")) Then
                        If hasTotalCysts200g Then
                            hasTotalCysts200g = False
                            For i As Integer = 0 To CSVDataPCN.CSVData.Count - 1
                                SampleGrid.Rows(i).Cells(col.Index).Value = CSVDataPCN.CSVData(i).Values(CSVDataPCN.LabResultTotalCysts200gColumn)
                                Dim cellValue As Object = SampleGrid.Rows(i).Cells(col.Index).Value
                                updateAverage(cellValue, SampleGrid.Rows(i).Cells(col.Index))
                            Next
                        End If
                    End If
                    If LCase(col.HeaderText).Equals(LCase("Globodera - Viable Cysts")) Then
                        If hasGloboderaViable Then
                            hasGloboderaViable = False
                            For i As Integer = 0 To CSVDataPCN.CSVData.Count - 1
                                SampleGrid.Rows(i).Cells(col.Index).Value = CSVDataPCN.CSVData(i).Values(CSVDataPCN.LabResultGloboderaViableColumn)
                                Dim cellValue As Object = SampleGrid.Rows(i).Cells(col.Index).Value
                                updateAverage(cellValue, SampleGrid.Rows(i).Cells(col.Index))
                            Next
                        End If
                    End If
                    If LCase(col.HeaderText).Equals(LCase("Globodera - nonviable cysts")) Then
                        If hasGloboderaNonviable Then
                            hasGloboderaNonviable = False
                            For i As Integer = 0 To CSVDataPCN.CSVData.Count - 1
                                SampleGrid.Rows(i).Cells(col.Index).Value = CSVDataPCN.CSVData(i).Values(CSVDataPCN.LabResultGloboderaNonviableColumn)
                                Dim cellValue As Object = SampleGrid.Rows(i).Cells(col.Index).Value
                                updateAverage(cellValue, SampleGrid.Rows(i).Cells(col.Index))

                            Next
                        End If
                    End If
                    If LCase(col.HeaderText).Equals(LCase("Heterodera - viable cysts")) Then
                        If hasHeteroderaViable Then
                            hasHeteroderaViable = False
                            For i As Integer = 0 To CSVDataPCN.CSVData.Count - 1
                                SampleGrid.Rows(i).Cells(col.Index).Value = CSVDataPCN.CSVData(i).Values(CSVDataPCN.LabResultHeteroderaViableColumn)
                                Dim cellValue As Object = SampleGrid.Rows(i).Cells(col.Index).Value
                                updateAverage(cellValue, SampleGrid.Rows(i).Cells(col.Index))
                            Next
                        End If
                    End If
                    If LCase(col.HeaderText).Equals(LCase("Heterodera - nonviable cysts")) Then
                        If hasHeteroderaNonviable Then
                            hasHeteroderaNonviable = False
                            For i As Integer = 0 To CSVDataPCN.CSVData.Count - 1
                                SampleGrid.Rows(i).Cells(col.Index).Value = CSVDataPCN.CSVData(i).Values(CSVDataPCN.LabResultHeteroderaNonviableColumn)
                                Dim cellValue As Object = SampleGrid.Rows(i).Cells(col.Index).Value
                                updateAverage(cellValue, SampleGrid.Rows(i).Cells(col.Index))
                            Next
                        End If
                    End If
                    ' Club Root is a drop-down column, so lab text maps onto its two items: text
                    ' starting with p or y becomes "Present", and text starting with n becomes
                    ' "None Found". Any other text leaves the cell unchanged, and no average is
                    ' computed.
                    If LCase(col.HeaderText).Equals(LCase("Club Root")) Then
                        If hasClubRoot Then
                            hasClubRoot = False
                            For i As Integer = 0 To CSVDataPCN.CSVData.Count - 1
                                Dim e As String = CSVDataPCN.CSVData(i).Values(CSVDataPCN.LabResultClubRootColumn)
                                Dim coCell As DataGridViewComboBoxCell = SampleGrid.Rows(i).Cells(col.Index)
                                If LCase(e).StartsWith("p") OrElse LCase(e).StartsWith("y") Then
                                    coCell.Value = "Present"
                                ElseIf LCase(e).StartsWith("n") Then
                                    coCell.Value = "None Found"
                                End If
                            Next
                        End If
                    End If

                Next
                ' The same warning as in the soil import, listing lab columns that no grid column
                ' took.
                If hasPCNEggsg OrElse hasDeadCysts100g OrElse hasFullCysts100g OrElse hasHalfFullCysts100g OrElse hasTotalCysts100g _
                    OrElse hasDeadCysts200g OrElse hasFullCysts200g OrElse hasHalfFullCysts200g OrElse hasTotalCysts200g OrElse
                    hasGloboderaViable OrElse hasGloboderaNonviable OrElse hasHeteroderaViable OrElse hasHeteroderaNonviable OrElse hasClubRoot Then
                    If MessageBox.Show("This file contains results for test items: " & vbCrLf & vbCrLf &
                    If(hasPCNEggsg, Chr(149).ToString & "PCN Eggs per Gram" & vbCrLf, "") &
                    If(hasDeadCysts100g, Chr(149).ToString & "PCN Dead Cysts per 100g" & vbCrLf, "") &
                    If(hasFullCysts100g, Chr(149).ToString & "PCN Full Cysts per 100g" & vbCrLf, "") &
                    If(hasHalfFullCysts100g, Chr(149).ToString & "PCN Half Full per 100g" & vbCrLf, "") &
                    If(hasTotalCysts100g, Chr(149).ToString & "PCN Total Cysts per 100g" & vbCrLf, "") &
                    If(hasDeadCysts200g, Chr(149).ToString & "PCN Dead Cysts per 200g" & vbCrLf, "") &
                    If(hasFullCysts200g, Chr(149).ToString & "PCN Full Cysts per 200g" & vbCrLf, "") &
                    If(hasHalfFullCysts200g, Chr(149).ToString & "PCN Half Full per 200g" & vbCrLf, "") &
                    If(hasTotalCysts200g, Chr(149).ToString & "PCN Total Cysts per 200g" & vbCrLf, "") &
                    If(hasGloboderaViable, Chr(149).ToString & "Globodera viable cysts" & vbCrLf, "") &
                    If(hasGloboderaNonviable, Chr(149).ToString & "Globodera non-viable cysts" & vbCrLf, "") &
                    If(hasHeteroderaViable, Chr(149).ToString & "Heterodera viable cysts" & vbCrLf, "") &
                    If(hasHeteroderaNonviable, Chr(149).ToString & "Heterodera non-viable cysts" & vbCrLf, "") &
                    If(hasClubRoot, Chr(149).ToString & "Club Root" & vbCrLf, "") & vbCrLf &
                    "that are not included in your selected analysis template. Do you wish to continue? ", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then
                        ' Choosing No blanks every data cell and forgets the file.
                        For i As Integer = 1 To SampleGrid.Columns.Count - 1
                            For rowNum As Integer = 0 To SampleGrid.Rows.Count - 1
                                SampleGrid.Rows(rowNum).Cells(i).Value = ""
                            Next
                        Next
                        currentImportedFile = ""
                        ImportResultsPanel.Invalidate()
                        Return
                    End If
                End If
            Else
                MsgBox("Some data in your file has not been recognised, or is incorrectly formatted. Please try another file.")
                currentImportedFile = ""
                ImportResultsPanel.Invalidate()
            End If
        Else
            MsgBox("Unable to open the file. Maybe you already have the file open in another program.")
            currentImportedFile = ""
            ImportResultsPanel.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the plan list with or without plans of other statuses. Rebinding selects the
    ''' placeholder, or "Whole field" when it is the only choice.
    ''' </summary>
    Private Sub IncludePlannedCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles IncludePlannedCheckBox.CheckedChanged
        PopulateSamplePlan()

        ResizeGrid()

    End Sub


    ''' <summary>
    ''' The panel is drawn entirely by PaintImportPanel.
    ''' </summary>
    Private Sub ImportResultsPanel_Paint(sender As Object, e As PaintEventArgs) Handles ImportResultsPanel.Paint
        PaintImportPanel(e.Graphics)
    End Sub

    ''' <summary>
    ''' Any drag over the panel is shown as a copy; the drop itself checks for exactly one CSV file.
    ''' </summary>
    Private Sub ImportResultsPanel_DragEnter(sender As Object, e As DragEventArgs) Handles ImportResultsPanel.DragEnter
        ' The darker colour also makes PaintImportPanel switch to lighter text.
        ImportResultsPanel.BackColor = SystemColors.ControlDark
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub ImportResultsPanel_DragLeave(sender As Object, e As EventArgs) Handles ImportResultsPanel.DragLeave
        ImportResultsPanel.BackColor = SystemColors.Control
    End Sub

    ''' <summary>
    ''' Handles a dropped file. It needs a template and either a plan or "Whole field" to be chosen,
    ''' exactly one dropped file and a name ending in lower-case .csv. It then runs the PCN or soil
    ''' import according to pcn.
    ''' </summary>
    Private Sub ImportResultsPanel_DragDrop(sender As Object, e As DragEventArgs) Handles ImportResultsPanel.DragDrop

        ImportResultsPanel.BackColor = SystemColors.Control

        If SamplePlanComboBox.SelectedIndex > 0 AndAlso SoilAnalysisTemplateComboBox.SelectedIndex > 0 Then

            ' GetData for FileDrop returns the dropped paths as a string array, or Nothing for
            ' other kinds of data.
            Dim files As String() = DirectCast(e.Data.GetData(DataFormats.FileDrop, False), String())

            If files Is Nothing OrElse files.Length <> 1 Then
                MsgBox("Please only import 1 file at a time")
                Return
            End If

            Dim fileName As String = files(0)

            If Not fileName.EndsWith(".csv") Then
                MsgBox("This file type is not supported.  Please try another file.")
                Return
            End If

            currentImportedFile = fileName
            ' Repaints before importing so the file name shows while the import's dialogs are
            ' open; a failed import resets the name and repaints again.
            ImportResultsPanel.Invalidate()

            If pcn Then
                performPCNImport()
                Return
            End If

            performSoilAnalysisImport()

        Else
            MsgBox("Please select a Soil Analysis Template and a Sample Plan", vbOKOnly)
            Return
        End If

    End Sub

    ''' <summary>
    ''' Pressing shows the darkest shade and releasing restores the normal colour. Changing
    ''' BackColor repaints the panel, and PaintImportPanel reads it to choose text colours.
    ''' </summary>
    Private Sub ImportResultsPanel_MouseDown(sender As Object, e As MouseEventArgs) Handles ImportResultsPanel.MouseDown
        ImportResultsPanel.BackColor = SystemColors.ControlDarkDark
    End Sub

    Private Sub ImportResultsPanel_MouseUp(sender As Object, e As MouseEventArgs) Handles ImportResultsPanel.MouseUp
        ImportResultsPanel.BackColor = SystemColors.Control
    End Sub

    ''' <summary>
    ''' Hover gives the dark shade and a hand cursor; MouseLeave restores both.
    ''' </summary>
    Private Sub ImportResultsPanel_MouseEnter(sender As Object, e As EventArgs) Handles ImportResultsPanel.MouseEnter
        ImportResultsPanel.BackColor = SystemColors.ControlDark
        Cursor = Cursors.Hand
    End Sub

    Private Sub ImportResultsPanel_MouseLeave(sender As Object, e As EventArgs) Handles ImportResultsPanel.MouseLeave
        ImportResultsPanel.BackColor = SystemColors.Control
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Text box in dgv        
    ''' </summary>
    Private Sub DataGridView1_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles SampleGrid.EditingControlShowing

        ' If already watching a text box then remove the event handler
        If editingControl IsNot Nothing Then
            ' The grid can show the same editing control again, so the old subscription is removed
            ' first; without this one keystroke could run the handler twice.
            RemoveHandler editingControl.TextChanged, AddressOf EditingControl_TextChanged
        End If

        ' Test to see if what we have got is a text box
        If TypeOf e.Control Is TextBox Then
            ' Only text cells get the handler; a club-root drop-down shows a ComboBox, so its
            ' choices never reach updateAverage.
            editingControl = DirectCast(e.Control, TextBox)

            ' Add the text change handler
            AddHandler editingControl.TextChanged, AddressOf EditingControl_TextChanged
        End If

    End Sub

    ''' <summary>
    ''' Despite its name this handles CellValueChanged, raised when a value is committed or set in
    ''' code, imports included; it only revalidates once Save has been pressed.
    ''' </summary>
    Private Sub DataGridView1_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles SampleGrid.CellValueChanged

        If Not formValidatorMain Is Nothing AndAlso formValidatorMain.isDirty Then formValid()

    End Sub

    ''' <summary>
    ''' Runs on every keystroke in the cell editor. The cell's Value is not committed yet, so the
    ''' editor's Text is passed on as the value to average; the console line only traces the change.
    ''' </summary>
    Private Sub EditingControl_TextChanged(ByVal sender As Object, ByVal e As EventArgs)

        Dim cell As DataGridViewCell = SampleGrid.CurrentCell
        If Not cell Is Nothing Then
            Dim value As String = DirectCast(sender, TextBox).Text
            Console.WriteLine(String.Format("Cell {0},{1} value changed to {2}", cell.RowIndex, cell.ColumnIndex, value))
            SampleGrid_CellValueChanged(value)

        End If
    End Sub

    ''' <summary>
    ''' Handles CellEnter: entering any data cell, by click or keyboard, starts editing at once with
    ''' its text selected, while header and sample-number cells are skipped.
    ''' </summary>
    Private Sub SampleGrid_CellMouseClick(sender As Object, e As DataGridViewCellEventArgs) Handles SampleGrid.CellEnter

        If e.RowIndex >= 0 AndAlso e.ColumnIndex > 0 Then
            SampleGrid.BeginEdit(True)
        End If

    End Sub
End Class
