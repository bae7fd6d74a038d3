' Builds a PDF report of PCN species and club root maps for a list of fields, with one or two
' pages per field. Build sets up a shared C1PdfDocument and hands each field to AddPCNSpeciesMaps.
' It then saves to the given file and releases the document and the map bitmaps in a Finally
' block. Every page gets the same header and footer. Species maps are laid out as up to four tiles
' in a two-by-two grid, and a club root map takes a full-width page of its own. All state lives in
' Shared fields, so every call works on one document and builds must not overlap.
Imports Alriria.BlackBoxAPI.Client.Model
Imports C1.C1Pdf

Public Class PCNSpeciesReportBuilder

    ''' <summary>
    ''' Recreated by SetupDocument at the start of every Build and disposed by ReleaseDocument
    ''' afterwards.
    ''' </summary>
    Private Shared doc As C1.C1Pdf.C1PdfDocument
    Private Shared pageHeight
    Private Shared pageWidth
    Private Shared margin
    ''' <summary>
    ''' Read once per Build; decides whether BuildFarmInfo puts the customer name before the farm
    ''' name.
    ''' </summary>
    Private Shared isEnterprise As Boolean

    ''' <summary>
    ''' True until the first page has been drawn on; a NewPage call comes before every later page,
    ''' so the first page is used without adding one.
    ''' </summary>
    Private Shared firstPage As Boolean = True
    ''' <summary>
    ''' Holds every snapshot bitmap drawn into the document until after Save, when ReleaseDocument
    ''' disposes and clears them.
    ''' </summary>
    Private Shared images As New List(Of Bitmap)
    Private Shared blackPen As New System.Drawing.Pen(Color.Black)
    Private Shared lightGrayPen As New System.Drawing.Pen(Color.LightGray)
    Private Shared blackBrush As New SolidBrush(Color.Black)
    Private Shared backgroundBrush As New SolidBrush(Color.DarkGray)
    Private Shared smallArialFont As New Font("Arial", 10)
    Private Shared smallerArialFont As New Font("Arial", 9)
    Private Shared smallestArialFont As New Font("Arial", 8)
    Private Shared smallBoldArialFont As New Font("Arial", 10, FontStyle.Bold)

    ''' <summary>
    ''' Order matters: SetupDocument must run before any drawing. ReleaseDocument runs in Finally
    ''' whether or not Save succeeds, so the bitmaps are freed even when the file cannot be written.
    ''' </summary>
    Public Shared Sub Build(selectedFields As List(Of PCNSpeciesField), filename As String, selectedCustomer As CustomerDTO, selectedFarm As FarmDTO)
        isEnterprise = CoreSecurity.isEnterprise()
        SetupDocument()

        AddPCNSpeciesMaps(selectedFields, selectedCustomer, selectedFarm)

        Try
            doc.Save(filename)
            doc.Dispose()

        Catch
            ' Save failures are shown in a message box and not rethrown, so Build returns normally
            ' either way.
            MsgBox("Unable to create the PDF file. The file maybe open in another application.")
        Finally
            ReleaseDocument()
        End Try

    End Sub

    Private Shared Sub SetupDocument()

        ' Disposing any leftover document, resetting firstPage and clearing images lets each Build
        ' start afresh.
        If doc IsNot Nothing Then doc.Dispose()
        doc = New C1.C1Pdf.C1PdfDocument()
        doc.ImageQuality = ImageQualityEnum.Default
        doc.Landscape = False
        doc.PaperKind = System.Drawing.Printing.PaperKind.A4
        doc.ViewerPreferences.FitWindow = True
        doc.ViewerPreferences.PageMode = PageModeEnum.Automatic
        doc.ViewerPreferences.PageLayout = PageLayoutEnum.SinglePage
        pageHeight = doc.PageRectangle.Height
        pageWidth = doc.PageRectangle.Width
        ' The margin is 5% of page width, e.g. 30 on a 600-wide page; every layout offset below is
        ' measured from it.
        margin = pageWidth * 0.05
        firstPage = True
        images.Clear()

    End Sub

    Public Shared Sub ReleaseDocument()

        If doc IsNot Nothing Then doc.Dispose()

        For Each image In images
            image.Dispose()
        Next
        images.Clear()

    End Sub

    ''' <summary>
    ''' Draws the parts shared by every page: logo, title and report date at the top, and farm
    ''' details between two rules at margin+42 and margin+63. Below them come the field name with
    ''' its size and the sample date, with a note at the bottom margin. Called once per page, after
    ''' any NewPage.
    ''' </summary>
    Private Shared Sub DrawPageHeaderAndFooter(selectedCustomer As CustomerDTO, selectedFarm As FarmDTO, field As PCNSpeciesField)

        'Logo
        '-----------------------------------------------------------------------
        PDFHelper.DrawLogo(doc, margin)

        'Header Title
        '-----------------------------------------------------------------------
        PDFHelper.DrawRightText(doc, 18, Color.Black,
                                "PCN Species/Club Root Report",
                                margin - 20,
                                "Arial", pageWidth, margin / 2)

        'Date
        '-----------------------------------------------------------------------
        PDFHelper.DrawRightText(doc, 10, Color.DarkGray,
                                "Report Date: " & Now().ToShortDateString,
                                margin + 10,
                                "Arial", pageWidth, margin / 2)

        'Line
        '------------------------------------------------------------------------
        doc.DrawLine(New Pen(Color.DarkGray, 1), margin, margin + 42, pageWidth - margin, margin + 42)

        'Business and Customer info
        '------------------------------------------------------------------------
        Dim farmInfo = BuildFarmInfo(selectedCustomer, selectedFarm)
        PDFHelper.DrawLeftText(doc, 11, Color.Black, farmInfo, margin + 45, "Arial", pageWidth, margin)

        'Line
        '------------------------------------------------------------------------
        doc.DrawLine(New Pen(Color.DarkGray, 1), margin, margin + 63, pageWidth - margin, margin + 63)

        'Field name and size
        '------------------------------------------------------------------------
        Dim fieldInfo As String = field.Name & " (" & Math.Round(field.FieldSize, 3).ToString & ")"
        ' Field size is rounded to three decimals, so a size of 12.34567 shows as "(12.346)" after
        ' the name.
        PDFHelper.DrawLeftText(doc, 12, Color.Black, fieldInfo, margin, margin + 68, "Arial")

        'Date
        '------------------------------------------------------------------------
        PDFHelper.DrawRightText(doc, 12, Color.Black,
                               "Sample Date: " & field.SampleResults.CreationDate.ToShortDateString,
                               margin + 58,
                               "Arial", pageWidth, 15)

        'Information panel
        '-----------------------------------------------------------------------
        Dim informationText = "All Field areas referred to in this report, along with any associated calculations, are based on working boundary areas"
        PDFHelper.DrawLeftText(doc, 8, Color.DarkGray, informationText, margin, pageHeight - margin, "Arial")

    End Sub

    ''' <summary>
    ''' Draws a full-width band 30 high at margin*2+60, the same top edge the map tiles use. Only
    ''' the club root page draws it, and AddClubRootMap starts its image 30 lower to clear it.
    ''' </summary>
    Private Shared Sub DrawSectionHeader(sectionHeaderText As String)

        doc.FillRectangle(New SolidBrush(Color.FromArgb(136, 1, 22)), margin, margin * 2 + 60, pageWidth - (margin * 2), 30)
        PDFHelper.DrawLeftText(doc, 14, Color.White, sectionHeaderText, margin + 5, margin * 2 + 65, "Arial")

    End Sub

    ''' <summary>
    ''' Joins the customer name (enterprise only), the farm name and each non-empty address part
    ''' with ", ". When Address is Nothing, only the names remain; e.g. an enterprise farm with only
    ''' city and postcode gives "Customer, Farm, Town, Postcode".
    ''' </summary>
    Private Shared Function BuildFarmInfo(selectedCustomer As CustomerDTO, selectedFarm As FarmDTO)

        Dim farmInfo = If(isEnterprise, selectedCustomer.Name & ", ", "") & selectedFarm.Name

        If selectedFarm.Address IsNot Nothing AndAlso selectedFarm.Address.AddressLine1.Length > 0 Then
            farmInfo += ", " & selectedFarm.Address.AddressLine1
        End If

        If selectedFarm.Address IsNot Nothing AndAlso selectedFarm.Address.City.Length > 0 Then
            farmInfo += ", " & selectedFarm.Address.City
        End If

        If selectedFarm.Address IsNot Nothing AndAlso selectedFarm.Address.County.Length > 0 Then
            farmInfo += ", " & selectedFarm.Address.County
        End If

        If selectedFarm.Address IsNot Nothing AndAlso selectedFarm.Address.PostCode.Length > 0 Then
            farmInfo += ", " & selectedFarm.Address.PostCode
        End If

        Return farmInfo

    End Function

    ''' <summary>
    ''' A band 15 high; AddPCNSpeciesMap starts the map image at yPos+15, directly under it.
    ''' </summary>
    Private Shared Sub DrawSmallSectionHeader(sectionHeaderText As String, xPos As Integer, yPos As Integer, width As Integer)

        doc.FillRectangle(New SolidBrush(Color.FromArgb(136, 1, 22)), xPos, yPos, width, 15)
        PDFHelper.DrawLeftText(doc, 12, Color.White, sectionHeaderText, xPos + 5, yPos, "Arial")

    End Sub

    ''' <summary>
    ''' For each field, draws one page of species maps when any of the four species results exists,
    ''' then a separate club root page when that result exists. A field with neither gets no page.
    ''' </summary>
    Private Shared Sub AddPCNSpeciesMaps(summaryRecords As List(Of PCNSpeciesField), selectedCustomer As CustomerDTO, selectedFarm As FarmDTO)

        For Each field In summaryRecords

            If Not fieldHasNoPCNSpeciesMaps(field) Then

                ' Every page after the first in the document, across fields too, begins with
                ' NewPage.
                If Not firstPage Then doc.NewPage()

                DrawPageHeaderAndFooter(selectedCustomer, selectedFarm, field)

                ' Present maps take grid positions 1 to 4 in a fixed order with no gaps. For
                ' example, if only Globodera nonviable and Heterodera viable exist, they fill
                ' positions 1 and 2 on the top row.
                Dim mapCount As Integer = 1
                If field.PCNGloboderaViable IsNot Nothing Then
                    AddPCNSpeciesMap(field, field.PCNGloboderaViable, mapCount)
                    mapCount += 1
                    firstPage = False
                End If

                If field.PCNGloboderaNonviable IsNot Nothing Then
                    AddPCNSpeciesMap(field, field.PCNGloboderaNonviable, mapCount)
                    mapCount += 1
                    firstPage = False
                End If

                If field.PCNHeteroderaViable IsNot Nothing Then
                    AddPCNSpeciesMap(field, field.PCNHeteroderaViable, mapCount)
                    mapCount += 1
                    firstPage = False
                End If

                ' Last of the four, so mapCount needs no increment.
                If field.PCNHeteroderaNonviable IsNot Nothing Then
                    AddPCNSpeciesMap(field, field.PCNHeteroderaNonviable, mapCount)
                    firstPage = False
                End If

            End If

            ' Checked apart from the species test, so a field with only a club root result still
            ' gets its page.
            If field.PCNClubRoot IsNot Nothing Then

                If Not firstPage Then doc.NewPage()

                DrawPageHeaderAndFooter(selectedCustomer, selectedFarm, field)
                DrawSectionHeader("Club Root")
                AddClubRootMap(field, field.PCNClubRoot)
                firstPage = False

            End If

        Next

    End Sub

    ''' <summary>
    ''' True only when all four species results are Nothing; PCNClubRoot is not considered.
    ''' </summary>
    Private Shared Function fieldHasNoPCNSpeciesMaps(field As PCNSpeciesField) As Boolean

        Return field.PCNGloboderaViable Is Nothing AndAlso
            field.PCNGloboderaNonviable Is Nothing AndAlso
            field.PCNHeteroderaViable Is Nothing AndAlso
            field.PCNHeteroderaNonviable Is Nothing

    End Function

    ''' <summary>
    ''' Renders one species result into a grid tile chosen by position: 1 and 2 on the top row, 3
    ''' and 4 below, and any other value draws nothing. If the snapshot is Nothing, the tile header
    ''' is still drawn but the image, frame and legend are skipped.
    ''' </summary>
    Private Shared Sub AddPCNSpeciesMap(field As PCNSpeciesField, map As PCNSpeciesResult, position As Short)

        If map IsNot Nothing Then

            ' Runs before each map, ahead of the legend's read of PCNSpeciesColourRange.
            PCNSpeciesHelper.ReadListOfColourRanges()

            Dim workingBoundaryXMLFileName As String = APIFileIO.GetXMLFilenameForMap(field.WorkingBoundary)
            Dim zoneMapXMLFileName As String = APIFileIO.GetXMLFilenameForMap(field.ZoneMap)

            ' The 800x800 snapshot is scaled into the tile's square image box.
            Dim bm As Bitmap = Snapshot.CreateSnapshotFromPWXMLUsingMercatorForPCNSpecies(workingBoundaryXMLFileName, zoneMapXMLFileName, 800, 800, map.ResultPoints)

            ' With a 600-wide page and margin 30: 270 - 60 = 210, giving a 240x240 image box and a
            ' 265x330 frame per tile.
            Dim singleColumnWidth = (pageWidth * 0.45) - (margin * 2)
            Dim singleColumnHeight = singleColumnWidth / 2

            Dim sf As New StringFormat
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center

            Dim xPos, yPos

            If position = 1 Then

                xPos = margin
                yPos = (margin * 2) + 60

                ' The header width pageWidth/2 - margin - 5 and the frame width singleColumnWidth
                ' + 55 both come to 265 on a 600-wide page.
                DrawSmallSectionHeader("PCN " & map.ElementName, xPos, yPos, (pageWidth / 2) - margin - 5)

                If bm IsNot Nothing Then

                    ' Kept in images rather than disposed here; ReleaseDocument frees it after
                    ' Save.
                    images.Add(bm)
                    doc.DrawImage(images.Last, New RectangleF(xPos, yPos + 15, singleColumnWidth + 30, singleColumnWidth + 30), Drawing.ContentAlignment.TopLeft, ImageSizeModeEnum.Scale)
                    doc.DrawRectangle(blackPen, New RectangleF(xPos, yPos, singleColumnWidth + 55, singleColumnWidth + 120))
                    ' The legend sits inside the frame below the image: the image ends at yPos+255
                    ' and the legend starts at yPos+260 in the 600 example.
                    PDFHelper.DrawPCNSpeciesLegendSmall(doc, xPos + 10, yPos + singleColumnWidth + 50, PCNSpeciesHelper.PCNSpeciesColourRange)

                End If

            End If

            If position = 2 Then

                ' Right column: 45 + 210 + 45 = 300 on a 600-wide page, so the 265-wide header and
                ' frame end at 565, inside the right margin at 570.
                xPos = (margin * 1.5) + singleColumnWidth + 45
                yPos = (margin * 2) + 60

                DrawSmallSectionHeader("PCN " & map.ElementName, xPos, yPos, (pageWidth / 2) - margin - 5)

                If bm IsNot Nothing Then

                    images.Add(bm)
                    doc.DrawImage(images.Last, New RectangleF(xPos, yPos + 15, singleColumnWidth + 30, singleColumnWidth + 30), Drawing.ContentAlignment.TopLeft, ImageSizeModeEnum.Scale)
                    doc.DrawRectangle(blackPen, New RectangleF(xPos, yPos, singleColumnWidth + 55, singleColumnWidth + 120))
                    PDFHelper.DrawPCNSpeciesLegendSmall(doc, xPos + 10, yPos + singleColumnWidth + 50, PCNSpeciesHelper.PCNSpeciesColourRange)
                End If

            End If

            If position = 3 Then

                xPos = margin
                ' Second row: the top tile frame ends at 120 + 330 = 450 in the 600 example, so 60
                ' + 393 = 453 leaves a gap of 3.
                yPos = (margin * 2) + 393

                DrawSmallSectionHeader("PCN " & map.ElementName, xPos, yPos, (pageWidth / 2) - margin - 5)

                If bm IsNot Nothing Then

                    images.Add(bm)
                    doc.DrawImage(images.Last, New RectangleF(xPos, yPos + 15, singleColumnWidth + 30, singleColumnWidth + 30), Drawing.ContentAlignment.TopLeft, ImageSizeModeEnum.Scale)
                    doc.DrawRectangle(blackPen, New RectangleF(xPos, yPos, singleColumnWidth + 55, singleColumnWidth + 120))
                    PDFHelper.DrawPCNSpeciesLegendSmall(doc, xPos + 10, yPos + singleColumnWidth + 50, PCNSpeciesHelper.PCNSpeciesColourRange)
                End If

            End If

            If position = 4 Then

                xPos = (margin * 1.5) + singleColumnWidth + 45
                yPos = (margin * 2) + 393

                DrawSmallSectionHeader("PCN " & map.ElementName, xPos, yPos, (pageWidth / 2) - margin - 5)

                If bm IsNot Nothing Then

                    images.Add(bm)
                    doc.DrawImage(images.Last, New RectangleF(xPos, yPos + 15, singleColumnWidth + 30, singleColumnWidth + 30), Drawing.ContentAlignment.TopLeft, ImageSizeModeEnum.Scale)
                    doc.DrawRectangle(blackPen, New RectangleF(xPos, yPos, singleColumnWidth + 55, singleColumnWidth + 120))
                    PDFHelper.DrawPCNSpeciesLegendSmall(doc, xPos + 10, yPos + singleColumnWidth + 50, PCNSpeciesHelper.PCNSpeciesColourRange)

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Draws one full-width club root map under the section header. Unlike the species maps, it
    ''' uses PCNClubRootColourRange and the larger legend. It draws nothing when the snapshot is
    ''' Nothing.
    ''' </summary>
    Private Shared Sub AddClubRootMap(field As PCNSpeciesField, map As PCNSpeciesResult)

        If map IsNot Nothing Then

            Dim workingBoundaryXMLFileName As String = APIFileIO.GetXMLFilenameForMap(field.WorkingBoundary)
            Dim zoneMapXMLFileName As String = APIFileIO.GetXMLFilenameForMap(field.ZoneMap)

            Dim bm As Bitmap = Snapshot.CreateSnapshotFromPWXMLUsingMercatorForClubRoot(workingBoundaryXMLFileName, zoneMapXMLFileName, 800, 800, map.ResultPoints)

            ' Full printable width, for example 600 - 60 = 540. This gives a 540x555 image box and
            ' a 540x660 frame.
            Dim singleColumnWidth = pageWidth - (margin * 2)
            Dim singleColumnHeight = singleColumnWidth / 2

            Dim sf As New StringFormat
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center

            Dim xPos = margin
            Dim yPos = (margin * 2) + 60

            If bm IsNot Nothing Then

                images.Add(bm)
                ' The image starts 30 below yPos to clear the 30-high section header drawn before
                ' this call.
                doc.DrawImage(images.Last, New RectangleF(xPos, yPos + 30, singleColumnWidth, singleColumnWidth + 15), Drawing.ContentAlignment.TopLeft, ImageSizeModeEnum.Scale)
                doc.DrawRectangle(blackPen, New RectangleF(xPos, yPos, singleColumnWidth, singleColumnWidth + 120))
                ' The legend goes at yPos+singleColumnWidth+50, e.g. 120 + 540 + 50 = 710, just
                ' under the image, which ends at 120 + 30 + 555 = 705.
                PDFHelper.DrawPCNSpeciesLegend(doc, xPos + 10, yPos + singleColumnWidth + 50, PCNSpeciesHelper.PCNClubRootColourRange)

            End If

        End If

    End Sub

End Class
