' Builds an A4 soil sample report PDF for one farm, keeping all of its state in shared fields.
' Build resets the document through SetupDocument, then calls each section method in a fixed
' order, each gated by a flag in the report settings, and finally saves and releases the document.
' All sections draw into the same C1PdfDocument and use the page geometry computed once at setup.
' Each section checks the firstPage flag before calling NewPage, so the first content lands on the
' document's existing page instead of leaving it blank. Because every field is Shared, two builds
' running at once would draw into the same document.
Imports Alriria.BlackBoxAPI.Client.Model
Imports C1.C1Pdf

Partial Public Class FarmReportBuilder
    Private Shared doc As C1PdfDocument
    ''' <summary>
    ''' Each section reads this to decide whether it needs a new page, and sets it to False once it
    ''' has drawn; SetupDocument resets it to True for every build.
    ''' </summary>
    Private Shared firstPage As Boolean = True
    ''' <summary>
    ''' The page size and margin are held as Object, so the arithmetic on them throughout the class
    ''' is late-bound and only resolved at run time.
    ''' </summary>
    Private Shared pageHeight As Object
    Private Shared pageWidth As Object
    Private Shared margin As Object
    ''' <summary>
    ''' Every bitmap drawn into the PDF is kept here until ReleaseDocument disposes it after the
    ''' save.
    ''' </summary>
    Private Shared images As New List(Of Drawing.Bitmap)

    ''' <summary>
    ''' Refreshed at the start of each Build; BuildFarmInfo uses it to decide whether the customer
    ''' name goes into every page header.
    ''' </summary>
    Private Shared isEnterprise As Boolean = False
    Private Shared blackPen As New Drawing.Pen(Color.Black)
    Private Shared lightGrayPen As New Drawing.Pen(Color.LightGray)

    Private Shared blackBrush As New Drawing.SolidBrush(Color.Black)
    Private Shared backgroundBrush As New Drawing.SolidBrush(Color.DarkGray)

    Private Shared smallArialFont As New Drawing.Font("Arial", 10)
    Private Shared smallerArialFont As New Drawing.Font("Arial", 9)
    Private Shared smallestArialFont As New Drawing.Font("Arial", 8)
    Private Shared smallBoldArialFont As New Drawing.Font("Arial", 10, FontStyle.Bold)
    Private Shared fieldListArialFont As New Drawing.Font("Arial", 11, FontStyle.Regular)

    Public Shared Sub Build(summaryRecords As List(Of PKReportDTO), template As FarmSoilReportSettings, filename As String, selectedCustomer As CustomerDTO,
                            selectedFarm As FarmDTO)
        isEnterprise = CoreSecurity.isEnterprise()
        ' This must run before any section is drawn, because it creates the document and computes
        ' the page width, height and margin that all drawing positions depend on.
        SetupDocument()

        'Add page front
        If template.FrontPageFilename <> "" Then
            AddFrontPages(template.FrontPageFilename)
        End If

        If template.SectionCoverPage = True Then
            AddCoverPage(summaryRecords, template, selectedCustomer, selectedFarm)
        End If

        If template.SectionFarmMap = True Then
            AddFarmMap(summaryRecords, template, selectedCustomer, selectedFarm)
        End If

        If template.SectionFarmNutrientStatusMap = True Then
            AddFarmNutrientMaps(summaryRecords, template, selectedCustomer, selectedFarm)
        End If

        If template.SectionSummaryPage = True Then
            ' The results table section draws four tables, passing the index 1, 2, 3 and 4 in
            ' turn.
            AddSampleResultsTable(summaryRecords, template, selectedCustomer, selectedFarm, 1)
            AddSampleResultsTable(summaryRecords, template, selectedCustomer, selectedFarm, 2)
            AddSampleResultsTable(summaryRecords, template, selectedCustomer, selectedFarm, 3)
            AddSampleResultsTable(summaryRecords, template, selectedCustomer, selectedFarm, 4)
        End If

        If template.SectionFieldNutrientStatusMap = True Then
            AddDetailedNutrientMaps(summaryRecords, template, selectedCustomer, selectedFarm)
        End If

        If template.SectionApplicationMaps = True Then
            ' Each of the four year flags adds its own set of application maps, always in order
            ' from year 1 to year 4.
            If template.Year1 = True Then
                AddApplicationMaps(summaryRecords, template, selectedCustomer, selectedFarm, 1)
            End If
            If template.Year2 = True Then
                AddApplicationMaps(summaryRecords, template, selectedCustomer, selectedFarm, 2)
            End If
            If template.Year3 = True Then
                AddApplicationMaps(summaryRecords, template, selectedCustomer, selectedFarm, 3)
            End If
            If template.Year4 = True Then
                AddApplicationMaps(summaryRecords, template, selectedCustomer, selectedFarm, 4)
            End If
        End If

        'Add page back
        If template.BackPageFilename <> "" Then
            AddBackPages(template.BackPageFilename)
        End If

        ' If the save fails, a message box is shown and the exception is not rethrown, so Build
        ' still returns normally; the Finally block releases the document and bitmaps whether or
        ' not the save succeeded.
        Try
            doc.Save(filename)
            doc.Dispose()
        Catch ex As Exception
            MsgBox("Unable to create the PDF file. The file maybe open in another application.")
        Finally
            ReleaseDocument()
        End Try
    End Sub

    Private Shared Sub SetupDocument()
        ' A document left from an earlier build is disposed before the shared field is replaced.
        If Not doc Is Nothing Then doc.Dispose()
        doc = New C1PdfDocument()
        doc.ImageQuality = ImageQualityEnum.High
        doc.Landscape = False
        doc.PaperKind = Drawing.Printing.PaperKind.A4
        doc.ViewerPreferences.FitWindow = True
        doc.ViewerPreferences.PageMode = PageModeEnum.Automatic
        doc.ViewerPreferences.PageLayout = PageLayoutEnum.SinglePage
        pageHeight = doc.PageRectangle.Height
        pageWidth = doc.PageRectangle.Width
        ' The margin is 5% of the page width: a page 600 units wide gives a margin of 30. Most
        ' vertical positions elsewhere are offsets from this margin.
        margin = pageWidth * 0.05 ' 5% page margin
        firstPage = True

        ' The list is only cleared here and not disposed; ReleaseDocument is what disposes the
        ' bitmaps.
        images.Clear()
    End Sub

    ''' <summary>
    ''' Public, so callers can free the shared document and bitmaps outside Build as well.
    ''' </summary>
    Public Shared Sub ReleaseDocument()
        If Not doc Is Nothing Then doc.Dispose()
        For Each image In images
            image.Dispose()
        Next
        images.Clear()
    End Sub

    Private Shared Sub AddFrontPages(filename As String)
        ' A PDF front page is rendered to PNG files in the temp folder with the prefix "front",
        ' and each PNG then fills a whole page; any other file is loaded directly as one full-page
        ' image.
        If filename.EndsWith("pdf", StringComparison.OrdinalIgnoreCase) Then
            Dim convert As New PDFConvert
            convert.ConvertPDFToPNGs(filename, "front")
            ' Every front*.png in the temp folder is picked up, one page per file, in the order
            ' GetFiles returns them.
            Dim files As String() = System.IO.Directory.GetFiles(FileHelper.TempFolder, "front*.png")
            For Each f As String In files
                If Not firstPage Then doc.NewPage()
                Dim image As New Drawing.Bitmap(f)
                images.Add(image)
                doc.DrawImage(images.Last, doc.PageRectangle)
                firstPage = False
            Next
        Else
            Dim image As New Drawing.Bitmap(filename)
            images.Add(image)
            doc.DrawImage(images.Last, doc.PageRectangle)
            firstPage = False
        End If
    End Sub

    Private Shared Sub AddBackPages(filename As String)
        If filename.EndsWith("pdf", StringComparison.OrdinalIgnoreCase) Then
            Dim convert As New PDFConvert
            convert.ConvertPDFToPNGs(filename, "back")
            Dim files As String() = System.IO.Directory.GetFiles(FileHelper.TempFolder, "back*.png")
            For Each f As String In files
                If Not firstPage Then doc.NewPage()
                Dim image As New Drawing.Bitmap(f)
                images.Add(image)
                doc.DrawImage(images.Last, doc.PageRectangle)
                firstPage = False
            Next
        Else
            ' This branch starts a new page when content already exists, because back pages always
            ' follow earlier sections.
            If Not firstPage Then doc.NewPage()
            Dim image As New Drawing.Bitmap(filename)
            images.Add(image)
            doc.DrawImage(images.Last, doc.PageRectangle)
            firstPage = False
        End If
    End Sub

    Private Shared Sub AddCoverPage(summaryRecords As List(Of PKReportDTO), template As FarmSoilReportSettings, selectedCustomer As CustomerDTO,
                                    selectedFarm As FarmDTO)
        ' Called when the cover page is not the first content, for example after front pages have
        ' been added.
        If firstPage = False Then doc.NewPage()
        'Add page
        DrawPageHeaderAndFooter(selectedCustomer, selectedFarm)

        'Draw the header
        DrawSectionHeader("Field List")

        ' The intro sentence is drawn only on the first field list page; the continuation pages
        ' started inside the loop get just the header and the section band.
        PDFHelper.DrawLeftText(doc, 11, Color.Black, "This report includes information relating to the following fields:",
                                   margin + 5, margin + 110, "Arial")

        Dim yPos As Integer = 0
        Dim recordNo As Integer = 0
        Dim pageNo As Integer = 0
        For Each record As PKReportDTO In summaryRecords
            If pageNo = 0 Then
                doc.DrawString("• " & record.FieldName & " (" & Math.Round(record.FieldSize, 2).ToString & "Ha)",
                                   fieldListArialFont, blackBrush,
                                   New Point(margin * 2.6, margin + 140 + yPos))
            Else
                doc.DrawString("• " & record.FieldName & " (" & Math.Round(record.FieldSize, 2).ToString & "Ha)",
                                   fieldListArialFont, blackBrush,
                                   New Point(margin * 10, margin + 140 + yPos))
            End If


            yPos += 18
            recordNo += 1

            ' The check runs after the increment, so it is true once 34 records have been written
            ' to the current column.
            If recordNo > 33 Then
                If pageNo = 0 Then
                    pageNo += 1
                    yPos = 0
                    recordNo = 0
                Else
                    doc.NewPage()
                    DrawPageHeaderAndFooter(selectedCustomer, selectedFarm)
                    DrawSectionHeader("Field List")
                    pageNo = 0
                    yPos = 0
                    recordNo = 0
                End If
            End If
        Next

        firstPage = False
    End Sub

    Private Shared Function BuildFarmInfo(selectedCustomer As CustomerDTO, selectedFarm As FarmDTO)
        Dim res = (If(isEnterprise, selectedCustomer.Name & ", ", "")) & selectedFarm.Name
        ' Each address part is appended only when Address exists and that part has text, so empty
        ' parts do not leave a double comma.
        If Not selectedFarm.Address Is Nothing AndAlso selectedFarm.Address.AddressLine1.Length > 0 Then res += (", " + selectedFarm.Address.AddressLine1)
        If Not selectedFarm.Address Is Nothing AndAlso selectedFarm.Address.City.Length > 0 Then res += (", " + selectedFarm.Address.City)
        If Not selectedFarm.Address Is Nothing AndAlso selectedFarm.Address.County.Length > 0 Then res += (", " + selectedFarm.Address.County)
        If Not selectedFarm.Address Is Nothing AndAlso selectedFarm.Address.PostCode.Length > 0 Then res += (", " + selectedFarm.Address.PostCode)
        Return res
    End Function

    ''' <summary>
    ''' The header area runs from the logo down to the second rule at margin+63. DrawSectionHeader
    ''' starts its band at margin+75, just below it.
    ''' </summary>
    Private Shared Sub DrawPageHeaderAndFooter(selectedCustomer As CustomerDTO, selectedFarm As FarmDTO, Optional addFooter As Boolean = True)
        'Draw the logo
        PDFHelper.DrawLogo(doc, margin)

        'Draw the report name
        PDFHelper.DrawRightText(doc, 18, Color.Black, "Detailed Soil Sample Report", margin - 20, "Arial", pageWidth, margin / 2)
        PDFHelper.DrawRightText(doc, 10, Color.DarkGray, "Report Date: " & Now.ToShortDateString, margin + 10, "Arial", pageWidth, margin / 2)

        ' The two rules at margin+42 and margin+63 enclose the farm information line drawn at
        ' margin+45.
        doc.DrawLine(New Drawing.Pen(Color.DarkGray, 1), margin, margin + 42, pageWidth - margin, margin + 42)

        PDFHelper.DrawLeftText(doc, 11, Color.Black, BuildFarmInfo(selectedCustomer, selectedFarm), margin + 45, "Arial", pageWidth, margin)

        doc.DrawLine(New Drawing.Pen(Color.DarkGray, 1), margin, margin + 63, pageWidth - margin, margin + 63)

        ' When drawn, the footer note sits at pageHeight minus the margin, measured up from the
        ' bottom of the page.
        If addFooter = True Then
            Dim text As String = "All Field areas referred to in this report, along with any associated calculations, are based on working boundary areas"
            PDFHelper.DrawLeftText(doc, 8, Color.DarkGray, text, margin, pageHeight - margin, "Arial")
        End If
    End Sub

    Private Shared Sub DrawPageFooterResultsTable()
        Dim text As String = "P: Phosphorus   K: Potassium   Mg: Magnesium   OM: Organic Matter   *: Lime top-up required"
        ' The legend is placed 12 units above the standard footer note so that the two lines do
        ' not overlap.
        PDFHelper.DrawLeftText(doc, 8, Color.DarkGray, text, margin, pageHeight - margin - 12, "Arial")
    End Sub

    Private Shared Sub DrawSectionHeader(sectionHeaderText As String)
        ' The band is 30 units tall, from margin+75 to margin+105, which is where section content
        ' such as the farm map begins.
        doc.FillRectangle(New SolidBrush(Drawing.Color.FromArgb(136, 1, 22)), margin, margin + 75, pageWidth - (margin * 2), 30)
        PDFHelper.DrawLeftText(doc, 14, Color.White, sectionHeaderText, margin + 5, margin + 80, "Arial")
    End Sub

    Private Shared Sub DrawSmallSectionHeader(sectionHeaderText As String, xPos As Integer, yPos As Integer, width As Integer)
        ' The compact band is 15 units tall at any position the caller chooses, with the text
        ' inset 5 units from its left edge.
        doc.FillRectangle(New SolidBrush(Drawing.Color.FromArgb(136, 1, 22)), xPos, yPos, width, 15)
        PDFHelper.DrawLeftText(doc, 12, Color.White, sectionHeaderText, xPos + 5, yPos, "Arial")
    End Sub

    Private Shared Sub AddFarmMap(summaryRecords As List(Of PKReportDTO), template As FarmSoilReportSettings, selectedCustomer As CustomerDTO,
                                  selectedFarm As FarmDTO)
        If firstPage = False Then doc.NewPage()
        'Add page
        DrawPageHeaderAndFooter(selectedCustomer, selectedFarm)

        'Draw the header
        DrawSectionHeader("Farm Map")

        'Draw the boundary map
        Dim map As New Drawing.Bitmap(FileHelper.TempFolder & "boundary.png")
        ' The boundary image must already exist in the temp folder before this section runs; it is
        ' held in images so that it stays alive until ReleaseDocument.
        images.Add(map)
        ' The map area is a square as wide as the space between the margins, and the image is
        ' scaled into it and aligned top-left. The border drawn next uses the same rectangle.
        doc.DrawImage(images.Last,
                      New RectangleF(margin, margin + 105, pageWidth - (margin * 2), pageWidth - (margin * 2)),
                      ContentAlignment.TopLeft, ImageSizeModeEnum.Scale)
        doc.DrawRectangle(New Drawing.Pen(Color.Black),
                          New RectangleF(margin, margin + 105, pageWidth - (margin * 2), pageWidth - (margin * 2)))

        Dim totalFarmArea As Single = 0
        For Each record In summaryRecords
            totalFarmArea += record.FieldSize
        Next

        firstPage = False
    End Sub

    Private Shared Sub AddFarmNutrientMaps(summaryRecords As List(Of PKReportDTO), template As FarmSoilReportSettings, selectedCustomer As CustomerDTO,
                                           selectedFarm As FarmDTO)
        ' Each nutrient follows the same pattern: take the first record that has a reading for it,
        ' require the template to list it, and require both the map PNG and the colour file to
        ' exist. Any nutrient that fails a check is skipped without a message. The maps are added
        ' in the order P, K, Mg, pH, OM.
        Dim pReadingReport As PKReportDTO = summaryRecords.Find(Function(record) record.P IsNot Nothing)
        If template.nutrients.Contains("P") AndAlso pReadingReport IsNot Nothing AndAlso pReadingReport.P IsNot Nothing AndAlso pReadingReport.P.Nutrient IsNot Nothing Then
            Dim coloursFilename As String = pReadingReport.P.Nutrient.Filename
            Dim mapFilename As String = FileHelper.TempFolder & "farmnutrient_P.png"
            If System.IO.File.Exists(mapFilename) AndAlso System.IO.File.Exists(coloursFilename) Then
                AddFarmNutrientMap(mapFilename, coloursFilename, "P", template, selectedCustomer, selectedFarm)
            End If
        End If

        Dim kReadingReport As PKReportDTO = summaryRecords.Find(Function(record) record.K IsNot Nothing)
        If template.nutrients.Contains("K") AndAlso kReadingReport IsNot Nothing AndAlso kReadingReport.K IsNot Nothing AndAlso kReadingReport.K.Nutrient IsNot Nothing Then
            Dim coloursFilename As String = kReadingReport.K.Nutrient.Filename
            Dim mapFilename As String = FileHelper.TempFolder & "farmnutrient_K.png"
            If System.IO.File.Exists(mapFilename) AndAlso System.IO.File.Exists(coloursFilename) Then
                AddFarmNutrientMap(mapFilename, coloursFilename, "K", template, selectedCustomer, selectedFarm)
            End If
        End If

        Dim MgReadingReport As PKReportDTO = summaryRecords.Find(Function(record) record.Mg IsNot Nothing)
        If template.nutrients.Contains("Mg") AndAlso MgReadingReport IsNot Nothing AndAlso MgReadingReport.Mg IsNot Nothing AndAlso MgReadingReport.Mg.Nutrient IsNot Nothing Then
            Dim coloursFilename As String = MgReadingReport.Mg.Nutrient.Filename
            Dim mapFilename As String = FileHelper.TempFolder & "farmnutrient_Mg.png"
            If System.IO.File.Exists(mapFilename) AndAlso System.IO.File.Exists(coloursFilename) Then
                AddFarmNutrientMap(mapFilename, coloursFilename, "Mg", template, selectedCustomer, selectedFarm)
            End If
        End If

        Dim pHReadingReport As PKReportDTO = summaryRecords.Find(Function(record) record.pH IsNot Nothing)
        If template.nutrients.Contains("pH") AndAlso pHReadingReport IsNot Nothing AndAlso pHReadingReport.pH IsNot Nothing AndAlso pHReadingReport.pH.Nutrient IsNot Nothing Then
            Dim coloursFilename As String = pHReadingReport.pH.Nutrient.Filename
            Dim mapFilename As String = FileHelper.TempFolder & "farmnutrient_pH.png"
            If System.IO.File.Exists(mapFilename) AndAlso System.IO.File.Exists(coloursFilename) Then
                AddFarmNutrientMap(mapFilename, coloursFilename, "pH", template, selectedCustomer, selectedFarm)
            End If
        End If

        Dim omReadingReport As PKReportDTO = summaryRecords.Find(Function(record) record.OM IsNot Nothing)
        ' Organic matter needs no Nutrient colour file, so the map filename is passed for both the
        ' map and the colour argument, and only that one file has to exist.
        If template.nutrients.Contains("OM") AndAlso omReadingReport IsNot Nothing AndAlso omReadingReport.OM IsNot Nothing Then
            Dim mapFilename As String = FileHelper.TempFolder & "farmnutrient_om.png"
            If System.IO.File.Exists(mapFilename) Then
                AddFarmNutrientMap(mapFilename, mapFilename, "OM", template, selectedCustomer, selectedFarm)
            End If
        End If
    End Sub

End Class
