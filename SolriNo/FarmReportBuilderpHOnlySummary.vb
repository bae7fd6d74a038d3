' Builds a PDF summary of soil pH, one A4 portrait page per field record, with C1Pdf, all held in
' shared state. Build resets the document through SetupDocument, has AddSummaryPage draw each
' record, then saves and releases. Each page stacks a common header and footer, the field title,
' the pH nutrient map with its legend and statistics, and up to two lime application maps side by
' side. Every position is an offset from the shared margin and page size, so SetupDocument must
' run before any drawing. Because the state is shared, only one report can be built at a time.
Imports C1.C1Pdf
Imports Alriria.BlackBoxAPI.Client.Model

Public Class FarmReportBuilderpHOnlySummary

    Private Shared doc As C1PdfDocument
    ''' <summary>
    ''' Declared as Object, so the arithmetic on these values is late-bound; margin is 5% of the
    ''' page width, so a 600-wide page gives 30.
    ''' </summary>
    Private Shared pageHeight, pageWidth, margin As Object
    Private Shared isEnterprise As Boolean

    ''' <summary>
    ''' Tells AddSummaryPage whether the page it draws on is still the document's initial page,
    ''' which must not be followed by a blank one.
    ''' </summary>
    Private Shared firstPage As Boolean = True

    ''' <summary>
    ''' Bitmaps drawn into the document are kept here and disposed in ReleaseDocument, which
    ''' runs after Save, or in SetupDocument when a build left them behind.
    ''' </summary>
    Private Shared images As New List(Of Bitmap)
    Private Shared PIndexValues As New List(Of String)
    Private Shared KIndexValues As New List(Of String)
    Private Shared MgIndexValues As New List(Of String)

    Private Shared blackPen As New Pen(Color.Black)
    Private Shared blackBrush As New SolidBrush(Color.Black)
    Private Shared backgroundBrush As New SolidBrush(Color.DarkGray)

    Private Shared smallArialFont As New Font("Arial", 10)
    Private Shared smallBoldArialFont As New Font("Arial", 10, FontStyle.Bold)

    ''' <summary>
    ''' The records are drawn in list order, one page each; an empty list still saves a document
    ''' with only its initial page.
    ''' </summary>
    Public Shared Sub Build(ByVal summaryRecords As List(Of pHReportDTO), ByVal filename As String, ByVal selectedCustomer As CustomerDTO, ByVal selectedFarm As FarmDTO)
        'Setup the object that creates the PDF
        isEnterprise = CoreSecurity.isEnterprise()
        SetupDocument()

        For Each Record As pHReportDTO In summaryRecords

            AddSummaryPage(Record, selectedCustomer, selectedFarm)

        Next

        ' If Save throws, the user sees a message and ReleaseDocument is skipped, so the document
        ' and bitmaps stay alive until the next SetupDocument.
        Try
            doc.Save(filename)

            doc.Dispose()

            Call ReleaseDocument()
        Catch ex As Exception
            MsgBox("Unable to create the PDF file. The file maybe open in another application.")
        End Try
    End Sub

    ''' <summary>
    ''' Setting firstPage back to True here makes the first record of each build draw on the new
    ''' document's own page.
    ''' </summary>
    Private Shared Sub SetupDocument()
        If doc IsNot Nothing Then
            doc.Dispose()
        End If
        doc = New C1PdfDocument
        doc.ImageQuality = 3
        doc.Landscape = False
        doc.PaperKind = Printing.PaperKind.A4
        doc.ViewerPreferences.FitWindow = True
        doc.ViewerPreferences.PageMode = PageModeEnum.Automatic
        doc.ViewerPreferences.PageLayout = PageLayoutEnum.SinglePage

        ' Read once from the fresh document, so every later layout value uses A4 portrait
        ' dimensions.
        pageHeight = doc.PageRectangle.Height
        pageWidth = doc.PageRectangle.Width
        margin = pageWidth * 0.05

        firstPage = True

        For Each image As Bitmap In images
            image.Dispose()
        Next
        images.Clear()
    End Sub

    Public Shared Sub ReleaseDocument()
        If doc IsNot Nothing Then
            doc.Dispose()
        End If

        For Each image As Bitmap In images
            image.Dispose()
        Next
        images.Clear()
    End Sub

    ''' <summary>
    ''' The drawing order matters only for overlap; the header, field title and section bar sit in
    ''' fixed bands that the maps drawn below them do not reach.
    ''' </summary>
    Private Shared Sub AddSummaryPage(ByVal record As pHReportDTO, ByVal selectedCustomer As CustomerDTO, ByVal selectedFarm As FarmDTO)
        If firstPage = False Then
            doc.NewPage()
        End If

        'Draw the header and boxes.
        DrawPageHeaderAndFooter(selectedCustomer, selectedFarm)
        DrawFieldHeader(record.FieldName & " - " & FieldHandler.GetFieldAreaFromFarm(record.FieldSize, selectedFarm, True))
        DrawSectionHeader("Soil pH Status")

        AddDetailedNutrientMap(record.pH, record)

        AddApplicationMapYr1(record, selectedCustomer, selectedFarm)

        AddApplicationMapYr2(record, selectedCustomer, selectedFarm)

        firstPage = False
    End Sub

    ''' <summary>
    ''' Without an As clause the result is an Object holding the joined text; each address part is
    ''' added with a ", " separator only when it is non-empty. For example, a non-enterprise farm
    ''' named "Home" whose only filled part is a city "Town" gives "Home, Town".
    ''' </summary>
    Private Shared Function BuildFarmInfo(ByVal selectedCustomer As CustomerDTO, ByVal selectedFarm As FarmDTO)
        'Build a string with the necessary address info
        'E.G. the farm name, address postcode etc
        Dim info As Object = If(isEnterprise, selectedCustomer.Name & ", ", "") & selectedFarm.Name

        If selectedFarm.Address IsNot Nothing AndAlso selectedFarm.Address.AddressLine1.Length > 0 Then info += ", " & selectedFarm.Address.AddressLine1
        If selectedFarm.Address IsNot Nothing AndAlso selectedFarm.Address.City.Length > 0 Then info += ", " & selectedFarm.Address.City
        If selectedFarm.Address IsNot Nothing AndAlso selectedFarm.Address.County.Length > 0 Then info += ", " & selectedFarm.Address.County
        If selectedFarm.Address IsNot Nothing AndAlso selectedFarm.Address.PostCode.Length > 0 Then info += ", " & selectedFarm.Address.PostCode

        Return info
    End Function

    ''' <summary>
    ''' The two grey rules at margin+42 and margin+63 frame the farm information line drawn at
    ''' margin+45; the disclaimer is placed margin points above the bottom edge.
    ''' </summary>
    Private Shared Sub DrawPageHeaderAndFooter(ByVal selectedCustomer As CustomerDTO, ByVal selectedFarm As FarmDTO)
        PDFHelper.DrawLogo(doc, margin)
        PDFHelper.DrawRightText(doc, 18, Color.Black, "Summary pH Report", margin - 20, "Arial", pageWidth, margin / 2)
        PDFHelper.DrawRightText(doc, 10, Color.DarkGray, "Report Date: " & Now.ToShortDateString(), margin + 10, "Arial", pageWidth, margin / 2)

        doc.DrawLine(New Pen(Color.DarkGray, 1), CSng(margin), CSng(margin + 42), CSng(pageWidth - margin), CSng(margin + 42))
        PDFHelper.DrawLeftText(doc, 11, Color.Black, BuildFarmInfo(selectedCustomer, selectedFarm), margin + 45, "Arial", pageWidth, CSng(margin))
        doc.DrawLine(New Pen(Color.DarkGray, 1), CSng(margin), CSng(margin + 63), CSng(pageWidth - margin), CSng(margin + 63))
        Dim pdfText = "All Field areas referred to in this report, along with any associated calculations, are based on working boundary areas"
        PDFHelper.DrawLeftText(doc, 8, Color.DarkGray, pdfText, margin, pageHeight - margin, "Arial")

    End Sub


    Private Shared Sub DrawFieldHeader(ByVal fieldHeaderText As String)
        PDFHelper.DrawLeftText(doc, 14, Color.Black, fieldHeaderText, margin + 5, margin + 68, "Arial")
    End Sub

    Private Shared Sub DrawSectionHeader(ByVal sectionHeaderText As String)
        ' This dark red bar runs from margin+90 to margin+120, so the pH map starting at
        ' margin+125 sits just below it.
        doc.FillRectangle(New SolidBrush(Color.FromArgb(&H88, &H1, &H16)), margin, margin + 90, pageWidth - (margin * 2), 30)
        PDFHelper.DrawLeftText(doc, 14, Color.White, sectionHeaderText, margin + 5, margin + 95, "Arial")
    End Sub

    ''' <summary>
    ''' A null map draws nothing, which leaves the area below the section header empty.
    ''' </summary>
    Private Shared Sub AddDetailedNutrientMap(ByVal map As pHReportMapDTO, ByVal record As pHReportDTO)
        If map Is Nothing Then Exit Sub

        ' An empty nutrient file name is replaced with the boundary file name and written back
        ' into the record, so the later snapshot, image and legend calls all use the same file.
        If map.Nutrient.Filename = "" Then map.Nutrient.Filename = record.FieldBoundaryFilename
        ' The snapshot file must exist before the Bitmap below is loaded from the name that
        ' SnapShotFileNameFromFilename derives.
        Snapshot.CreateSnapshotFromPWXMLUsingMercatorForNutrientWithpH(map.Nutrient.Filename, 800, 800, True, map.Samples, record.FieldBoundaryFilename)

        ' For a 600-wide page with a margin of 30, this is 396 - 60 = 336 points square. The
        ' legend and statistics are placed from pageWidth - 130 and pageWidth - 180, to the right
        ' of the map.
        Dim MapImageSize = ((pageWidth * 0.66) - (margin * 2))
        Dim LegendSize = MapImageSize / 2

        Dim centerFormat As New StringFormat
        centerFormat.Alignment = StringAlignment.Center
        centerFormat.LineAlignment = StringAlignment.Center

        Dim locLegendX As Object = margin + 10
        Dim locLegendY As Object = margin + 125

        images.Add(New Bitmap(Snapshot.SnapShotFileNameFromFilename(map.Nutrient.Filename)))
        doc.DrawImage(images.Last, New RectangleF(locLegendX, locLegendY, MapImageSize, MapImageSize), ContentAlignment.TopLeft, ImageSizeModeEnum.Scale)

        ' The frame starts 10 left and 35 above the map, at (margin, margin+90), so it encloses
        ' the section bar and matches its width.
        doc.DrawRectangle(blackPen, New RectangleF(locLegendX - 10, locLegendY - 35, pageWidth - (margin * 2), MapImageSize + 35))

        AddDetailedNutrientMapIndicies(map.Nutrient.Filename)

        AddDetailedNutrientMapMinMax(map, map.SampleDate)
    End Sub

    ''' <summary>
    ''' The coordinates are Integers, so Object or fractional arguments are converted when the call
    ''' is made; the bar is a fixed 15 points tall.
    ''' </summary>
    Private Shared Sub DrawSmallSectionHeader(ByVal sectionHeaderText As String, ByVal xPos As Integer, ByVal yPos As Integer, ByVal width As Integer)
        doc.FillRectangle(New SolidBrush(Color.FromArgb(&H88, &H1, &H16)), xPos, yPos, width, 15)
        PDFHelper.DrawLeftText(doc, 12, Color.White, sectionHeaderText, xPos + 5, yPos, "Arial")
    End Sub

    Private Shared Sub AddDetailedNutrientMapIndicies(ByVal nutrientXMLFilename As String)
        PDFHelper.DrawpHLegend(doc, pageWidth - 130, margin + 140, nutrientXMLFilename, 20)
    End Sub

    ''' <summary>
    ''' The labels sit in one column and the values 80 points to the right, with rows 14 points
    ''' apart; the values are formatted to one decimal place.
    ''' </summary>
    Private Shared Sub AddDetailedNutrientMapMinMax(ByVal map As pHReportMapDTO, ByVal sampleDate As String)

        Dim statsStart As Point = New Point(pageWidth - 180, margin + 380)

        doc.DrawString("Sample Date:", smallBoldArialFont, blackBrush, New Point(statsStart.X, statsStart.Y))
        doc.DrawString("Min:", smallBoldArialFont, blackBrush, New Point(statsStart.X, statsStart.Y + 14))
        doc.DrawString("Max:", smallBoldArialFont, blackBrush, New Point(statsStart.X, statsStart.Y + 28))
        doc.DrawString("Avg:", smallBoldArialFont, blackBrush, New Point(statsStart.X, statsStart.Y + 42))

        doc.DrawString(sampleDate, smallArialFont, blackBrush, New Point(statsStart.X + 80, statsStart.Y))
        doc.DrawString(map.Nutrient.MinimumValue.ToString("0.0"), smallArialFont, blackBrush, New Point(statsStart.X + 80, statsStart.Y + 14))
        doc.DrawString(map.Nutrient.MaximumValue.ToString("0.0"), smallArialFont, blackBrush, New Point(statsStart.X + 80, statsStart.Y + 28))
        doc.DrawString(map.Nutrient.AverageValue.ToString("0.0"), smallArialFont, blackBrush, New Point(statsStart.X + 80, statsStart.Y + 42))

    End Sub

    ''' <summary>
    ''' Nothing is drawn when there is no pH data, no year-1 map or an empty map file name. In that
    ''' case the left half of the lower area stays blank, and year 2 still draws on the right.
    ''' </summary>
    Private Shared Sub AddApplicationMapYr1(ByVal record As pHReportDTO, ByVal selectedCustomer As CustomerDTO, ByVal selectedFarm As FarmDTO)
        'Bail out if we can't get theM.
        If record.pH Is Nothing Then Exit Sub
        If record.pH.VRTYear1 Is Nothing Then Exit Sub

        Dim map As pHReportVRTMapDTO = record.pH.VRTYear1

        'always push a record for a specific field through so the zones and colours match on maps.
        If map.Filename <> "" Then

            Snapshot.CreateSnapshotFromPWXMLUsingMercatorForLime(map.Filename, record.FieldBoundaryFilename, 800, 800, True, record.pH.Samples)

            Dim locLegendX As Object = margin
            Dim locLegendY As Object = margin + 490

            ' For a 600-wide page this is 270 - 60 = 210 points. The frame adds 55 on the right
            ' for the narrow legend and 100 in height for the statistics below.
            Dim mapSize As Object = (pageWidth * 0.45) - (margin * 2)

            DrawSmallSectionHeader("Lime Map (Year 1)", margin, margin + 465, ((pageWidth) / 2) - margin - 5)

            images.Add(New Bitmap(Snapshot.SnapShotFileNameFromFilename(map.Filename)))
            doc.DrawImage(images.Last, New Rectangle(locLegendX, locLegendY, mapSize, mapSize), ContentAlignment.TopLeft, ImageSizeModeEnum.Scale)
            ' The frame starts 25 above the map, at margin+465, the same y as the small header, so
            ' the header forms its top edge.
            doc.DrawRectangle(blackPen, New RectangleF(locLegendX, locLegendY - 25, mapSize + 55, mapSize + 100))

            PDFHelper.DrawApplicationLegendNarrow(doc, locLegendX + mapSize + 10, locLegendY + 10, map.Filename)

            AddDetailedApplicationMapMinMax(record, map, 1)

            firstPage = False
        End If
    End Sub


    ''' <summary>
    ''' Matches the year-1 panel but is shifted 273 points right into the other half of the page,
    ''' and it skips drawing under the same conditions.
    ''' </summary>
    Private Shared Sub AddApplicationMapYr2(ByVal record As pHReportDTO, ByVal selectedCustomer As CustomerDTO, ByVal selectedFarm As FarmDTO)
        'Bail out if we can't get theM.
        If record.pH Is Nothing Then Exit Sub
        If record.pH.VRTYear2 Is Nothing Then Exit Sub

        Dim map As pHReportVRTMapDTO = record.pH.VRTYear2
        If map Is Nothing OrElse map.Filename = "" Then Exit Sub
        Snapshot.CreateSnapshotFromPWXMLUsingMercatorForLime(map.Filename, record.FieldBoundaryFilename, 800, 800, True, record.pH.Samples)

        Dim locLegendX As Object = margin + 273
        Dim locLegendY As Object = margin + 490

        Dim mapSize As Object = (pageWidth * 0.45) - (margin * 2)

        DrawSmallSectionHeader("Lime Map (Year 2)", margin + 273, margin + 465, ((pageWidth / 2) - margin - 5))

        images.Add(New Bitmap(Snapshot.SnapShotFileNameFromFilename(map.Filename)))
        doc.DrawImage(images.Last, New Rectangle(locLegendX, locLegendY, mapSize, mapSize), ContentAlignment.TopLeft, ImageSizeModeEnum.Scale)
        doc.DrawRectangle(blackPen, New RectangleF(locLegendX, locLegendY - 25, mapSize + 55, mapSize + 100))

        PDFHelper.DrawApplicationLegendNarrow(doc, locLegendX + mapSize + 10, locLegendY + 10, map.Filename)

        AddDetailedApplicationMapMinMax(record, map, 2)

        firstPage = False
    End Sub


    ''' <summary>
    ''' Year 1 puts the statistics under the left panel and any other value puts them under the
    ''' right, 273 points over, both at margin+700.
    ''' </summary>
    Private Shared Sub AddDetailedApplicationMapMinMax(ByVal record As pHReportDTO, ByVal map As pHReportVRTMapDTO, ByVal year As Integer)
        Dim statsStart As Object

        If year = 1 Then
            statsStart = New Point(margin + 20, margin + 700)
        Else
            statsStart = New Point(margin + 293, margin + 700)
        End If
        ' Both panels show the same total: year 1 plus year 2, with year 2 counted as 0 when
        ' absent. Year 1 likewise counts as 0 when absent, e.g. 3500 and 1500 show "5.00 t".
        Dim totalReq = If(record.pH.VRTYear1 IsNot Nothing, record.pH.VRTYear1.TotalProduct, 0) + If(record.pH.VRTYear2 IsNot Nothing, record.pH.VRTYear2.TotalProduct, 0)

        doc.DrawString("Layer Name:", smallBoldArialFont, blackBrush, New Point(statsStart.X, statsStart.Y))
        doc.DrawString("Target pH:", smallBoldArialFont, blackBrush, New Point(statsStart.X, statsStart.Y + 14))
        doc.DrawString("Product:", smallBoldArialFont, blackBrush, New Point(statsStart.X, statsStart.Y + 28))
        doc.DrawString("Year " + year.ToString + " Req:", smallBoldArialFont, blackBrush, New Point(statsStart.X, statsStart.Y + 42))
        doc.DrawString("Total Req:", smallBoldArialFont, blackBrush, New Point(statsStart.X, statsStart.Y + 56))

        doc.DrawString(map.LayerName, smallArialFont, blackBrush, New Point(statsStart.X + 80, statsStart.Y))
        ' The target pH comes from the record's pH nutrient, not from the map, and is rounded to
        ' one decimal, so 6.45 may show as "6.4" or "6.5" depending on rounding mode.
        doc.DrawString(Math.Round(record.pH.Nutrient.TargetIndex, 1).ToString, smallArialFont, blackBrush, New Point(statsStart.X + 80, statsStart.Y + 14))
        doc.DrawString(record.pH.VRTProductName, smallArialFont, blackBrush, New Point(statsStart.X + 80, statsStart.Y + 28))
        ' TotalProduct is divided by 1000 and labelled in tonnes, so 3500 shows as "3.50 t".
        doc.DrawString((map.TotalProduct / 1000).ToString("0.00") & " t", smallArialFont, blackBrush, New Point(statsStart.X + 80, statsStart.Y + 42))
        doc.DrawString((totalReq / 1000).ToString("0.00") & " t", smallArialFont, blackBrush, New Point(statsStart.X + 80, statsStart.Y + 56))

    End Sub

End Class
