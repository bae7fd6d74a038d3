Imports System.IO
Imports System.Reflection
Imports Alriria.BlackBoxAPI.Client.Model
Imports SolriNo

''' <summary>
''' Sample results of a field (entered by hand, imported from a lab CSV, edited, deleted) with the
''' maps and recommendations built from them, and the reports built from stored results.
''' </summary>
Public Class ResultsAndReportTests

    ''' <summary>
    ''' Signs in, shows the main window, adds a farm with a 100 m square field and its working
    ''' boundary, a 25 m grid sample plan (16 points), a pH/P/K analysis template, a VR lime
    ''' template and P and K fertilisers, and selects the field in the customer tree.
    ''' </summary>
    Friend Shared Function OpenFieldWithPlan() As FieldContext
        ' Opens the farm with the extra fifth argument; the detailed K report test later expects
        ' its whole value at the end of the PDF's header line, so the two must stay in step.
        Dim c = OpenFarm(Of FieldContext)("Results Farms Ltd", "Vale Farm", "Top Field", 1, "SY1 1AA")
        ' Exactly one working boundary has to exist after this upload, because the next line takes
        ' it with Single, which throws on none or on several.
        MapBuilder.UploadBoundary(c.Customer, c.Farm, c.Field, Square(), MapDTO.MapTypeEnum.WorkingBoundary)
        Dim boundary = MapHandler.GetAllWorkingBoundariesForField(c.Customer, c.Field).Single()
        ' Runs on the boundary just fetched and before the grid is built from it, so whatever it
        ' prepares for that boundary is in place when BuildGrid reads it.
        MapHandler.GetMissingMapFiles(c.Customer, boundary)
        ' A 25 m spacing over the 100 m square gives 100 / 25 = 4 points a side, 4 × 4 = 16. The
        ' points land in the shared NewPointJob.NewPointJobPoints, which the next line uploads and
        ' every helper and test below reads again. Building another grid in between would change
        ' what those helpers use.
        frmCreateSamplePlan.BuildGrid(0, 25, boundary)
        ' The uploaded plan is kept on the context because results below are stored against
        ' c.Plan.Id and the results dialog offers it by its "Grid Based" name.
        c.Plan = JobBuilder.UploadSampleJob(c.Customer, c.Farm, c.Field, NewPointJob.NewPointJobPoints, "Grid Based")
        ' The selected field node is what the field's context menu and the Reports tab tiles act
        ' on later, so it is selected before any dialog is opened.
        c.Main.MainLayout1.mainView.CustomerView.selectFieldNodeByFieldId(c.Customer, c.Farm, c.Field.Id)
        Application.DoEvents()

        ' The logged-in user's company and group own the template, products and VR template
        ' created below. The results and cropping dialogs find them there by label.
        Dim user = CoreSecurity.LoggedInUserContext
        ' The name must keep the "pH P K" prefix that OpenAddResults matches with Combo.
        c.Template = BlackBoxAPI.soilAnalysisTemplateControllerApi.AddSoilAnalysisTemplate(user.Company.Id, user.Group.Id, New NewSoilAnalysisTemplateDTO("pH P K", New List(Of Long) From {1, 2, 3}))
        ' The lime input is created first because the VR template below needs its Id.
        Dim lime = BlackBoxAPI.inputProductControllerApi.AddLimeInput(user.Group.Id, New NewLimeInputDTO(Nothing, 52, "Calcium lime", New NewNutrientElementsDTO()))
        ' Only one VR template is created in the group. StorePhResultWithMaps relies on that by
        ' calling Single on the group's templates.
        BlackBoxAPI.vrtControllerApi.AddVRTemplate(user.Company.Id, user.Group.Id, New NewVRTemplateDTO(lime.Id, 5, "Chalk", 6.5,
            New List(Of NewVRTBandDTO) From {New NewVRTBandDTO("#FF0000", 6.5, 0), New NewVRTBandDTO("#FFFF00", 6.0, 2), New NewVRTBandDTO("#00FF00", 0, 4)}))
        ' The product names begin with "Triple" and "Muriate", the prefixes the cropping dialog
        ' handlers match with Combo.
        BlackBoxAPI.inputProductControllerApi.AddFertiliserInput(user.Group.Id, New NewFertiliserInputDTO(Nothing, "Triple super phosphate", New NewNutrientElementsDTO(p2O5:=46)))
        BlackBoxAPI.inputProductControllerApi.AddFertiliserInput(user.Group.Id, New NewFertiliserInputDTO(Nothing, "Muriate of potash", New NewNutrientElementsDTO(k2O:=60)))
        Return c
    End Function

    ''' <summary>Types a value into a grid cell through the grid's editing box, as the user does.</summary>
    Private Shared Sub Type(grid As DataGridView, row As Integer, column As Integer, text As String)
        ' The cell is made current first so that BeginEdit opens the editing box on this cell and
        ' not on whichever cell was current before.
        grid.CurrentCell = grid.Rows(row).Cells(column)
        grid.BeginEdit(True)
        ' The cast assumes a text column. A cell whose editing control is not a TextBox would
        ' throw InvalidCastException here.
        CType(grid.EditingControl, TextBox).Text = text
        ' EndEdit commits the text through the grid's own parse and value-changed path, as a
        ' user's typing does. Setting Cell.Value directly would skip the events the dialogs react
        ' to.
        grid.EndEdit()
    End Sub

    Private Shared Function Combo(Of T)(box As ComboBox, label As String) As Integer
        ' Returns the index of the first item whose display text starts with the label, for
        ' example "Triple" matching "Triple super phosphate". If nothing matches it returns -1,
        ' and assigning that to SelectedIndex clears the selection. T must be the exact key type
        ' of the box's KeyValuePair items, or the Cast throws. That is why the product boxes are
        ' read with Object.
        Return box.Items.Cast(Of KeyValuePair(Of T, String))().ToList().FindIndex(Function(item) item.Value.StartsWith(label))
    End Function

    ''' <summary>Presses Add Results in the results dialog and picks the field's grid plan and the "pH P K" template.</summary>
    Private Shared Function OpenAddResults(dialog As EnterResultsDialog) As AddResults
        ' The dialog opens on ViewEditResults. Its Add Results button puts an AddResults view into
        ' the same panel, which the next line expects to find exactly once.
        dialog.ResultsPanel.Controls.OfType(Of ViewEditResults)().Single().AddResultsButton.PerformClick()
        Dim add = dialog.ResultsPanel.Controls.OfType(Of AddResults)().Single()
        add.SamplePlanComboBox.SelectedIndex = Combo(Of JobDTO)(add.SamplePlanComboBox, "Grid Based")
        add.SoilAnalysisTemplateComboBox.SelectedIndex = Combo(Of SoilAnalysisTemplateDTO)(add.SoilAnalysisTemplateComboBox, "pH P K")
        Return add
    End Function

    ''' <summary>Clicks a control that has no PerformClick (a panel), as the user does.</summary>
    Private Shared Sub Click(target As Control)
        ' Control.OnClick is protected, so reflection is used to call it. This raises the
        ' control's Click handlers as a real click would.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {EventArgs.Empty})
    End Sub

    ''' <summary>The text of a PDF, read by pdftotext.</summary>
    Private Shared Function PdfText(pdf As String) As String
        ' Backslashes are turned into the platform separator because some paths here are built
        ' with "\". The name is quoted so spaces survive. The trailing "-" makes pdftotext write
        ' the text to standard output, which is redirected; that redirect needs UseShellExecute
        ' False.
        Dim info As New Diagnostics.ProcessStartInfo("pdftotext", """" & pdf.Replace("\"c, Path.DirectorySeparatorChar) & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using run = Diagnostics.Process.Start(info)
            ' The output is read to the end before waiting. Waiting first could block for good if
            ' the tool fills the pipe and waits for a reader.
            Dim text = run.StandardOutput.ReadToEnd()
            run.WaitForExit()
            Return text
        End Using
    End Function

    ''' <summary>
    ''' Stores a PCN result for the plan's points (eggs, cysts and the two species of cyst) as
    ''' a lab returns it, and opens the Reports tab's wizard of the tile.
    ''' </summary>
    Private Shared Function StorePcnResultAndOpen(c As FieldContext, tileName As String) As WizardView
        Dim items As New List(Of NewResultTestItemDTO)
        ' Nine test item ids each get one value per plan point.
        For Each testItem In {7L, 9L, 10L, 11L, 12L, 13L, 14L, 15L, 16L}
            Dim itemId = testItem
            ' Mod binds tighter than +, so each value is itemId + (i Mod 4). For item 9 at point
            ' index 5 that is 9 + 1 = 10. ToList runs the query at once, so the loop's itemId is
            ' read while it still holds this item.
            items.Add(New NewResultTestItemDTO(False, NewPointJob.NewPointJobPoints.Select(Function(p, i) New NewResultPointDTO(New NewLocationDTO(p.Lat, p.Lng), p.SampleId, (itemId + i Mod 4).ToString())).ToList(), itemId))
        Next
        ' The result is dated yesterday and tied to the grid plan with the "PCN" label. The PCN
        ' date tests pick their range ends around this date. The field is passed as an argument,
        ' so the DTO's field slot is left Nothing.
        BlackBoxAPI.sampleResultControllerApi.AddSampleResultForField(c.Customer.Team.Id, c.Field.Id, New NewSampleResultDTO(Date.Today.AddDays(-1), Nothing, items, c.Plan.Id, "PCN"))
        ' The tile is clicked only after the result is stored, so the wizard's field list is built
        ' with it present.
        Return ReportTests.ClickTile(c.Main, tileName)
    End Function

    ''' <summary>
    ''' Stores a pH result for the plan's points (5.5 up by 0.1) and builds its contour map and
    ''' lime plan as results entry does.
    ''' </summary>
    Friend Shared Sub StorePhResultWithMaps(c As FieldContext)
        Dim user = CoreSecurity.LoggedInUserContext
        ' Point i gets 5.5 + i / 10, and VB's / is floating division. Over the 16 points this runs
        ' from 5.5 to 5.5 + 15 / 10 = 7.0, the range the contour band test expects.
        Dim points = NewPointJob.NewPointJobPoints.Select(Function(p, i) New NewResultPointDTO(New NewLocationDTO(p.Lat, p.Lng), p.SampleId, (5.5 + i / 10).ToString())).ToList()
        Dim result = BlackBoxAPI.sampleResultControllerApi.AddSampleResultForField(c.Customer.Team.Id, c.Field.Id, New NewSampleResultDTO(Date.Today.AddDays(-1), Nothing, New List(Of NewResultTestItemDTO) From {New NewResultTestItemDTO(False, points, 1)}, c.Plan.Id, "pH"))
        ' Single needs exactly the one VR template made by OpenFieldWithPlan. A first page of 10
        ' is enough to hold it.
        Dim lime = BlackBoxAPI.vrtControllerApi.QueryVRTemplatesByGroupId(user.Company.Id, user.Group.Id, TemplateHandler.GetPageableByName(0, 10), Nothing).Content.Single()
        BuildMaps.Init()
        ' The call sits between Init and Final, the order the map building is used in throughout.
        ' With both flags True, the summary ends up with a contour map and one VRT job; the
        ' detailed pH report test reads these with ContourSummary and VrtSummary.Single.
        BuildMaps.ProcesspH(c.Customer, c.Farm, c.Field, c.Plan, result.ResultTestItems(0), True, True, lime)
        BuildMaps.Final(c.Customer)
    End Sub

    <Fact>
    Public Sub ResultsEnteredByHandAreSavedWithContourMapsAndRecommendations()
        Dim c = OpenFieldWithPlan()
        Try
            ' Values are collected inside the dialog callbacks and asserted only after the dialog
            ' has returned, outside the dialog's message loop.
            Dim cropping As New List(Of String)
            Dim typed As Integer
            ' The handler is registered before the menu click further down that shows the dialog.
            ' It runs when the dialog appears, and the click returns once the handler has closed
            ' it.
            Dialogs.OnShown(Of EnterResultsDialog)(
                Sub(dialog)
                    Dim add = OpenAddResults(dialog)
                    Dim grid = add.SampleGrid
                    ' The grid's last row is left out of the typing, since it holds averages and
                    ' is not saved as a point. That leaves one row per plan point, 16 here.
                    typed = grid.Rows.Count - 1
                    For row = 0 To typed - 1
                        ' Row r gets pH 5.6 + 0.1r, P 10 + 2r and K 100 + 10r. Row 3, for example,
                        ' gets about 5.9, 16 and 130. Each column rises with the row, so row 0
                        ' holds every item's lowest value.
                        Type(grid, row, 1, (5.6 + 0.1 * row).ToString())
                        Type(grid, row, 2, (10 + 2 * row).ToString())
                        Type(grid, row, 3, (100 + 10 * row).ToString())
                    Next
                    add.CreateContourMapsCheckBox.Checked = True
                    ' Ticking VR recommendations makes saving ask for the cropping, so the
                    ' PKCroppingDialog handler is registered inside this callback, before Save is
                    ' pressed.
                    add.CreateVRRecommendationsCheckBox.Checked = True
                    ' P/K recommendations ask for the cropping and the products.
                    Dialogs.OnShown(Of PKCroppingDialog)(
                        Sub(pk)
                            ' The crop is chosen before the yield box is read, so the list
                            ' captures what the dialog fills in for Spring Barley.
                            pk.Year1CropView.CropComboBox.SelectedIndex = Combo(Of CropDTO)(pk.Year1CropView.CropComboBox, "Spring Barley")
                            cropping.Add(pk.Year1CropView.ProjectedYieldTextBox.Text)
                            pk.Year1CropView.Option1ComboBox.SelectedIndex = 1
                            pk.Year1CropView.Option2ComboBox.SelectedIndex = 1
                            pk.PProductCombo.SelectedIndex = Combo(Of Object)(pk.PProductCombo, "Triple")
                            pk.KProductCombo.SelectedIndex = Combo(Of Object)(pk.KProductCombo, "Muriate")
                            ' The group holds the single VR template from set-up, and it is picked
                            ' by position, not by name.
                            pk.LimeTemplateCombo.SelectedIndex = 1
                            ' OK with every choice made closes the cropping dialog and lets the
                            ' save go on to build the maps and recommendations.
                            pk.OKButton.PerformClick()
                        End Sub)
                    add.SaveButton.PerformClick()
                    ' DoEvents lets the work queued by Save run before the dialog is closed.
                    Application.DoEvents()
                    dialog.Close()
                End Sub)
            ' This menu item is what opens EnterResultsDialog. It is the same path every results
            ' test below takes.
            c.Main.MainLayout1.mainView.CustomerView.FieldContextMenuViewAddSampleResults.PerformClick()
            Application.DoEvents()

            ' The crop's recommended yield is offered.
            Assert.Equal({"5.5"}, cropping)
            Dim teamId = c.Customer.Team.Id
            ' Single asserts that the save produced exactly one result for the field.
            Dim stored = BlackBoxAPI.sampleResultControllerApi.GetSampleResultsByFieldId(teamId, c.Field.Id).Single()
            Assert.Equal(c.Plan.Id, stored.SamplePlanJobId)
            ' Items come back in the template's order, one per column typed.
            Assert.Equal({"pH", "P", "K"}, stored.ResultTestItems.Select(Function(i) i.TestItem.Element))
            ' One point per sample of the plan, with its reference (the average row is not saved as a point).
            Assert.Equal(NewPointJob.NewPointJobPoints.Select(Function(p) p.SampleId), stored.ResultTestItems(0).ResultPoints.Select(Function(p) p.PointReference))
            ' Each item's summary holds its contour map and its VR jobs.
            Dim maps = BlackBoxAPI.mapControllerApi.GetMapsByFieldId(teamId, c.Field.Id)
            ' Maps and jobs are fetched once and then searched for each item's summary.
            Dim jobs = BlackBoxAPI.jobControllerApi.GetJobsByFieldId(teamId, c.Field.Id)
            For Each item In stored.ResultTestItems
                Dim summary = BlackBoxAPI.reportSummaryControllerApi.GetReportSummaryByResultTestItem(teamId, item.Id)
                Assert.Contains(maps, Function(m) m.Id = summary.ContourSummary.ContourMap.Id)
                ' The summary's minimum must equal point 0's value to two decimal places, because
                ' point 0 holds each item's lowest value.
                Assert.Equal(CDbl(item.ResultPoints(0).PointValue), CDbl(summary.ContourSummary.MinSample), 2)
                ' Every item, not only pH, must have at least one VR job, and each such job must
                ' be one of the field's stored jobs.
                Assert.NotEmpty(summary.VrtSummary)
                For Each vrt In summary.VrtSummary
                    Assert.Contains(jobs, Function(j) j.Id = vrt.VrtJob.Id)
                Next
            Next
        Finally
            ' Disposing in Finally closes the main window even when an assertion fails, so the
            ' next test starts without it.
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub LabResultsImportedFromCsvFillTheGridAndAreSaved()
        Dim c = OpenFieldWithPlan()
        Try
            ' The file is named after the field id and uses the platform separator, so the
            ' dialog's file answer points at a real path.
            Dim csv = Path.Combine(FileHelper.TempFolder.Replace("\"c, Path.DirectorySeparatorChar), "lab_" & c.Field.Id & ".csv")
            Dim warnings As New List(Of String)
            Dim grid As New List(Of String)
            Dialogs.OnShown(Of EnterResultsDialog)(
                Sub(dialog)
                    Dim add = OpenAddResults(dialog)
                    ' A lab file in the plan's point order, with Mg and OM the template lacks.
                    Dim lines As New List(Of String) From {"Sample Ref,pH,P,K,Mg,OM,OM LOI"}
                    ' Rows.Count - 2 is the index of the last sample row. This writes one lab line
                    ' per plan point and none for the average row.
                    For row = 0 To add.SampleGrid.Rows.Count - 2
                        ' Line r holds reference r + 1, pH 6 + r / 10 (row 1 gives 6.1), P 20 + r
                        ' and K 150 + r. It also holds fixed Mg and OM values and an empty OM LOI,
                        ' columns the template lacks.
                        lines.Add(String.Format("{0},{1},{2},{3},80,3.1,", row + 1, 6 + row / 10, 20 + row, 150 + row))
                    Next
                    File.WriteAllLines(csv, lines)
                    ' Both answers are queued before the import click that triggers them. The file
                    ' dialog gets the CSV path, and the warning is answered Yes with its text
                    ' recorded.
                    AnswerPathDialog(add.openFile, csv)
                    AnswerMessageBox(DialogResult.Yes, warnings)
                    ' The import is started by clicking the panel itself, through the reflection
                    ' helper.
                    Click(add.ImportResultsPanel)
                    ' Each row becomes its cells after the first, joined by spaces. String.Join
                    ' writes empty cells as empty text, so row 0 reads "6 20 150".
                    grid.AddRange(add.SampleGrid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell)().Skip(1).Select(Function(cell) CStr(cell.Value)))))
                    ' With both boxes cleared, the save stores results only. The later assertion
                    ' expects the summary to hold no contour.
                    add.CreateContourMapsCheckBox.Checked = False
                    add.CreateVRRecommendationsCheckBox.Checked = False
                    add.SaveButton.PerformClick()
                    Application.DoEvents()
                    dialog.Close()
                End Sub)
            c.Main.MainLayout1.mainView.CustomerView.FieldContextMenuViewAddSampleResults.PerformClick()
            Application.DoEvents()

            ' The single warning must name Mg, one of the columns the template does not have.
            Assert.Contains("Mg", warnings.Single())
            ' Each sample row holds its file row; the average row the column means.
            Assert.Equal("6 20 150", grid(0))
            Assert.Equal("6.1 21 151", grid(1))
            Dim stored = BlackBoxAPI.sampleResultControllerApi.GetSampleResultsByFieldId(c.Customer.Team.Id, c.Field.Id).Single()
            ' The saved pH points keep the file's first two values as text.
            Assert.Equal({"6", "6.1"}, stored.ResultTestItems(0).ResultPoints.Take(2).Select(Function(p) p.PointValue))
            ' The third item gets as many points as the plan has.
            Assert.Equal(NewPointJob.NewPointJobPoints.Count, stored.ResultTestItems(2).ResultPoints.Count)
            ' No maps were asked for: the summary holds none.
            Assert.Null(BlackBoxAPI.reportSummaryControllerApi.GetReportSummaryByResultTestItem(c.Customer.Team.Id, stored.ResultTestItems(0).Id).ContourSummary)
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub LabFileWithoutSampleReferenceOrOmColumnsFillsTheGrid()
        Dim c = OpenFieldWithPlan()
        ' Mono hands an exception thrown inside the dialog to this event.
        Dim errors As New List(Of Exception)
        ' Exceptions raised inside the dialog are collected here and checked to be empty after it
        ' closes.
        Dim handler As Threading.ThreadExceptionEventHandler = Sub(sender, e) errors.Add(e.Exception)
        ' Application.ThreadException is a shared event, so the handler is removed again in
        ' Finally. Otherwise it would keep collecting for later tests.
        AddHandler Application.ThreadException, handler
        Try
            Dim csv = Path.Combine(FileHelper.TempFolder.Replace("\"c, Path.DirectorySeparatorChar), "lab_" & c.Field.Id & ".csv")
            Dim grid As New List(Of String)
            Dialogs.OnShown(Of EnterResultsDialog)(
                Sub(dialog)
                    ' The Finally closes the dialog even if the handler throws. Otherwise the
                    ' modal dialog would stay open and the menu click below would never return.
                    Try
                        Dim add = OpenAddResults(dialog)
                        ' A lab file in the plan's point order with only the template's results.
                        Dim lines As New List(Of String) From {"pH,P,K"}
                        For row = 0 To add.SampleGrid.Rows.Count - 2
                            ' Line r holds pH 6 + r / 10, P 20 + r and K 150 + r, so the first two
                            ' grid rows read "6 20 150" and "6.1 21 151".
                            lines.Add(String.Format("{0},{1},{2}", 6 + row / 10, 20 + row, 150 + row))
                        Next
                        File.WriteAllLines(csv, lines)
                        AnswerPathDialog(add.openFile, csv)
                        Click(add.ImportResultsPanel)
                        grid.AddRange(add.SampleGrid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell)().Skip(1).Select(Function(cell) CStr(cell.Value)))))
                        ' A second file with sample references, led by a row without one that holds the field's K.
                        lines = New List(Of String) From {"Sample Ref,pH,P,K", ",,,160"}
                        For row = 0 To add.SampleGrid.Rows.Count - 2
                            ' Line r carries reference r + 1 with pH 7 + r / 10, P 30 + r and K
                            ' 200 + r. The assertions below expect the referenced rows' K cells to
                            ' be left empty.
                            lines.Add(String.Format("{0},{1},{2},{3}", row + 1, 7 + row / 10, 30 + row, 200 + row))
                        Next
                        File.WriteAllLines(csv, lines)
                        AnswerPathDialog(add.openFile, csv)
                        Click(add.ImportResultsPanel)
                        ' The second import's rows are appended after the first's, so the list
                        ' holds both grids one after the other.
                        grid.AddRange(add.SampleGrid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell)().Skip(1).Select(Function(cell) CStr(cell.Value)))))
                    Finally
                        dialog.Close()
                    End Try
                End Sub)
            c.Main.MainLayout1.mainView.CustomerView.FieldContextMenuViewAddSampleResults.PerformClick()
            Application.DoEvents()

            Assert.Empty(errors)
            Assert.Equal("6 20 150", grid(0))
            Assert.Equal("6.1 21 151", grid(1))
            ' Each referenced row fills its sample row; the field's K goes to the average row.
            Dim second = grid.Count \ 2
            Assert.Equal("7 30 ", grid(second))
            Assert.Equal("7.1 31 ", grid(second + 1))
            ' The last entry is the second grid's average row, which takes the unreferenced line's
            ' K value.
            Assert.EndsWith(" 160", grid.Last())
        Finally
            RemoveHandler Application.ThreadException, handler
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub SavedResultsAreEditedWithANewContourMapAndThenDeletedWithIt()
        Dim c = OpenFieldWithPlan()
        Try
            Dim teamId = c.Customer.Team.Id
            ' A pH result for the plan's points as the lab returned it.
            Dim points = NewPointJob.NewPointJobPoints.Select(Function(p, i) New NewResultPointDTO(New NewLocationDTO(p.Lat, p.Lng), p.SampleId, (6 + i / 10).ToString())).ToList()
            ' The date is set through With on CreationDate after the constructor is given Nothing,
            ' dating the result three days back.
            BlackBoxAPI.sampleResultControllerApi.AddSampleResultForField(teamId, c.Field.Id, New NewSampleResultDTO(Nothing, Nothing, New List(Of NewResultTestItemDTO) From {New NewResultTestItemDTO(False, points, 1)}, c.Plan.Id, "pH") With {.CreationDate = Date.Today.AddDays(-3)})
            Dim messages As New List(Of String)
            Dialogs.OnShown(Of EnterResultsDialog)(
                Sub(dialog)
                    Dim view = dialog.ResultsPanel.Controls.OfType(Of ViewEditResults)().Single()
                    ' 5.2 is below every stored value, which run from 6 upward. That makes it the
                    ' new minimum the contour summary is checked against.
                    Type(view.SampleGrid, 0, 1, "5.2")
                    ' Another cell edited and put back leaves the first edit to be saved.
                    Dim loaded = CStr(view.SampleGrid.Rows(1).Cells(1).Value)
                    Type(view.SampleGrid, 1, 1, "7")
                    ' Row 1 is typed back to the text read before it was changed, so its net
                    ' change is none.
                    Type(view.SampleGrid, 1, 1, loaded)
                    ' Save must still be enabled, showing that reverting row 1 did not clear the
                    ' pending edit of row 0.
                    Assert.True(view.SaveButton.Enabled)
                    ' Ticking contour maps before saving makes the save build a new contour map
                    ' from the edited values.
                    view.CreateContourMapsCheckBox.Checked = True
                    view.SaveButton.PerformClick()
                    Application.DoEvents()
                    dialog.Close()
                End Sub)
            ' The same menu item is kept and clicked twice, once to edit and once to delete.
            Dim menu = c.Main.MainLayout1.mainView.CustomerView.FieldContextMenuViewAddSampleResults
            menu.PerformClick()
            Application.DoEvents()

            Dim stored = BlackBoxAPI.sampleResultControllerApi.GetSampleResultsByFieldId(teamId, c.Field.Id).Single()
            Assert.Equal("5.2", stored.ResultTestItems(0).ResultPoints(0).PointValue)
            Dim contour = BlackBoxAPI.reportSummaryControllerApi.GetReportSummaryByResultTestItem(teamId, stored.ResultTestItems(0).Id).ContourSummary
            ' The minimum is the edited 5.2 and not the stored 6, which shows the map was built
            ' from the edited values.
            Assert.Equal(5.2, CDbl(contour.MinSample), 2)
            Assert.Contains(BlackBoxAPI.mapControllerApi.GetMapsByFieldId(teamId, c.Field.Id), Function(m) m.Id = contour.ContourMap.Id)

            ' Deleting the result (after the warning) takes its contour map with it.
            Dialogs.OnShown(Of EnterResultsDialog)(
                Sub(dialog)
                    ' The answer is queued before Delete is pressed, so the warning gets Yes and
                    ' its text is kept for the assertion.
                    AnswerMessageBox(DialogResult.Yes, messages)
                    dialog.ResultsPanel.Controls.OfType(Of ViewEditResults)().Single().DeleteButton.PerformClick()
                    Application.DoEvents()
                    dialog.Close()
                End Sub)
            menu.PerformClick()
            Application.DoEvents()
            Assert.StartsWith("Any contour maps", messages.Single())
            Assert.Empty(BlackBoxAPI.sampleResultControllerApi.GetSampleResultsByFieldId(teamId, c.Field.Id))
            ' The map found through the edited result's summary must be gone from the field's
            ' maps.
            Assert.DoesNotContain(BlackBoxAPI.mapControllerApi.GetMapsByFieldId(teamId, c.Field.Id), Function(m) m.Id = contour.ContourMap.Id)
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ResultsViewWithTwoSavedResultsOpensAndEditsTheChosenOne()
        Dim c = OpenFieldWithPlan()
        Try
            Dim teamId = c.Customer.Team.Id
            ' Both results get the same value at every point, so only the later edit tells them
            ' apart.
            Dim points = NewPointJob.NewPointJobPoints.Select(Function(p) New NewResultPointDTO(New NewLocationDTO(p.Lat, p.Lng), p.SampleId, "6")).ToList()
            ' The older result (three days back) is stored first, then the newer one (two days
            ' back).
            For Each age In {3, 2}
                BlackBoxAPI.sampleResultControllerApi.AddSampleResultForField(teamId, c.Field.Id, New NewSampleResultDTO(Nothing, Nothing, New List(Of NewResultTestItemDTO) From {New NewResultTestItemDTO(False, points, 1)}, c.Plan.Id, "pH") With {.CreationDate = Date.Today.AddDays(-age)})
            Next
            ' The view opens on the newer result; the older one is chosen and edited.
            Dialogs.OnShown(Of EnterResultsDialog)(
                Sub(dialog)
                    Dim view = dialog.ResultsPanel.Controls.OfType(Of ViewEditResults)().Single()
                    ' Index 0 of the results box is expected to be the older result. The
                    ' CreationDate-ordered assertion below checks that the edit landed there.
                    view.SampleResultsComboBox.SelectedIndex = 0
                    Type(view.SampleGrid, 0, 1, "5.2")
                    view.SaveButton.PerformClick()
                    Application.DoEvents()
                    dialog.Close()
                End Sub)
            c.Main.MainLayout1.mainView.CustomerView.FieldContextMenuViewAddSampleResults.PerformClick()
            Application.DoEvents()

            Dim stored = BlackBoxAPI.sampleResultControllerApi.GetSampleResultsByFieldId(teamId, c.Field.Id).OrderBy(Function(r) r.CreationDate)
            Assert.Equal({"5.2", "6"}, stored.Select(Function(r) r.ResultTestItems(0).ResultPoints(0).PointValue))
            ' The edited point keeps its reference "1", the plan's first sample.
            Assert.Equal("1", stored.First().ResultTestItems(0).ResultPoints(0).PointReference)
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub DetailedPhReportIsBuiltFromTheStoredResultAndItsMaps()
        Dim c = OpenFieldWithPlan()
        Try
            StorePhResultWithMaps(c)
            ' The report fetches the maps it draws from the server when this machine lacks them.
            Dim teamId = c.Customer.Team.Id
            Dim pH = BlackBoxAPI.sampleResultControllerApi.GetSampleResultsByFieldId(teamId, c.Field.Id).Single().ResultTestItems.Single()
            Dim summary = BlackBoxAPI.reportSummaryControllerApi.GetReportSummaryByResultTestItem(teamId, pH.Id)
            ' The map and the job are both located through the stored summary. Their local folders
            ' are therefore exactly the contour map and the single VRT job that
            ' StorePhResultWithMaps built.
            APIFileIO.DeleteMapDirectory(summary.ContourSummary.ContourMap)
            APIFileIO.DeleteJobDirectory(summary.VrtSummary.Single().VrtJob)
            Dim templates = FileHelper.TemplateFolder & "pHReport.json"
            ' With no saved pH templates, the wizard's Next asks for a name, which AnswerInputBox
            ' answers.
            If File.Exists(templates) Then File.Delete(templates)

            Dim wizard = ReportTests.ClickTile(c.Main, "pHFarmReportTable")
            Assert.Equal("Detailed pH Report for Vale Farm", wizard.titleLabel.Text)
            Dim options = wizard.FormPanel.Controls.OfType(Of FarmSoilReportOptions)().Single()
            ' Every section of the options page is ticked, so the map, status, application, year
            ' and summary parts are all built.
            For Each section In {options.FarmMapCheckBox, options.FarmNutrientStatusCheckBox, options.FieldNutrientStatusCheckBox, options.ApplicationMapsCheckBox, options.Year1CheckBox, options.SummartCheckBox}
                section.Checked = True
            Next
            AnswerInputBox("Options", "Field pH")
            wizard.NextButton.PerformClick()
            Application.DoEvents()
            ' Single throws unless the wizard now holds exactly one pH-only fields page. This
            ' checks that Next moved past the options.
            Dim page = wizard.Controls.OfType(Of FarmReportpHOnlySelectFields)().Single()
            Dim pdf = ReportTests.BuildAndCloseReport(wizard)
            Dim text = PdfText(pdf)
            Assert.Contains("Top Field", text)
            ' 5.5 is the lowest stored pH, the value of point 0.
            Assert.Contains("5.5", text)
            ' The lime application map is drawn from the VRT job whose local folder was deleted
            ' above.
            Assert.Contains("Lime Application Map", text)
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub PhContourMapIsDrawnInTheGroupsBands()
        Dim c = OpenFieldWithPlan()
        Try
            StorePhResultWithMaps(c)
            Dim teamId = c.Customer.Team.Id
            Dim pH = BlackBoxAPI.sampleResultControllerApi.GetSampleResultsByFieldId(teamId, c.Field.Id).Single().ResultTestItems.Single()
            Dim map = BlackBoxAPI.reportSummaryControllerApi.GetReportSummaryByResultTestItem(teamId, pH.Id).ContourSummary.ContourMap
            ' The contour's XML path is built with "\", so it is converted before loading. Every
            ' colour element of its polygons is read.
            Dim polygons = XDocument.Load(APIFileIO.GetXMLFilenameForMap(map).Replace("\"c, Path.DirectorySeparatorChar)).Descendants("colour")
            ' Results from 5.5 to 7.0 fall in the four bands from 5.5 to 7.0.
            Assert.Equal({"0080FF", "00C000", "80FF00", "FFFF00"}, polygons.Select(Function(p) p.Value).Distinct().OrderBy(Function(v) v))
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub DetailedKReportDrawsTheFieldsKMapWithItsIndexBands()
        Dim c = OpenFieldWithPlan()
        Try
            ' K from 140 to 170 mg/l, all in the group's "2-" band (121 to 180).
            Dim points = NewPointJob.NewPointJobPoints.Select(Function(p, i) New NewResultPointDTO(New NewLocationDTO(p.Lat, p.Lng), p.SampleId, (140 + i * 2).ToString())).ToList()
            Dim result = BlackBoxAPI.sampleResultControllerApi.AddSampleResultForField(c.Customer.Team.Id, c.Field.Id, New NewSampleResultDTO(Date.Today.AddDays(-1), Nothing, New List(Of NewResultTestItemDTO) From {New NewResultTestItemDTO(False, points, 3)}, c.Plan.Id, "K"))
            BuildMaps.Init()
            ' The K contour is built between Init and Final, the same order StorePhResultWithMaps
            ' uses for pH.
            BuildMaps.ProcessNutrient(c.Customer, c.Farm, c.Field, c.Plan, result.ResultTestItems(0), True, False, "K", 0, Nothing)
            BuildMaps.Final(c.Customer)
            Dim templates = FileHelper.TemplateFolder & "PKReport.json"
            ' Removing the saved PK templates makes Next ask for a name again, answered below as
            ' "Field K".
            If File.Exists(templates) Then File.Delete(templates)
            Dim wizard = ReportTests.ClickTile(c.Main, "PKFarmReportTable")
            Dim options = wizard.FormPanel.Controls.OfType(Of FarmSoilReportOptions)().Single()
            options.kCheckBox.Checked = True
            options.FieldNutrientStatusCheckBox.Checked = True
            AnswerInputBox("Options", "Field K")
            wizard.NextButton.PerformClick()
            Application.DoEvents()
            ' The map's legend lists the group's K index bands, read at the start, and the map's
            ' average index is named as its band is.
            Dim text = PdfText(ReportTests.BuildAndCloseReport(wizard))
            ' The legend's unit text must reach the PDF.
            Assert.Contains("PPM-mg/l", text)
            Assert.Contains("Avg: 2-", text)
            ' The header line, drawn bold, ends with the farm's whole postcode.
            Assert.Contains("Vale Farm, SY1 1AA", text)
            ' The wizard's Cancel closed it; the fields page had disabled the customer tree.
            Assert.True(c.Main.MainLayout1.mainView.CustomerView.TreeCustomerList.Enabled)
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub PcnReportIsBuiltFromTheStoredPcnResult()
        Dim c = OpenFieldWithPlan()
        Try
            ' The PCN report's templates are kept in a different folder from the pH and PK ones.
            Dim templates = Path.Combine(Alriria.BlackBoxAPI.Client.Client.FileUtils.getAlririaDirectory, "BlackBoxCore", "templates", "PCNReport.json")
            ' The PCN templates live in the earlier install's folder.
            Directory.CreateDirectory(Path.GetDirectoryName(templates))
            If File.Exists(templates) Then File.Delete(templates)
            Dim wizard = StorePcnResultAndOpen(c, "PCNReportTable")
            Dim options = wizard.FormPanel.Controls.OfType(Of PCNReportOptions)().Single()
            ' All six sections are ticked, so the map, summary, dead summary, field maps, eggs and
            ' cysts parts are built.
            For Each section In {options.FarmMapCheckBox, options.ResultSummaryCheckBox, options.SummaryDeadCheckBox, options.FieldPCNMapsCheckBox, options.PCNEggsCheckBox, options.PCNCystsCheckBox}
                section.Checked = True
            Next
            AnswerInputBox("Options", "PCN spring")
            wizard.NextButton.PerformClick()
            Application.DoEvents()
            Dim page = wizard.Controls.OfType(Of PCNReportSelectFields)().Single()
            ' One checked field means the farm's only field with a PCN result was ticked by
            ' default.
            Assert.Equal(1, page.CheckedListBoxOfFields.CheckedItems.Count)
            Dim pdf = ReportTests.BuildAndCloseReport(wizard)
            Dim text = PdfText(pdf)
            Assert.Contains("Top Field", text)
            ' The options were saved under the name typed at Next, in the freshly emptied
            ' templates file.
            Assert.Contains("PCN spring", File.ReadAllText(templates))
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub PcnReportListsTheFieldByItsResultInsideTheChosenDates()
        Dim c = OpenFieldWithPlan()
        Try
            Dim templates = Path.Combine(Alriria.BlackBoxAPI.Client.Client.FileUtils.getAlririaDirectory, "BlackBoxCore", "templates", "PCNReport.json")
            Directory.CreateDirectory(Path.GetDirectoryName(templates))
            If File.Exists(templates) Then File.Delete(templates)
            ' An earlier PCN result, ten days ago, before the one of yesterday.
            Dim points = NewPointJob.NewPointJobPoints.Select(Function(p, i) New NewResultPointDTO(New NewLocationDTO(p.Lat, p.Lng), p.SampleId, (3 + i Mod 4).ToString())).ToList()
            ' This earlier result, dated ten days back, has a single test item.
            BlackBoxAPI.sampleResultControllerApi.AddSampleResultForField(c.Customer.Team.Id, c.Field.Id, New NewSampleResultDTO(Date.Today.AddDays(-10), Nothing, New List(Of NewResultTestItemDTO) From {New NewResultTestItemDTO(False, points, 7)}, c.Plan.Id, "PCN"))
            Dim wizard = StorePcnResultAndOpen(c, "PCNReportTable")
            wizard.FormPanel.Controls.OfType(Of PCNReportOptions)().Single().ResultSummaryCheckBox.Checked = True
            AnswerInputBox("Options", "PCN dates")
            wizard.NextButton.PerformClick()
            Application.DoEvents()
            Dim page = wizard.Controls.OfType(Of PCNReportSelectFields)().Single()
            ' Dates up to five days ago leave out yesterday's result; the field is listed by the earlier one.
            page.ToDateTimePicker.Value = Date.Today.AddDays(-5)
            Application.DoEvents()
            ' All listed items are counted here, not only the checked ones, because the check is
            ' about the field being offered at all.
            Assert.Equal(1, page.CheckedListBoxOfFields.Items.Count)
            ' Cancel closes the wizard without building a report.
            wizard.WizardCancelButton.PerformClick()
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub PcnSpeciesReportIsBuiltFromTheStoredPcnResult()
        Dim c = OpenFieldWithPlan()
        Try
            Dim wizard = StorePcnResultAndOpen(c, "PCNSpeciesReportTable")
            Dim page = wizard.FormPanel.Controls.OfType(Of PCNSpeciesReportSelectFields)().Single()
            Assert.Equal(1, page.CheckedListBoxOfFields.CheckedItems.Count)
            Dim pdf = ReportTests.BuildAndCloseReport(wizard)
            Dim text = PdfText(pdf)
            Assert.Contains("Top Field", text)
            Assert.Contains("Globodera", text)
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub PcnSpeciesReportKeepsTheFieldWhenTheRangeEndsBeforeItsLatestResult()
        Dim c = OpenFieldWithPlan()
        Try
            Dim wizard = StorePcnResultAndOpen(c, "PCNSpeciesReportTable")
            ' Today's PCN sampling of the same field comes after yesterday's.
            Dim points = NewPointJob.NewPointJobPoints.Select(Function(p) New NewResultPointDTO(New NewLocationDTO(p.Lat, p.Lng), p.SampleId, "3")).ToList()
            ' This result is added after the wizard opened and is dated today at midnight, later
            ' than yesterday's result.
            BlackBoxAPI.sampleResultControllerApi.AddSampleResultForField(c.Customer.Team.Id, c.Field.Id, New NewSampleResultDTO(Date.Today, Nothing, New List(Of NewResultTestItemDTO) From {New NewResultTestItemDTO(False, points, 13L)}, c.Plan.Id, "PCN"))
            Dim page = wizard.FormPanel.Controls.OfType(Of PCNSpeciesReportSelectFields)().Single()
            ' The user ends the range yesterday, so yesterday's result is the one reported.
            page.ToDateTimePicker.Value = Date.Today.AddMinutes(-1)
            Application.DoEvents()
            ' The count is taken before Cancel and asserted after it, so the wizard is closed even
            ' when the assertion fails.
            Dim listed = page.CheckedListBoxOfFields.CheckedItems.Count
            wizard.WizardCancelButton.PerformClick()
            Assert.Equal(1, listed)
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub PrintReportShowsTheTickedLimePlan()
        Dim c = OpenFieldWithPlan()
        Try
            StorePhResultWithMaps(c)
            Dim view = c.Main.MainLayout1.mainView
            ' Column 6 holds each row's JobDTO. Single needs exactly one VRT job in the grid, the
            ' lime plan built by StorePhResultWithMaps.
            Dim row = view.JobGrid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) TypeOf r.Cells(6).Value Is JobDTO AndAlso CType(r.Cells(6).Value, JobDTO).JobType = JobDTO.JobTypeEnum.VRT)
            For Each other As DataGridViewRow In view.JobGrid.Rows
                ' Column 0 is set to True only for the chosen row, so exactly one job is ticked.
                other.Cells(0).Value = other Is row
            Next
            ' The toolbar is refreshed from the new ticks before its print button is pressed.
            view.UpdateJobToolBar()
            Dim reported As New List(Of String)
            ' The preview asks the printing system for a printer and says so when there is none:
            ' that message is answered before the report is read and closed.
            Dialogs.OnShown(Of frmJobReportWithVRTMap)(Sub(report)
                                         ' The handler copies the files the report shows and then
                                         ' closes it, so the print click can return.
                                         reported.AddRange(report.SelectedJobFiles)
                                         report.btnClose.PerformClick()
                                     End Sub, okMessageBoxes:=True)
            view.toolJobPrintReport.PerformClick()
            Application.DoEvents()

            ' The lime plan's own file is reported, over the map as the main view shows it.
            Assert.Equal({APIFileIO.GetXMLFilenameForJob(CType(row.Cells(6).Value, JobDTO))}, reported)
            ' The print run leaves the map image in the data folder.
            Assert.True(File.Exists(FileHelper.DataFolder & "mapreport.png"))
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ResultsAreRefusedWithABlankSampleOrALabFileOfAnotherPlan()
        Dim c = OpenFieldWithPlan()
        Try
            Dim messages As New List(Of String)
            Dim refused As New List(Of String)
            Dim csv = Path.Combine(FileHelper.TempFolder.Replace("\"c, Path.DirectorySeparatorChar), "short_" & c.Field.Id & ".csv")
            ' The lab file has a header and only two data lines, fewer than the plan's 16 points.
            File.WriteAllLines(csv, {"Sample Ref,pH,P,K,Mg,OM,OM LOI", "1,6.1,20,150,80,3,", "2,6.2,21,151,80,3,"})
            Dialogs.OnShown(Of EnterResultsDialog)(
                Sub(dialog)
                    Dim add = OpenAddResults(dialog)
                    ' A file with two results for a plan of more points fills nothing.
                    AnswerPathDialog(add.openFile, csv)
                    ' The mismatch message is answered OK, and its text is kept for the assertion
                    ' below.
                    AnswerMessageBox(DialogResult.OK, messages)
                    Click(add.ImportResultsPanel)
                    Application.DoEvents()
                    ' Concatenating with "" turns a Nothing cell into empty text, so an unfilled
                    ' first cell is recorded as "".
                    refused.Add("" & CStr(add.SampleGrid.Rows(0).Cells(1).Value))
                    ' Every sample but the last typed: the blank sample is marked and nothing saved.
                    Dim grid = add.SampleGrid
                    ' Rows.Count - 1 is the average row and Rows.Count - 2 the last sample row.
                    ' Stopping at Rows.Count - 3 therefore leaves that last sample blank. With 17
                    ' rows, rows 0 to 14 are typed and row 15 is blank.
                    For row = 0 To grid.Rows.Count - 3
                        Type(grid, row, 1, "6.5")
                        Type(grid, row, 2, "20")
                        Type(grid, row, 3, "150")
                    Next
                    add.CreateContourMapsCheckBox.Checked = False
                    add.SaveButton.PerformClick()
                    Application.DoEvents()
                    ' The blank sample's first result cell is read by its style's colour name. The
                    ' assertion expects "Red".
                    refused.Add(grid.Rows(grid.Rows.Count - 2).Cells(1).Style.BackColor.Name)
                    dialog.Close()
                End Sub)
            c.Main.MainLayout1.mainView.CustomerView.FieldContextMenuViewAddSampleResults.PerformClick()
            Application.DoEvents()

            ' The message gives the file's count of two results.
            Assert.StartsWith("The number of sample results for this field (2) is different", messages.Single())
            Assert.Equal({"", "Red"}, refused)
            ' Neither the short file nor the grid with a blank sample may leave a stored result.
            Assert.Empty(BlackBoxAPI.sampleResultControllerApi.GetSampleResultsByFieldId(c.Customer.Team.Id, c.Field.Id))
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub CancellingTheCroppingDialogKeepsTheResultWithoutMaps()
        Dim c = OpenFieldWithPlan()
        Try
            Dim asked As New List(Of String)
            Dialogs.OnShown(Of EnterResultsDialog)(
                Sub(dialog)
                    Dim add = OpenAddResults(dialog)
                    Dim grid = add.SampleGrid
                    ' Every sample row is filled with the same values as the hand-entry test, so
                    ' nothing but the cropping can stop the save.
                    For row = 0 To grid.Rows.Count - 2
                        Type(grid, row, 1, (5.6 + 0.1 * row).ToString())
                        Type(grid, row, 2, (10 + 2 * row).ToString())
                        Type(grid, row, 3, (100 + 10 * row).ToString())
                    Next
                    add.CreateVRRecommendationsCheckBox.Checked = True
                    Dialogs.OnShown(Of PKCroppingDialog)(
                        Sub(pk)
                            ' OK with nothing chosen names what is missing and keeps the dialog open.
                            AnswerMessageBox(DialogResult.OK, asked)
                            ' Only a crop is chosen. No P product, K product or lime template is
                            ' picked, and all three are named in the message asserted below.
                            pk.Year1CropView.CropComboBox.SelectedIndex = Combo(Of CropDTO)(pk.Year1CropView.CropComboBox, "Grass")
                            pk.OKButton.PerformClick()
                            Application.DoEvents()
                            ' Visible is recorded after OK to show that the cropping dialog stayed
                            ' open.
                            asked.Add(pk.Visible.ToString())
                            pk.CancelDialogButton.PerformClick()
                        End Sub)
                    add.SaveButton.PerformClick()
                    Application.DoEvents()
                    ' Cancelling closes the results dialog.
                    asked.Add(dialog.Visible.ToString())
                    ' Close is called only if the results dialog is still showing, so the handler
                    ' ends cleanly either way.
                    If dialog.Visible Then dialog.Close()
                End Sub)
            c.Main.MainLayout1.mainView.CustomerView.FieldContextMenuViewAddSampleResults.PerformClick()
            Application.DoEvents()

            ' The order is the message, then the cropping dialog still visible after OK, then the
            ' results dialog closed by the cancel.
            Assert.Equal({"Please select a phosphorus product, a potassium product, a VR lime template.", "True", "False"}, asked)
            ' The result was saved before the cropping was asked for; no maps were built from it.
            Dim stored = BlackBoxAPI.sampleResultControllerApi.GetSampleResultsByFieldId(c.Customer.Team.Id, c.Field.Id).Single()
            ' No report summary exists for the saved result, since the maps were never built.
            Assert.Null(BlackBoxAPI.reportSummaryControllerApi.GetReportSummaryByResultTestItem(c.Customer.Team.Id, stored.ResultTestItems(0).Id))
            ' Apart from the field's working boundary, the field has no maps.
            Assert.Empty(BlackBoxAPI.mapControllerApi.GetMapsByFieldId(c.Customer.Team.Id, c.Field.Id).Where(Function(m) m.Id <> MapHandler.GetAllWorkingBoundariesForField(c.Customer, c.Field).Single().Id))
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub PcnResultSummaryOfAFullPageEndsWithoutAnEmptyPage()
        Dim c = OpenFieldWithPlan()
        Try
            Dim templates = Path.Combine(Alriria.BlackBoxAPI.Client.Client.FileUtils.getAlririaDirectory, "BlackBoxCore", "templates", "PCNReport.json")
            Directory.CreateDirectory(Path.GetDirectoryName(templates))
            If File.Exists(templates) Then File.Delete(templates)
            ' Three more fields of the farm with a PCN result each: four tables, one full page of the summary.
            For Each name In {"Second Field", "Third Field", "Fourth Field"}
                Dim field = BlackBoxAPI.fieldControllerApi.AddField(c.Team.Id, c.Farm.Id, FieldHandler.BuildNewFieldDTO(name, 1))
                MapBuilder.UploadBoundary(c.Customer, c.Farm, field, Square(), MapDTO.MapTypeEnum.WorkingBoundary)
                ' Each of the five items gets itemId + (i Mod 4) at point i, as
                ' StorePcnResultAndOpen does.
                Dim items = {7L, 9L, 10L, 11L, 12L}.Select(Function(itemId) New NewResultTestItemDTO(False, NewPointJob.NewPointJobPoints.Select(Function(p, i) New NewResultPointDTO(New NewLocationDTO(p.Lat, p.Lng), p.SampleId, (itemId + i Mod 4).ToString())).ToList(), itemId)).ToList()
                ' These results are tied to no plan, so the report has to find them by field.
                BlackBoxAPI.sampleResultControllerApi.AddSampleResultForField(c.Customer.Team.Id, field.Id, New NewSampleResultDTO(Date.Today.AddDays(-1), Nothing, items, Nothing, "PCN"))
            Next
            ' The farm is read again so that it carries the new fields before its tree node is
            ' rebuilt.
            c.Farm = BlackBoxAPI.farmControllerApi.GetFarmById(c.Team.Id, c.Farm.Id)
            c.Main.MainLayout1.mainView.CustomerView.updateFarmNode(c.Customer, c.Farm)
            ' The farm node, not a field node, is selected, so the report's field page starts from
            ' the whole farm.
            c.Main.MainLayout1.mainView.CustomerView.selectFarmNode(c.Customer, c.Farm)
            Application.DoEvents()
            Dim wizard = StorePcnResultAndOpen(c, "PCNReportTable")
            Dim options = wizard.FormPanel.Controls.OfType(Of PCNReportOptions)().Single()
            For Each section In {options.ResultSummaryCheckBox, options.SummaryDeadCheckBox, options.SummaryHalfFullCheckBox}
                section.Checked = True
            Next
            AnswerInputBox("Options", "PCN summary")
            wizard.NextButton.PerformClick()
            Application.DoEvents()
            ' All four fields with PCN results are checked by default.
            Assert.Equal(4, wizard.Controls.OfType(Of PCNReportSelectFields)().Single().CheckedListBoxOfFields.CheckedItems.Count)
            Dim pdf = ReportTests.BuildAndCloseReport(wizard)
            ' Backslashes are converted before opening. A single page shows that a summary that
            ' exactly fills the page adds no empty one.
            Using doc = PdfSharp.Pdf.IO.PdfReader.Open(pdf.Replace("\"c, Path.DirectorySeparatorChar), PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
                Assert.Equal(1, doc.PageCount)
            End Using
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub FarmPhDetailReportGivesEachFieldItsOwnMapsAndLegends()
        Dim c = OpenFarm(Of FieldContext)("Report Farms Ltd", "Hill Farm", "Long Meadow", 0)
        Try
            BBCoreWSHelper.LogOut()
            BBCoreWSHelper.GetCompanyId()
            ' The farm's first field and a second one added here are given the same pH summary
            ' set-up.
            Dim fields = {c.Field, BlackBoxAPI.fieldControllerApi.AddField(c.Team.Id, c.Farm.Id, FieldHandler.BuildNewFieldDTO("Far Meadow", 0))}
            For Each f In fields
                ' Each field's guid is used for both the sample job and the plan lookup that
                ' follows.
                Dim guid = CustomerStore.IdGuid(f.Id)
                BBCoreWSHelper.AddSampleJob("", "", guid, "", "", "", "")
                BBCoreWSHelper.GetSoiLSamplePlansByStatusAndField(guid)
                ' The plan lookup just before leaves one plan in CustomerData.SamplePlans, and
                ' Single throws otherwise. The record names the per-field "ph.xml" and "lime.xml"
                ' files that the loop below writes.
                BBCoreWSHelper.AddPHSummaryRecord(CustomerData.SamplePlans.Single().JobId, f.Id & "ph.xml", f.Id & "lime.xml", 4.5, Date.Today, "Ground Limestone", 6.5, 5.6, 7.1, 6.2, 10.5, "", 0)
                For Each kind In {"ph", "lime"}
                    ' Each legend carries one entry naming its field and kind, such as "Far Meadow
                    ' lime band". It is written under the same name the summary record holds.
                    Dim legend As New SnapshotLegend(False)
                    legend.AddNewTextValueAndColour(f.Name & " " & kind & " band", 1, Color.Red)
                    legend.WriteLegendFile(FileHelper.LocalStorage & f.Id & kind & ".xml")
                Next
            Next
            ' The first field's pH map is not one that can be drawn.
            File.WriteAllText(FileHelper.LocalStorage & c.Field.Id & "ph.xml", "not a map")

            Dim report As New FarmpHDetailReportDialog
            ' The report dialog is shown modeless, so the buttons can be pressed from the test.
            report.Show()
            report.SelectAllButton.PerformClick()
            ' The viewer handler is registered before Run Report, so the viewer closes as soon as
            ' it appears and the click returns.
            Dialogs.OnShown(Of PDFViewer)(Sub(viewer) viewer.Close())
            report.RunReportButton.PerformClick()
            ' The temp path is joined with "\". PdfText converts that to the platform separator
            ' before calling the tool.
            Dim text = PdfText(FileHelper.TempFolder & "\FarmDetailReport.pdf")
            ' The field with no map drawn still gets its pages, and so does the field after it.
            Assert.Contains("Far Meadow - Lime", text)
            ' Each field's pages show the legends of its own pH and lime maps.
            Assert.Contains("Long Meadow ph band", text)
            ' The second field's legends appear in its own pages, so each field's legend files are
            ' kept apart.
            Assert.Contains("Far Meadow ph band", text)
            Assert.Contains("Far Meadow lime band", text)
        Finally
            ' The main window from OpenFarm is disposed even though this test works through a
            ' separate report dialog.
            c.Main.Dispose()
        End Try
    End Sub

End Class
