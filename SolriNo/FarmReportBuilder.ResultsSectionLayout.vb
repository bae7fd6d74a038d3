' Draws one field's soil-sample results table for a chosen crop year onto the shared report
' drawing surface, then returns the vertical position where the next content can start. It reads
' the field record and the template's nutrient list. From those it first places header text above
' the table and builds the grid of fills and lines. It then writes crop and organic-input rows,
' two rows of column headings, and one row per nutrient listed in the template, in the fixed order
' P, K, Mg, OM, pH. The grid, the row counter and the returned height all depend on
' numberOfNutrients matching the number of those nutrient rows that get drawn.
Imports SolriNo.PDFHelper

Partial Public Class FarmReportBuilder

    ''' <summary>
    ''' Expects Year to be 1 to 4 and topOfTable to leave room above it for the three header lines
    ''' drawn at negative offsets, up to 25 units higher. The return value is an Int16 y coordinate
    ''' just below the table plus a gap of one and a half rows.
    ''' </summary>
    Private Shared Function AddSampleResultsSectionLayout(field As PKReportDTO, template As FarmSoilReportSettings, numberOfNutrients As Int16, topOfTable As Int16, Year As Int16) As Int16

        ' Every y coordinate below is topPos plus a whole multiple of rowHeight, plus a small text
        ' inset of 3 or 5.
        Dim rowHeight As Integer = 18
        Dim topPos As Int16 = topOfTable
        Dim leftPos = margin
        Dim tableWidth = pageWidth - margin * 2
        ' Rows 0 and 1 hold crop and organic-input text, and rows 2 and 3 hold headings, so
        ' nutrient rows start at row 4. For example, 5 nutrients give 18 * 9 = 162 units.
        Dim tableHeight As Integer = rowHeight * (numberOfNutrients + 4)
        ' The table is split into 14 equal columns: 0 is the nutrient name and 1 to 6 are
        ' Low/High/Avg pairs of mg/l and index. Column 7 is Target, 8 and 9 form a merged Input
        ' cell, 10 to 12 are Low/High/Avg rate, and 13 is Total/Req.
        Dim columnWidth = tableWidth / 14
        ' Because nutrientColumn equals columnWidth, expressions such as nutrientColumn * 7 below
        ' land on the same grid line as columnWidth * 7.
        Dim nutrientColumn = columnWidth
        ' Adding half a column to a column's left edge gives that column's centre, where the
        ' horizontally centred values are anchored.
        Dim unitsColumn = columnWidth / 2

        ' The sample date comes from the P result if P is in the template and present, otherwise
        ' from pH. With neither, the header prints "Sample Date: " with nothing after it.
        Dim SD = ""

        If template.nutrients.Contains("P") AndAlso field.P IsNot Nothing Then
            SD = field.P.SampleDate
        ElseIf template.nutrients.Contains("pH") AndAlso field.pH IsNot Nothing Then
            SD = field.pH.SampleDate
        End If

        Dim crop As PKReportCroppingDTO

        ' Any Year other than 1, 2 or 3, including 0 or values above 4, falls through to the
        ' fourth crop year. The crop may still be Nothing, which later lines check for.
        Select Case Year
            Case 1
                crop = field.CropYear1
            Case 2
                crop = field.CropYear2
            Case 3
                crop = field.CropYear3
            Case Else
                crop = field.CropYear4
        End Select

        ' The field name and soil type sit 14 units above the table's top edge, outside the
        ' bordered area.
        doc.DrawString(field.FieldName, smallBoldArialFont, blackBrush, New Point(leftPos + 3, topPos - 14))

        ' Soil type starts at 5.5 columns plus 10, so with a 40-unit column it begins at leftPos +
        ' 230, level with the field name.
        If Not field.SoilType = "" Then doc.DrawString("Soil Type: " & field.SoilType, smallBoldArialFont, blackBrush, New Point(leftPos + 10 + nutrientColumn + (columnWidth * 4) + unitsColumn, topPos - 14))

        ' The sample date is drawn 25 units above the table, higher than the field name line, with
        ' pageWidth - 15 passed as its horizontal reference.
        DrawBoldRightText(doc, 10, Color.Black, "Sample Date: " & SD, topPos - 25, "Arial", pageWidth - 15, 20)

        ' The first fill shades the nutrient-name column from row 2 to the bottom of the table
        ' (numberOfNutrients + 2 rows). The second shades the two heading rows across the full
        ' width.
        doc.FillRectangle(backgroundBrush, New Rectangle(leftPos, topPos + (rowHeight * 2), nutrientColumn, rowHeight * (numberOfNutrients + 2)))
        doc.FillRectangle(backgroundBrush, New Rectangle(leftPos, topPos + (rowHeight * 2), tableWidth, rowHeight * 2))

        ' The outer border is drawn after the fills so the shading does not cover it.
        doc.DrawRectangle(lightGrayPen, New Rectangle(leftPos, topPos, tableWidth, tableHeight))

        ' A horizontal line is drawn under each row except the last, which the border closes. The
        ' line under row 2 (i = 3) is only drawn across the mg/l-index pairs and the three rate
        ' columns. That leaves Target, Input and Total/Req as cells two rows tall, whose headings
        ' are placed to span both rows.
        For i = 1 To numberOfNutrients + 3
            If i = 3 Then
                doc.DrawLine(lightGrayPen, New Point(leftPos + nutrientColumn, topPos + rowHeight * i), New Point(leftPos + (columnWidth * 7), topPos + rowHeight * i))
                doc.DrawLine(lightGrayPen, New Point(leftPos + (columnWidth * 10), topPos + rowHeight * i), New Point(leftPos + (columnWidth * 13), topPos + rowHeight * i))
            Else
                doc.DrawLine(lightGrayPen, New Point(leftPos, topPos + rowHeight * i), New Point(leftPos + tableWidth, topPos + rowHeight * i))
            End If
        Next

        ' Counts how many of the bottom rows are OM and pH. Those rows come last in drawing order,
        ' so the vertical lines between each mg/l and index column stop that many rows short of
        ' the bottom. This merges each pair into one cell for OM and pH.
        Dim nutrientCount = 0

        If template.nutrients.Contains("OM") Then nutrientCount += 1
        If template.nutrients.Contains("pH") Then nutrientCount += 1

        ' Vertical lines at columns 1, 3, 5, 7 and 8 run from row 2 to the bottom, so they
        ' separate the Low, High and Avg groups, Target and Input.
        doc.DrawLine(lightGrayPen, New Point(leftPos + nutrientColumn, topPos + rowHeight * 2), New Point(leftPos + nutrientColumn, topPos + tableHeight))
        ' Lines at columns 2, 4 and 6 start at row 3, below the group headings, so "Low", "High"
        ' and "Avg" each span their mg/l and index pair. They end above the OM/pH rows.
        doc.DrawLine(lightGrayPen, New Point(leftPos + nutrientColumn + columnWidth, topPos + rowHeight * 3), New Point(leftPos + nutrientColumn + columnWidth, topPos + tableHeight - (rowHeight * nutrientCount)))
        doc.DrawLine(lightGrayPen, New Point(leftPos + nutrientColumn + (columnWidth * 2), topPos + rowHeight * 2), New Point(leftPos + nutrientColumn + (columnWidth * 2), topPos + tableHeight))
        doc.DrawLine(lightGrayPen, New Point(leftPos + nutrientColumn + (columnWidth * 3), topPos + rowHeight * 3), New Point(leftPos + nutrientColumn + (columnWidth * 3), topPos + tableHeight - (rowHeight * nutrientCount)))
        doc.DrawLine(lightGrayPen, New Point(leftPos + nutrientColumn + (columnWidth * 4), topPos + rowHeight * 2), New Point(leftPos + nutrientColumn + (columnWidth * 4), topPos + tableHeight))
        doc.DrawLine(lightGrayPen, New Point(leftPos + nutrientColumn + (columnWidth * 5), topPos + rowHeight * 3), New Point(leftPos + nutrientColumn + (columnWidth * 5), topPos + tableHeight - (rowHeight * nutrientCount)))
        doc.DrawLine(lightGrayPen, New Point(leftPos + nutrientColumn + (columnWidth * 6), topPos + rowHeight * 2), New Point(leftPos + nutrientColumn + (columnWidth * 6), topPos + tableHeight))
        doc.DrawLine(lightGrayPen, New Point(leftPos + nutrientColumn + (columnWidth * 7), topPos + rowHeight * 2), New Point(leftPos + nutrientColumn + (columnWidth * 7), topPos + tableHeight))

        ' No line is drawn at column 9, which keeps columns 8 and 9 as one Input cell wide enough
        ' for a product name.
        doc.DrawLine(lightGrayPen, New Point(leftPos + nutrientColumn + (columnWidth * 9), topPos + rowHeight * 2), New Point(leftPos + nutrientColumn + (columnWidth * 9), topPos + tableHeight))
        ' Lines at columns 11 and 12 start at row 3 so "Rate (kg/ha)" spans the Low, High and Avg
        ' rate columns. The line at column 13 runs from row 2 to keep the Total/Req cell separate.
        doc.DrawLine(lightGrayPen, New Point(leftPos + nutrientColumn + (columnWidth * 10), topPos + rowHeight * 3), New Point(leftPos + nutrientColumn + (columnWidth * 10), topPos + tableHeight))
        doc.DrawLine(lightGrayPen, New Point(leftPos + nutrientColumn + (columnWidth * 11), topPos + rowHeight * 3), New Point(leftPos + nutrientColumn + (columnWidth * 11), topPos + tableHeight))
        doc.DrawLine(lightGrayPen, New Point(leftPos + nutrientColumn + (columnWidth * 12), topPos + rowHeight * 2), New Point(leftPos + nutrientColumn + (columnWidth * 12), topPos + tableHeight))

        ' The first row reads, for example, "Wheat (12.50Ha)". With no crop for the year it reads
        ' "No Crop Specified (12.50Ha)".
        Dim cropText = "No Crop Specified"
        If Not crop Is Nothing Then cropText = crop.CropName
        cropText = cropText & " (" & field.FieldSize.ToString("0.00") & "Ha)"

        doc.DrawString(cropText, smallArialFont, blackBrush, New Point(leftPos + 3, topPos + 3))

        ' Yield is placed at 5.8 columns plus 3 from the left edge, in the same row as the crop
        ' name.
        If Not crop Is Nothing Then doc.DrawString("Yield: " & crop.TargetYield.ToString("0.0") & "t/Ha", smallArialFont, blackBrush, New Point(leftPos + 3 + (nutrientColumn * 1.8) + (columnWidth * 4), topPos + 3))
        ' Each pair of spaces in the crop option becomes one space, in a single pass, so three
        ' spaces still leave two. The text is drawn 7 units above the table.
        If Not crop Is Nothing Then DrawRightText(doc, 10, Color.Black, crop.CropOption.Replace("  ", " "), topPos - 7, "Arial", pageWidth - 15, 20)

        doc.DrawString("Organic Material Applied:", smallArialFont, blackBrush, New Point(leftPos + 3, topPos + 3 + rowHeight))
        ' The organic input is printed only when the crop exists and has an input name. Its rate
        ' uses two decimals, and "None" is shown otherwise.
        If Not crop Is Nothing AndAlso Not crop.OrganicInputName Is Nothing Then
            doc.DrawString(crop.OrganicInputName & " - " & crop.OrganicApplicationRate.ToString("0.00") & " t or m3/Ha", smallArialFont, blackBrush, New Point(leftPos + 3 + (columnWidth * 3), topPos + 3 + rowHeight))
        Else
            doc.DrawString("None", smallArialFont, blackBrush, New Point(leftPos + 3 + (columnWidth * 3), topPos + 3 + rowHeight))
        End If

        ' Row 2 group headings: Low, High and Avg sit over the mg/l-index pairs at columns 1, 3
        ' and 5, offset by half a column plus 10.
        doc.DrawString("Low", smallArialFont, blackBrush, New Point(leftPos + 10 + nutrientColumn + unitsColumn, topPos + 3 + rowHeight * 2))
        doc.DrawString("High", smallArialFont, blackBrush, New Point(leftPos + 10 + (nutrientColumn * 3) + unitsColumn, topPos + 3 + rowHeight * 2))
        doc.DrawString("Avg", smallArialFont, blackBrush, New Point(leftPos + 10 + (nutrientColumn * 5) + unitsColumn, topPos + 3 + rowHeight * 2))
        ' Target and Input are shifted down half a row so they sit centred across the two merged
        ' heading rows.
        doc.DrawString("Target", smallArialFont, blackBrush, New Point(leftPos + 4 + (nutrientColumn * 7), (topPos + 3 + rowHeight * 2) + rowHeight / 2))

        doc.DrawString("Input", smallArialFont, blackBrush, New Point(leftPos + 4 + (nutrientColumn * 8) + unitsColumn, (topPos + 3 + rowHeight * 2) + rowHeight / 2))
        ' "Rate (kg/ha)" heads columns 10 to 12. "Total" goes in column 13 of the same row, above
        ' "Req" in row 3.
        doc.DrawString("Rate (kg/ha)", smallArialFont, blackBrush, New Point(leftPos + 10 + (nutrientColumn * 10) + unitsColumn, topPos + 3 + rowHeight * 2))

        doc.DrawString("Total", smallArialFont, blackBrush, New Point(leftPos + 8 + (nutrientColumn * 13), topPos + 3 + rowHeight * 2))

        ' Row 3 labels each value column: mg/l and index for the three sample groups, then Low,
        ' High, Avg and Req for the rate columns.
        doc.DrawString("mg/l", smallArialFont, blackBrush, New Point(leftPos + 10 + nutrientColumn, topPos + 3 + rowHeight * 3))
        doc.DrawString("index", smallArialFont, blackBrush, New Point(leftPos + 8 + nutrientColumn + columnWidth, topPos + 3 + rowHeight * 3))

        doc.DrawString("mg/l", smallArialFont, blackBrush, New Point(leftPos + 10 + nutrientColumn + (columnWidth * 2), topPos + 3 + rowHeight * 3))
        doc.DrawString("index", smallArialFont, blackBrush, New Point(leftPos + 8 + nutrientColumn + (columnWidth * 3), topPos + 3 + rowHeight * 3))

        doc.DrawString("mg/l", smallArialFont, blackBrush, New Point(leftPos + 10 + nutrientColumn + (columnWidth * 4), topPos + 3 + rowHeight * 3))
        doc.DrawString("index", smallArialFont, blackBrush, New Point(leftPos + 8 + nutrientColumn + (columnWidth * 5), topPos + 3 + rowHeight * 3))

        doc.DrawString("Low", smallArialFont, blackBrush, New Point(leftPos + 10 + nutrientColumn + (columnWidth * 9), topPos + 3 + rowHeight * 3))
        doc.DrawString("High", smallArialFont, blackBrush, New Point(leftPos + 10 + nutrientColumn + (columnWidth * 10), topPos + 3 + rowHeight * 3))
        doc.DrawString("Avg", smallArialFont, blackBrush, New Point(leftPos + 10 + nutrientColumn + (columnWidth * 11), topPos + 3 + rowHeight * 3))
        doc.DrawString("Req", smallArialFont, blackBrush, New Point(leftPos + 10 + nutrientColumn + (columnWidth * 12), topPos + 3 + rowHeight * 3))

        ' The nutrient values passed this format are centred horizontally on their x, which is a
        ' column's left edge plus half a column.
        Dim format As New StringFormat
        format.Alignment = StringAlignment.Center
        format.LineAlignment = StringAlignment.Center

        Dim formatt As New StringFormat
        format.Alignment = StringAlignment.Center
        format.LineAlignment = StringAlignment.Near

        ' Row counter for nutrient rows, starting after the four heading rows. Each nutrient
        ' listed in the template takes the next row even when its data is missing, so later rows
        ' keep the positions the grid expects.
        Dim i2 = 4

        ' The P row label is drawn whenever the template lists P. The values below are only drawn
        ' when the field has a P result with nutrient data; otherwise the row stays blank apart
        ' from its label.
        If template.nutrients.Contains("P") Then

            doc.DrawString("P", smallArialFont, blackBrush, New Point(leftPos + 3, topPos + 3 + rowHeight * i2))

            If Not field.P Is Nothing Then
                If Not field.P.Nutrient Is Nothing Then
                    ' Sample values use one decimal and index values are drawn as given, each
                    ' centred in its own column. Column 7 holds the target index.
                    doc.DrawString(field.P.Nutrient.MinimumValue.ToString("0.0"), smallArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + unitsColumn, topPos + 3 + rowHeight * i2), format)
                    doc.DrawString(field.P.Nutrient.MinimumIndex, smallArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + columnWidth + unitsColumn, topPos + 3 + rowHeight * i2), format)
                    doc.DrawString(field.P.Nutrient.MaximumValue.ToString("0.0"), smallArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + (columnWidth * 2) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                    doc.DrawString(field.P.Nutrient.MaximumIndex, smallArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + (columnWidth * 3) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                    doc.DrawString(field.P.Nutrient.AverageValue.ToString("0.0"), smallArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + (columnWidth * 4) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                    doc.DrawString(field.P.Nutrient.AverageIndex, smallArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + (columnWidth * 5) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                    doc.DrawString(field.P.Nutrient.TargetIndex, smallArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + (columnWidth * 6) + unitsColumn, topPos + 3 + rowHeight * i2), format)

                    ' Only the block for the given Year draws, and only when that year's VRT data
                    ' exists. For a Year outside 1 to 4 no rate values appear.
                    If (Year = 1 AndAlso Not field.P.VRTYear1 Is Nothing) Or (Year = 2 AndAlso Not field.P.VRTYear2 Is Nothing) Or (Year = 3 AndAlso Not field.P.VRTYear3 Is Nothing) Or (Year = 4 AndAlso Not field.P.VRTYear4 Is Nothing) Then

                        ' The product name is cut to fit 1.8 columns in the smallest font, inside
                        ' the two-column Input cell. It is drawn 5 units down instead of 3 because
                        ' of the smaller font.
                        doc.DrawString(TrimText(field.P.VRTProductName, columnWidth * 1.8, smallestArialFont), smallestArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + (columnWidth * 7), topPos + 5 + rowHeight * i2), formatt)

                        If Year = 1 Then
                            ' Rate minimum, maximum and average are rounded to whole numbers and
                            ' centred in columns 10 to 12.
                            doc.DrawString(field.P.VRTYear1.MinimumValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 9) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString(field.P.VRTYear1.MaximumValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 10) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString(field.P.VRTYear1.AverageValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 11) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            ' The total is divided by 1000 and suffixed "t", so a TotalProduct of
                            ' 2340 prints "2.34t" in column 13.
                            doc.DrawString((field.P.VRTYear1.TotalProduct / 1000).ToString("0.00") & "t", smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 12) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                        End If
                        If Year = 2 Then
                            doc.DrawString(field.P.VRTYear2.MinimumValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 9) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString(field.P.VRTYear2.MaximumValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 10) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString(field.P.VRTYear2.AverageValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 11) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString((field.P.VRTYear2.TotalProduct / 1000).ToString("0.00") & "t", smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 12) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                        End If
                        If Year = 3 Then
                            doc.DrawString(field.P.VRTYear3.MinimumValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 9) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString(field.P.VRTYear3.MaximumValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 10) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString(field.P.VRTYear3.AverageValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 11) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString((field.P.VRTYear3.TotalProduct / 1000).ToString("0.00") & "t", smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 12) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                        End If
                        If Year = 4 Then
                            doc.DrawString(field.P.VRTYear4.MinimumValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 9) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString(field.P.VRTYear4.MaximumValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 10) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString(field.P.VRTYear4.AverageValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 11) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString((field.P.VRTYear4.TotalProduct / 1000).ToString("0.00") & "t", smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 12) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                        End If

                    End If
                End If
            End If

            i2 += 1
        End If

        ' K follows the same layout and null checks as P, on the next row, with only the selected
        ' year's VRT values drawn.
        If template.nutrients.Contains("K") Then

            doc.DrawString("K", smallArialFont, blackBrush, New Point(leftPos + 3, topPos + 3 + rowHeight * i2))

            If Not field.K Is Nothing Then
                If Not field.K.Nutrient Is Nothing Then
                    doc.DrawString(field.K.Nutrient.MinimumValue.ToString("0.0"), smallArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + unitsColumn, topPos + 3 + rowHeight * i2), format)
                    doc.DrawString(field.K.Nutrient.MinimumIndex, smallArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + columnWidth + unitsColumn, topPos + 3 + rowHeight * i2), format)
                    doc.DrawString(field.K.Nutrient.MaximumValue.ToString("0.0"), smallArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + (columnWidth * 2) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                    doc.DrawString(field.K.Nutrient.MaximumIndex, smallArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + (columnWidth * 3) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                    doc.DrawString(field.K.Nutrient.AverageValue.ToString("0.0"), smallArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + (columnWidth * 4) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                    doc.DrawString(field.K.Nutrient.AverageIndex, smallArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + (columnWidth * 5) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                    doc.DrawString(field.K.Nutrient.TargetIndex, smallArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + (columnWidth * 6) + unitsColumn, topPos + 3 + rowHeight * i2), format)

                    If (Year = 1 AndAlso Not field.K.VRTYear1 Is Nothing) Or (Year = 2 AndAlso Not field.K.VRTYear2 Is Nothing) Or (Year = 3 AndAlso Not field.K.VRTYear3 Is Nothing) Or (Year = 4 AndAlso Not field.K.VRTYear4 Is Nothing) Then

                        doc.DrawString(TrimText(field.K.VRTProductName, columnWidth * 1.8, smallestArialFont), smallestArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + (columnWidth * 7), topPos + 5 + rowHeight * i2), formatt)

                        If Year = 1 Then
                            doc.DrawString(field.K.VRTYear1.MinimumValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 9) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString(field.K.VRTYear1.MaximumValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 10) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString(field.K.VRTYear1.AverageValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 11) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString((field.K.VRTYear1.TotalProduct / 1000).ToString("0.00") & "t", smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 12) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                        End If
                        If Year = 2 Then
                            doc.DrawString(field.K.VRTYear2.MinimumValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 9) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString(field.K.VRTYear2.MaximumValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 10) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString(field.K.VRTYear2.AverageValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 11) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString((field.K.VRTYear2.TotalProduct / 1000).ToString("0.00") & "t", smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 12) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                        End If
                        If Year = 3 Then
                            doc.DrawString(field.K.VRTYear3.MinimumValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 9) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString(field.K.VRTYear3.MaximumValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 10) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString(field.K.VRTYear3.AverageValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 11) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString((field.K.VRTYear3.TotalProduct / 1000).ToString("0.00") & "t", smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 12) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                        End If
                        If Year = 4 Then
                            doc.DrawString(field.K.VRTYear4.MinimumValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 9) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString(field.K.VRTYear4.MaximumValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 10) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString(field.K.VRTYear4.AverageValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 11) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString((field.K.VRTYear4.TotalProduct / 1000).ToString("0.00") & "t", smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 12) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                        End If
                    End If

                End If
            End If

            i2 += 1
        End If

        ' Mg uses the same layout as P and K. Its row index depends on whether P and K were listed
        ' before it.
        If template.nutrients.Contains("Mg") Then

            doc.DrawString("Mg", smallArialFont, blackBrush, New Point(leftPos + 3, topPos + 3 + rowHeight * i2))

            If Not field.Mg Is Nothing Then
                If Not field.Mg.Nutrient Is Nothing Then
                    doc.DrawString(field.Mg.Nutrient.MinimumValue.ToString("0.0"), smallArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + unitsColumn, topPos + 3 + rowHeight * i2), format)
                    doc.DrawString(field.Mg.Nutrient.MinimumIndex, smallArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + columnWidth + unitsColumn, topPos + 3 + rowHeight * i2), format)
                    doc.DrawString(field.Mg.Nutrient.MaximumValue.ToString("0.0"), smallArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + (columnWidth * 2) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                    doc.DrawString(field.Mg.Nutrient.MaximumIndex, smallArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + (columnWidth * 3) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                    doc.DrawString(field.Mg.Nutrient.AverageValue.ToString("0.0"), smallArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + (columnWidth * 4) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                    doc.DrawString(field.Mg.Nutrient.AverageIndex, smallArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + (columnWidth * 5) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                    doc.DrawString(field.Mg.Nutrient.TargetIndex, smallArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + (columnWidth * 6) + unitsColumn, topPos + 3 + rowHeight * i2), format)

                    If (Year = 1 AndAlso Not field.Mg.VRTYear1 Is Nothing) Or (Year = 2 AndAlso Not field.Mg.VRTYear2 Is Nothing) Or (Year = 3 AndAlso Not field.Mg.VRTYear3 Is Nothing) Or (Year = 4 AndAlso Not field.Mg.VRTYear4 Is Nothing) Then

                        doc.DrawString(TrimText(field.Mg.VRTProductName, columnWidth * 1.8, smallestArialFont), smallestArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + (columnWidth * 7), topPos + 5 + rowHeight * i2), formatt)

                        If Year = 1 Then
                            doc.DrawString(field.Mg.VRTYear1.MinimumValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 9) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString(field.Mg.VRTYear1.MaximumValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 10) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString(field.Mg.VRTYear1.AverageValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 11) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString((field.Mg.VRTYear1.TotalProduct / 1000).ToString("0.00") & "t", smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 12) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                        End If
                        If Year = 2 Then
                            doc.DrawString(field.Mg.VRTYear2.MinimumValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 9) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString(field.Mg.VRTYear2.MaximumValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 10) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString(field.Mg.VRTYear2.AverageValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 11) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString((field.Mg.VRTYear2.TotalProduct / 1000).ToString("0.00") & "t", smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 12) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                        End If
                        If Year = 3 Then
                            doc.DrawString(field.Mg.VRTYear3.MinimumValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 9) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString(field.Mg.VRTYear3.MaximumValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 10) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString(field.Mg.VRTYear3.AverageValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 11) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString((field.Mg.VRTYear3.TotalProduct / 1000).ToString("0.00") & "t", smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 12) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                        End If
                        If Year = 4 Then
                            doc.DrawString(field.Mg.VRTYear4.MinimumValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 9) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString(field.Mg.VRTYear4.MaximumValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 10) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString(field.Mg.VRTYear4.AverageValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 11) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString((field.Mg.VRTYear4.TotalProduct / 1000).ToString("0.00") & "t", smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 12) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                        End If
                    End If

                End If
            End If

            i2 += 1
        End If

        ' OM is one of the rows counted in nutrientCount, so its mg/l and index cells are merged
        ' by the shortened vertical lines.
        If template.nutrients.Contains("OM") Then

            doc.DrawString("OM", smallArialFont, blackBrush, New Point(leftPos + 3, topPos + 3 + rowHeight * i2))

            If Not field.OM Is Nothing Then
                ' If any of minimum, average or maximum is exactly zero, the OM row shows only its
                ' label.
                If Not field.OM.MinimumValue = 0 AndAlso Not field.OM.AverageValue = 0 AndAlso Not field.OM.MaximumValue = 0 Then

                    ' The x positions fall on the column 2, 4 and 6 boundaries, which is the
                    ' centre of each merged pair. Values get one decimal and a "%" sign, for
                    ' example "3.4%".
                    doc.DrawString(field.OM.MinimumValue.ToString("0.0") & "%", smallArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + columnWidth, topPos + 3 + rowHeight * i2), format)
                    doc.DrawString(field.OM.MaximumValue.ToString("0.0") & "%", smallArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + (columnWidth * 3), topPos + 3 + rowHeight * i2), format)
                    doc.DrawString(field.OM.AverageValue.ToString("0.0") & "%", smallArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + (columnWidth * 5), topPos + 3 + rowHeight * i2), format)
                    ' OM has no input product, so the Input cell shows "N/A" in the same small
                    ' font and offset as a product name.
                    doc.DrawString("N/A", smallestArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + (columnWidth * 7), topPos + 5 + rowHeight * i2), formatt)

                End If
            End If

            i2 += 1
        End If

        ' pH is the last row, so i2 is not advanced after it.
        If template.nutrients.Contains("pH") Then

            doc.DrawString("pH", smallArialFont, blackBrush, New Point(leftPos + 3, topPos + 3 + rowHeight * i2))

            If Not field.pH Is Nothing Then
                If Not field.pH.Nutrient Is Nothing Then

                    ' Like OM, the pH values are centred on the merged pair boundaries. Only the
                    ' target index uses its own column centre.
                    doc.DrawString(field.pH.Nutrient.MinimumValue.ToString("0.0"), smallArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + columnWidth, topPos + 3 + rowHeight * i2), format)
                    doc.DrawString(field.pH.Nutrient.MaximumValue.ToString("0.0"), smallArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + (columnWidth * 3), topPos + 3 + rowHeight * i2), format)
                    doc.DrawString(field.pH.Nutrient.AverageValue.ToString("0.0"), smallArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + (columnWidth * 5), topPos + 3 + rowHeight * i2), format)
                    doc.DrawString(CStr(field.pH.Nutrient.TargetIndex), smallArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + (columnWidth * 6) + unitsColumn, topPos + 3 + rowHeight * i2), format)

                    ' Only years 1 and 2 have pH rate data. For years 3 and 4 the pH row shows
                    ' sample values and target but no input or rates.
                    If (Year = 1 AndAlso Not field.pH.VRTYear1 Is Nothing) Or (Year = 2 AndAlso Not field.pH.VRTYear2 Is Nothing) Then

                        doc.DrawString(TrimText(field.pH.VRTProductName, columnWidth * 1.8, smallestArialFont), smallestArialFont, blackBrush, New Point(leftPos + 3 + nutrientColumn + (columnWidth * 7), topPos + 5 + rowHeight * i2), formatt)

                        If Year = 1 Then

                            ' An asterisk is added to the year-1 pH total when year-2 pH data also
                            ' exists, for example "2.3t*".
                            Dim gr = ""
                            If Not field.pH.VRTYear2 Is Nothing Then gr = "*"

                            doc.DrawString(field.pH.VRTYear1.MinimumValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 9) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString(field.pH.VRTYear1.MaximumValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 10) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString(field.pH.VRTYear1.AverageValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 11) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            ' pH totals use one decimal, unlike the two used for P, K and Mg, so
                            ' 2340 prints "2.3t".
                            doc.DrawString((field.pH.VRTYear1.TotalProduct / 1000).ToString("0.0") & "t" & gr, smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 12) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                        End If

                        If Year = 2 Then

                            doc.DrawString(field.pH.VRTYear2.MinimumValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 9) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString(field.pH.VRTYear2.MaximumValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 10) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString(field.pH.VRTYear2.AverageValue.ToString("0"), smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 11) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                            doc.DrawString((field.pH.VRTYear2.TotalProduct / 1000).ToString("0.0") & "t", smallArialFont, blackBrush, New Point(leftPos + nutrientColumn + (columnWidth * 12) + unitsColumn, topPos + 3 + rowHeight * i2), format)
                        End If
                    End If
                End If
            End If
        End If

        ' With 5 nutrients and rowHeight 18, this returns topOfTable + 162 + 18 + 9 = topOfTable +
        ' 189. CShort raises an overflow if the sum exceeds 32767.
        Return CShort(topOfTable + tableHeight + rowHeight + (rowHeight / 2))
    End Function

End Class
