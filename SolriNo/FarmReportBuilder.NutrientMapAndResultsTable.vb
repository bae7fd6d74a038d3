' Lays out two kinds of pages in the PDF soil report. One is a farm map page for a single nutrient
' (P, K, Mg, pH or OM) with its legend. The other is a paged results summary table for a chosen
' year, ending in a fertiliser tonnage box. Every section draws on the shared doc, the firstPage
' flag and the page geometry (margin, pageWidth, pageHeight). Each section reuses the open page
' only while firstPage is still True, and then sets it to False. AddThisYear decides whether a
' year's table is drawn at all and AddThisFieldAndYear filters each field within it, while
' FindFertProducts must rebuild the shared FarmReportFertProducts list before the tonnage box
' reads it.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Drawing.Imaging
Imports System.Math
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports C1.C1Pdf
Imports System.Drawing.Printing
Imports System.Linq
Imports System.Windows.Forms.DataVisualization.Charting
Imports Alriria.BlackBoxAPI.Client.Model

Partial Public Class FarmReportBuilder




    ''' <summary>
    ''' Draws nothing and leaves firstPage untouched when the XML filename is empty. Otherwise the
    ''' nutrient code picks the header text, the legend style and whether a range box is drawn.
    ''' </summary>
    Private Shared Sub AddFarmNutrientMap(ByVal nutrientBitMapFilename As String, ByVal nutrientXMLFilename As String, ByVal nutrient As String, ByVal template As FarmSoilReportSettings, ByVal selectedCustomer As CustomerDTO, ByVal selectedFarm As FarmDTO)

        If nutrientXMLFilename <> "" Then

            ' The first section of the report uses the page already open; every later section
            ' starts a fresh page.
            If firstPage = False Then doc.NewPage()
            ' The third argument is False only for OM.
            DrawPageHeaderAndFooter(selectedCustomer, selectedFarm, nutrient <> "OM")

            ' A nutrient code not listed below leaves the header empty.
            Dim header As String = ""
            If nutrient = "P" Then header = "Farm Map Phosphorus (P)"
            If nutrient = "K" Then header = "Farm Map Potassium (K)"
            If nutrient = "Mg" Then header = "Farm Map Magnesium (Mg)"
            If nutrient = "pH" Then header = "Farm Map Soil pH"
            If nutrient = "OM" Then header = "Farm Map Organic Matter (OM)"

            DrawSectionHeader(header)

            Dim bitmap As Bitmap = New Bitmap(nutrientBitMapFilename)
            images.Add(bitmap)

            ' images.Last() is the bitmap added on the line above. The map is a square with side
            ' pageWidth - 2 * margin, placed 105 below the top margin; for example, pageWidth 600
            ' and margin 40 give a 520 by 520 image at (40, 145).
            doc.DrawImage(images.Last(), New RectangleF(margin, margin + 105, pageWidth - margin * 2, pageWidth - margin * 2), ContentAlignment.TopLeft, ImageSizeModeEnum.Scale)

            ' The frame starts 30 above the map and is 30 taller than it, so its bottom edge meets
            ' the map's bottom at margin + 105 + side (margin + 625 in the 600/40 example).
            doc.DrawRectangle(blackPen, New RectangleF(margin, _
                                                                      margin + 75, _
                                                                      pageWidth - margin * 2, _
                                                                      pageWidth + 30 - margin * 2))


            If nutrient <> "OM" Then


                ' The range header and box sit 15 below the frame's bottom edge, take half the
                ' content width and are 120 high. The 140 offset used for the legends puts them 20
                ' inside this box.
                DrawSmallSectionHeader(nutrient & " Range", CInt(margin), CInt(margin + 120 + (pageWidth - margin * 2)), CInt(pageWidth / 2 - margin))

                doc.DrawRectangle(blackPen, New RectangleF(margin, margin + 120 + (pageWidth - margin * 2), pageWidth / 2 - margin, 120))

            End If

            ' P, K and Mg legends come from fixed colour ranges on ProductHandler with 6 entries.
            ' The pH legend is built from the nutrient XML file with 8.
            If nutrient <> "pH" AndAlso nutrient <> "OM" Then

                If nutrient = "P" Then PDFHelper.DrawNutrientLegend(doc, margin + 20, margin + 140 + (pageWidth - margin * 2), ProductHandler.PColourRange, 6)
                If nutrient = "K" Then PDFHelper.DrawNutrientLegend(doc, margin + 20, margin + 140 + (pageWidth - margin * 2), ProductHandler.KColourRange, 6)
                If nutrient = "Mg" Then PDFHelper.DrawNutrientLegend(doc, margin + 20, margin + 140 + (pageWidth - margin * 2), ProductHandler.MgColourRange, 6)

            Else

                If nutrient = "pH" Then PDFHelper.DrawpHLegend(doc, margin + 20, margin + 140 + (pageWidth - margin * 2), nutrientXMLFilename, 8)

                If nutrient = "OM" Then

                    Dim bitmap2 As Bitmap = My.Resources.OMLegend
                    ' OM has no range box, so its legend image spans nearly the full width and
                    ' starts 5 below the frame.
                    doc.DrawImage(bitmap2, New RectangleF(margin + 27, margin + 110 + (pageWidth - margin * 2), pageWidth - margin * 2 - 20, 150))
                End If

            End If

            firstPage = False

        End If

    End Sub

    ''' <summary>
    ''' Returns True at the first record that qualifies for the year; an empty list or a year
    ''' outside 1 to 4 gives False. Year 1 needs any nutrient object present. Year 2 needs a
    ''' VRTYear2 on P, K, Mg or pH. Years 3 and 4 check only P, K and Mg. Each Or operand guards
    ''' with AndAlso, so a missing nutrient is never dereferenced even though Or evaluates both
    ''' sides.
    ''' </summary>
    Private Shared Function AddThisYear(ByVal results As List(Of PKReportDTO), ByVal year As Int16) As Boolean
        For Each result As PKReportDTO In results
            If year = 1 AndAlso (result.P IsNot Nothing Or result.K IsNot Nothing Or result.Mg IsNot Nothing Or result.pH IsNot Nothing) Then Return True
            If year = 2 AndAlso ((result.P IsNot Nothing AndAlso result.P.VRTYear2 IsNot Nothing) Or _
                                 (result.K IsNot Nothing AndAlso result.K.VRTYear2 IsNot Nothing) Or _
                                 (result.Mg IsNot Nothing AndAlso result.Mg.VRTYear2 IsNot Nothing) Or _
                                 (result.pH IsNot Nothing AndAlso result.pH.VRTYear2 IsNot Nothing)) Then Return True
            If year = 3 AndAlso ((result.P IsNot Nothing AndAlso result.P.VRTYear3 IsNot Nothing) Or _
                                 (result.K IsNot Nothing AndAlso result.K.VRTYear3 IsNot Nothing) Or _
                                 (result.Mg IsNot Nothing AndAlso result.Mg.VRTYear3 IsNot Nothing)) Then Return True
            If year = 4 AndAlso ((result.P IsNot Nothing AndAlso result.P.VRTYear4 IsNot Nothing) Or _
                                 (result.K IsNot Nothing AndAlso result.K.VRTYear4 IsNot Nothing) Or _
                                 (result.Mg IsNot Nothing AndAlso result.Mg.VRTYear4 IsNot Nothing)) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Per-field form of AddThisYear. Year 1 is always True, so every field is listed in the year 1
    ''' table even if all its nutrients are Nothing. field itself must not be Nothing.
    ''' </summary>
    Private Shared Function AddThisFieldAndYear(ByVal field As PKReportDTO, ByVal year As Int16) As Boolean

        If year = 1 Then Return True

        If year = 2 AndAlso ((field.P IsNot Nothing AndAlso field.P.VRTYear2 IsNot Nothing) Or _
                             (field.K IsNot Nothing AndAlso field.K.VRTYear2 IsNot Nothing) Or _
                             (field.Mg IsNot Nothing AndAlso field.Mg.VRTYear2 IsNot Nothing) Or _
                             (field.pH IsNot Nothing AndAlso field.pH.VRTYear2 IsNot Nothing)) Then Return True

        If year = 3 AndAlso ((field.P IsNot Nothing AndAlso field.P.VRTYear3 IsNot Nothing) Or _
                             (field.K IsNot Nothing AndAlso field.K.VRTYear3 IsNot Nothing) Or _
                             (field.Mg IsNot Nothing AndAlso field.Mg.VRTYear3 IsNot Nothing)) Then Return True

        If year = 4 AndAlso ((field.P IsNot Nothing AndAlso field.P.VRTYear4 IsNot Nothing) Or _
                             (field.K IsNot Nothing AndAlso field.K.VRTYear4 IsNot Nothing) Or _
                             (field.Mg IsNot Nothing AndAlso field.Mg.VRTYear4 IsNot Nothing)) Then Return True

        Return False

    End Function

    ''' <summary>
    ''' Steps in order: skip the year if no record qualifies, open a page, draw the header, the
    ''' footer and the Year row, then lay out one block per qualifying field with page breaks. The
    ''' fertiliser tonnage box is drawn last.
    ''' </summary>
    Private Shared Sub AddSampleResultsTable(ByVal summaryRecords As List(Of PKReportDTO), ByVal template As FarmSoilReportSettings, ByVal selectedCustomer As CustomerDTO, ByVal selectedFarm As FarmDTO, ByVal Year As Int16)

        ' Leaving here adds no page and keeps firstPage unchanged, so the next section can still
        ' use the current page.
        If AddThisYear(summaryRecords, Year) = False Then Exit Sub

        If firstPage = False Then doc.NewPage()

        DrawPageHeaderAndFooter(selectedCustomer, selectedFarm, True)

        DrawSectionHeader("Results Summary")

        DrawPageFooterResultsTable()

        AddSampleResultsPageHeader(summaryRecords, template, selectedCustomer, selectedFarm, Year)

        ' More nutrients make each field's block taller, so fewer fields fit on a page. The first
        ' page holds one field fewer than later pages, because the header and the Year row take
        ' its top.
        Dim nutrientcount As Integer = template.nutrients.Count
        Dim FieldsPerPage As Integer = 0

        If nutrientcount = 1 Then FieldsPerPage = 5
        If nutrientcount = 2 Then FieldsPerPage = 4
        If nutrientcount = 3 Then FieldsPerPage = 4
        If nutrientcount = 4 Then FieldsPerPage = 3
        If nutrientcount = 5 Then FieldsPerPage = 3

        Dim fieldCounter As Integer = 0
        ' The first block starts 23% down the page, below the header rows; for example, pageHeight
        ' 800 gives 184.
        Dim tableStartY As Short = pageHeight * 0.23

        For Each field As PKReportDTO In summaryRecords

            If AddThisFieldAndYear(field, Year) Then

                ' The value returned becomes the Y at which the next field's block is drawn.
                tableStartY = AddSampleResultsSectionLayout(field, template, nutrientcount, tableStartY, Year)
                fieldCounter += 1

            End If
            ' This check runs after every record, including skipped ones. On a break the capacity
            ' rises by one for continuation pages; with 2 nutrients, that is 4 fields on the first
            ' page and 5 on each later one.
            If fieldCounter >= FieldsPerPage Then
                doc.NewPage()
                DrawPageFooterResultsTable()
                fieldCounter = 0
                tableStartY = margin * 2
                If nutrientcount = 1 Then FieldsPerPage = 6
                If nutrientcount = 2 Then FieldsPerPage = 5
                If nutrientcount = 3 Then FieldsPerPage = 5
                If nutrientcount = 4 Then FieldsPerPage = 4
                If nutrientcount = 5 Then FieldsPerPage = 4
            End If
        Next

        ' The tonnage box follows the last block. If the last field filled a page, the loop has
        ' already opened a new one, and endY is margin * 2 there.
        Dim endY As Short = tableStartY

        If fieldCounter >= FieldsPerPage Then
            doc.NewPage()
            DrawPageFooterResultsTable()
            endY = margin * 2
        End If

        AddSampleResultsPageHeaderFertSummary(summaryRecords, template, Year, endY)

        firstPage = False

    End Sub

    ''' <summary>
    ''' Cropping years run July to June, so a sample taken before July belongs to the season that
    ''' began in the previous calendar year. selectedYear then shifts the season forward. A March
    ''' sample in year Y gives "(Y-1)/Y" for year 1 and "Y/(Y+1)" for year 2; a September sample in
    ''' year Y gives "Y/(Y+1)" for year 1. The Object return holds a String.
    ''' </summary>
    Private Shared Function CalculateCroppingYearFromSampleDateAndChosenYear(ByVal sampleDate As Date, ByVal selectedYear As Int16) As Object
        Dim croppingYearStart As Object
        Dim croppingYearEnd As Object

        If sampleDate.Month < 7 Then
            croppingYearStart = sampleDate.Year - 1 + (selectedYear - 1)
            croppingYearEnd = sampleDate.Year + (selectedYear - 1)
        Else
            croppingYearStart = sampleDate.Year + (selectedYear - 1)
            croppingYearEnd = sampleDate.Year + 1 + (selectedYear - 1)
        End If

        Return croppingYearStart.ToString & "/" & croppingYearEnd.ToString
    End Function

    ''' <summary>
    ''' Takes the sample date from the first record only. Nutrients are tried in the order P, K, Mg,
    ''' pH, and each must be both in the template and present on that record. If none matches, the
    ''' current time is used. First throws on an empty list, but the only caller here runs after
    ''' AddThisYear has returned True, which needs at least one record.
    ''' </summary>
    Private Shared Function GetSampleDate(ByVal summaryRecords As List(Of PKReportDTO), ByVal template As FarmSoilReportSettings) As Date
        If template.nutrients.Contains("P") AndAlso summaryRecords.First.P IsNot Nothing Then
            Return summaryRecords.First.P.SampleDate
        ElseIf template.nutrients.Contains("K") AndAlso summaryRecords.First.K IsNot Nothing Then
            Return summaryRecords.First.K.SampleDate
        ElseIf template.nutrients.Contains("Mg") AndAlso summaryRecords.First.Mg IsNot Nothing Then
            Return summaryRecords.First.Mg.SampleDate
        ElseIf template.nutrients.Contains("pH") AndAlso summaryRecords.First.pH IsNot Nothing Then
            Return summaryRecords.First.pH.SampleDate
        Else
            Return Now
        End If
    End Function

    ''' <summary>
    ''' Draws a single row 18 high at margin + 120, half the content width wide. The left 30% is
    ''' shaded and holds "Year"; the right part holds the cropping-year string. The Object positions
    ''' are converted to Integer when the Rectangle and Point values are built.
    ''' </summary>
    Private Shared Sub AddSampleResultsPageHeader(ByVal summaryRecords As List(Of PKReportDTO), ByVal template As FarmSoilReportSettings, ByVal selectedCustomer As CustomerDTO, ByVal selectedFarm As FarmDTO, ByVal Year As Int16)
        Dim headerHeight As Int32 = 18
        Dim firstColumnYPosition As Object = margin + 120
        Dim firstColumnXPosition As Object = margin
        Dim firstColumnWidth As Object = (pageWidth - (margin * 2)) / 2
        Dim currentHeight As Int32 = headerHeight

        doc.FillRectangle(backgroundBrush, New Rectangle(firstColumnXPosition, firstColumnYPosition, firstColumnWidth * 0.3, currentHeight))
        doc.DrawRectangle(lightGrayPen, New Rectangle(firstColumnXPosition, firstColumnYPosition, firstColumnWidth, currentHeight))
        doc.DrawLine(lightGrayPen, New Point(firstColumnXPosition, firstColumnYPosition + headerHeight), New Point(firstColumnXPosition + firstColumnWidth, firstColumnYPosition + headerHeight))
        doc.DrawString("Year", smallArialFont, blackBrush, New Point(firstColumnXPosition + 3, firstColumnYPosition + 3))
        Dim chosenYear As Object = CalculateCroppingYearFromSampleDateAndChosenYear(GetSampleDate(summaryRecords, template), Year)

        doc.DrawString(chosenYear, smallArialFont, blackBrush, New Point(firstColumnXPosition + 3 + (firstColumnWidth * 0.3), firstColumnYPosition + 3))
    End Sub

    ''' <summary>
    ''' Clears the shared product list, then passes each included nutrient's product name and total
    ''' for the chosen year to FindAndAddProduct. Year 3 and 4 entries come only from P, K and Mg.
    ''' Returns the list's count afterwards, which the tonnage box uses as its row count.
    ''' </summary>
    Private Shared Function FindFertProducts(ByVal summaryRecords As List(Of PKReportDTO), ByVal template As FarmSoilReportSettings, ByVal Year As Int16) As Integer

        FarmReportFertProducts.ClearProducts()
        For Each i As PKReportDTO In summaryRecords
            If Year = 1 Then
                If template.nutrients.Contains("P") AndAlso i.P IsNot Nothing AndAlso i.P.VRTYear1 IsNot Nothing Then FarmReportFertProducts.FindAndAddProduct(i.P.VRTProductName, i.P.VRTYear1.TotalProduct)
                If template.nutrients.Contains("K") AndAlso i.K IsNot Nothing AndAlso i.K.VRTYear1 IsNot Nothing Then FarmReportFertProducts.FindAndAddProduct(i.K.VRTProductName, i.K.VRTYear1.TotalProduct)
                If template.nutrients.Contains("Mg") AndAlso i.Mg IsNot Nothing AndAlso i.Mg.VRTYear1 IsNot Nothing Then FarmReportFertProducts.FindAndAddProduct(i.Mg.VRTProductName, i.Mg.VRTYear1.TotalProduct)
                If template.nutrients.Contains("pH") AndAlso i.pH IsNot Nothing AndAlso i.pH.VRTYear1 IsNot Nothing Then FarmReportFertProducts.FindAndAddProduct(i.pH.VRTProductName, i.pH.VRTYear1.TotalProduct)
            End If
            If Year = 2 Then
                If template.nutrients.Contains("P") AndAlso i.P IsNot Nothing AndAlso i.P.VRTYear2 IsNot Nothing Then FarmReportFertProducts.FindAndAddProduct(i.P.VRTProductName, i.P.VRTYear2.TotalProduct)
                If template.nutrients.Contains("K") AndAlso i.K IsNot Nothing AndAlso i.K.VRTYear2 IsNot Nothing Then FarmReportFertProducts.FindAndAddProduct(i.K.VRTProductName, i.K.VRTYear2.TotalProduct)
                If template.nutrients.Contains("Mg") AndAlso i.Mg IsNot Nothing AndAlso i.Mg.VRTYear2 IsNot Nothing Then FarmReportFertProducts.FindAndAddProduct(i.Mg.VRTProductName, i.Mg.VRTYear2.TotalProduct)
                If template.nutrients.Contains("pH") AndAlso i.pH IsNot Nothing AndAlso i.pH.VRTYear2 IsNot Nothing Then FarmReportFertProducts.FindAndAddProduct(i.pH.VRTProductName, i.pH.VRTYear2.TotalProduct)
            End If
            If Year = 3 Then
                If template.nutrients.Contains("P") AndAlso i.P IsNot Nothing AndAlso i.P.VRTYear3 IsNot Nothing Then FarmReportFertProducts.FindAndAddProduct(i.P.VRTProductName, i.P.VRTYear3.TotalProduct)
                If template.nutrients.Contains("K") AndAlso i.K IsNot Nothing AndAlso i.K.VRTYear3 IsNot Nothing Then FarmReportFertProducts.FindAndAddProduct(i.K.VRTProductName, i.K.VRTYear3.TotalProduct)
                If template.nutrients.Contains("Mg") AndAlso i.Mg IsNot Nothing AndAlso i.Mg.VRTYear3 IsNot Nothing Then FarmReportFertProducts.FindAndAddProduct(i.Mg.VRTProductName, i.Mg.VRTYear3.TotalProduct)
            End If
            If Year = 4 Then
                If template.nutrients.Contains("P") AndAlso i.P IsNot Nothing AndAlso i.P.VRTYear4 IsNot Nothing Then FarmReportFertProducts.FindAndAddProduct(i.P.VRTProductName, i.P.VRTYear4.TotalProduct)
                If template.nutrients.Contains("K") AndAlso i.K IsNot Nothing AndAlso i.K.VRTYear4 IsNot Nothing Then FarmReportFertProducts.FindAndAddProduct(i.K.VRTProductName, i.K.VRTYear4.TotalProduct)
                If template.nutrients.Contains("Mg") AndAlso i.Mg IsNot Nothing AndAlso i.Mg.VRTYear4 IsNot Nothing Then FarmReportFertProducts.FindAndAddProduct(i.Mg.VRTProductName, i.Mg.VRTYear4.TotalProduct)
            End If
        Next
        Return FarmReportFertProducts.productList.Count
    End Function

    ''' <summary>
    ''' The box is right-aligned: x = 0.7 * pageWidth - margin and width = 0.3 * pageWidth, so its
    ''' right edge falls at pageWidth - margin. It holds one header row plus one row per product,
    ''' each 18 high; three products make it 72 tall.
    ''' </summary>
    Private Shared Function AddSampleResultsPageHeaderFertSummary(ByVal summaryRecords As List(Of PKReportDTO), ByVal template As FarmSoilReportSettings, ByVal Year As Int16, ByVal tableStartY As Integer) As Short
        Dim fertCount As Short = FindFertProducts(summaryRecords, template, Year)
        Dim headerHeight As Int32 = 18
        Dim firstColumnYPosition As Int32 = tableStartY
        Dim firstColumnXPosition As Object = (pageWidth * 0.7) - margin
        Dim firstColumnWidth As Object = pageWidth * 0.3
        Dim currentHeight As Int32 = headerHeight * (fertCount + 1)

        doc.FillRectangle(backgroundBrush, New Rectangle(firstColumnXPosition, firstColumnYPosition, firstColumnWidth, headerHeight))
        ' Only the header row's left 30% is shaded; the right 70% (the product-name column) is
        ' shaded down the full height of the box.
        doc.FillRectangle(backgroundBrush, New Rectangle(firstColumnXPosition + (firstColumnWidth * 0.3), firstColumnYPosition, firstColumnWidth * 0.7, currentHeight))
        doc.DrawRectangle(lightGrayPen, New Rectangle(firstColumnXPosition, firstColumnYPosition, firstColumnWidth, currentHeight))
        ' Rows are separated by a horizontal line every 18 units.
        For x As Integer = 1 To fertCount
            doc.DrawLine(lightGrayPen, New Point(firstColumnXPosition, firstColumnYPosition + (headerHeight * x)), New Point(firstColumnXPosition + firstColumnWidth, firstColumnYPosition + (headerHeight * x)))
        Next
        ' A vertical line splits the tonnage column (left 30%) from the name column below the
        ' header.
        doc.DrawLine(lightGrayPen, New Point(firstColumnXPosition + (firstColumnWidth * 0.3), firstColumnYPosition + headerHeight), New Point(firstColumnXPosition + (firstColumnWidth * 0.3), firstColumnYPosition + (headerHeight * (fertCount + 1))))
        doc.DrawString("Fertiliser Tonnages", smallArialFont, blackBrush, New Point(firstColumnXPosition + 3, firstColumnYPosition + 3))
        Dim prodCounter As Integer = 1
        For Each product As PKReportFertProduct In FarmReportFertProducts.productList
            ' TotalAmount is divided by 1000 and shown to two decimals; for example, 2500 prints
            ' as "2.50".
            doc.DrawString((product.TotalAmount / 1000).ToString("0.00"), smallArialFont, blackBrush, New Point(firstColumnXPosition + 3, firstColumnYPosition + 3 + (headerHeight * prodCounter)))
            ' The product name is cut by TrimText to fit the 70% name column in the small font.
            doc.DrawString(TrimText(product.ProductName, firstColumnWidth * 0.7, smallArialFont), smallArialFont, blackBrush, New Point(firstColumnXPosition + 3 + (firstColumnWidth * 0.3), firstColumnYPosition + 3 + (headerHeight * prodCounter)))
            prodCounter += 1
        Next
        Return fertCount

    End Function

End Class
