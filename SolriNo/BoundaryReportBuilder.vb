' Builds a one-page-or-more PDF field boundary report from a farm map and a list of fields.
' BuildFarmBoundaryMap renders the map control, with labels, to boundary.png in the temp folder.
' BuildReport then sets up the document, draws the header and that PNG, and optionally adds a
' paged field table before saving. Every member is Shared, so the document, map bitmap, unit label
' and layout widths carry over between calls, and two reports must not be built at once.
' BuildFarmBoundaryMap must run before BuildReport, because AddFarmMap loads the PNG it writes.
Imports C1.C1Pdf
Imports Alriria.BlackBoxAPI.Client.Model

Public Class BoundaryReportBuilder

    ''' <summary>
    ''' The document being built. SetupDocument replaces it, BuildReport saves it, and
    ''' ReleaseDocument disposes it.
    ''' </summary>
    Private Shared doc As C1PdfDocument
    ''' <summary>
    ''' Untyped, so this is Object and arithmetic on it is late bound. Set from the page rectangle
    ''' width in SetupDocument and used as the width for all horizontal layout.
    ''' </summary>
    Private Shared pageWidth
    Private Shared margin
    Private Shared lightGrayPen As New Pen(Color.LightGray)
    ''' <summary>
    ''' Copied from CoreSecurity in BuildReport. Decides whether BuildAddress prefixes the customer
    ''' name.
    ''' </summary>
    Private Shared isEnterprise As Boolean
    Private Shared blackPen As New Pen(Color.Black)
    Private Shared blackBrush As New SolidBrush(Color.Black)
    ''' <summary>
    ''' Loaded from boundary.png in AddFarmMap and disposed in ReleaseDocument. While it is open,
    ''' GDI+ keeps the PNG file locked.
    ''' </summary>
    Private Shared map As Bitmap
    Private Shared smallArialFont As New Font("Arial", 10)
    Private Shared smallNarrowArialFont As New Font("Arial Narrow", 10)
    Private Shared smallArialFontBold As New Font("Arial", 10, FontStyle.Bold)
    ''' <summary>
    ''' Suffix for the table's area headings, chosen from the farm's default unit in BuildReport.
    ''' </summary>
    Private Shared areaUnit As String
    ''' <summary>
    ''' Height in points of one table row. Each field row, the two heading rows and the total row
    ''' all use this step.
    ''' </summary>
    Private Shared tableLineSpacing = 18

    ''' <summary>
    ''' Fixed widths in points of the table columns. The column x positions in every drawing method
    ''' are running sums of these, in the order No, Name, Reference, Field size, Working size.
    ''' </summary>
    Private Shared ColumnWidthFieldNo As Long = 25
    ''' <summary>
    ''' This starting value is overwritten in DrawTable, where the name column takes whatever width
    ''' the other four columns leave.
    ''' </summary>
    Private Shared ColumnWidthFieldName As Long = 190
    Private Shared ColumnWidthFieldReference As Long = 160
    Private Shared ColumnWidthFieldSize As Long = 55
    Private Shared ColumnWidthWorkingSize As Long = 55

    ''' <summary>
    ''' Renders the map control into a bitmap, draws field labels on it and saves it as boundary.png
    ''' for AddFarmMap. When isBing is set, the control's size and zoom are changed only for the
    ''' capture and are put back at the end.
    ''' </summary>
    Public Shared Sub BuildFarmBoundaryMap(mapDisplay As MapFarmReport, fieldNames As List(Of BoundaryReportBuilderFieldNames), template As BoundaryReportTemplate)

        Dim width
        Dim height
        Dim zoom
        ' True when the provider name is anything other than "BingMap"; only in that case is the
        ' map enlarged and re-zoomed.
        Dim isBing = mapDisplay.Map.MapProvider.Name <> "BingMap"

        'Scale for OS Maps
        If isBing Then
            width = mapDisplay.Map.Width
            height = mapDisplay.Map.Height
            zoom = mapDisplay.Map.Zoom

            ' Doubling width and height while zooming in one level keeps roughly the same ground
            ' extent at twice the pixel density, because each zoom step doubles the map scale.
            ' Width, height and zoom are restored afterwards.
            mapDisplay.Map.Width = width * 2
            mapDisplay.Map.Height = height * 2
            mapDisplay.Map.Zoom = zoom + 1
        End If
        ' The bitmap takes the control's current, possibly doubled, size, so the labels in
        ' DrawFieldNames are placed in that same pixel space.
        Dim bmp As New Bitmap(mapDisplay.Map.Width, mapDisplay.Map.Height)
        mapDisplay.Map.DrawToBitmap(bmp, New Rectangle(0, 0, mapDisplay.Map.Width, mapDisplay.Map.Height))
        Dim gr As Graphics = Graphics.FromImage(bmp)
        DrawFieldNames(gr, mapDisplay, fieldNames, template, isBing)
        ' With the empty provider there are no tiles, so the pixel at (1,1) is taken as the
        ' background colour and made transparent everywhere in the image.
        If mapDisplay.Map.MapProvider Is GMap.NET.MapProviders.GMapProviders.EmptyProvider Then
            Dim transColor As Color
            transColor = bmp.GetPixel(1, 1)
            bmp.MakeTransparent(transColor)
        End If
        ' Overwrites the same temp file on each call. The save can only succeed once the map
        ' bitmap from a previous report has been released, since GDI+ locks a file that a Bitmap
        ' was loaded from.
        bmp.Save(FileHelper.TempFolder & "boundary.png")
        gr.Dispose()
        bmp.Dispose()

        'Reset
        If isBing Then
            mapDisplay.Map.Width = width
            mapDisplay.Map.Height = height
            mapDisplay.Map.Zoom = zoom
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Labels each field at its extents centre. With names on the map, the label is the name plus
    ''' an area; otherwise it is the field's 1-based position, which matches the No. column that
    ''' DrawTable prints in the same list order.
    ''' </summary>
    Private Shared Sub DrawFieldNames(ByRef gr As Graphics, mapDisplay As MapFarmReport, fieldnames As List(Of BoundaryReportBuilderFieldNames), template As BoundaryReportTemplate, zoomMap As Boolean)

        If template.FieldNamesOnMap Then
            For Each field In fieldnames

                ' PointLatLng takes latitude first, so CentreY is used as latitude and CentreX as
                ' longitude. FromLatLngToLocal converts them to control pixels at the current
                ' zoom.
                Dim ps = mapDisplay.Map.FromLatLngToLocal(New GMap.NET.PointLatLng(field.MapExtents.CentreY, field.MapExtents.CentreX))

                Dim text As String

                ' An area is added only when exactly one boundary type is chosen. With both or
                ' neither, text stays Nothing, which concatenates as an empty string, so the label
                ' is just the name and a space.
                If template.FieldBoundaries And Not template.WorkingBoundaries Then
                    text = field.FieldSize.ToString("0.00") & "Ha"
                End If
                If template.WorkingBoundaries And Not template.FieldBoundaries Then
                    text = field.WorkingSize.ToString("0.00") & "Ha"
                End If

                ' The font is doubled when the map was captured at double size, so labels keep the
                ' same apparent size after scaling into the PDF.
                Dim fontSize = If(zoomMap = True, 18, 9)

                ReportHelper.DrawOutlineText(gr, ps, field.FieldName & " " & text, New Font("Calibri", fontSize))
            Next

        Else
            ' Numbers run from 1 and index the list at i - 1, so label 3 is fieldnames(2).
            For i = 1 To fieldnames.Count
                Dim field = fieldnames(i - 1)
                Dim ps = mapDisplay.Map.FromLatLngToLocal(New GMap.NET.PointLatLng(field.MapExtents.CentreY, field.MapExtents.CentreX))
                Dim fontSize = If(zoomMap = True, 16, 8)

                ReportHelper.DrawOutlineText(gr, ps, i.ToString, New Font("Arial", fontSize))
            Next
        End If

    End Sub

    ''' <summary>
    ''' Entry point for writing the PDF to filename. It fills the shared unit and enterprise state
    ''' before drawing, because DrawHeader and DrawTableBoxAndHeadings read it.
    ''' </summary>
    Public Shared Sub BuildReport(template As BoundaryReportTemplate, filename As String, selectedCustomer As CustomerDTO, selectedFarm As FarmDTO, fieldnames As List(Of BoundaryReportBuilderFieldNames))

        ' Must be set before AddFarmMap, whose header calls BuildAddress.
        isEnterprise = CoreSecurity.isEnterprise

        ' Any unit other than ACRES, including an unset one, is shown as hectares.
        areaUnit = If(selectedFarm.DefaultAreaUnit = FarmDTO.DefaultAreaUnitEnum.ACRES, " (ac)", " (ha)")

        ' Replaces any earlier document, so page content never carries over from a previous
        ' report.
        SetupDocument()

        AddFarmMap(selectedCustomer, selectedFarm, template, fieldnames)

        ' When saving fails, only a message is shown. The exception is not rethrown;
        ' ReleaseDocument still runs.
        Try
            ' The document is disposed here on success; ReleaseDocument in Finally then also
            ' releases the map bitmap and with it the lock on boundary.png.
            doc.Save(filename)
            doc.Dispose()
        Catch ex As Exception
            MsgBox("Unable to create the PDF file. The file maybe open in another application.")
        Finally
            ReleaseDocument()
        End Try


    End Sub

    ''' <summary>
    ''' Creates a portrait A4 document and derives the layout units. The margin is 5% of the page
    ''' width; with a width of about 595 points it is about 29.75.
    ''' </summary>
    Private Shared Sub SetupDocument()

        ' Disposes a document left from an earlier run before creating the new one.
        If Not doc Is Nothing Then doc.Dispose()
        doc = New C1PdfDocument()
        doc.ImageQuality = ImageQualityEnum.High
        doc.Landscape = False
        doc.PaperKind = Printing.PaperKind.A4

        doc.ViewerPreferences.FitWindow = True
        doc.ViewerPreferences.PageMode = PageModeEnum.Automatic
        doc.ViewerPreferences.PageLayout = PageLayoutEnum.SinglePage

        ' pageWidth and margin must be set here before any drawing, since every position in the
        ' class is computed from them.
        pageWidth = doc.PageRectangle.Width
        margin = pageWidth * 0.05
    End Sub

    ''' <summary>
    ''' Draws the first page: header, map image and, when names are not printed on the map, the
    ''' numbered field table under it.
    ''' </summary>
    Private Shared Sub AddFarmMap(selectedCustomer As CustomerDTO, selectedFarm As FarmDTO, template As BoundaryReportTemplate, fieldnames As List(Of BoundaryReportBuilderFieldNames))

        'Draw header data
        DrawHeader(selectedCustomer, selectedFarm)

        ' Reads the PNG written by BuildFarmBoundaryMap. If that call has not run, the file is
        ' missing or stale.
        map = New Bitmap(FileHelper.TempFolder & "boundary.png")

        ' The map is fitted into a square as wide as the area between the margins, starting at 3.5
        ' margins. With a margin of about 29.75, that is about y 104 to 640, so the table at 655
        ' starts just below it.
        doc.DrawImage(map, New RectangleF(margin, margin * 3.5, pageWidth - (margin * 2), pageWidth - (margin * 2)), ContentAlignment.TopLeft, ImageSizeModeEnum.Scale)
        If Not template.FieldNamesOnMap Then
            ' 655 is the first page's table top. Later pages restart the table at 110, below the
            ' repeated header.
            DrawTable(fieldnames, 655, template, selectedCustomer, selectedFarm)
        End If

    End Sub

    ''' <summary>
    ''' Draws the page header relative to margin: title and report date right-aligned near the top,
    ''' a rule at margin + 42, the address line at margin + 45, and a second rule at margin + 63. It
    ''' is repeated on every page the table spills onto.
    ''' </summary>
    Private Shared Sub DrawHeader(selectedCustomer As CustomerDTO, selectedFarm As FarmDTO)
        PDFHelper.DrawLogo(doc, margin)
        PDFHelper.DrawRightText(doc, 18, Color.Black, "Field Boundary Report", margin - 20, "Arial", pageWidth, margin / 2)
        PDFHelper.DrawRightText(doc, 10, Color.DarkGray, "Report Date: " & Now.ToShortDateString, margin + 10, "Arial", pageWidth, margin / 2)
        doc.DrawLine(New Pen(Color.DarkGray, 1), margin, margin + 42, pageWidth - margin, margin + 42)
        PDFHelper.DrawLeftText(doc, 11, Color.Black, BuildAddress(selectedCustomer, selectedFarm), margin + 45, "Arial", pageWidth, margin)
        doc.DrawLine(New Pen(Color.DarkGray, 1), margin, margin + 63, pageWidth - margin, margin + 63)
    End Sub

    ''' <summary>
    ''' Joins the header address with ", " separators. For an enterprise user with customer "A",
    ''' farm "B" and no address, the result is "A, B". With an address it is "A, B, line1, line2,
    ''' city, county, postcode". Only AddressLine2 is left out when it is Nothing.
    ''' </summary>
    Private Shared Function BuildAddress(selectedCustomer As CustomerDTO, selectedFarm As FarmDTO) As String

        Dim address As String

        Dim com = If(isEnterprise = True, selectedCustomer.Name & ", ", "")
        Dim farm = selectedFarm.Name

        If selectedFarm.Address Is Nothing Then
            address = com & farm
        Else
            Dim address1 = selectedFarm.Address.AddressLine1 & ", "
            Dim address2 = If(Not selectedFarm.Address.AddressLine2 Is Nothing, selectedFarm.Address.AddressLine2 & ", ", "")
            Dim city = selectedFarm.Address.City & ", "
            Dim county = selectedFarm.Address.County & ", "
            Dim postCode = selectedFarm.Address.PostCode

            address = com & farm & ", " & address1 & address2 & city & county & postCode
        End If

        Return address
    End Function

    ''' <summary>
    ''' Draws the field table: heading box, one row per field numbered from 1, page breaks with a
    ''' repeated header, and a total row. Each area column appears only when its template flag is
    ''' set.
    ''' </summary>
    Private Shared Sub DrawTable(fieldnames As List(Of BoundaryReportBuilderFieldNames), topOfTable As Short, template As BoundaryReportTemplate, selectedcustomer As CustomerDTO, selectedFarm As FarmDTO)

        Dim tableTop As Short = topOfTable
        Dim tableLeft = margin
        Dim tableWidth = pageWidth - (margin * 2)

        ' The name column absorbs the remaining width. For a table width of 535 it becomes 535 -
        ' 295 = 240, so the last column's right line lands at the table's right edge.
        ColumnWidthFieldName = tableWidth - ColumnWidthFieldNo - ColumnWidthFieldReference - ColumnWidthWorkingSize - ColumnWidthFieldSize

        ' The count starts at two and adds one per area column chosen; it only sets
        ' tableColumnSpacing, which limits name length.
        Dim totalColumns = 2

        If template.FieldBoundaries Then totalColumns += 1
        If template.WorkingBoundaries Then totalColumns += 1

        Dim tableColumnSpacing = tableWidth / totalColumns

        DrawTableBoxAndHeadings(tableTop, template, tableWidth, totalColumns, tableColumnSpacing)

        ' Starts at 2 because the first two row slots hold the heading box.
        Dim lineCount = 2
        Dim totalFieldArea As Integer

        Dim sCentre As New StringFormat()
        sCentre.Alignment = StringAlignment.Center
        sCentre.LineAlignment = StringAlignment.Center

        Dim sFar As New StringFormat()
        sFar.Alignment = StringAlignment.Far
        sFar.LineAlignment = StringAlignment.Center

        Dim rowleft As Integer = 0
        For f = 1 To fieldnames.Count

            ' Top of the current row. On the first page the rows sit at 691, 709 … 781; the next,
            ' 799, is past 782, so six rows fit before the first break.
            Dim checkHeight As Object = tableTop + (tableLineSpacing * lineCount)
            ' A row is moved to a new page when its top would pass 782 (800 minus one row). The
            ' grid is closed with a line, then the table restarts at 110 with fresh headings, so
            ' the first row there is at 146.
            If checkHeight > 800 - tableLineSpacing Then
                lineCount = 2
                doc.DrawLine(lightGrayPen, New Point(tableLeft, checkHeight), New Point(tableLeft + tableWidth, checkHeight))
                tableTop = 110
                checkHeight = tableTop + (tableLineSpacing * lineCount)
                doc.NewPage()
                DrawHeader(selectedcustomer, selectedFarm)
                DrawTableBoxAndHeadings(tableTop, template, tableWidth, totalColumns, tableColumnSpacing)
            End If

            'Draw each line
            If lineCount > 1 Then
                ' Top border of the row. The left border is drawn next, and the remaining vertical
                ' lines and right edge come from DrawColumns.
                doc.DrawLine(lightGrayPen, New Point(tableLeft, checkHeight), New Point(tableLeft + tableWidth, checkHeight))
            End If
            doc.DrawLine(lightGrayPen, New Point(tableLeft, checkHeight), New Point(tableLeft, checkHeight + tableLineSpacing))
            DrawColumns(totalColumns, tableLeft, tableColumnSpacing, checkHeight, tableLineSpacing, template)

            ' The number is centred on a point about halfway across the 25-point No. column, 5
            ' points right of its middle.
            doc.DrawString(f.ToString, smallArialFont, blackBrush, New Point(tableLeft + (ColumnWidthFieldNo / 2) + 5, checkHeight + 3), sCentre)

            'Rowstringlength
            rowleft = ColumnWidthFieldNo
            Dim fieldName As String() = {fieldnames(f - 1).FieldName}
            Dim splitFieldName = False

            ' Trims one character at a time until the pixel width measured by TextRenderer is
            ' below 1.95 column spacings. With both area columns and a width of 535, the limit is
            ' 133.75 × 1.95 ≈ 261. An empty name measures 0, so the loop never runs on it.
            Do While TextRenderer.MeasureText(fieldName(0), smallArialFont).Width >= tableColumnSpacing * 1.5 * 1.3
                fieldName(0) = fieldName(0).Substring(0, fieldName(0).Length - 1)
                splitFieldName = True
            Loop
            ' Trailing spaces left by the cut are removed before "..." is added, so the ellipsis
            ' sits right after the last visible character.
            fieldName(0) = fieldName(0).Trim()
            If splitFieldName Then fieldName(0) += "..."


            doc.DrawString(fieldName(0), smallArialFont, blackBrush, New Point(tableLeft + rowleft + 5, checkHeight + 3))

            ' With only one area column, the reference column shifts right by one size column,
            ' which widens the name area. The same choice is made in the headings and grid
            ' methods, so text and lines stay aligned.
            rowleft = If(template.FieldBoundaries AndAlso template.WorkingBoundaries, ColumnWidthFieldNo + ColumnWidthFieldName, ColumnWidthFieldNo + ColumnWidthFieldName + ColumnWidthFieldSize)

            If Not fieldnames(f - 1).FieldReference Is Nothing Then
                doc.DrawString(fieldnames(f - 1).FieldReference, smallNarrowArialFont, blackBrush, New Point(tableLeft + rowleft + 5, checkHeight + 3))
            End If

            If template.FieldBoundaries Then

                ' With working size absent, field size takes the last slot, which is the same x as
                ' the working-size column.
                rowleft = If(template.WorkingBoundaries, ColumnWidthFieldNo + ColumnWidthFieldName + ColumnWidthFieldReference, ColumnWidthFieldNo + ColumnWidthFieldName + ColumnWidthFieldReference + ColumnWidthFieldSize)

                If fieldnames(f - 1).FieldSize > 0 Then
                    doc.DrawString(fieldnames(f - 1).FieldSize.ToString("0.00"), smallArialFont, blackBrush, New Point(tableLeft + rowleft + 5, checkHeight + 3))
                End If
            End If

            If template.WorkingBoundaries Then

                ' Working size always uses the last slot, which starts after the size column.
                rowleft = ColumnWidthFieldNo + ColumnWidthFieldName + ColumnWidthFieldReference + ColumnWidthFieldSize

                If fieldnames(f - 1).WorkingSize > 0 Then
                    doc.DrawString(fieldnames(f - 1).WorkingSize.ToString("0.00"), smallArialFont, blackBrush, New Point(tableLeft + rowleft + 5, checkHeight + 3))
                End If
            End If

            lineCount += 1
        Next

        'Draw total row
        doc.DrawLine(lightGrayPen, New Point(tableLeft, tableTop + (tableLineSpacing * lineCount)), New Point(tableLeft + tableWidth, tableTop + (tableLineSpacing * lineCount)))

        ' The total row sits directly under the last field row on the current page.
        Dim totalHeight = tableTop + (tableLineSpacing * lineCount)

        DrawTotalColumns(totalColumns, tableLeft, tableColumnSpacing, totalHeight, tableLineSpacing, template)

        ' "Total Area" is written in the reference column, so it lines up with the areas on its
        ' right.
        rowleft = If(template.FieldBoundaries AndAlso template.WorkingBoundaries, ColumnWidthFieldNo + ColumnWidthFieldName, ColumnWidthFieldNo + ColumnWidthFieldName + ColumnWidthFieldSize)
        doc.DrawString("Total Area", smallArialFontBold, blackBrush, New Point(tableLeft + rowleft + 5, totalHeight + 3))

        If template.FieldBoundaries Then

            ' The totals include every field, even those whose size was not printed because it was
            ' zero or less.
            Dim totalFieldAreaAsDouble As Single = 0
            For Each f In fieldnames
                totalFieldAreaAsDouble += f.FieldSize
            Next

            ' Rounded to two places but printed with default formatting, so 12.50 shows as "12.5".
            totalFieldAreaAsDouble = Math.Round(totalFieldAreaAsDouble, 2)

            rowleft = If(template.WorkingBoundaries, ColumnWidthFieldNo + ColumnWidthFieldName + ColumnWidthFieldReference, ColumnWidthFieldNo + ColumnWidthFieldName + ColumnWidthFieldReference + ColumnWidthFieldSize)
            doc.DrawString(totalFieldAreaAsDouble.ToString, smallArialFont, blackBrush, New Point(tableLeft + rowleft + 5, totalHeight + 3))
            totalFieldArea += 1
        End If
        If template.WorkingBoundaries Then
            Dim totalWorkingAreaAsDouble As Single = 0
            For Each f In fieldnames
                totalWorkingAreaAsDouble += f.WorkingSize
            Next

            totalWorkingAreaAsDouble = Math.Round(totalWorkingAreaAsDouble, 2)
            rowleft = ColumnWidthFieldNo + ColumnWidthFieldName + ColumnWidthFieldReference + ColumnWidthFieldSize
            doc.DrawString(totalWorkingAreaAsDouble.ToString, smallArialFont, blackBrush, New Point(tableLeft + rowleft + 5, totalHeight + 3))
        End If
    End Sub

    ''' <summary>
    ''' Draws the two-row heading box at topOfTable, its column lines and the heading text. The area
    ''' headings span both rows, with "Area" and the unit on the second.
    ''' </summary>
    Private Shared Sub DrawTableBoxAndHeadings(topOfTable As Short, template As BoundaryReportTemplate, tableWidth As Single, totalColumns As Single, tableColumnSpacing As Single)

        Dim tableTop As Short = topOfTable
        Dim tableLeft = margin

        'Draw outer boundary
        doc.DrawRectangle(lightGrayPen, New Rectangle(tableLeft, tableTop, tableWidth, tableLineSpacing * 2))

        'Draw Columns
        DrawColumns(totalColumns, tableLeft, tableColumnSpacing, tableTop, tableLineSpacing, template)
        ' DrawColumns draws only one row's height, so it is called once per heading row.
        DrawColumns(totalColumns, tableLeft, tableColumnSpacing, tableTop + tableLineSpacing, tableLineSpacing, template)

        'Write headings

        doc.DrawString("No.", smallArialFontBold, blackBrush, New Point(tableLeft + 5, tableTop + 3))

        Dim rowleft As Long = ColumnWidthFieldNo
        doc.DrawString("Field", smallArialFontBold, blackBrush, New Point(tableLeft + 5 + rowleft, tableTop + 3))

        ' Uses the same left positions as DrawTable's rows, so headings sit over their data.
        rowleft = If(template.FieldBoundaries AndAlso template.WorkingBoundaries, ColumnWidthFieldNo + ColumnWidthFieldName, ColumnWidthFieldNo + ColumnWidthFieldName + ColumnWidthFieldSize)
        doc.DrawString("Field Ref", smallArialFontBold, blackBrush, New Point(tableLeft + 5 + rowleft, tableTop + 3))

        If template.FieldBoundaries Then
            rowleft = If(template.WorkingBoundaries, ColumnWidthFieldNo + ColumnWidthFieldName + ColumnWidthFieldReference, ColumnWidthFieldNo + ColumnWidthFieldName + ColumnWidthFieldReference + ColumnWidthFieldSize)
            doc.DrawString("Field", smallArialFontBold, blackBrush, New Point(tableLeft + rowleft + 5, tableTop + 3))
            doc.DrawString("Area" & areaUnit, smallArialFontBold, blackBrush, New Point(tableLeft + rowleft + 5, tableTop + 3 + tableLineSpacing))
        End If
        If template.WorkingBoundaries Then
            rowleft = ColumnWidthFieldNo + ColumnWidthFieldName + ColumnWidthFieldReference + ColumnWidthFieldSize
            doc.DrawString("Working", smallArialFontBold, blackBrush, New Point(tableLeft + rowleft + 5, tableTop + 3))
            doc.DrawString("Area" & areaUnit, smallArialFontBold, blackBrush, New Point(tableLeft + rowleft + 5, tableTop + 3 + tableLineSpacing))
        End If

    End Sub

    ''' <summary>
    ''' Draws the vertical lines of one row of height tableLineSpacing at the running-sum x
    ''' positions. The line between the two size columns is drawn only when both are shown;
    ''' otherwise that slot belongs to the single area column.
    ''' </summary>
    Private Shared Sub DrawColumns(totalColumns As Single, tableLeft As Single, tableColumnSpacing As Single, tableTop As Short, tableLineSpacing As Integer, template As BoundaryReportTemplate)

        Dim rowleft As Long = ColumnWidthFieldNo

        doc.DrawLine(lightGrayPen, New Point(tableLeft + rowleft, tableTop), New Point(tableLeft + rowleft, tableTop + tableLineSpacing)) '2nd column

        ' Start of the reference column: 25 + name width, or 55 further right when only one area
        ' column is shown.
        rowleft = If(template.FieldBoundaries AndAlso template.WorkingBoundaries, ColumnWidthFieldNo + ColumnWidthFieldName, ColumnWidthFieldNo + ColumnWidthFieldName + ColumnWidthFieldSize)
        doc.DrawLine(lightGrayPen, New Point(tableLeft + rowleft, tableTop), New Point(tableLeft + rowleft, tableTop + tableLineSpacing)) '3rd column

        ' Start of the field-size column when both are shown. Without both, the value is not used
        ' because the next line is skipped.
        rowleft = If(template.FieldBoundaries AndAlso template.WorkingBoundaries, ColumnWidthFieldNo + ColumnWidthFieldName + ColumnWidthFieldReference, ColumnWidthFieldNo + ColumnWidthFieldName)

        If template.FieldBoundaries AndAlso template.WorkingBoundaries Then
            doc.DrawLine(lightGrayPen, New Point(tableLeft + rowleft, tableTop), New Point(tableLeft + rowleft, tableTop + tableLineSpacing))
        End If

        ' Start of the last slot, used by working size or by field size alone.
        rowleft = ColumnWidthFieldNo + ColumnWidthFieldName + ColumnWidthFieldReference + ColumnWidthFieldSize
        doc.DrawLine(lightGrayPen, New Point(tableLeft + rowleft, tableTop), New Point(tableLeft + rowleft, tableTop + tableLineSpacing))

        ' The right edge, where the five widths add up to the table width set in DrawTable.
        rowleft = ColumnWidthFieldNo + ColumnWidthFieldName + ColumnWidthFieldReference + ColumnWidthFieldSize + ColumnWidthWorkingSize
        doc.DrawLine(lightGrayPen, New Point(tableLeft + rowleft, tableTop), New Point(tableLeft + rowleft, tableTop + tableLineSpacing))
    End Sub

    ''' <summary>
    ''' Draws the total row's grid, which covers only the reference and area columns. It has no No.
    ''' line, and its bottom rule runs from the reference column to the right edge, so the row reads
    ''' as a box under the area figures.
    ''' </summary>
    Private Shared Sub DrawTotalColumns(totalColumns As Single, tableLeft As Single, tableColumnSpacing As Single, tableTop As Short, tableLineSpacing As Integer, template As BoundaryReportTemplate)

        Dim rowleft As Long

        rowleft = If(template.FieldBoundaries AndAlso template.WorkingBoundaries, ColumnWidthFieldNo + ColumnWidthFieldName, ColumnWidthFieldNo + ColumnWidthFieldName + ColumnWidthFieldSize)
        doc.DrawLine(lightGrayPen, New Point(tableLeft + rowleft, tableTop), New Point(tableLeft + rowleft, tableTop + tableLineSpacing)) '3rd column

        rowleft = If(template.FieldBoundaries AndAlso template.WorkingBoundaries, ColumnWidthFieldNo + ColumnWidthFieldName + ColumnWidthFieldReference, ColumnWidthFieldNo + ColumnWidthFieldName)

        If template.FieldBoundaries AndAlso template.WorkingBoundaries Then
            doc.DrawLine(lightGrayPen, New Point(tableLeft + rowleft, tableTop), New Point(tableLeft + rowleft, tableTop + tableLineSpacing))
        End If

        rowleft = ColumnWidthFieldNo + ColumnWidthFieldName + ColumnWidthFieldReference + ColumnWidthFieldSize
        doc.DrawLine(lightGrayPen, New Point(tableLeft + rowleft, tableTop), New Point(tableLeft + rowleft, tableTop + tableLineSpacing))

        rowleft = ColumnWidthFieldNo + ColumnWidthFieldName + ColumnWidthFieldReference + ColumnWidthFieldSize + ColumnWidthWorkingSize
        doc.DrawLine(lightGrayPen, New Point(tableLeft + rowleft, tableTop), New Point(tableLeft + rowleft, tableTop + tableLineSpacing))

        'Draw line at bottom

        Dim start = If(template.FieldBoundaries AndAlso template.WorkingBoundaries, ColumnWidthFieldNo + ColumnWidthFieldName, ColumnWidthFieldNo + ColumnWidthFieldName + ColumnWidthFieldSize)
        ' The right end of the bottom rule, equal to the table's right edge.
        Dim dest = ColumnWidthFieldNo + ColumnWidthFieldName + ColumnWidthFieldReference + ColumnWidthFieldSize + ColumnWidthWorkingSize

        doc.DrawLine(lightGrayPen, New Point(tableLeft + start, tableTop + tableLineSpacing), New Point(tableLeft + dest, tableTop + tableLineSpacing))


    End Sub

    ''' <summary>
    ''' Releases the shared document and map bitmap. Disposing the bitmap frees the lock on
    ''' boundary.png, so the next BuildFarmBoundaryMap can overwrite it.
    ''' </summary>
    Public Shared Sub ReleaseDocument()
        If Not doc Is Nothing Then doc.Dispose()
        map.Dispose()
    End Sub
End Class
