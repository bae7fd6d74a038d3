' Builds a potato cyst nematode report as an A4 PDF by drawing onto one C1PdfDocument held in
' Shared fields. Build is the only entry point. It resets that state through SetupDocument, then
' appends optional sections in a fixed order: front pages, field list, farm map, results summary,
' per-field status maps and back pages. Finally it saves and releases the document. Every section
' reads the shared page width, height and margin, and uses the firstPage flag to decide whether it
' must start a new page first. Every Bitmap drawn is kept in a shared list until it is disposed
' after saving or at the next build. Because all state is Shared, one build must finish before
' another starts.
Imports System.Drawing.Imaging
Imports C1.C1Pdf
Imports Alriria.BlackBoxAPI.Client.Model

Public Class PCNReportBuilder
    ''' <summary>
    ''' The document being built. It is replaced by SetupDocument at the start of each Build, and
    ''' every drawing helper in this class writes to it.
    ''' </summary>
    Private Shared doc As C1PdfDocument
    ''' <summary>
    ''' True until some section has drawn, so that section uses the page the document starts with
    ''' instead of calling NewPage. Each section sets it to False when it finishes, and
    ''' SetupDocument sets it back to True.
    ''' </summary>
    Private Shared firstPage As Boolean = True
    ''' <summary>
    ''' Every Bitmap drawn into the document is appended here and drawn via images.Last. All of them
    ''' are disposed together by SetupDocument or ReleaseDocument.
    ''' </summary>
    Private Shared images As New List(Of Bitmap)
    ''' <summary>
    ''' Declared without a type, so this and the next two fields are Object and their arithmetic is
    ''' late-bound. SetupDocument fills them from the A4 page rectangle.
    ''' </summary>
    Private Shared pageHeight
    Private Shared pageWidth
    ''' <summary>
    ''' Five percent of the page width, set in SetupDocument. For a width of 595 it is 29.75, and
    ''' every layout position in this class is an offset from it.
    ''' </summary>
    Private Shared margin
    ''' <summary>
    ''' Copied from CoreSecurity at the start of each Build. BuildFarmInfo reads it to decide
    ''' whether the customer name leads the farm line.
    ''' </summary>
    Private Shared isEnterprise As Boolean
    'Pens and brushes
    Private Shared blackPen As New Pen(Color.Black)
    ''' <summary>
    ''' These pens, brushes and fonts are created once for the class and reused by every build. The
    ''' summary tables use the light gray pen for grid lines and the dark gray brush for the two
    ''' shaded heading rows.
    ''' </summary>
    Private Shared lightGrayPen As New Pen(Color.LightGray)
    Private Shared blackBrush As New SolidBrush(Color.Black)
    Private Shared backgroundBrush As New SolidBrush(Color.DarkGray)
    'Fonts
    Private Shared smallArialFont As New Font("Arial", 10)
    Private Shared smallerArialFont As New Font("Arial", 9)
    Private Shared smallestArialFont As New Font("Arial", 8)
    Private Shared smallBoldArialFont As New Font("Arial", 10, FontStyle.Bold)

    ''' <summary>
    ''' Runs the whole report. SetupDocument comes first, then each section whose template flag is
    ''' set, in the order below, which fixes the page order of the PDF. Only saving is inside the
    ''' Try. An exception while drawing a section propagates to the caller, and the shared document
    ''' stays alive until the next SetupDocument or ReleaseDocument.
    ''' </summary>
    Public Shared Sub Build(selectedFields As List(Of PCNField), template As PCNReportSettings, filename As String, selectedCustomer As CustomerDTO, selectedFarm As FarmDTO)
        ' Captured before any header is drawn, because every DrawPageHeaderAndFooter call builds
        ' the farm line from it.
        isEnterprise = CoreSecurity.isEnterprise
        SetupDocument()
        ' VB string comparison treats Nothing as equal to "", so a Nothing filename also skips the
        ' front pages.
        If template.FrontPageFilename <> "" Then
            AddFrontPages(template.FrontPageFilename)
        End If
        If template.SectionCoverPage Then
            AddCoverPage(selectedFields, template, selectedCustomer, selectedFarm)
        End If
        If template.SectionFarmMap Then
            AddFarmMap(selectedFields, template, selectedCustomer, selectedFarm)
        End If
        If template.ResultSummary Then
            AddResultSummary(selectedFields, template, selectedCustomer, selectedFarm)
        End If

        If template.FieldPCNStatusMaps Then
            AddStatusMaps(selectedFields, template, selectedCustomer, selectedFarm)
        End If
        If template.BackPageFilename <> "" Then
            AddBackPages(template.BackPageFilename)
        End If
        ' On success the document is written to filename, then disposed, and its page images are
        ' released. If Save throws, the user sees a message box and the method returns normally.
        Try
            doc.Save(filename)
            doc.Dispose()
            ReleaseDocument()
        Catch ex As Exception
            MsgBox("Unable to create the PDF file. The file maybe open in another application.")
        End Try
    End Sub

    ''' <summary>
    ''' Starts a fresh build. It disposes any previous document and sets up a portrait A4 document
    ''' that fits the viewer window and shows one page at a time. It then records the page size and
    ''' margin and clears the shared image list and page flag.
    ''' </summary>
    Private Shared Sub SetupDocument()
        If doc IsNot Nothing Then doc.Dispose()
        doc = New C1PdfDocument()
        doc.ImageQuality = ImageQualityEnum.Default
        doc.Landscape = False
        doc.PaperKind = Drawing.Printing.PaperKind.A4
        doc.ViewerPreferences.FitWindow = True
        doc.ViewerPreferences.PageMode = PageModeEnum.Automatic
        doc.ViewerPreferences.PageLayout = PageLayoutEnum.SinglePage

        ' Read after Landscape and PaperKind are set, so the dimensions are those of a portrait A4
        ' page.
        pageHeight = doc.PageRectangle.Height
        pageWidth = doc.PageRectangle.Width
        margin = pageWidth * 0.05
        ' The new document starts with one page, so the first section drawn must use it rather
        ' than add another.
        firstPage = True
        ' Bitmaps left over from a previous build, for example one whose save failed, are disposed
        ' here before the list is reused.
        For Each image As Bitmap In images
            image.Dispose()
        Next
        images.Clear()
    End Sub

    ''' <summary>
    ''' Public, so callers can free the document and its bitmaps outside Build. The doc field still
    ''' refers to the disposed document afterwards, and only SetupDocument replaces it.
    ''' </summary>
    Public Shared Sub ReleaseDocument()
        If doc IsNot Nothing Then doc.Dispose()
        For Each image As Bitmap In images
            image.Dispose()
        Next
        images.Clear()
    End Sub

    Private Shared Sub AddFrontPages(filename As String)
        ' Only a "pdf" ending, in any case, is converted page by page. Any other file is opened
        ' directly as a single Bitmap.
        If filename.EndsWith("pdf", StringComparison.OrdinalIgnoreCase) Then
            ' PDFConvert renders the source PDF to PNG files in FileHelper.TempFolder with the
            ' "front" prefix. Every file there matching front*.png is then drawn full-page, one
            ' per page.
            Dim converter As New PDFConvert
            converter.ConvertPDFToPNGs(filename, "front")
            ' This local array shadows the Shared images field, so the Bitmap list below has to be
            ' qualified with the class name.
            Dim images As String() = System.IO.Directory.GetFiles(FileHelper.TempFolder, "front*.png")
            For Each image As String In images

                ' A new page is added only after something has been drawn. The first front image
                ' therefore goes on the document's starting page.
                If Not firstPage Then
                    doc.NewPage()
                End If
                ' The Bitmap is kept in the shared list rather than disposed here, and the list's
                ' last entry, which is this Bitmap, is drawn stretched to the full page rectangle.
                Dim map As New Bitmap(image)
                PCNReportBuilder.images.Add(map)
                doc.DrawImage(PCNReportBuilder.images.Last, doc.PageRectangle)
                firstPage = False
            Next
        Else
            ' A single image is drawn on the current page without NewPage. Since Build runs front
            ' pages first, that is the document's starting page.
            Dim map As New Bitmap(filename)
            PCNReportBuilder.images.Add(map)
            doc.DrawImage(PCNReportBuilder.images.Last, doc.PageRectangle)
            firstPage = False
        End If
    End Sub

    ''' <summary>
    ''' Mirrors AddFrontPages with the "back" prefix. Build calls it last, so these pages follow
    ''' every report section.
    ''' </summary>
    Private Shared Sub AddBackPages(filename As String)
        If filename.EndsWith("pdf", StringComparison.OrdinalIgnoreCase) Then
            Dim converter As New PDFConvert
            converter.ConvertPDFToPNGs(filename, "back")
            Dim images As String() = System.IO.Directory.GetFiles(FileHelper.TempFolder, "back*.png")
            For Each image As String In images
                If Not firstPage Then
                    doc.NewPage()
                End If
                Dim map As New Bitmap(image)
                PCNReportBuilder.images.Add(map)
                doc.DrawImage(PCNReportBuilder.images.Last, doc.PageRectangle)
                firstPage = False
            Next
        Else
            Dim map As New Bitmap(filename)
            PCNReportBuilder.images.Add(map)
            doc.DrawImage(PCNReportBuilder.images.Last, doc.PageRectangle)
            firstPage = False
        End If
    End Sub

    ''' <summary>
    ''' Lists each selected field as "• name (size Ha)", with the size rounded to two decimals.
    ''' Entries fill a left column and then a right column, with 34 entries per column and 18 units
    ''' between rows. The page header and section band are repeated on each new page, but the
    ''' introductory sentence appears only on the first page.
    ''' </summary>
    Private Shared Sub AddCoverPage(selectedFields As List(Of PCNField), template As PCNReportSettings, selectedCustomer As CustomerDTO, selectedFarm As FarmDTO)
        If Not firstPage Then doc.NewPage()

        ' outOfTopPosition is the row offset within the current column, countPerPage counts
        ' entries in that column, and currentPageNumber selects the column: 0 is left, 1 is right.
        Dim outOfTopPosition As Integer = 0
        Dim countPerPage As Integer = 0
        Dim currentPageNumber As Integer = 0

        DrawPageHeaderAndFooter(selectedCustomer, selectedFarm)
        DrawSectionHeader("Field List")
        PDFHelper.DrawLeftText(doc, 11, Color.Black, "This report includes information relating to the following fields:", margin + 5, margin + 110, "Arial")

        For Each field As PCNField In selectedFields
            ' With a margin of 29.75, the left column starts at x = 77 (margin × 2.6) and the
            ' right column at x = 297 or 298 (margin × 10). Both values are converted from Double
            ' to Integer by New Point.
            If currentPageNumber = 0 Then
                doc.DrawString(String.Concat("• ", field.Name, " (", Math.Round(field.FieldSize, 2).ToString(), "Ha)"), New Font("Arial", 11, FontStyle.Regular), New SolidBrush(Color.Black), New Point(margin * 2.6, margin + 140 + outOfTopPosition))
            Else
                doc.DrawString(String.Concat("• ", field.Name, " (", Math.Round(field.FieldSize, 2).ToString(), "Ha)"), New Font("Arial", 11, FontStyle.Regular), New SolidBrush(Color.Black), New Point(margin * 10, margin + 140 + outOfTopPosition))
            End If

            outOfTopPosition += 18
            countPerPage += 1

            ' The test runs after the increment, so a column holds 34 entries. The 34th entry is
            ' drawn at margin + 140 + 33 × 18, which is margin + 734.
            If countPerPage > 33 Then
                If currentPageNumber = 0 Then
                    currentPageNumber += 1
                    outOfTopPosition = 0
                    countPerPage = 0
                Else
                    ' Starts a new page only after the right column is full. An entry drawn after
                    ' this goes back to the left column at the top row.
                    doc.NewPage()
                    DrawPageHeaderAndFooter(selectedCustomer, selectedFarm)
                    DrawSectionHeader("Field List")
                    currentPageNumber = 0
                    outOfTopPosition = 0
                    countPerPage = 0
                End If
            End If
        Next

        firstPage = False
    End Sub

    ''' <summary>
    ''' Draws the parts shared by every report page. The logo and right-aligned title and date sit
    ''' at the top, then a rule at margin + 42, the farm line and a rule at margin + 63, and the
    ''' boundary note at pageHeight − margin. DrawSectionHeader's band at margin + 75 is placed just
    ''' below the second rule.
    ''' </summary>
    Private Shared Sub DrawPageHeaderAndFooter(selectedCustomer As CustomerDTO, selectedFarm As FarmDTO)
        PDFHelper.DrawLogo(doc, margin)
        PDFHelper.DrawRightText(doc, 18, Color.Black, "Potato Cyst Nematode Report", margin - 20, "Arial", pageWidth, margin / 2)

        ' Now.ToShortDateString formats the build date in the current culture's short date
        ' pattern.
        PDFHelper.DrawRightText(doc, 10, Color.DarkGray, "Report Date: " + Now.ToShortDateString, margin + 10, "Arial", pageWidth, margin / 2)
        doc.DrawLine(New Pen(Color.DarkGray, 1), margin, margin + 42, pageWidth - margin, margin + 42)

        PDFHelper.DrawLeftText(doc, 11, Color.Black, BuildFarmInfo(selectedCustomer, selectedFarm), margin + 45, "Arial", pageWidth, margin)
        doc.DrawLine(New Pen(Color.DarkGray, 1), margin, margin + 63, pageWidth - margin, margin + 63)
        'Report description for farm
        Dim reportBoundaryText = "All Field areas referred to in this report, along with any associated calculations, are based on working boundary areas"
        PDFHelper.DrawLeftText(doc, 8, Color.DarkGray, reportBoundaryText, margin, pageHeight - margin, "Arial")
    End Sub

    ''' <summary>
    ''' Fills a dark red band 30 units high across the content width, from margin + 75 to margin +
    ''' 105, with white 14-point text. Section content is placed from margin + 105 downward.
    ''' </summary>
    Private Shared Sub DrawSectionHeader(sectionHeaderText As String)
        doc.FillRectangle(New SolidBrush(Color.FromArgb(136, 1, 22)), margin, margin + 75, pageWidth - (margin * 2), 30)
        PDFHelper.DrawLeftText(doc, 14, Color.White, sectionHeaderText, margin + 5, margin + 80, "Arial")
    End Sub

    ''' <summary>
    ''' Joins the farm line parts with ", ", leaving out any empty address part. It has no declared
    ''' return type, so it returns Object, which holds a String. When Address is set, each of its
    ''' four parts must be non-Nothing, because .Length is read directly. Example: enterprise
    ''' customer "C", farm "F", only city "T" set, gives "C, F, T"; as non-enterprise it gives "F,
    ''' T".
    ''' </summary>
    Private Shared Function BuildFarmInfo(selectedCustomer As CustomerDTO, selectedFarm As FarmDTO)
        'Customer Name, Farm Name, Address
        Dim farmInfoText = If(isEnterprise, selectedCustomer.Name + ", ", "")
        farmInfoText += selectedFarm.Name
        ' A Nothing Address fails each of these tests, so the line is then just the optional
        ' customer name and the farm name.
        If selectedFarm.Address IsNot Nothing AndAlso selectedFarm.Address.AddressLine1.Length > 0 Then
            farmInfoText += ", " + selectedFarm.Address.AddressLine1
        End If
        If selectedFarm.Address IsNot Nothing AndAlso selectedFarm.Address.City.Length > 0 Then
            farmInfoText += ", " + selectedFarm.Address.city
        End If
        If selectedFarm.Address IsNot Nothing AndAlso selectedFarm.Address.County.Length > 0 Then
            farmInfoText += ", " + selectedFarm.Address.County
        End If
        If selectedFarm.Address IsNot Nothing AndAlso selectedFarm.Address.PostCode.Length > 0 Then
            farmInfoText += ", " + selectedFarm.Address.PostCode
        End If
        Return farmInfoText
    End Function

    ''' <summary>
    ''' Draws boundary.png from FileHelper.TempFolder into a square frame the full content width
    ''' wide, starting just under the section band. The file must already exist, since the Bitmap
    ''' constructor throws when it cannot be loaded.
    ''' </summary>
    Private Shared Sub AddFarmMap(selectedFields As List(Of PCNField), template As PCNReportSettings, selectedCustomer As CustomerDTO, selectedFarm As FarmDTO)
        If Not firstPage Then doc.NewPage()

        DrawPageHeaderAndFooter(selectedCustomer, selectedFarm)
        DrawSectionHeader("Farm Map")
        PCNReportBuilder.images.Add(New Bitmap(FileHelper.TempFolder & "boundary.png"))
        ' Scale mode fits the image inside the square, aligned top-left. With a width of 595, the
        ' square is 535.5 on each side and starts at y = 134.75.
        doc.DrawImage(PCNReportBuilder.images.Last, New RectangleF(margin, margin + 105, pageWidth - margin * 2, pageWidth - margin * 2), ContentAlignment.TopLeft, ImageSizeModeEnum.Scale)
        doc.DrawRectangle(New Pen(Color.Black), New RectangleF(margin, margin + 105, pageWidth - margin * 2, pageWidth - margin * 2))

        Dim totalFieldArea As Single = 0
        For Each field As PCNField In selectedFields
            totalFieldArea += field.FieldSize
        Next

        firstPage = False
    End Sub

    ''' <summary>
    ''' Counts the table rows the summary will use: two always, plus one for each of the dead,
    ''' half-full and full cyst flags, so 2 to 5. Two or more flags give 4 tables per page, and zero
    ''' or one flag gives 5. The row count matches the one AddSampleResultsSectionLayout computes,
    ''' so taller tables mean fewer per page.
    ''' </summary>
    Private Shared Function CalculateNumberOfTablesPerPage(template As PCNReportSettings) As Long
        Dim numberOfTablesPerPage As Long
        Dim numberOfMetrics As Integer = 2
        If template.ShowSummaryPCNDeadCysts Then
            numberOfMetrics += 1
        End If
        If template.ShowSummaryPCNHalfFullCysts Then
            numberOfMetrics += 1
        End If
        If template.ShowSummaryPCNFullCysts Then
            numberOfMetrics += 1
        End If
        If numberOfMetrics >= 4 Then
            numberOfTablesPerPage = 4
        Else
            If numberOfMetrics >= 2 Then
                numberOfTablesPerPage = 5
            Else
                numberOfTablesPerPage = 6
            End If
        End If
        Return numberOfTablesPerPage
    End Function

    ''' <summary>
    ''' Draws one summary table per selected field, stacking them down the page. Each call to
    ''' AddSampleResultsSectionLayout returns the top of the next table. Continuation pages repeat
    ''' the page header but not the "Results Summary" band, so their tables start higher.
    ''' </summary>
    Private Shared Sub AddResultSummary(selectedFields As List(Of PCNField), template As PCNReportSettings, selectedCustomer As CustomerDTO, selectedFarm As FarmDTO)
        If Not firstPage Then doc.NewPage()
        DrawPageHeaderAndFooter(selectedCustomer, selectedFarm)
        DrawSectionHeader("Results Summary")

        Dim numberOfTablesPerPage As Long = CalculateNumberOfTablesPerPage(template)

        Dim countOfTables As Integer = 0
        Dim fieldsDrawn As Integer = 0
        ' Eighteen percent of an 842-high page is 151.56, which is stored as the Short 152.
        ' Continuation pages use 13 percent, or 109.
        Dim topOfTable As Short = pageHeight * 0.18

        For Each field As PCNField In selectedFields
            ' Each table advances the top by its height plus 27. With no optional flags that is
            ' 117 per table, and with all three it is 171.
            topOfTable = AddSampleResultsSectionLayout(field, template, topOfTable)
            countOfTables += 1
            fieldsDrawn += 1
            If countOfTables >= numberOfTablesPerPage AndAlso fieldsDrawn < selectedFields.Count Then
                doc.NewPage()
                DrawPageHeaderAndFooter(selectedCustomer, selectedFarm)
                countOfTables = 0
                ' A new page is started only while fields remain to be drawn.
                topOfTable = pageHeight * 0.13
            End If
        Next

        firstPage = False
    End Sub

    ''' <summary>
    ''' Draws one field's table and returns where the next one should start. The table is 8 equal
    ''' columns wide. Row 0 holds the field name, sample count and sample date. Rows 1 and 2 are
    ''' shaded headings, with Min, Avg and Max spanning column pairs 2–3, 4–5 and 6–7, each split
    ''' into Count and Severity. Each result row puts its name in columns 0–1, its value centred in
    ''' the Count column and a coloured severity cell in the Severity column.
    ''' </summary>
    Private Shared Function AddSampleResultsSectionLayout(field As PCNField, template As PCNReportSettings, topOfTable As Short) As Short
        ' The row count comes from the template flags alone. A flagged result that is Nothing is
        ' skipped below, which leaves an empty row at the bottom of the table.
        Dim numberOfRowsForElements As Integer = 2
        If template.ShowSummaryPCNDeadCysts Then
            numberOfRowsForElements += 1
        End If
        If template.ShowSummaryPCNHalfFullCysts Then
            numberOfRowsForElements += 1
        End If
        If template.ShowSummaryPCNFullCysts Then
            numberOfRowsForElements += 1
        End If

        Dim heightOfSummaryTableRow As Integer = 18
        Dim sampleResultPositionTop As Short = topOfTable

        Dim sampleResultPositionLeft = margin
        Dim tableWidth = pageWidth - (margin * 2)
        ' Three rows are added for the title row and the two heading rows. Example: two result
        ' rows give 18 × 5 = 90.
        Dim tableHeight As Integer = heightOfSummaryTableRow * (numberOfRowsForElements + 3)

        Dim tableColumnWidth = tableWidth / 8
        Dim tableCellOddWidth = tableColumnWidth
        Dim tableCellOddMinWidth = tableColumnWidth / 2
        Dim currentRowHeight As Short = sampleResultPositionTop
        ' The field size is formatted with "0.00", so 3.456 prints as "3.46Ha".
        doc.DrawString(field.Name & " (" & field.FieldSize.ToString("0.00") & "Ha)", smallBoldArialFont, blackBrush, New Point(sampleResultPositionLeft + 3, currentRowHeight + 3))
        'Sample, Date, Depth
        doc.DrawString("Samples: " & field.SampleResults.ResultTestItems.First.ResultPoints.Count.ToString("0"), smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 3 + tableColumnWidth * 3 + tableCellOddMinWidth, currentRowHeight + 3))

        ' The date is joined with &, so VB's default date-to-string conversion applies here,
        ' unlike the short date used in AddMapMinMax.
        Dim sampleDate As DateTime = field.SampleResults.CreationDate

        ' Placed at left + 15 + 6 columns, in the Max pair of the title row.
        doc.DrawString("Sample Date: " & sampleDate, smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 10 + tableCellOddWidth + tableColumnWidth * 5 + 5, currentRowHeight + 3))

        ' Background row
        doc.FillRectangle(backgroundBrush, New Rectangle(sampleResultPositionLeft, currentRowHeight + heightOfSummaryTableRow, tableWidth, heightOfSummaryTableRow * 2))

        ' Table row lines
        doc.DrawRectangle(lightGrayPen, New Rectangle(sampleResultPositionLeft, currentRowHeight, tableWidth, tableHeight))

        ' Draws a horizontal rule under each row from row 1 to the bottom edge. The rule under row
        ' 1 starts at column 2, so the name area of the two heading rows reads as one cell.
        Dim loopCount As Integer = numberOfRowsForElements + 3
        For iCount As Integer = 1 To loopCount
            If iCount = 2 Then
                doc.DrawLine(lightGrayPen, New Point(sampleResultPositionLeft + (tableCellOddWidth * 2), currentRowHeight + heightOfSummaryTableRow * iCount), New Point(sampleResultPositionLeft + (tableColumnWidth * 8), currentRowHeight + heightOfSummaryTableRow * iCount))
            Else
                doc.DrawLine(lightGrayPen, New Point(sampleResultPositionLeft, currentRowHeight + heightOfSummaryTableRow * iCount), New Point(sampleResultPositionLeft + tableWidth, currentRowHeight + heightOfSummaryTableRow * iCount))
            End If
        Next
        ' Table column lines

        ' Vertical line between field and min
        doc.DrawLine(lightGrayPen, New Point(sampleResultPositionLeft + (tableCellOddWidth * 2), currentRowHeight + heightOfSummaryTableRow), New Point(sampleResultPositionLeft + (tableCellOddWidth * 2), currentRowHeight + tableHeight))

        ' Vertical line between min and avg
        doc.DrawLine(lightGrayPen, New Point(sampleResultPositionLeft + (tableCellOddWidth * 2) + tableColumnWidth, currentRowHeight + heightOfSummaryTableRow * 2), New Point(sampleResultPositionLeft + (tableCellOddWidth * 2) + tableColumnWidth, currentRowHeight + tableHeight))
        ' Vertical line between avg and max
        doc.DrawLine(lightGrayPen, New Point(sampleResultPositionLeft + (tableCellOddWidth * 2) + (tableColumnWidth * 2), currentRowHeight + heightOfSummaryTableRow), New Point(sampleResultPositionLeft + (tableCellOddWidth * 2) + (tableColumnWidth * 2), currentRowHeight + tableHeight))
        ' Vertical line between max and count
        doc.DrawLine(lightGrayPen, New Point(sampleResultPositionLeft + (tableCellOddWidth * 2) + (tableColumnWidth * 3), currentRowHeight + heightOfSummaryTableRow * 2), New Point(sampleResultPositionLeft + (tableCellOddWidth * 2) + (tableColumnWidth * 3), currentRowHeight + tableHeight))
        ' Vertical line between count and severity
        doc.DrawLine(lightGrayPen, New Point(sampleResultPositionLeft + (tableCellOddWidth * 2) + (tableColumnWidth * 4), currentRowHeight + heightOfSummaryTableRow), New Point(sampleResultPositionLeft + (tableCellOddWidth * 2) + (tableColumnWidth * 4), currentRowHeight + tableHeight))
        ' Vertical line between severity and end
        doc.DrawLine(lightGrayPen, New Point(sampleResultPositionLeft + (tableCellOddWidth * 2) + (tableColumnWidth * 5), currentRowHeight + heightOfSummaryTableRow * 2), New Point(sampleResultPositionLeft + (tableCellOddWidth * 2) + (tableColumnWidth * 5), currentRowHeight + tableHeight))

        ' Column Headings
        doc.DrawString("Min", smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 10 + (tableCellOddWidth * 3) - 20, currentRowHeight + 3 + heightOfSummaryTableRow))
        doc.DrawString("Avg", smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 10 + (tableCellOddWidth * 5) - 20, currentRowHeight + 3 + heightOfSummaryTableRow))
        doc.DrawString("Max", smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 10 + (tableCellOddWidth * 7) - 20, currentRowHeight + 3 + heightOfSummaryTableRow))
        doc.DrawString("Count", smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 10 + tableCellOddWidth * 2, currentRowHeight + 3 + (heightOfSummaryTableRow * 2)))
        doc.DrawString("Severity", smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 8 + (tableCellOddWidth * 2) + tableColumnWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * 2)))

        doc.DrawString("Count", smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 10 + (tableCellOddWidth * 2) + (tableColumnWidth * 2), currentRowHeight + 3 + (heightOfSummaryTableRow * 2)))
        doc.DrawString("Severity", smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 8 + (tableCellOddWidth * 2) + (tableColumnWidth * 3), currentRowHeight + 3 + (heightOfSummaryTableRow * 2)))

        doc.DrawString("Count", smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 10 + (tableCellOddWidth * 2) + (tableColumnWidth * 4), currentRowHeight + 3 + (heightOfSummaryTableRow * 2)))
        doc.DrawString("Severity", smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 8 + (tableCellOddWidth * 2) + (tableColumnWidth * 5), currentRowHeight + 3 + (heightOfSummaryTableRow * 2)))

        ' After these six lines, sf is centred horizontally with Near line alignment. Each value
        ' is therefore centred on its x and hangs below its y.
        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        Dim sfSeverity As New StringFormat()
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Near

        ' Values
        Dim valuesLine As Integer = 3
        ' The eggs-per-gram and total rows are drawn whenever the result exists, regardless of
        ' template flags. Their three severity objects must be non-Nothing, since Colour and
        ' Description are read directly.
        If field.PCNEggsPerGram IsNot Nothing Then
            doc.DrawString(field.PCNEggsPerGram.ElementName, smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 3, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)))
            doc.DrawString(field.PCNEggsPerGram.MinimumValue.ToString("0.00"), smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 2 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)
            doc.DrawString(field.PCNEggsPerGram.AverageValue.ToString("0.00"), smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 4 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)
            doc.DrawString(field.PCNEggsPerGram.MaximumValue.ToString("0.00"), smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 6 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)

            ' Severity cells are inset by one unit on every side, so the light gray grid lines
            ' stay visible around the fill.
            doc.FillRectangle(New SolidBrush(field.PCNEggsPerGram.MinimumSeverity.Colour), New Rectangle(sampleResultPositionLeft + 1 + tableCellOddWidth * 3, currentRowHeight + 1 + (heightOfSummaryTableRow * valuesLine), tableCellOddWidth - 2, heightOfSummaryTableRow - 2))
            doc.FillRectangle(New SolidBrush(field.PCNEggsPerGram.AverageSeverity.Colour), New Rectangle(sampleResultPositionLeft + 1 + tableCellOddWidth * 5, currentRowHeight + 1 + (heightOfSummaryTableRow * valuesLine), tableCellOddWidth - 2, heightOfSummaryTableRow - 2))
            doc.FillRectangle(New SolidBrush(field.PCNEggsPerGram.MaximumSeverity.Colour), New Rectangle(sampleResultPositionLeft + 1 + tableCellOddWidth * 7, currentRowHeight + 1 + (heightOfSummaryTableRow * valuesLine), tableCellOddWidth - 2, heightOfSummaryTableRow - 2))
            doc.DrawString(field.PCNEggsPerGram.MinimumSeverity.Description, smallArialFont, New SolidBrush(field.PCNEggsPerGram.MinimumSeverity.TextColour), New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 3 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)
            doc.DrawString(field.PCNEggsPerGram.AverageSeverity.Description, smallArialFont, New SolidBrush(field.PCNEggsPerGram.AverageSeverity.TextColour), New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 5 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)
            doc.DrawString(field.PCNEggsPerGram.MaximumSeverity.Description, smallArialFont, New SolidBrush(field.PCNEggsPerGram.MaximumSeverity.TextColour), New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 7 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)
            valuesLine += 1
        End If

        If field.PCNTotal IsNot Nothing Then
            doc.DrawString(field.PCNTotal.ElementName, smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 3, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)))
            doc.DrawString(field.PCNTotal.MinimumValue.ToString("0.00"), smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 2 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)
            doc.DrawString(field.PCNTotal.AverageValue.ToString("0.00"), smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 4 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)
            doc.DrawString(field.PCNTotal.MaximumValue.ToString("0.00"), smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 6 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)

            doc.FillRectangle(New SolidBrush(field.PCNTotal.MinimumSeverity.Colour), New Rectangle(sampleResultPositionLeft + 1 + tableCellOddWidth * 3, currentRowHeight + 1 + (heightOfSummaryTableRow * valuesLine), tableCellOddWidth - 2, heightOfSummaryTableRow - 2))
            doc.FillRectangle(New SolidBrush(field.PCNTotal.AverageSeverity.Colour), New Rectangle(sampleResultPositionLeft + 1 + tableCellOddWidth * 5, currentRowHeight + 1 + (heightOfSummaryTableRow * valuesLine), tableCellOddWidth - 2, heightOfSummaryTableRow - 2))
            doc.FillRectangle(New SolidBrush(field.PCNTotal.MaximumSeverity.Colour), New Rectangle(sampleResultPositionLeft + 1 + tableCellOddWidth * 7, currentRowHeight + 1 + (heightOfSummaryTableRow * valuesLine), tableCellOddWidth - 2, heightOfSummaryTableRow - 2))
            doc.DrawString(field.PCNTotal.MinimumSeverity.Description, smallArialFont, New SolidBrush(field.PCNTotal.MinimumSeverity.TextColour), New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 3 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)
            doc.DrawString(field.PCNTotal.AverageSeverity.Description, smallArialFont, New SolidBrush(field.PCNTotal.AverageSeverity.TextColour), New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 5 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)
            doc.DrawString(field.PCNTotal.MaximumSeverity.Description, smallArialFont, New SolidBrush(field.PCNTotal.MaximumSeverity.TextColour), New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 7 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)
            valuesLine += 1
        End If

        If template.ShowSummaryPCNDeadCysts AndAlso field.PCNDead IsNot Nothing Then
            doc.DrawString(field.PCNDead.ElementName, smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 3, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)))
            doc.DrawString(field.PCNDead.MinimumValue.ToString("0.00"), smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 2 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)
            doc.DrawString(field.PCNDead.AverageValue.ToString("0.00"), smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 4 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)
            doc.DrawString(field.PCNDead.MaximumValue.ToString("0.00"), smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 6 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)

            doc.FillRectangle(New SolidBrush(field.PCNDead.MinimumSeverity.Colour), New Rectangle(sampleResultPositionLeft + 1 + tableCellOddWidth * 3, currentRowHeight + 1 + (heightOfSummaryTableRow * valuesLine), tableCellOddWidth - 2, heightOfSummaryTableRow - 2))
            doc.FillRectangle(New SolidBrush(field.PCNDead.AverageSeverity.Colour), New Rectangle(sampleResultPositionLeft + 1 + tableCellOddWidth * 5, currentRowHeight + 1 + (heightOfSummaryTableRow * valuesLine), tableCellOddWidth - 2, heightOfSummaryTableRow - 2))
            doc.FillRectangle(New SolidBrush(field.PCNDead.MaximumSeverity.Colour), New Rectangle(sampleResultPositionLeft + 1 + tableCellOddWidth * 7, currentRowHeight + 1 + (heightOfSummaryTableRow * valuesLine), tableCellOddWidth - 2, heightOfSummaryTableRow - 2))
            doc.DrawString(field.PCNDead.MinimumSeverity.Description, smallArialFont, New SolidBrush(field.PCNDead.MinimumSeverity.TextColour), New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 3 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)
            doc.DrawString(field.PCNDead.AverageSeverity.Description, smallArialFont, New SolidBrush(field.PCNDead.AverageSeverity.TextColour), New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 5 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)
            doc.DrawString(field.PCNDead.MaximumSeverity.Description, smallArialFont, New SolidBrush(field.PCNDead.MaximumSeverity.TextColour), New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 7 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)
            valuesLine += 1
        End If

        ' Only AverageSeverity is checked here. If it is set, the minimum and maximum severities
        ' are read directly too, and if it is Nothing the row shows values without severity cells.
        If template.ShowSummaryPCNHalfFullCysts AndAlso field.PCNHalf IsNot Nothing Then
            doc.DrawString(field.PCNHalf.ElementName, smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 3, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)))
            doc.DrawString(field.PCNHalf.MinimumValue.ToString("0.00"), smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 2 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)
            doc.DrawString(field.PCNHalf.AverageValue.ToString("0.00"), smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 4 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)
            doc.DrawString(field.PCNHalf.MaximumValue.ToString("0.00"), smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 6 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)
            If field.PCNHalf.AverageSeverity IsNot Nothing Then
                doc.FillRectangle(New SolidBrush(field.PCNHalf.MinimumSeverity.Colour), New Rectangle(sampleResultPositionLeft + 1 + tableCellOddWidth * 3, currentRowHeight + 1 + (heightOfSummaryTableRow * valuesLine), tableCellOddWidth - 2, heightOfSummaryTableRow - 2))
                doc.FillRectangle(New SolidBrush(field.PCNHalf.AverageSeverity.Colour), New Rectangle(sampleResultPositionLeft + 1 + tableCellOddWidth * 5, currentRowHeight + 1 + (heightOfSummaryTableRow * valuesLine), tableCellOddWidth - 2, heightOfSummaryTableRow - 2))
                doc.FillRectangle(New SolidBrush(field.PCNHalf.MaximumSeverity.Colour), New Rectangle(sampleResultPositionLeft + 1 + tableCellOddWidth * 7, currentRowHeight + 1 + (heightOfSummaryTableRow * valuesLine), tableCellOddWidth - 2, heightOfSummaryTableRow - 2))
                doc.DrawString(field.PCNHalf.MinimumSeverity.Description, smallArialFont, New SolidBrush(field.PCNHalf.MinimumSeverity.TextColour), New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 3 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)
                doc.DrawString(field.PCNHalf.AverageSeverity.Description, smallArialFont, New SolidBrush(field.PCNHalf.AverageSeverity.TextColour), New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 5 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)
                doc.DrawString(field.PCNHalf.MaximumSeverity.Description, smallArialFont, New SolidBrush(field.PCNHalf.MaximumSeverity.TextColour), New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 7 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)
            End If
            valuesLine += 1
        End If

        If template.ShowSummaryPCNFullCysts AndAlso field.PCNFull IsNot Nothing Then
            doc.DrawString(field.PCNFull.ElementName, smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 3, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)))
            doc.DrawString(field.PCNFull.MinimumValue.ToString("0.00"), smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 2 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)
            doc.DrawString(field.PCNFull.AverageValue.ToString("0.00"), smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 4 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)
            doc.DrawString(field.PCNFull.MaximumValue.ToString("0.00"), smallArialFont, blackBrush, New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 6 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)
            If field.PCNFull.AverageSeverity IsNot Nothing Then
                doc.FillRectangle(New SolidBrush(field.PCNFull.MinimumSeverity.Colour), New Rectangle(sampleResultPositionLeft + 1 + tableCellOddWidth * 3, currentRowHeight + 1 + (heightOfSummaryTableRow * valuesLine), tableCellOddWidth - 2, heightOfSummaryTableRow - 2))
                doc.FillRectangle(New SolidBrush(field.PCNFull.AverageSeverity.Colour), New Rectangle(sampleResultPositionLeft + 1 + tableCellOddWidth * 5, currentRowHeight + 1 + (heightOfSummaryTableRow * valuesLine), tableCellOddWidth - 2, heightOfSummaryTableRow - 2))
                doc.FillRectangle(New SolidBrush(field.PCNFull.MaximumSeverity.Colour), New Rectangle(sampleResultPositionLeft + 1 + tableCellOddWidth * 7, currentRowHeight + 1 + (heightOfSummaryTableRow * valuesLine), tableCellOddWidth - 2, heightOfSummaryTableRow - 2))
                doc.DrawString(field.PCNFull.MinimumSeverity.Description, smallArialFont, New SolidBrush(field.PCNFull.MinimumSeverity.TextColour), New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 3 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)
                doc.DrawString(field.PCNFull.AverageSeverity.Description, smallArialFont, New SolidBrush(field.PCNFull.AverageSeverity.TextColour), New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 5 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)
                doc.DrawString(field.PCNFull.MaximumSeverity.Description, smallArialFont, New SolidBrush(field.PCNFull.MaximumSeverity.TextColour), New Point(sampleResultPositionLeft + 3 + tableCellOddWidth * 7 + tableCellOddMinWidth, currentRowHeight + 3 + (heightOfSummaryTableRow * valuesLine)), sf)
            End If
            valuesLine += 1
        End If

        ' The next table starts one and a half rows below this one's bottom edge. Example: top 152
        ' with a 90-high table returns 152 + 90 + 18 + 9 = 269.
        Return topOfTable + tableHeight + heightOfSummaryTableRow + (heightOfSummaryTableRow / 2)
    End Function

    ''' <summary>
    ''' A compact 15-high dark red band with 12-point white title text, used above the legend and
    ''' summary boxes on status map pages.
    ''' </summary>
    Private Shared Sub DrawSmallSectionHeader(sectionHeaderText As String, xPos As Integer, yPos As Integer, width As Integer)
        doc.FillRectangle(New SolidBrush(Color.FromArgb(136, 1, 22)), xPos, yPos, width, 15)
        PDFHelper.DrawLeftText(doc, 12, Color.White, sectionHeaderText, xPos + 5, yPos, "Arial")
    End Sub

    ''' <summary>
    ''' Draws a box in the right half of the page, below the map, listing the sample date and the
    ''' result's minimum, average and maximum to two decimals. With a width of 595, the box starts
    ''' at x = 327.25, y = 675.25, is 237.5 wide and 120 high.
    ''' </summary>
    Private Shared Sub AddMapMinMax(field As PCNField, result As PCNResult)

        DrawSmallSectionHeader(result.ElementName & " Summary", pageWidth / 2 + margin, margin + 110 + pageWidth - margin * 2, pageWidth / 2 - margin * 2)

        doc.DrawRectangle(New Pen(Color.Black), New RectangleF(pageWidth / 2 + margin, margin + 110 + pageWidth - margin * 2, pageWidth / 2 - margin * 2, 120))

        ' SAMPLE INFORMATION
        Dim populateRect As New Point(pageWidth / 2 + margin + 40, margin + 125 + pageWidth - margin * 2 + 20)

        doc.DrawString("Sample Date:", New Font("Arial", 10, FontStyle.Bold), New SolidBrush(Color.Black), New Point(populateRect.X, populateRect.Y))
        doc.DrawString("Min:", New Font("Arial", 10, FontStyle.Bold), New SolidBrush(Color.Black), New Point(populateRect.X, populateRect.Y + 14))
        doc.DrawString("Avg:", New Font("Arial", 10, FontStyle.Bold), New SolidBrush(Color.Black), New Point(populateRect.X, populateRect.Y + 28))
        doc.DrawString("Max:", New Font("Arial", 10, FontStyle.Bold), New SolidBrush(Color.Black), New Point(populateRect.X, populateRect.Y + 42))

        doc.DrawString(field.SampleResults.CreationDate.ToShortDateString, New Font("Arial", 10), New SolidBrush(Color.Black), New Point(populateRect.X + 80, populateRect.Y))
        doc.DrawString(result.MinimumValue.ToString("0.00"), New Font("Arial", 10), New SolidBrush(Color.Black), New Point(populateRect.X + 80, populateRect.Y + 14))
        doc.DrawString(result.AverageValue.ToString("0.00"), New Font("Arial", 10), New SolidBrush(Color.Black), New Point(populateRect.X + 80, populateRect.Y + 28))
        doc.DrawString(result.MaximumValue.ToString("0.00"), New Font("Arial", 10), New SolidBrush(Color.Black), New Point(populateRect.X + 80, populateRect.Y + 42))
    End Sub

    ''' <summary>
    ''' For each field, in list order, adds up to two map pages. ShowPCNCysts maps the
    ''' PCNEggsPerGram result with the "_pcncysts" suffix, and ShowPCNEggs maps the PCNTotal result
    ''' with the "_pcneggs" suffix. The suffixes keep the two PNGs for one field from overwriting
    ''' each other.
    ''' </summary>
    Private Shared Sub AddStatusMaps(selectedFields As List(Of PCNField), template As PCNReportSettings, selectedCustomer As CustomerDTO, selectedFarm As FarmDTO)
        For Each field As PCNField In selectedFields
            If template.ShowPCNCysts Then
                AddStatusMap(field, field.PCNEggsPerGram, selectedCustomer, selectedFarm, "_pcncysts")
            End If
            If template.ShowPCNEggs Then
                AddStatusMap(field, field.PCNTotal, selectedCustomer, selectedFarm, "_pcneggs")
            End If
        Next
    End Sub

    ''' <summary>
    ''' Renders an 800 × 800 PNG of the result over the field's zone map, or over its working
    ''' boundary when there is no zone map. It then lays out one page with that image, a legend box
    ''' and a min/avg/max box. A field with neither map gets no page and leaves firstPage unchanged.
    ''' </summary>
    Private Shared Sub AddStatusMap(field As PCNField, result As PCNResult, selectedCustomer As CustomerDTO, selectedFarm As FarmDTO, filenamepostfix As String)
        ' This check runs before NewPage, so a skipped field adds no blank page.
        If field.ZoneMap Is Nothing AndAlso field.WorkingBoundary Is Nothing Then Exit Sub
        If Not firstPage Then doc.NewPage()

        Dim mapFilename As String

        If field.ZoneMap Is Nothing Then
            Dim boundaryXmlFilename As String = APIFileIO.GetXMLFilenameForMap(field.WorkingBoundary)
            ' The PNG is written next to the boundary XML. For example, "f1.xml" becomes
            ' "f1_pcncysts.png".
            mapFilename = boundaryXmlFilename.Replace(".xml", filenamepostfix & ".png")
            Snapshot.CreateSnapshotFromPWXMLUsingMercatorForPCNNoZoneMap(boundaryXmlFilename, 800, 800, result, mapFilename)
        Else
            Dim zoneXmlFilename As String = APIFileIO.GetXMLFilenameForMap(field.ZoneMap)
            mapFilename = zoneXmlFilename.Replace(".xml", filenamepostfix & ".png")
            Dim boundaryXmlFilename As String = APIFileIO.GetXMLFilenameForMap(field.WorkingBoundary)
            ' With a zone map, the snapshot draws from the zone XML and also receives the boundary
            ' XML.
            Snapshot.CreateSnapshotFromPWXMLUsingMercatorForPCN(zoneXmlFilename, 800, 800, result, mapFilename, boundaryXmlFilename)
        End If

        DrawPageHeaderAndFooter(selectedCustomer, selectedFarm)
        ' The size is rounded to three decimals here with no unit, whereas the field list uses two
        ' decimals and "Ha".
        DrawSectionHeader(field.Name & " (" & Math.Round(field.FieldSize, 3).ToString() & ") - " & result.elementname)

        ' Align map to left margin
        Dim leftMargin = margin
        ' The frame drawn below starts at topMargin − 10, which is margin + 75, the same top as
        ' the section band. It is mapWidth wide and mapWidth + 20 high.
        Dim topMargin = margin + 85
        Dim mapWidth = pageWidth - margin * 2

        ' If the snapshot file was not produced, the page still gets its frame, legend and
        ' summary, just without the map image.
        If mapFilename <> "" AndAlso System.IO.File.Exists(mapFilename) Then
            ' Backslashes are swapped for the platform's directory separator before loading. On
            ' Windows this leaves the path unchanged.
            PCNReportBuilder.images.Add(New Bitmap(mapFilename.Replace("\"c, System.IO.Path.DirectorySeparatorChar)))
            ' The map is drawn smaller than the frame and centred horizontally. With a width of
            ' 595, it is a 357-unit square at x = 119, y = 208.
            doc.DrawImage(PCNReportBuilder.images.Last, New Rectangle(margin * 4, pageWidth * 0.35, pageWidth - margin * 8, pageWidth - margin * 8), ContentAlignment.TopLeft, ImageSizeModeEnum.Scale)
        End If
        doc.DrawRectangle(blackPen, New RectangleF(leftMargin, topMargin - 10, mapWidth, mapWidth + 20))

        ' The left legend box spans from margin to the page centre. The right summary box starts
        ' at centre + margin and ends at pageWidth − margin. With a width of 595, that gives
        ' 29.75–297.5 and 327.25–565.25.
        DrawSmallSectionHeader(result.elementname & " Range", margin, margin + 110 + pageWidth - margin * 2, pageWidth / 2 - margin)
        doc.DrawRectangle(New Pen(Color.Black), New RectangleF(margin, margin + 110 + pageWidth - margin * 2, pageWidth / 2 - margin, 120))
        ' The legend is drawn 20 units in and 25 units below the top of the legend box.
        PDFHelper.DrawPCNLegend(doc, margin + 20, margin + 135 + pageWidth - margin * 2)

        ' The summary box uses the same vertical position as the legend box, so both sit side by
        ' side under the map.
        AddMapMinMax(field, result)
        firstPage = False
    End Sub
End Class
