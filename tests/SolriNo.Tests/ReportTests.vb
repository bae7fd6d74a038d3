Imports System.IO
Imports System.Reflection
Imports Alriria.BlackBoxAPI.Client.Model
Imports SolriNo

''' <summary>
''' The report jobs of the Reports tab: each wizard from its AllReportView tile to the PDF written.
''' </summary>
Public Class ReportTests

    ''' <summary>A 100 m by 200 m field near 52N, as lat/lng corners.</summary>
    Private Shared Function Rectangle() As List(Of GMap.NET.PointLatLng)
        Return New List(Of GMap.NET.PointLatLng) From {
            New GMap.NET.PointLatLng(52.0, -1.0), New GMap.NET.PointLatLng(52.0, -1.0 + 200 * DLon),
            New GMap.NET.PointLatLng(52.0 + 100 * DLat, -1.0 + 200 * DLon), New GMap.NET.PointLatLng(52.0 + 100 * DLat, -1.0)}
    End Function

    ''' <summary>Clicks a tile of the Reports tab as the user does; returns the wizard.</summary>
    Friend Shared Function ClickTile(main As frmMain, tileName As String) As WizardView
        main.MainLayout1.mainView.tabMain.SelectedTab = main.MainLayout1.mainView.tabReports
        Application.DoEvents()
        Dim layout = main.MainLayout1.mainView.ReportLayout
        Dim reportView = GetType(ReportLayout).GetField("reportView", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(layout)
        Dim tile = CType(GetType(AllReportView).GetProperty(tileName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(reportView), Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tile, {EventArgs.Empty})
        Application.DoEvents()
        Return layout.wizardView
    End Function

    ''' <summary>
    ''' Presses the wizard's last Next: the report is built and shown in the viewer, which is
    ''' closed again (letting go of the file). Returns the PDF's file name.
    ''' </summary>
    Friend Shared Function BuildAndCloseReport(wizard As WizardView) As String
        wizard.NextButton.PerformClick()
        Application.DoEvents()
        Dim pdf = CStr(wizard.wizardData(0))
        Assert.IsType(Of ReportViewer)(wizard.Controls.OfType(Of ReportViewer)().Single())
        wizard.WizardCancelButton.PerformClick()
        Return pdf
    End Function

    ''' <summary>Stores a one-point result of the element in the field's working boundary, with a report summary and no contour map.</summary>
    Private Shared Sub AddResultWithSummary(customer As CustomerDTO, field As FieldDTO, element As String, value As String)
        Dim teamId = customer.Team.Id
        Dim testItem = BlackBoxAPI.testItemControllerApi.GetAllTestItems().First(Function(t) t.Element = element)
        Dim at = Rectangle()(0)
        Dim point = New NewResultPointDTO(New NewLocationDTO(at.Lat + 0.0004, at.Lng + 0.001), "1", value)
        Dim result = BlackBoxAPI.sampleResultControllerApi.AddSampleResult(teamId, New NewSampleResultDTO(Now.AddDays(-1), field.Id,
            New List(Of NewResultTestItemDTO) From {New NewResultTestItemDTO(False, New List(Of NewResultPointDTO) From {point}, testItem.Id)}))
        BlackBoxAPI.reportSummaryControllerApi.AddReportSummary(teamId, result.ResultTestItems(0).Id, New NewReportSummaryDTO())
    End Sub

    Private Shared Function PdfPages(filename As String) As Integer
        Using doc = PdfSharp.Pdf.IO.PdfReader.Open(filename, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
            Return doc.PageCount
        End Using
    End Function

    ''' <summary>Gives the field a boundary and opens the boundary report with the field selected.</summary>
    Private Shared Function OpenBoundaryReport(c As FieldContext) As WizardView
        MapBuilder.UploadBoundary(c.Customer, c.Farm, c.Field, Rectangle(), MapDTO.MapTypeEnum.FieldBoundary)
        ' The field stays selected after the upload; the report's page moves the tree to its farm.
        c.Main.MainLayout1.mainView.CustomerView.selectFieldNodeByFieldId(c.Customer, c.Farm, c.Field.Id)
        Application.DoEvents()
        Return ClickTile(c.Main, "FarmBoundaryReportTable")
    End Function

    <Fact>
    Public Sub BoundaryReportIsBuiltForTheSelectedFarm()
        Dim c = OpenFarm(Of FieldContext)("Report Farms Ltd", "Hill Farm", "Long Meadow", 0)
        Dim main = c.Main
        Try
            Dim wizard = OpenBoundaryReport(c)
            Assert.Equal("Boundary Report for Hill Farm", wizard.titleLabel.Text)
            ' With no boundary kind ticked there is nothing to build; the user ticks field boundaries.
            Dim page = wizard.FormPanel.Controls.OfType(Of BoundaryReportSelectFields)().Single()
            page.ReportOptions.SetItemChecked(0, False)
            page.ReportOptions.SetItemChecked(1, False)
            page.ReportOptions.SelectedIndex = 0
            Assert.False(wizard.NextButton.Visible)
            page.ReportOptions.SetItemChecked(1, True)
            page.ReportOptions.SelectedIndex = 1
            Assert.True(wizard.NextButton.Visible)
            ' Closing the viewer lets go of the file.
            Dim pdf = BuildAndCloseReport(wizard)
            Assert.Equal(1, PdfPages(pdf))
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub BoundaryReportSavesTheChosenMapType()
        Dim c = OpenFarm(Of FieldContext)("Report Farms Ltd", "Hill Farm", "Long Meadow", 0)
        Dim main = c.Main
        Try
            ' No saved options: the report starts on the road map.
            If File.Exists(BoundaryReportTemplateHelper.BoundaryReportTemplateFilename) Then File.Delete(BoundaryReportTemplateHelper.BoundaryReportTemplateFilename)
            Dim wizard = OpenBoundaryReport(c)
            Dim page = wizard.FormPanel.Controls.OfType(Of BoundaryReportSelectFields)().Single()
            page.ReportOptions.SetItemChecked(1, True)
            page.ReportOptions.SelectedIndex = 1
            ' The user picks the satellite map.
            page.MapTypeDropdown.SelectedIndex = 1
            BuildAndCloseReport(wizard)
            ' The choice is saved with the report's options.
            Assert.Contains("""MapType"":1", File.ReadAllText(BoundaryReportTemplateHelper.BoundaryReportTemplateFilename))
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub PhSummaryReportFallsBackToTheWorkingBoundaryWithoutAContour()
        Dim c = OpenFarm(Of FieldContext)("Report Farms Ltd", "Hill Farm", "Long Meadow", 0)
        Dim main = c.Main
        Try
            MapBuilder.UploadBoundary(c.Customer, c.Farm, c.Field, Rectangle(), MapDTO.MapTypeEnum.WorkingBoundary)
            ' A summary with no contour map: the report draws the working boundary in its place.
            AddResultWithSummary(c.Customer, c.Field, "pH", "6.4")
            main.MainLayout1.mainView.CustomerView.selectFieldNodeByFieldId(c.Customer, c.Farm, c.Field.Id)
            Application.DoEvents()
            Dim wizard = ClickTile(main, "pHFarmSummaryReportTable")
            Assert.Equal("Summary pH Report for Hill Farm", wizard.titleLabel.Text)
            Dim pdf = BuildAndCloseReport(wizard)
            Assert.Equal(1, PdfPages(pdf))
        Finally
            main.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Gives the field a working boundary and a P result, removes the saved report templates and
    ''' opens the detailed soil report from the field.
    ''' </summary>
    Private Shared Function OpenFarmSoilReport(c As FieldContext) As WizardView
        MapBuilder.UploadBoundary(c.Customer, c.Farm, c.Field, Rectangle(), MapDTO.MapTypeEnum.WorkingBoundary)
        AddResultWithSummary(c.Customer, c.Field, "P", "18")
        Dim templates = FileHelper.TemplateFolder & "PKReport.json"
        If File.Exists(templates) Then File.Delete(templates)
        c.Main.MainLayout1.mainView.CustomerView.selectFieldNodeByFieldId(c.Customer, c.Farm, c.Field.Id)
        Application.DoEvents()
        Return ClickTile(c.Main, "PKFarmReportTable")
    End Function

    <Fact>
    Public Sub FarmSoilReportSavesTheNamedTemplateAndBuildsThePdfAfterTheChosenFrontPage()
        Dim c = OpenFarm(Of FieldContext)("Report Farms Ltd", "Hill Farm", "Long Meadow", 0)
        Dim main = c.Main
        Try
            ' No saved templates: the options are saved under the name the user types.
            Dim wizard = OpenFarmSoilReport(c)
            Dim templates = FileHelper.TemplateFolder & "PKReport.json"
            Assert.Equal("Detailed Soil Sample Report for Hill Farm", wizard.titleLabel.Text)
            Dim options = wizard.FormPanel.Controls.OfType(Of FarmSoilReportOptions)().Single()
            options.pCheckBox.Checked = True
            options.FarmMapCheckBox.Checked = True
            ' A two-sheet PDF is chosen as the front page.
            Dim front = Path.Combine(TempFolder(), "front.pdf")
            Using frontPdf As New PdfSharp.Pdf.PdfDocument()
                frontPdf.AddPage()
                frontPdf.AddPage()
                frontPdf.Save(front)
            End Using
            AnswerPathDialog(options.OpenFileDialog, front)
            options.ChooseFrontPage.PerformClick()
            Assert.Equal("Save As & Next", wizard.NextButton.Text)
            AnswerInputBox("Options", "Spring P")
            wizard.NextButton.PerformClick()
            Application.DoEvents()
            Assert.Contains("Spring P", File.ReadAllText(templates))
            ' Pages after the first sit in the wizard itself.
            Dim page = wizard.Controls.OfType(Of FarmReportSelectFields)().Single()
            Assert.Equal(1, page.CheckedListBoxOfFields.CheckedItems.Count)
            Dim pdf = BuildAndCloseReport(wizard)
            ' The front page's two sheets, then the farm map, the one section ticked.
            Assert.Equal(3, PdfPages(pdf))
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub FarmSoilReportWithOmTickedIsBuiltForAFieldWithNoOmResult()
        Dim c = OpenFarm(Of FieldContext)("Report Farms Ltd", "Hill Farm", "Long Meadow", 0)
        Dim main = c.Main
        Try
            ' The field was analysed for P only; the options also tick OM and the farm status maps.
            Dim wizard = OpenFarmSoilReport(c)
            Dim options = wizard.FormPanel.Controls.OfType(Of FarmSoilReportOptions)().Single()
            options.pCheckBox.Checked = True
            options.omCheckBox.Checked = True
            options.FarmMapCheckBox.Checked = True
            options.FarmNutrientStatusCheckBox.Checked = True
            AnswerInputBox("Options", "P and OM")
            wizard.NextButton.PerformClick()
            Application.DoEvents()
            Dim pdf = BuildAndCloseReport(wizard)
            ' The farm map; neither nutrient has a status map to show.
            Assert.Equal(1, PdfPages(pdf))
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub FarmSoilReportEndsWithTheChosenBackPageImageOnAPageOfItsOwn()
        Dim c = OpenFarm(Of FieldContext)("Report Farms Ltd", "Hill Farm", "Long Meadow", 0)
        Dim main = c.Main
        Try
            Dim wizard = OpenFarmSoilReport(c)
            Dim options = wizard.FormPanel.Controls.OfType(Of FarmSoilReportOptions)().Single()
            options.pCheckBox.Checked = True
            options.FarmMapCheckBox.Checked = True
            ' A PNG image is chosen as the back page.
            Dim back = Path.Combine(TempFolder(), "back.png")
            Using image As New Drawing.Bitmap(200, 280)
                image.Save(back, Drawing.Imaging.ImageFormat.Png)
            End Using
            AnswerPathDialog(options.OpenFileDialog, back)
            options.ChooseBackPage.PerformClick()
            AnswerInputBox("Options", "Back page")
            wizard.NextButton.PerformClick()
            Application.DoEvents()
            Dim pdf = BuildAndCloseReport(wizard)
            ' The farm map, then the back page after it.
            Assert.Equal(2, PdfPages(pdf))
        Finally
            main.Dispose()
        End Try
    End Sub

End Class
