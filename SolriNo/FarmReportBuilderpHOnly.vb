' Builds a pH and lime PDF report for one farm, adding sections in a fixed order that the
' template's flags turn on or off. Build calls SetupDocument first, then each enabled section
' method, and then saves. Every method draws into the Shared doc and reads the Shared page
' measurements. Each section starts a new page only when firstPage is False and sets it False once
' it has drawn, so the first content goes on the document's initial page. Every bitmap drawn is
' added to images and disposed once the PDF has been saved. Because all state is Shared, two
' builds running at the same time would draw into the same document.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports C1.C1Pdf
Imports Alriria.BlackBoxAPI.Client.Model
Imports System.Collections.Generic
Imports System.Drawing.Text
Imports System.Drawing.Printing

''' <summary>
''' Has only Shared members and is never instantiated. Build is the entry point, and ReleaseDocument
''' can also be called from outside to free resources.
''' </summary>
Public Class FarmReportBuilderpHOnly
    ''' <summary>
    ''' The document being built. SetupDocument replaces it at the start of every build, and the
    ''' section methods draw into whichever instance it currently holds.
    ''' </summary>
    Private Shared doc As C1PdfDocument
    ''' <summary>
    ''' True until something has been drawn on the current page. A section calls doc.NewPage only
    ''' when this is False, so the document's initial page is never left blank.
    ''' </summary>
    Private Shared firstPage As Boolean = True
    ''' <summary>
    ''' Every bitmap drawn into the PDF is kept here. ReleaseDocument disposes them after the
    ''' document has been saved, and SetupDocument disposes any left from an earlier build.
    ''' </summary>
    Private Shared images As New List(Of Bitmap)
    Private Shared PIndexValues As New List(Of String)
    Private Shared KIndexValues As New List(Of String)
    Private Shared MgIndexValues As New List(Of String)
    ''' <summary>
    ''' The summary table reuses the pens, brush and fonts below for every row. Most other drawing
    ''' methods create new GDI objects on each call.
    ''' </summary>
    Private Shared blackPen As New Pen(Color.Black)
    Private Shared lightGrayPen As New Pen(Color.LightGray)
    Private Shared blackBrush As New SolidBrush(Color.Black)
    Private Shared backgroundBrush As New SolidBrush(Color.DarkGray)
    Private Shared smallArialFont As New Font("Arial", 10)
    Private Shared smallBoldArialFont As New Font("Arial", 10, FontStyle.Bold)
    ''' <summary>
    ''' Set once at the start of Build. BuildFarmInfo reads it to decide whether the customer name
    ''' leads the farm line in each page header.
    ''' </summary>
    Private Shared isEnterprise As Boolean
    ''' <summary>
    ''' These three are declared without a type, so they are Object and every layout expression that
    ''' uses them is evaluated late bound.
    ''' </summary>
    Private Shared pageHeight
    Private Shared pageWidth
    ''' <summary>
    ''' Five percent of the page width. For an A4 width of about 595 points this is about 29.8, and
    ''' nearly every coordinate in the report is an offset from it.
    ''' </summary>
    Private Shared margin

    ''' <summary>
    ''' Sections are emitted in this order: front pages, cover, farm map, farm pH map, farm lime
    ''' maps, per-field pH maps, per-field application maps, summary, back pages. Year 1 always
    ''' comes before year 2 in each pair. If saving fails, a message box is shown and the document
    ''' is not disposed, so its bitmaps stay in images until the next SetupDocument.
    ''' </summary>
    Public Shared Sub Build(ByVal summaryRecords As List(Of pHReportDTO), ByVal template As FarmSoilReportSettings, ByVal filename As String, ByVal selectedCustomer As CustomerDTO, ByVal selectedFarm As FarmDTO)
        isEnterprise = CoreSecurity.isEnterprise()

        SetupDocument()

        ' The VB string "<>" treats Nothing as equal to "", so a missing filename also skips the
        ' front pages.
        If (template.FrontPageFilename <> "") Then
            AddFrontPages(template.FrontPageFilename)
        End If
        If (template.SectionCoverPage = True) Then
            AddCoverPage(summaryRecords, template, selectedCustomer, selectedFarm)
        End If
        If (template.SectionFarmMap = True) Then
            AddFarmMap(summaryRecords, template, selectedCustomer, selectedFarm)
        End If
        If (template.SectionFarmNutrientStatusMap = True) Then
            AddFarmNutrientMaps(summaryRecords, template, selectedCustomer, selectedFarm)
        End If
        ' Application sections need both the section flag and a year flag. With both year flags
        ' set, the year 1 pages come first.
        If (template.SectionApplicationFarmMap = True) Then
            If (template.ApplicationFarmMapYear1 = True) Then
                AddFarmLimeMaps(summaryRecords, template, selectedCustomer, selectedFarm, 1)
            End If
            If (template.ApplicationFarmMapYear2 = True) Then
                AddFarmLimeMaps(summaryRecords, template, selectedCustomer, selectedFarm, 2)
            End If
        End If
        If (template.SectionFieldNutrientStatusMap = True) Then
            AddDetailedNutrientMaps(summaryRecords, template, selectedCustomer, selectedFarm)
        End If
        If (template.SectionApplicationMaps = True) Then
            If (template.Year1 = True) Then
                AddApplicationMaps(summaryRecords, template, selectedCustomer, selectedFarm, 1)
            End If
            If (template.Year2 = True) Then
                AddApplicationMaps(summaryRecords, template, selectedCustomer, selectedFarm, 2)
            End If
        End If
        If (template.SectionSummaryPage = True) Then
            AddSummaryPage(summaryRecords, selectedCustomer, selectedFarm)
        End If
        If (template.BackPageFilename <> "") Then
            AddBackPages(template.BackPageFilename)
        End If

        ' Save must run before the bitmaps in images are disposed, because the PDF still refers to
        ' them until it is written.
        Try
            doc.Save(filename)
            doc.Dispose()
            ReleaseDocument()
        Catch ex As Exception
            MsgBox("Unable to create the PDF file. The file maybe open in another application.")
        End Try
    End Sub

    ''' <summary>
    ''' Must run before any drawing method. It sets up a fresh A4 portrait document and recomputes
    ''' the page size, margin and firstPage for it.
    ''' </summary>
    Private Shared Sub SetupDocument()
        If Not (doc Is Nothing) Then
            doc.Dispose()
        End If

        doc = New C1PdfDocument
        doc.ImageQuality = ImageQualityEnum.High
        doc.Landscape = False
        doc.PaperKind = PaperKind.A4
        doc.ViewerPreferences.FitWindow = True
        doc.ViewerPreferences.PageMode = PageModeEnum.UseNone
        doc.ViewerPreferences.PageLayout = PageLayoutEnum.OneColumn

        ' Taken from the new document's page rectangle, so every layout position follows the paper
        ' size and orientation set just above.
        pageHeight = doc.PageRectangle.Height
        pageWidth = doc.PageRectangle.Width
        margin = pageWidth * 0.05
        ' Reset so the first section of this build draws on the new document's initial page
        ' instead of adding a page after it.
        firstPage = True

        ' Clears bitmaps left from an earlier build whose save failed, because Build only calls
        ' ReleaseDocument after a successful save.
        For Each image As Bitmap In images
            image.Dispose()
        Next
        images.Clear()
    End Sub

    ''' <summary>
    ''' Disposes the document and every bitmap drawn into it, then empties the list so SetupDocument
    ''' does not dispose them again.
    ''' </summary>
    Public Shared Sub ReleaseDocument()
        If Not (doc Is Nothing) Then
            doc.Dispose()
        End If

        For Each image As Bitmap In images
            image.Dispose()
        Next

        images.Clear()
    End Sub

    Private Shared Sub AddFrontPages(ByVal filename As String)
        ' The test ignores case and checks no dot. Names ending in pdf are converted;
        ' anything else is loaded directly as an image file.
        If (filename.EndsWith("pdf", StringComparison.OrdinalIgnoreCase)) Then
            ' A PDF is first rendered to PNG files with the "front" prefix. Each file in
            ' FileHelper.TempFolder matching front*.png then becomes one page, stretched to fill
            ' the whole page rectangle.
            Dim c As New PDFConvert()
            c.ConvertPDFToPNGs(filename, "front")

            Dim imageFiles() As String = System.IO.Directory.GetFiles(FileHelper.TempFolder, "front*.png")
            For Each imageFile As String In imageFiles
                ' Only the first image goes on the current page; each later image starts a new
                ' page.
                If (firstPage = False) Then
                    doc.NewPage()
                End If

                Dim img As New Bitmap(imageFile)
                images.Add(img)
                ' images.Last is the bitmap just added, and keeping it in the list keeps it alive
                ' until the save.
                doc.DrawImage(images.Last, doc.PageRectangle)
                firstPage = False
            Next
        Else
            ' No NewPage check here. Front pages are drawn straight after SetupDocument, when
            ' firstPage is still True, so the single image lands on the initial page.
            Dim img As New Bitmap(filename)
            images.Add(img)
            doc.DrawImage(images.Last, doc.PageRectangle)
            firstPage = False
        End If
    End Sub

    ''' <summary>
    ''' Works the same way as AddFrontPages but with the "back" prefix. Since sections usually come
    ''' before it, both branches start a new page when something has already been drawn.
    ''' </summary>
    Private Shared Sub AddBackPages(ByVal filename As String)
        If (filename.EndsWith("pdf", StringComparison.OrdinalIgnoreCase)) Then
            Dim c As New PDFConvert()
            c.ConvertPDFToPNGs(filename, "back")

            Dim imageFiles() As String = System.IO.Directory.GetFiles(FileHelper.TempFolder, "back*.png")
            For Each imageFile As String In imageFiles
                If (firstPage = False) Then
                    doc.NewPage()
                End If

                Dim img As New Bitmap(imageFile)
                images.Add(img)
                doc.DrawImage(images.Last, doc.PageRectangle)
                firstPage = False
            Next
        Else
            If (firstPage = False) Then
                doc.NewPage()
            End If

            Dim img As New Bitmap(filename)
            images.Add(img)
            doc.DrawImage(images.Last, doc.PageRectangle)
            firstPage = False
        End If
    End Sub

    ''' <summary>
    ''' Returns a comma-separated line, for example "Cust, Hill Farm, York, YO1" for an enterprise
    ''' user with blank AddressLine1 and County. Empty parts are skipped, and without an Address
    ''' only the names remain.
    ''' </summary>
    Private Shared Function BuildFarmInfo(ByVal selectedCustomer As CustomerDTO, ByVal selectedFarm As FarmDTO)
        Dim farmInfo
        farmInfo = If(isEnterprise, selectedCustomer.Name + ", ", "") + selectedFarm.Name
        ' When Address is set, each of its four parts must be non-null, because .Length is read
        ' without a null check.
        If Not (selectedFarm.Address Is Nothing) AndAlso selectedFarm.Address.AddressLine1.Length > 0 Then
            farmInfo += ", " + selectedFarm.Address.AddressLine1
        End If
        If Not (selectedFarm.Address Is Nothing) AndAlso selectedFarm.Address.City.Length > 0 Then
            farmInfo += ", " + selectedFarm.Address.City
        End If
        If Not (selectedFarm.Address Is Nothing) AndAlso selectedFarm.Address.County.Length > 0 Then
            farmInfo += ", " + selectedFarm.Address.County
        End If
        If Not (selectedFarm.Address Is Nothing) AndAlso selectedFarm.Address.PostCode.Length > 0 Then
            farmInfo += ", " + selectedFarm.Address.PostCode
        End If
        Return farmInfo
    End Function

    ''' <summary>
    ''' Stacks the header down from margin: the title and date on the right, a rule at margin+42,
    ''' the farm line at margin+45 and a second rule at margin+63. The footer note sits at
    ''' pageHeight minus margin.
    ''' </summary>
    Private Shared Sub DrawPageHeaderAndFooter(ByVal selectedCustomer As CustomerDTO, ByVal selectedFarm As FarmDTO)
        PDFHelper.DrawLogo(doc, margin)
        PDFHelper.DrawRightText(doc, 18, Color.Black, "Detailed pH Report", margin - 20, "Arial", pageWidth, margin / 2)
        PDFHelper.DrawRightText(doc, 10, Color.DarkGray, "Report Date: " + Now.ToShortDateString(), margin + 10, "Arial", pageWidth, margin / 2)
        doc.DrawLine(New Pen(Color.DarkGray, 1), margin, margin + 42, (pageWidth - margin), margin + 42)

        PDFHelper.DrawLeftText(doc, 11, Color.Black, BuildFarmInfo(selectedCustomer, selectedFarm), margin + 45, "Arial", pageWidth, margin)
        doc.DrawLine(New Pen(Color.DarkGray, 1), margin, margin + 63, (pageWidth - margin), margin + 63)

        Dim footertext As String = "All Field areas referred to in this report, along with any associated calculations, are based on working boundary areas"
        PDFHelper.DrawLeftText(doc, 8, Color.DarkGray, footertext, CInt(margin), CInt(pageHeight - margin), "Arial")
    End Sub

    ''' <summary>
    ''' Fills a band 30 high from margin+75 to margin+105 across the content width. Every section's
    ''' content therefore starts at margin+105 or lower.
    ''' </summary>
    Private Shared Sub DrawSectionHeader(ByVal sectionHeaderText As String)
        doc.FillRectangle(New SolidBrush(Color.FromArgb(136, 1, 22)), margin, margin + 75, pageWidth - (margin * 2), 30)
        PDFHelper.DrawLeftText(doc, 14, Color.White, sectionHeaderText, margin + 5, margin + 80, "Arial")
    End Sub

    ''' <summary>
    ''' Draws a band 15 high that titles the legend and summary boxes drawn below it.
    ''' </summary>
    Private Shared Sub DrawSmallSectionHeader(ByVal sectionHeaderText As String, ByVal xPos As Integer, ByVal yPos As Integer, ByVal width As Integer)
        doc.FillRectangle(New SolidBrush(Color.FromArgb(136, 1, 22)), xPos, yPos, width, 15)
        PDFHelper.DrawLeftText(doc, 12, Color.White, sectionHeaderText, xPos + 5, yPos, "Arial")
    End Sub

    ''' <summary>
    ''' Lists every field in two columns. Each entry is 18 points below the last, and 34 entries
    ''' fill a column because the switch happens when totalLines passes 33. With margin about 29.8,
    ''' column one is at x of about 77 and column two at about 298, so one page holds 68 fields.
    ''' </summary>
    Private Shared Sub AddCoverPage(ByVal summaryRecords As List(Of pHReportDTO), ByVal template As FarmSoilReportSettings, ByVal selectedCustomer As CustomerDTO, ByVal selectedFarm As FarmDTO)
        If (firstPage = False) Then
            doc.NewPage()
        End If

        DrawPageHeaderAndFooter(selectedCustomer, selectedFarm)
        DrawSectionHeader("Field List")

        PDFHelper.DrawLeftText(doc, 11, Color.Black, "This report includes information relating to the following fields:", margin + 5, margin + 110, "Arial")

        Dim totalHeight As Integer = 0
        Dim totalLines As Integer = 0
        Dim pageNo As Integer = 0
        For Each field As pHReportDTO In summaryRecords
            If (pageNo = 0) Then
                ' The field size is rounded to 2 decimals, so 12.3456 becomes "12.35Ha".
                doc.DrawString("• " + field.FieldName + " (" + Math.Round(field.FieldSize, 2).ToString() + "Ha)", _
                           New Font("Arial", 11, FontStyle.Regular), _
                           New SolidBrush(Color.Black), _
                           New Point(margin * 2.6, margin + 140 + totalHeight))
            Else
                doc.DrawString("• " + field.FieldName + " (" + Math.Round(field.FieldSize, 2).ToString() + "Ha)", _
                           New Font("Arial", 11, FontStyle.Regular), _
                           New SolidBrush(Color.Black), _
                           New Point(margin * 10, margin + 140 + totalHeight))
            End If
            totalHeight += 18
            totalLines += 1

            If (totalLines > 33) Then
                ' After the first column fills, the same page continues in the second column from
                ' the top. After the second column fills, a new page with the headers is started
                ' at column one.
                If (pageNo = 0) Then
                    pageNo += 1
                    totalHeight = 0
                    totalLines = 0
                Else
                    ' Continuation pages redraw the header and section band but not the
                    ' introductory sentence.
                    doc.NewPage()
                    DrawPageHeaderAndFooter(selectedCustomer, selectedFarm)
                    DrawSectionHeader("Field List")
                    pageNo = 0
                    totalHeight = 0
                    totalLines = 0
                End If
            End If
        Next
        ' Set after the loop, so a field list that starts a new page partway through still leaves
        ' firstPage False for the next section.
        firstPage = False
    End Sub

    Private Shared Sub AddFarmMap(ByVal summaryRecords As List(Of pHReportDTO), ByVal template As FarmSoilReportSettings, ByVal selectedCustomer As CustomerDTO, ByVal selectedFarm As FarmDTO)
        If (firstPage = False) Then
            doc.NewPage()
        End If

        DrawPageHeaderAndFooter(selectedCustomer, selectedFarm)
        DrawSectionHeader("Farm Map")

        ' Loads boundary.png from the temp folder, and the Bitmap constructor throws if that file
        ' is not there. The image is scaled into a square the width of the content area, directly
        ' under the section band.
        images.Add(New Bitmap(FileHelper.TempFolder + "boundary.png"))
        doc.DrawImage(images.Last, New RectangleF(margin, margin + 105, pageWidth - (margin * 2), pageWidth - (margin * 2)), Drawing.ContentAlignment.TopLeft, ImageSizeModeEnum.Scale)
        doc.DrawRectangle(New Pen(Color.Black), New RectangleF(margin, margin + 105, pageWidth - (margin * 2), pageWidth - (margin * 2)))

        Dim totalFieldSize As Single = 0
        For Each field In summaryRecords
            totalFieldSize += field.FieldSize
        Next

        firstPage = False
    End Sub

    ''' <summary>
    ''' Adds the year's TotalProduct over all fields and keeps the map filename of the last field
    ''' that has a map for that year. That file supplies the rate legend for the farm map. Every
    ''' field must have a non-null pH.
    ''' </summary>
    Private Shared Sub AddFarmLimeMaps(ByVal summaryRecords As List(Of pHReportDTO), ByVal template As FarmSoilReportSettings, ByVal selectedCustomer As CustomerDTO, ByVal selectedFarm As FarmDTO, ByVal year As Int16)
        Dim filename As String = ""
        Dim totalProduct As Double = 0
        For Each field In summaryRecords
            If (year = 1 AndAlso Not field.pH.VRTYear1 Is Nothing) Then
                filename = field.pH.VRTYear1.Filename
                totalProduct += field.pH.VRTYear1.TotalProduct
            End If
            If (year = 2 AndAlso Not field.pH.VRTYear2 Is Nothing) Then
                filename = field.pH.VRTYear2.Filename
                totalProduct += field.pH.VRTYear2.TotalProduct
            End If
        Next

        If template.nutrients.Contains("pH") Then
            ' The farm map image name depends on the year, for example farmnutrient_Lime1.png for
            ' year 1.
            AddFarmLimeMap(FileHelper.TempFolder + "farmnutrient_Lime" + year.ToString() + ".png", filename, template, selectedCustomer, selectedFarm, year, totalProduct)
        End If
    End Sub

    ''' <summary>
    ''' Draws nothing and adds no page when the farm image is missing or when no field had a map for
    ''' the year.
    ''' </summary>
    Private Shared Sub AddFarmLimeMap(ByVal nutrientBitMapFilename As String, ByVal nutrientXMLFilename As String, ByVal template As FarmSoilReportSettings, ByVal selectedCustomer As CustomerDTO, ByVal selectedFarm As FarmDTO, ByVal year As Int16, ByVal total As Double)
        If (IO.File.Exists(nutrientBitMapFilename) = False) Then
            Exit Sub
        End If

        If (nutrientXMLFilename = "") Then
            Exit Sub
        End If

        If (firstPage = False) Then
            doc.NewPage()
        End If

        DrawPageHeaderAndFooter(selectedCustomer, selectedFarm)
        DrawSectionHeader("Farm Lime Status Map (Year " + year.ToString() + ")")

        images.Add(New Bitmap(nutrientBitMapFilename))
        doc.DrawImage(images.Last, New RectangleF(margin, margin + 105, pageWidth - (margin * 2), pageWidth - (margin * 2)), Drawing.ContentAlignment.TopLeft, ImageSizeModeEnum.Scale)
        ' The frame starts at margin+75 so that it also encloses the section band. Its height is
        ' the content width plus 30.
        doc.DrawRectangle(New Pen(Color.Black), New RectangleF(margin, margin + 75, pageWidth - (margin * 2), pageWidth + 30 - (margin * 2)))

        ' Two 120-high boxes sit side by side below the map, at y = margin+120+content width. On
        ' A4 that is about 685 to 805, which ends just above the footer at about 812.
        DrawSmallSectionHeader("Application Rates", CInt(margin), CInt(margin + 120 + pageWidth - (margin * 2)), CInt(pageWidth / 2 - margin))
        doc.DrawRectangle(New Pen(Color.Black), New RectangleF(margin, margin + 120 + pageWidth - (margin * 2), pageWidth / 2 - margin, 120))
        PDFHelper.DrawApplicationLegend(doc, margin + 20, margin + 140 + pageWidth - (margin * 2), nutrientXMLFilename)

        DrawSmallSectionHeader("Lime Application Summary", CInt(pageWidth / 2 + margin), CInt(margin + 120 + pageWidth - (margin * 2)), CInt(pageWidth / 2 - (margin * 2)))
        doc.DrawRectangle(New Pen(Color.Black), New RectangleF(pageWidth / 2 + margin, margin + 120 + pageWidth - (margin * 2), pageWidth / 2 - margin * 2, 120))
        Dim summaryPt As Point = New Point(CInt(pageWidth / 2 + margin + 40), CInt(margin + 140 + pageWidth - (margin * 2) + 20))
        doc.DrawString("Year " + year.ToString() + " Req:", New Font("Arial", 10, FontStyle.Bold), New SolidBrush(Color.Black), New Point(summaryPt.X, summaryPt.Y))
        ' The summed product is divided by 1000, rounded to one decimal and labelled t, so 4321
        ' shows as "4.3 t".
        doc.DrawString(Math.Round(total / 1000, 1).ToString() + " t", New Font("Arial", 10), New SolidBrush(Color.Black), New Point(summaryPt.X + 80, summaryPt.Y))

        firstPage = False
    End Sub

    Private Shared Sub AddFarmNutrientMaps(ByVal summaryRecords As List(Of pHReportDTO), ByVal template As FarmSoilReportSettings, ByVal selectedCustomer As CustomerDTO, ByVal selectedFarm As FarmDTO)
        If template.nutrients.Contains("pH") Then
            ' The legend comes from the first record's pH nutrient file, so summaryRecords must
            ' not be empty. First throws on an empty list.
            AddFarmNutrientMap(FileHelper.TempFolder + "farmnutrient_pH.png", summaryRecords.First.pH.Nutrient.Filename, "pH", template, selectedCustomer, selectedFarm)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same layout as AddFarmLimeMap, but the lower-left box holds a pH legend and there
    ''' is no summary box on the right.
    ''' </summary>
    Private Shared Sub AddFarmNutrientMap(ByVal nutrientBitMapFilename As String, ByVal nutrientXMLFilename As String, ByVal nutrient As String, ByVal template As FarmSoilReportSettings, ByVal selectedCustomer As CustomerDTO, ByVal selectedFarm As FarmDTO)
        If (IO.File.Exists(nutrientBitMapFilename) = False) Then
            Exit Sub
        End If

        If (firstPage = False) Then
            doc.NewPage()
        End If

        DrawPageHeaderAndFooter(selectedCustomer, selectedFarm)
        DrawSectionHeader("Farm pH Status Map")

        images.Add(New Bitmap(nutrientBitMapFilename))
        doc.DrawImage(images.Last, New RectangleF(margin, margin + 105, pageWidth - (margin * 2), pageWidth - (margin * 2)), Drawing.ContentAlignment.TopLeft, ImageSizeModeEnum.Scale)
        doc.DrawRectangle(New Pen(Color.Black), New RectangleF(margin, margin + 75, pageWidth - (margin * 2), pageWidth + 30 - (margin * 2)))

        DrawSmallSectionHeader("pH Range", CInt(margin), CInt(margin + 120 + pageWidth - (margin * 2)), CInt(pageWidth / 2 - margin))
        doc.DrawRectangle(New Pen(Color.Black), New RectangleF(margin, margin + 120 + pageWidth - (margin * 2), pageWidth / 2 - margin, 120))
        PDFHelper.DrawpHLegend(doc, margin + 20, margin + 140 + pageWidth - (margin * 2), nutrientXMLFilename, 8)

        firstPage = False
    End Sub

    ''' <summary>
    ''' Adds one page per field that has pH data and a nutrient filename. Each page holds the map,
    ''' the pH legend and a result summary.
    ''' </summary>
    Private Shared Sub AddDetailedNutrientMaps(ByVal summaryRecords As List(Of pHReportDTO), ByVal template As FarmSoilReportSettings, ByVal selectedCustomer As CustomerDTO, ByVal selectedFarm As FarmDTO)
        For Each field In summaryRecords
            If (field.pH Is Nothing OrElse field.pH.Nutrient.Filename Is Nothing) Then
                Continue For
            End If

            If (firstPage = False) Then
                doc.NewPage()
            End If

            DrawPageHeaderAndFooter(selectedCustomer, selectedFarm)
            ' The field size is rounded to 3 decimals and shown without a unit.
            DrawSectionHeader(field.FieldName + " (" + Math.Round(field.FieldSize, 3).ToString() + ") - Soil pH Status")
            AddDetailedNutrientMap(field.pH, template, field)
            firstPage = False
        Next
    End Sub

    ''' <summary>
    ''' Renders the field's 800x800 snapshot first, then loads the file named by
    ''' SnapShotFileNameFromFilename. Creating the snapshot must come before the Bitmap load.
    ''' </summary>
    Private Shared Sub AddDetailedNutrientMap(ByVal map As pHReportMapDTO, ByVal template As FarmSoilReportSettings, ByVal field As pHReportDTO)
        If map.Nutrient.Filename <> "" Then
            Snapshot.CreateSnapshotFromPWXMLUsingMercatorForNutrientWithpH(map.Nutrient.Filename, 800, 800, True, map.Samples, field.FieldBoundaryFilename)
        Else
            Exit Sub
        End If

        Dim mapWidth = pageWidth - (margin * 2)
        Dim halfMapWidth = mapWidth / 2
        Dim centerFormat As New StringFormat
        centerFormat.Alignment = StringAlignment.Center : centerFormat.LineAlignment = StringAlignment.Center
        Dim mapStartX = margin
        Dim mapStartY = margin + 85

        images.Add(New Bitmap(Snapshot.SnapShotFileNameFromFilename(map.Nutrient.Filename)))
        ' The map starts at mapStartY+20, which equals margin+105, just under the section band.
        ' The frame starts 10 above mapStartY, at margin+75.
        doc.DrawImage(images.Last, New RectangleF(mapStartX, mapStartY + 20, mapWidth, mapWidth), Drawing.ContentAlignment.TopLeft, ImageSizeModeEnum.Scale)
        doc.DrawRectangle(blackPen, New RectangleF(mapStartX, mapStartY - 10, mapWidth, mapWidth + 20))

        AddDetailedNutrientMapIndicies(template, map.Nutrient.Filename)
        AddDetailedNutrientMapMinMax(template, map, map.SampleDate)
    End Sub

    ''' <summary>
    ''' Draws the same pH legend box as the farm pH map, at the same position below the map.
    ''' </summary>
    Private Shared Sub AddDetailedNutrientMapIndicies(ByVal template As FarmSoilReportSettings, ByVal nutrientXMLFilename As String)
        DrawSmallSectionHeader("pH Range", CInt(margin), CInt(margin + 120 + pageWidth - (margin * 2)), CInt(pageWidth / 2 - margin))
        doc.DrawRectangle(New Pen(Color.Black), New RectangleF(margin, margin + 120 + pageWidth - (margin * 2), pageWidth / 2 - margin, 120))
        PDFHelper.DrawpHLegend(doc, margin + 20, margin + 140 + pageWidth - (margin * 2), nutrientXMLFilename, 8)
    End Sub

    ''' <summary>
    ''' Draws labels in bold at the left and values 80 points to the right, on rows 14 apart. pH
    ''' values are formatted "0.0", so 6.43 shows as "6.4".
    ''' </summary>
    Private Shared Sub AddDetailedNutrientMapMinMax(ByVal template As FarmSoilReportSettings, ByVal map As pHReportMapDTO, ByVal sampleDate As String)
        DrawSmallSectionHeader("pH Result Summary", CInt(pageWidth / 2 + margin), CInt(margin + 120 + pageWidth - (margin * 2)), CInt(pageWidth / 2 - (margin * 2)))
        doc.DrawRectangle(New Pen(Color.Black), New RectangleF(pageWidth / 2 + margin, margin + 120 + pageWidth - (margin * 2), pageWidth / 2 - margin * 2, 120))
        ' This box's rows start 30 below the box's legend line, while the lime summary boxes start
        ' 20 below it.
        Dim summaryPt As Point = New Point(CInt(pageWidth / 2 + margin + 40), CInt(margin + 140 + pageWidth - (margin * 2) + 30))
        doc.DrawString("Sample Date:", New Font("Arial", 10, FontStyle.Bold), New SolidBrush(Color.Black), New Point(summaryPt.X, summaryPt.Y))
        doc.DrawString("Min:", New Font("Arial", 10, FontStyle.Bold), New SolidBrush(Color.Black), New Point(summaryPt.X, summaryPt.Y + 14))
        doc.DrawString("Max:", New Font("Arial", 10, FontStyle.Bold), New SolidBrush(Color.Black), New Point(summaryPt.X, summaryPt.Y + 28))
        doc.DrawString("Avg:", New Font("Arial", 10, FontStyle.Bold), New SolidBrush(Color.Black), New Point(summaryPt.X, summaryPt.Y + 42))

        doc.DrawString(sampleDate, New Font("Arial", 10), New SolidBrush(Color.Black), New Point(summaryPt.X + 80, summaryPt.Y))
        doc.DrawString(map.Nutrient.MinimumValue.ToString("0.0"), New Font("Arial", 10), New SolidBrush(Color.Black), New Point(summaryPt.X + 80, summaryPt.Y + 14))
        doc.DrawString(map.Nutrient.MaximumValue.ToString("0.0"), New Font("Arial", 10), New SolidBrush(Color.Black), New Point(summaryPt.X + 80, summaryPt.Y + 28))
        doc.DrawString(map.Nutrient.AverageValue.ToString("0.0"), New Font("Arial", 10), New SolidBrush(Color.Black), New Point(summaryPt.X + 80, summaryPt.Y + 42))
    End Sub

    ''' <summary>
    ''' Adds one page per field that has a map for the requested year with a non-zero total. Fields
    ''' with a zero total get no page. Every field must have a non-null pH.
    ''' </summary>
    Private Shared Sub AddApplicationMaps(ByVal summaryRecords As List(Of pHReportDTO), ByVal template As FarmSoilReportSettings, ByVal selectedCustomer As CustomerDTO, ByVal selectedFarm As FarmDTO, ByVal year As Int16)
        For Each field In summaryRecords
            ' Year1 maps
            If (year = 1 AndAlso template.SectionApplicationMaps = True AndAlso Not field.pH.VRTYear1 Is Nothing AndAlso field.pH.VRTYear1.TotalProduct <> 0) Then
                AddApplicationMap(field.pH.VRTYear1, field.pH, template, selectedCustomer, selectedFarm, field, year)
            End If

            ' Year2 maps
            If (year = 2 AndAlso template.SectionApplicationMaps = True AndAlso Not field.pH.VRTYear2 Is Nothing AndAlso field.pH.VRTYear2.TotalProduct <> 0) Then
                AddApplicationMap(field.pH.VRTYear2, field.pH, template, selectedCustomer, selectedFarm, field, year)
            End If
        Next
    End Sub

    Private Shared Sub AddApplicationMap(ByVal map As pHReportVRTMapDTO, ByVal nutrient As pHReportMapDTO, ByVal template As FarmSoilReportSettings, ByVal selectedCustomer As CustomerDTO, ByVal selectedFarm As FarmDTO, ByVal field As pHReportDTO, ByVal year As Int16)
        ' A blank map filename adds no page and leaves firstPage unchanged.
        If (map.Filename <> "") Then
            If (firstPage = False) Then
                doc.NewPage()
            End If

            ' ShowSampleResultsForApplication is passed through and decides whether sample results
            ' are drawn onto the rendered map.
            Snapshot.CreateSnapshotFromPWXMLUsingMercatorForLime(map.Filename, field.FieldBoundaryFilename, 800, 800, template.ShowSampleResultsForApplication, field.pH.Samples)

            DrawPageHeaderAndFooter(selectedCustomer, selectedFarm)
            DrawSectionHeader(field.FieldName + " (" + Math.Round(field.FieldSize, 3).ToString() + ") - Lime Application Map (Year " + year.ToString() + ")")

            Dim mapStartX = margin
            Dim mapStartY = margin + 85
            Dim mapWidth = pageWidth - (margin * 2)

            images.Add(New Bitmap(Snapshot.SnapShotFileNameFromFilename(map.Filename)))
            ' The map goes into a smaller square than on the other pages: x = 4 margins, y = 0.35
            ' of page width, side = page width minus 8 margins. On A4 that is about (119, 208)
            ' with a side of about 357.
            doc.DrawImage(images.Last, New Rectangle(margin * 4, CInt(pageWidth * 0.35), CInt(pageWidth - margin * 8), CInt(pageWidth - margin * 8)), Drawing.ContentAlignment.TopLeft, ImageSizeModeEnum.Scale)
            doc.DrawRectangle(blackPen, New RectangleF(mapStartX, mapStartY - 10, mapWidth, mapWidth + 20))
            DrawSmallSectionHeader("Application Rates", CInt(margin), CInt(margin + 120 + pageWidth - (margin * 2)), CInt(pageWidth / 2 - margin))
            doc.DrawRectangle(New Pen(Color.Black), New RectangleF(margin, margin + 120 + pageWidth - (margin * 2), pageWidth / 2 - margin, 120))
            PDFHelper.DrawApplicationLegend(doc, margin + 20, margin + 140 + pageWidth - (margin * 2), map.Filename)

            AddDetailedApplicationMapMinMax(template, field, map, year)

            firstPage = False
        End If
    End Sub

    ''' <summary>
    ''' Writes seven label and value rows 14 apart in the lower-right box. The year total is divided
    ''' by 1000 and formatted "0.00", so 4321 shows as "4.32 t".
    ''' </summary>
    Private Shared Sub AddDetailedApplicationMapMinMax(ByVal template As FarmSoilReportSettings, ByVal result As pHReportDTO, ByVal map As pHReportVRTMapDTO, ByVal year As Int16)
        DrawSmallSectionHeader("pH Application Summary", CInt(pageWidth / 2 + margin), CInt(margin + 120 + pageWidth - (margin * 2)), CInt(pageWidth / 2 - (margin * 2)))
        doc.DrawRectangle(New Pen(Color.Black), New RectangleF(pageWidth / 2 + margin, margin + 120 + pageWidth - (margin * 2), pageWidth / 2 - margin * 2, 120))
        Dim summaryPt As Point = New Point(CInt(pageWidth / 2 + margin + 40), CInt(margin + 140 + pageWidth - (margin * 2) + 20))
        doc.DrawString("Layer Name:", New Font("Arial", 10, FontStyle.Bold), New SolidBrush(Color.Black), New Point(summaryPt.X, summaryPt.Y))
        doc.DrawString("Target pH:", New Font("Arial", 10, FontStyle.Bold), New SolidBrush(Color.Black), New Point(summaryPt.X, summaryPt.Y + 14))
        doc.DrawString("Product:", New Font("Arial", 10, FontStyle.Bold), New SolidBrush(Color.Black), New Point(summaryPt.X, summaryPt.Y + 28))
        doc.DrawString("Year " + year.ToString() + " Req:", New Font("Arial", 10, FontStyle.Bold), New SolidBrush(Color.Black), New Point(summaryPt.X, summaryPt.Y + 42))
        doc.DrawString("Min App Rate:", New Font("Arial", 10, FontStyle.Bold), New SolidBrush(Color.Black), New Point(summaryPt.X, summaryPt.Y + 56))
        doc.DrawString("Max App Rate:", New Font("Arial", 10, FontStyle.Bold), New SolidBrush(Color.Black), New Point(summaryPt.X, summaryPt.Y + 70))
        doc.DrawString("Avg App Rate:", New Font("Arial", 10, FontStyle.Bold), New SolidBrush(Color.Black), New Point(summaryPt.X, summaryPt.Y + 84))
        doc.DrawString(map.LayerName, New Font("Arial", 10), New SolidBrush(Color.Black), New Point(summaryPt.X + 80, summaryPt.Y))
        doc.DrawString(Math.Round(result.pH.Nutrient.TargetIndex, 1).ToString(), New Font("Arial", 10), New SolidBrush(Color.Black), New Point(summaryPt.X + 80, summaryPt.Y + 14))
        doc.DrawString(result.pH.VRTProductName, New Font("Arial", 10), New SolidBrush(Color.Black), New Point(summaryPt.X + 80, summaryPt.Y + 28))
        doc.DrawString((map.TotalProduct / 1000).ToString("0.00") + " t", New Font("Arial", 10), New SolidBrush(Color.Black), New Point(summaryPt.X + 80, summaryPt.Y + 42))
        ' Math.Round without a mode rounds halves to even, so a rate of 150.5 shows as "150 kg/ha"
        ' and 151.5 shows as "152 kg/ha".
        doc.DrawString((Math.Round(map.MinimumValue)).ToString() + " kg/ha", New Font("Arial", 10), New SolidBrush(Color.Black), New Point(summaryPt.X + 80, summaryPt.Y + 56))
        doc.DrawString((Math.Round(map.MaximumValue)).ToString() + " kg/ha", New Font("Arial", 10), New SolidBrush(Color.Black), New Point(summaryPt.X + 80, summaryPt.Y + 70))
        doc.DrawString((Math.Round(map.AverageValue)).ToString() + " kg/ha", New Font("Arial", 10), New SolidBrush(Color.Black), New Point(summaryPt.X + 80, summaryPt.Y + 84))
    End Sub

    ''' <summary>
    ''' Builds a nine-unit-wide table where the field name takes two units. On A4, colWidth is
    ''' 535.75/9, which CShort rounds to 60, and startY rounds to 140.
    ''' </summary>
    Private Shared Sub AddSummaryPage(ByVal summaryRecords As List(Of pHReportDTO), ByVal selectedCustomer As CustomerDTO, ByVal selectedFarm As FarmDTO)
        Dim startX As Short = CShort(margin)
        Dim startY As Short = CShort(margin + 110)
        Dim currentY As Short = startY
        Dim lineHeight As Short = 14
        Dim colWidth As Short = CShort((pageWidth - (margin * 2)) / 9)

        Dim totalLines As Integer = 0
        Dim totalFieldSize As Double = 0
        Dim totalyr1lime As Double = 0
        Dim totalyr2lime As Double = 0

        ' currentY is passed ByRef and comes back below the column headings. On the first page
        ' that is 140+28+14+21 = 203.
        AddSummaryPageLayout(selectedCustomer, selectedFarm, startX, currentY, lineHeight, colWidth)

        ' Raised after the first heading, so data rows are 16 apart. Continuation headings are
        ' spaced with 16 instead of 14.
        lineHeight = 16
        For Each field In summaryRecords
            ' Draw the lines
            doc.DrawLine(lightGrayPen, Int(startX), currentY - 2, Int(startX), currentY + lineHeight - 2)
            doc.DrawLine(lightGrayPen, Int(startX - 10 + colWidth * 2), currentY - 2, Int(startX - 10 + colWidth * 2), currentY + lineHeight - 2)
            doc.DrawLine(lightGrayPen, Int(startX - 10 + colWidth * 3), currentY - 2, Int(startX - 10 + colWidth * 3), currentY + lineHeight - 2)
            doc.DrawLine(lightGrayPen, Int(startX - 10 + colWidth * 4), currentY - 2, Int(startX - 10 + colWidth * 4), currentY + lineHeight - 2)
            doc.DrawLine(lightGrayPen, Int(startX - 10 + colWidth * 5), currentY - 2, Int(startX - 10 + colWidth * 5), currentY + lineHeight - 2)
            doc.DrawLine(lightGrayPen, Int(startX - 10 + colWidth * 6), currentY - 2, Int(startX - 10 + colWidth * 6), currentY + lineHeight - 2)
            doc.DrawLine(lightGrayPen, Int(startX - 10 + colWidth * 7), currentY - 2, Int(startX - 10 + colWidth * 7), currentY + lineHeight - 2)
            doc.DrawLine(lightGrayPen, Int(startX - 10 + colWidth * 8), currentY - 2, Int(startX - 10 + colWidth * 8), currentY + lineHeight - 2)
            doc.DrawLine(lightGrayPen, Int(pageWidth - margin), currentY - 2, Int(pageWidth - margin), currentY + lineHeight - 2)
            doc.DrawLine(lightGrayPen, Int(startX), currentY + lineHeight - 2, Int(pageWidth - margin), currentY + lineHeight - 2)

            ' Draw the text
            doc.DrawString(TrimText(field.FieldName, (colWidth * 2) - 10, smallArialFont), smallArialFont, blackBrush, New Point(startX + 5, currentY))
            ' The size is rounded to 3 decimals and then formatted with 2, so 2.345 first becomes
            ' 2.345 and then prints as 2.35 or 2.34 depending on how the double is stored.
            doc.DrawString(Math.Round(field.FieldSize, 3).ToString("0.00"), smallArialFont, blackBrush, New Point(startX + (colWidth * 2), currentY))
            doc.DrawString(Math.Round(field.pH.Nutrient.MinimumValue, 1).ToString("0.0"), smallArialFont, blackBrush, New Point(startX + (colWidth * 3), currentY))
            doc.DrawString(Math.Round(field.pH.Nutrient.MaximumValue, 1).ToString("0.0"), smallArialFont, blackBrush, New Point(startX + (colWidth * 4), currentY))
            doc.DrawString(Math.Round(field.pH.Nutrient.AverageValue, 1).ToString("0.0"), smallArialFont, blackBrush, New Point(startX + (colWidth * 5), currentY))
            ' The Lime Req column is the year 1 total plus the year 2 total, in tonnes. For
            ' example, 2500 + 1200 = 3700 kg shows as "3.7". A missing year counts as 0.
            doc.DrawString(Math.Round(((If(field.pH.VRTYear1 Is Nothing, 0, field.pH.VRTYear1.TotalProduct) +
                                               If(field.pH.VRTYear2 Is Nothing, 0, field.pH.VRTYear2.TotalProduct)) / 1000), 1).ToString("0.0"), smallArialFont, blackBrush, New Point(startX + (colWidth * 6), currentY))
            doc.DrawString(Math.Round(((If(field.pH.VRTYear1 Is Nothing, 0, field.pH.VRTYear1.TotalProduct)) / 1000), 1).ToString("0.0"), smallArialFont, blackBrush, New Point(startX + (colWidth * 7), currentY))
            doc.DrawString(Math.Round(((If(field.pH.VRTYear2 Is Nothing, 0, field.pH.VRTYear2.TotalProduct)) / 1000), 1).ToString("0.0"), smallArialFont, blackBrush, New Point(startX + (colWidth * 8), currentY))


            ' Update totals
            currentY += lineHeight
            totalLines += 1
            totalFieldSize += field.FieldSize
            totalyr1lime += If(field.pH.VRTYear1 Is Nothing, 0, field.pH.VRTYear1.TotalProduct)
            totalyr2lime += If(field.pH.VRTYear2 Is Nothing, 0, field.pH.VRTYear2.TotalProduct)
            ' After 37 rows a new page is started. On the first page the last row sits at 203 +
            ' 36×16 = 779, above the footer.
            If (totalLines > 36) Then
                totalLines = 0
                currentY = startY
                AddSummaryPageLayout(selectedCustomer, selectedFarm, startX, currentY, lineHeight, colWidth)
            End If
        Next

        ' Draw the final row below the previous table section
        doc.DrawLine(lightGrayPen, Int(startX - 10 + colWidth * 2), currentY - 2, Int(startX - 10 + colWidth * 2), currentY + lineHeight - 2)
        doc.DrawLine(lightGrayPen, Int(startX - 10 + colWidth * 3), currentY - 2, Int(startX - 10 + colWidth * 3), currentY + lineHeight - 2)
        doc.DrawLine(lightGrayPen, Int(startX - 10 + colWidth * 6), currentY - 2, Int(startX - 10 + colWidth * 6), currentY + lineHeight - 2)
        doc.DrawLine(lightGrayPen, Int(startX - 10 + colWidth * 7), currentY - 2, Int(startX - 10 + colWidth * 7), currentY + lineHeight - 2)
        doc.DrawLine(lightGrayPen, Int(startX - 10 + colWidth * 8), currentY - 2, Int(startX - 10 + colWidth * 8), currentY + lineHeight - 2)
        doc.DrawLine(lightGrayPen, Int(pageWidth - margin), currentY - 2, Int(pageWidth - margin), currentY + lineHeight - 2)
        doc.DrawLine(lightGrayPen, Int(startX - 10 + colWidth * 2), currentY + lineHeight - 2, Int(startX - 10 + colWidth * 3), currentY + lineHeight - 2)
        doc.DrawLine(lightGrayPen, Int(startX - 10 + colWidth * 6), currentY + lineHeight - 2, Int(pageWidth - margin), currentY + lineHeight - 2)
        doc.DrawString("Total working area", smallBoldArialFont, blackBrush, New Point(startX + 5, currentY))
        doc.DrawString(Math.Round(totalFieldSize, 2).ToString("0.00"), smallBoldArialFont, blackBrush, New Point(startX + (colWidth * 2), currentY))
        doc.DrawString("Totals Req.", smallBoldArialFont, blackBrush, New Point(startX + (colWidth * 5) - 10, currentY))
        ' The totals are summed in kilograms and divided by 1000 only here, so rounding errors
        ' from each row do not add up.
        doc.DrawString(Math.Round((totalyr1lime + totalyr2lime) / 1000, 1).ToString("0.0"), smallBoldArialFont, blackBrush, New Point(startX + (colWidth * 6), currentY))
        doc.DrawString(Math.Round(totalyr1lime / 1000, 1).ToString("0.0"), smallBoldArialFont, blackBrush, New Point(startX + (colWidth * 7), currentY))
        doc.DrawString(Math.Round(totalyr2lime / 1000, 1).ToString("0.0"), smallBoldArialFont, blackBrush, New Point(startX + (colWidth * 8), currentY))

    End Sub

    ''' <summary>
    ''' Removes one character at a time until the GDI-measured width is below 1.3 × width, trims
    ''' spaces, and appends "..." only if something was cut. The ellipsis is added after measuring,
    ''' so the result can be wider than the limit. Width must be positive, or an empty string still
    ''' fails the test and Substring receives -1.
    ''' </summary>
    Private Shared Function TrimText(ByVal text As String, ByVal width As Single, ByVal fnt As Font)
        Dim newText As String = text
        Dim resized As Boolean = False
        While TextRenderer.MeasureText(newText, fnt).Width >= width * 1.3
            newText = newText.Substring(0, newText.Length - 1)
            resized = True
        End While
        newText = newText.Trim()
        If (resized = True) Then newText = newText + "..."
        Return newText
    End Function

    ''' <summary>
    ''' Starts a page with the header and the Summary band, then draws the two-line column heading
    ''' box. It advances the caller's currentY past the heading through ByRef and sets firstPage
    ''' False.
    ''' </summary>
    Private Shared Sub AddSummaryPageLayout(ByVal selectedCustomer As CustomerDTO, ByVal selectedFarm As FarmDTO, ByVal startX As Short, ByRef currentY As Short, ByVal lineHeight As Short, ByVal colWidth As Short)
        If (firstPage = False) Then
            doc.NewPage()
        End If

        DrawPageHeaderAndFooter(selectedCustomer, selectedFarm)
        DrawSectionHeader("Summary")

        ' The heading starts two line heights below startY, below the section band that ends at
        ' margin+105.
        currentY += CShort(lineHeight * 2)
        doc.DrawRectangle(lightGrayPen, Int(startX), Int(currentY - 5), Int(pageWidth - (margin * 2)), (lineHeight * 2) + 10)
        doc.DrawLine(lightGrayPen, startX - 10 + colWidth * 2, currentY - 5, startX - 10 + colWidth * 2, currentY + (lineHeight * 2) + 5)
        doc.DrawLine(lightGrayPen, startX - 10 + colWidth * 3, currentY - 5, startX - 10 + colWidth * 3, currentY + (lineHeight * 2) + 5)
        doc.DrawLine(lightGrayPen, startX - 10 + colWidth * 4, currentY - 5, startX - 10 + colWidth * 4, currentY + (lineHeight * 2) + 5)
        doc.DrawLine(lightGrayPen, startX - 10 + colWidth * 5, currentY - 5, startX - 10 + colWidth * 5, currentY + (lineHeight * 2) + 5)
        doc.DrawLine(lightGrayPen, startX - 10 + colWidth * 6, currentY - 5, startX - 10 + colWidth * 6, currentY + (lineHeight * 2) + 5)
        doc.DrawLine(lightGrayPen, startX - 10 + colWidth * 7, currentY - 5, startX - 10 + colWidth * 7, currentY + (lineHeight * 2) + 5)
        doc.DrawLine(lightGrayPen, startX - 10 + colWidth * 8, currentY - 5, startX - 10 + colWidth * 8, currentY + (lineHeight * 2) + 5)

        doc.DrawString("Field Name", smallBoldArialFont, blackBrush, New Point(startX + 5, currentY))
        doc.DrawString("Size", smallBoldArialFont, blackBrush, New Point(startX + (colWidth * 2), currentY))
        doc.DrawString("Lowest", smallBoldArialFont, blackBrush, New Point(startX + (colWidth * 3), currentY))
        doc.DrawString("Highest", smallBoldArialFont, blackBrush, New Point(startX + (colWidth * 4), currentY))
        doc.DrawString("Average", smallBoldArialFont, blackBrush, New Point(startX + (colWidth * 5), currentY))
        doc.DrawString("Lime", smallBoldArialFont, blackBrush, New Point(startX + (colWidth * 6), currentY))
        doc.DrawString("Total yr1", smallBoldArialFont, blackBrush, New Point(startX + (colWidth * 7), currentY))
        doc.DrawString("Total yr2", smallBoldArialFont, blackBrush, New Point(startX + (colWidth * 8), currentY))

        currentY += lineHeight
        doc.DrawString("Ha", smallBoldArialFont, blackBrush, New Point(startX + (colWidth * 2), currentY))
        doc.DrawString("Result", smallBoldArialFont, blackBrush, New Point(startX + (colWidth * 3), currentY))
        doc.DrawString("Result", smallBoldArialFont, blackBrush, New Point(startX + (colWidth * 4), currentY))
        doc.DrawString("Result", smallBoldArialFont, blackBrush, New Point(startX + (colWidth * 5), currentY))
        doc.DrawString("Req.", smallBoldArialFont, blackBrush, New Point(startX + (colWidth * 6), currentY))
        doc.DrawString("Lime (T)", smallBoldArialFont, blackBrush, New Point(startX + (colWidth * 7), currentY))
        doc.DrawString("Lime (T)", smallBoldArialFont, blackBrush, New Point(startX + (colWidth * 8), currentY))

        ' Leaves a gap of one and a half line heights before the first data row. The result is
        ' converted back to Short, which rounds it.
        currentY += lineHeight * 1.5

        firstPage = False
    End Sub

End Class
