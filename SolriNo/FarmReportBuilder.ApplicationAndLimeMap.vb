Imports Alriria.BlackBoxAPI.Client.Model
Imports System.Web.Services.Protocols
Imports C1.C1Pdf

Partial Public Class FarmReportBuilder

    ''' <summary>
    ''' Draws the summary box in the right half, level with the rates box. With pageWidth 612 and
    ''' margin 36 its top is 36+120+540 = 696.
    ''' </summary>
    Private Shared Sub AddDetailedLimeMapMinMax(ByVal template As FarmSoilReportSettings, ByVal result As PKReportDTO, ByVal map As pHReportVRTMapDTO, ByVal year As Short, ByVal croppingYear As String)
        'pH Application Summary
        DrawSmallSectionHeader("pH Application Summary", pageWidth / 2 + margin, margin + 120 + (pageWidth - (margin * 2)), pageWidth / 2 - (margin * 2))
        ' The box is 120 high and runs from pageWidth/2+margin to pageWidth-margin. With pageWidth
        ' 612 and margin 36 that is x 342 to 576, which is 234 wide.
        doc.DrawRectangle(blackPen, New RectangleF(pageWidth / 2 + margin, margin + 120 + (pageWidth - (margin * 2)), pageWidth / 2 - (margin * 2), 120))

        ' Labels start 40 in and 20 down from the box; rows are 14 apart and values sit 80 to the
        ' right.
        Dim labelColumn As New Point((pageWidth / 2 + margin) + 40, (margin + 120 + (pageWidth - (margin * 2))) + 20)

        ' Seven rows run from 20 to 104 below the box top, which fits inside its height of 120.
        ' With 612/36, labels start at x 382 and values at x 462.
        doc.DrawString("Layer Name:", smallBoldArialFont, blackBrush, New Point(labelColumn.X, labelColumn.Y))
        doc.DrawString("Target pH:", smallBoldArialFont, blackBrush, New Point(labelColumn.X, labelColumn.Y + 14))
        doc.DrawString("Product:", smallBoldArialFont, blackBrush, New Point(labelColumn.X, labelColumn.Y + 28))
        ' The label takes the croppingYear text passed in, so the caption follows the report's
        ' season.
        doc.DrawString(croppingYear & " Req:", smallBoldArialFont, blackBrush, New Point(labelColumn.X, labelColumn.Y + 42))
        doc.DrawString("Low App Rate:", smallBoldArialFont, blackBrush, New Point(labelColumn.X, labelColumn.Y + 56))
        doc.DrawString("High App Rate:", smallBoldArialFont, blackBrush, New Point(labelColumn.X, labelColumn.Y + 70))
        doc.DrawString("Avg App Rate:", smallBoldArialFont, blackBrush, New Point(labelColumn.X, labelColumn.Y + 84))

        doc.DrawString(map.LayerName, smallArialFont, blackBrush, New Point(labelColumn.X + 80, labelColumn.Y))
        ' Rounded to one place, halves to even, so 6.25 shows as 6.2.
        doc.DrawString(Math.Round(result.pH.Nutrient.TargetIndex, 1).ToString, smallArialFont, blackBrush, New Point(labelColumn.X + 80, labelColumn.Y + 14))
        doc.DrawString(result.pH.VRTProductName, smallArialFont, blackBrush, New Point(labelColumn.X + 80, labelColumn.Y + 28))
        ' TotalProduct is divided by 1000 to match the "t" suffix, e.g. 12345 gives "12.35 t".
        doc.DrawString((map.TotalProduct / 1000).ToString("0.00") & " t", smallArialFont, blackBrush, New Point(labelColumn.X + 80, labelColumn.Y + 42))
        ' Math.Round rounds halves to even, so 12.5 shows as 12 kg/ha.
        doc.DrawString(Math.Round(map.MinimumValue).ToString & " kg/ha", smallArialFont, blackBrush, New Point(labelColumn.X + 80, labelColumn.Y + 56))
        doc.DrawString(Math.Round(map.MaximumValue).ToString & " kg/ha", smallArialFont, blackBrush, New Point(labelColumn.X + 80, labelColumn.Y + 70))
        ' The average uses the same whole-number rounding as the low and high rates.
        doc.DrawString(Math.Round(map.AverageValue).ToString & " kg/ha", smallArialFont, blackBrush, New Point(labelColumn.X + 80, labelColumn.Y + 84))
    End Sub

    ''' <summary>
    ''' Skips the map or draws one page: snapshot, header, image, frame, rates box with legend, and
    ''' the summary box. It then marks firstPage False so that the next page starts with NewPage.
    ''' </summary>
    Private Shared Sub AddApplicationMap(ByVal map As PKReportVRTMapDTO, ByVal nutrient As PKReportMapDTO, ByVal template As FarmSoilReportSettings, ByVal selectedCustomer As CustomerDTO, ByVal selectedFarm As FarmDTO, ByVal [field] As PKReportDTO, ByVal year As Short, ByVal croppingYear As String)

        ' These checks run before NewPage, so a skipped map adds no blank page and leaves
        ' firstPage unchanged.
        If map Is Nothing Then
            Return
        End If
        ' A map that spreads no product gets no page.
        If map.TotalProduct = 0 Then
            Return
        End If
        ' In VB, Nothing = "" is True, so a map with no filename is also skipped.
        If map.Filename = "" Then
            Return
        End If

        ' The target index read from nutrient.Nutrient at the end of this method needs this check.
        If nutrient.Nutrient Is Nothing Then
            Return
        End If

        ' The first map is drawn on the document's current page; each later map starts a new page.
        If Not firstPage Then doc.NewPage()

        ' The snapshot file has to exist before the Bitmap below loads it.
        Snapshot.CreateSnapshotFromPWXMLUsingMercatorForLime(map.Filename, [field].FieldBoundaryFilename, 800, 800, template.ShowSampleResultsForApplication, nutrient.Samples)

        DrawPageHeaderAndFooter(selectedCustomer, selectedFarm, True)
        ' The field size is rounded to three places, so 12.34567 shows as 12.346.
        DrawSectionHeader([field].FieldName & " (" & Math.Round([field].FieldSize, 3).ToString & ") - " & nutrient.NutrientName & " Application Map (" & croppingYear & ")")

        Dim xPos = margin
        ' With margin 36 and pageWidth 612, yPos is 121 and colWidth is 540.
        Dim yPos = margin + 85
        Dim colWidth = pageWidth - (margin * 2)
        Dim overviewImage = New Bitmap(Snapshot.SnapShotFileNameFromFilename(map.Filename))

        ' The bitmap goes into the shared images list, and DrawImage reads it back through
        ' images.Last.
        images.Add(overviewImage)

        ' The image is a square 324 wide (612 less 8 margins), placed at x 144 and y 214.2, which
        ' becomes 214 as an integer.
        doc.DrawImage(images.Last, New Rectangle(margin * 4, (pageWidth * 0.35), (pageWidth - (margin * 8)), pageWidth - (margin * 8)), ContentAlignment.TopLeft, ImageSizeModeEnum.Scale)

        ' The frame spans margin+75 to margin+95+colWidth, leaving 25 above the boxes at
        ' margin+120+colWidth.
        doc.DrawRectangle(blackPen, New RectangleF(xPos, yPos - 10, colWidth, colWidth + 20))

        ' The rates box spans x 36 to 306 and is 120 high, starting at 696. Together with the
        ' summary box starting at 342, this leaves a gap of 36 between the two boxes.
        DrawSmallSectionHeader("Application Rates", margin, margin + 120 + (pageWidth - (margin * 2)), pageWidth / 2 - margin)
        doc.DrawRectangle(blackPen, New RectangleF(margin, margin + 120 + (pageWidth - (margin * 2)), pageWidth / 2 - margin, 120))

        ' The legend starts 20 inside the rates box, at (56, 716) with 612/36.
        PDFHelper.DrawApplicationLegend(doc, margin + 20, margin + 140 + (pageWidth - (margin * 2)), map.Filename)

        ' Passes the nutrient's target index, product name and nutrient name for the summary box.
        AddDetailedApplicationMapMinMax(template, [field], map, year, nutrient.Nutrient.TargetIndex, nutrient.VRTProductName, nutrient.NutrientName, croppingYear)

        ' Set only after a page has been drawn, so skipped maps never change it.
        firstPage = False
    End Sub


    ''' <summary>
    ''' Unlike AddApplicationMap, a zero TotalProduct still gets a page, and samples come from
    ''' [field].pH.
    ''' </summary>
    Private Shared Sub AddLimeMap(ByVal map As pHReportVRTMapDTO, ByVal nutrient As pHReportMapDTO, ByVal template As FarmSoilReportSettings, ByVal selectedCustomer As CustomerDTO, ByVal selectedFarm As FarmDTO, ByVal [field] As PKReportDTO, ByVal year As Short, ByVal croppingYear As String)
        If map Is Nothing Then
            Return
        End If
        ' In VB, a Nothing filename also equals "", so such a map is skipped before any page is
        ' added.
        If map.Filename = "" Then
            Return
        End If

        ' As in AddApplicationMap, only pages after the first get NewPage.
        If Not firstPage Then doc.NewPage()

        Snapshot.CreateSnapshotFromPWXMLUsingMercatorForLime(map.Filename, [field].FieldBoundaryFilename, 800, 800, template.ShowSampleResultsForApplication, [field].pH.Samples)

        DrawPageHeaderAndFooter(selectedCustomer, selectedFarm, True)
        ' The title always says Lime, whatever the nutrient argument holds.
        DrawSectionHeader([field].FieldName & " (" & Math.Round([field].FieldSize, 3).ToString & ") - Lime Application Map (" & croppingYear & ")")

        Dim xPos = margin
        Dim yPos = margin + 85
        Dim colWidth = pageWidth - (margin * 2)
        ' The snapshot written just above is loaded from the file name derived from map.Filename.
        Dim overviewImage = New Bitmap(Snapshot.SnapShotFileNameFromFilename(map.Filename))

        images.Add(overviewImage)

        doc.DrawImage(images.Last, New Rectangle(margin * 4, (pageWidth * 0.35), (pageWidth - (margin * 8)), pageWidth - (margin * 8)), ContentAlignment.TopLeft, ImageSizeModeEnum.Scale)

        ' The frame, rates box and legend use the same geometry as AddApplicationMap, so lime
        ' pages line up with application pages.
        doc.DrawRectangle(blackPen, New RectangleF(xPos, yPos - 10, colWidth, colWidth + 20))

        DrawSmallSectionHeader("Application Rates", margin, margin + 120 + (pageWidth - (margin * 2)), pageWidth / 2 - margin)
        doc.DrawRectangle(blackPen, New RectangleF(margin, margin + 120 + (pageWidth - (margin * 2)), pageWidth / 2 - margin, 120))

        PDFHelper.DrawApplicationLegend(doc, margin + 20, margin + 140 + (pageWidth - (margin * 2)), map.Filename)

        ' [field] is passed as result, so target pH and product come from [field].pH.
        AddDetailedLimeMapMinMax(template, [field], map, year, croppingYear)

        ' Set only after the page is complete, just as in AddApplicationMap.
        firstPage = False
    End Sub

End Class
