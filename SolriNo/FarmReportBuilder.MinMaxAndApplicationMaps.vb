' Draws parts of the detailed pages of a farm soil report onto the shared PDF document: a small
' low/high/average block for a nutrient or pH map, the application maps for a chosen year, and a
' boxed application summary. AddApplicationMaps works out the cropping year once, then walks the
' summary records and hands each selected nutrient's map for that year to AddApplicationMap, or to
' AddLimeMap for pH. AddDetailedApplicationMapMinMax places its box from the page width and margin
' alone, so it always lands in the same spot on a page. All three methods draw through the same
' doc, brushes, pens and fonts.
Imports Alriria.BlackBoxAPI.Client.Model
Imports C1.C1Pdf
Partial Public Class FarmReportBuilder

#Region "Detailed Pages"

    ''' <summary>
    ''' Draws a four-row block at startPosition, with bold labels in one column and values 20 points
    ''' to the right. Rows are 7 points apart, so the block spans 21 points below startPosition.
    ''' Only the exact string "pH" is treated as pH. Any other nutrient casts mapObject to
    ''' PKReportMapDTO, so passing the wrong DTO type throws InvalidCastException at the CType.
    ''' </summary>
    Private Shared Sub AddDetailedNutrientMapMinMax(template As FarmSoilReportSettings, mapObject As Object, startPosition As Point, nutrient As String)
        ' Declared As Object, so SampleDate and Nutrient are resolved late-bound at run time. Both
        ' DTO types must expose these members under the names used below.
        Dim result As Object
        If nutrient = "pH" Then
            result = CType(mapObject, pHReportMapDTO)
        Else
            result = CType(mapObject, PKReportMapDTO)
        End If

        ' Both 6-point fonts are disposed when the Using block ends. Their size keeps each line
        ' inside the 7-point row spacing.
        Using boldFont As New Font("Arial", 6, FontStyle.Bold), regularFont As New Font("Arial", 6)
            doc.DrawString("Date:", boldFont, blackBrush, New Point(startPosition.X, startPosition.Y))
            doc.DrawString("Low:", boldFont, blackBrush, New Point(startPosition.X, startPosition.Y + 7))
            doc.DrawString("High:", boldFont, blackBrush, New Point(startPosition.X, startPosition.Y + 14))
            doc.DrawString("Avg:", boldFont, blackBrush, New Point(startPosition.X, startPosition.Y + 21))

            ' The sample date is passed straight to DrawString and is not formatted here.
            doc.DrawString(result.SampleDate, regularFont, blackBrush, New Point(startPosition.X + 20, startPosition.Y))

            If nutrient = "pH" Then
                ' pH keeps one decimal place. For example, an average of 6.47 is shown as 6.5.
                doc.DrawString(Math.Round(result.Nutrient.MinimumValue, 1).ToString(), regularFont, blackBrush, New Point(startPosition.X + 20, startPosition.Y + 7))
                doc.DrawString(Math.Round(result.Nutrient.MaximumValue, 1).ToString(), regularFont, blackBrush, New Point(startPosition.X + 20, startPosition.Y + 14))
                doc.DrawString(Math.Round(result.Nutrient.AverageValue, 1).ToString(), regularFont, blackBrush, New Point(startPosition.X + 20, startPosition.Y + 21))
            Else
                ' Non-pH nutrients show either the index values as they come, or whole-number ppm
                ' values, depending on the template's field display type.
                If template.DisplayTypeForFieldNutrient = DisplayType.INDICIES Then
                    doc.DrawString(result.Nutrient.MinimumIndex, regularFont, blackBrush, New Point(startPosition.X + 20, startPosition.Y + 7))
                    doc.DrawString(result.Nutrient.MaximumIndex, regularFont, blackBrush, New Point(startPosition.X + 20, startPosition.Y + 14))
                    doc.DrawString(result.Nutrient.AverageIndex, regularFont, blackBrush, New Point(startPosition.X + 20, startPosition.Y + 21))
                Else
                    ' Math.Round with no digits argument uses banker's rounding, so 12.5 ppm
                    ' prints as 12 and 13.5 ppm prints as 14.
                    doc.DrawString(Math.Round(result.Nutrient.MinimumValue).ToString() + " ppm", regularFont, blackBrush, New Point(startPosition.X + 20, startPosition.Y + 7))
                    doc.DrawString(Math.Round(result.Nutrient.MaximumValue).ToString() + " ppm", regularFont, blackBrush, New Point(startPosition.X + 20, startPosition.Y + 14))
                    doc.DrawString(Math.Round(result.Nutrient.AverageValue).ToString() + " ppm", regularFont, blackBrush, New Point(startPosition.X + 20, startPosition.Y + 21))
                End If
            End If
        End Using
    End Sub

#Region "Application Maps"

    ''' <summary>
    ''' The year (1–4) decides which VRTYear property of each nutrient is mapped. A year outside 1–4
    ''' draws nothing. A nutrient is drawn only when the template selects it and the record has data
    ''' for it. Records are handled in list order, and within each record the order is P, K, Mg,
    ''' then pH.
    ''' </summary>
    Private Shared Sub AddApplicationMaps(summaryRecords As List(Of PKReportDTO), template As FarmSoilReportSettings, selectedCustomer As CustomerDTO, selectedFarm As FarmDTO, year As Short)
        ' The cropping year is computed once for the whole list, from a sample date taken from all
        ' the records. Every map in this call therefore gets the same cropping year.
        Dim cropYear As Object = CalculateCroppingYearFromSampleDateAndChosenYear(GetSampleDate(summaryRecords, template), year)

        For Each item As PKReportDTO In summaryRecords
            If year = 1 Then
                If template.nutrients.Contains("P") Then
                    If item.P IsNot Nothing Then
                        AddApplicationMap(item.P.VRTYear1, item.P, template, selectedCustomer, selectedFarm, item, year, cropYear)
                    End If
                End If

                If template.nutrients.Contains("K") Then
                    If item.K IsNot Nothing Then
                        AddApplicationMap(item.K.VRTYear1, item.K, template, selectedCustomer, selectedFarm, item, year, cropYear)
                    End If
                End If

                If template.nutrients.Contains("Mg") Then
                    If item.Mg IsNot Nothing Then
                        AddApplicationMap(item.Mg.VRTYear1, item.Mg, template, selectedCustomer, selectedFarm, item, year, cropYear)
                    End If
                End If

                ' Lime maps from pH are produced only for years 1 and 2. The year 3 and 4 branches
                ' handle only P, K and Mg.
                If template.nutrients.Contains("pH") Then
                    If item.pH IsNot Nothing Then
                        AddLimeMap(item.pH.VRTYear1, item.pH, template, selectedCustomer, selectedFarm, item, year, cropYear)
                    End If
                End If
            End If

            If year = 2 Then
                If template.nutrients.Contains("P") Then
                    If item.P IsNot Nothing Then
                        AddApplicationMap(item.P.VRTYear2, item.P, template, selectedCustomer, selectedFarm, item, year, cropYear)
                    End If
                End If

                If template.nutrients.Contains("K") Then
                    If item.K IsNot Nothing Then
                        AddApplicationMap(item.K.VRTYear2, item.K, template, selectedCustomer, selectedFarm, item, year, cropYear)
                    End If
                End If

                If template.nutrients.Contains("Mg") Then
                    If item.Mg IsNot Nothing Then
                        AddApplicationMap(item.Mg.VRTYear2, item.Mg, template, selectedCustomer, selectedFarm, item, year, cropYear)
                    End If
                End If

                If template.nutrients.Contains("pH") Then
                    If item.pH IsNot Nothing Then
                        AddLimeMap(item.pH.VRTYear2, item.pH, template, selectedCustomer, selectedFarm, item, year, cropYear)
                    End If
                End If
            End If

            If year = 3 Then
                If template.nutrients.Contains("P") Then
                    If item.P IsNot Nothing Then
                        AddApplicationMap(item.P.VRTYear3, item.P, template, selectedCustomer, selectedFarm, item, year, cropYear)
                    End If
                End If

                If template.nutrients.Contains("K") Then
                    If item.K IsNot Nothing Then
                        AddApplicationMap(item.K.VRTYear3, item.K, template, selectedCustomer, selectedFarm, item, year, cropYear)
                    End If
                End If

                If template.nutrients.Contains("Mg") Then
                    If item.Mg IsNot Nothing Then
                        AddApplicationMap(item.Mg.VRTYear3, item.Mg, template, selectedCustomer, selectedFarm, item, year, cropYear)
                    End If
                End If

            End If

            If year = 4 Then
                If template.nutrients.Contains("P") Then
                    If item.P IsNot Nothing Then
                        AddApplicationMap(item.P.VRTYear4, item.P, template, selectedCustomer, selectedFarm, item, year, cropYear)
                    End If
                End If

                If template.nutrients.Contains("K") Then
                    If item.K IsNot Nothing Then
                        AddApplicationMap(item.K.VRTYear4, item.K, template, selectedCustomer, selectedFarm, item, year, cropYear)
                    End If
                End If

                If template.nutrients.Contains("Mg") Then
                    If item.Mg IsNot Nothing Then
                        AddApplicationMap(item.Mg.VRTYear4, item.Mg, template, selectedCustomer, selectedFarm, item, year, cropYear)
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Draws a header and a 120-point-high box in the right half of the page, below a square area
    ''' whose side is the printable width. For example, with pageWidth 612 and margin 36, the box
    ''' sits at x 342, y 696 and is 234 wide.
    ''' </summary>
    Private Shared Sub AddDetailedApplicationMapMinMax(template As FarmSoilReportSettings, result As PKReportDTO, map As PKReportVRTMapDTO, year As Short, targetIndex As String, productName As String, nutrientName As String, croppingYear As String)

        ' The header is drawn at the same x, y and width as the rectangle below it, so the title
        ' sits on the box's top edge.
        DrawSmallSectionHeader(nutrientName + " Application Summary", (pageWidth / 2) + margin, margin + 120 + (pageWidth - (margin * 2)), (pageWidth / 2) - (margin * 2))

        doc.DrawRectangle(blackPen, New RectangleF((pageWidth / 2) + margin, margin + 120 + (pageWidth - (margin * 2)), (pageWidth / 2) - (margin * 2), 120))

        ' Text starts 10 points in from the box's left edge and 20 points below its top. With the
        ' example figures above, that is (352, 716). The Double coordinates are converted to whole
        ' points when the Point is built.
        Dim startPosition As Point = New Point(pageWidth / 2 + margin + 10, margin + 120 + (pageWidth - (margin * 2)) + 20)

        ' Seven label rows are spaced 14 points apart, so the last row starts 84 points below
        ' startPosition. That keeps all rows inside the 120-point box.
        doc.DrawString("Layer Name:", smallBoldArialFont, blackBrush, New Point(startPosition.X, startPosition.Y))
        doc.DrawString("Target Index:", smallBoldArialFont, blackBrush, New Point(startPosition.X, startPosition.Y + 14))
        doc.DrawString("Product:", smallBoldArialFont, blackBrush, New Point(startPosition.X, startPosition.Y + 28))
        ' The requirement label carries the cropping year passed in, followed by " Req:".
        doc.DrawString(croppingYear + " Req:", smallBoldArialFont, blackBrush, New Point(startPosition.X, startPosition.Y + 42))
        doc.DrawString("Low App Rate:", smallBoldArialFont, blackBrush, New Point(startPosition.X, startPosition.Y + 56))
        doc.DrawString("High App Rate:", smallBoldArialFont, blackBrush, New Point(startPosition.X, startPosition.Y + 70))
        doc.DrawString("Avg App Rate:", smallBoldArialFont, blackBrush, New Point(startPosition.X, startPosition.Y + 84))

        ' Names of 30 or more characters are cut to their first 25 characters plus "...". A
        ' 40-character name becomes 28 characters, while a 29-character name is shown whole. A
        ' null LayerName fails on the Length call.
        Dim lName As String = If(map.LayerName.Length < 30, map.LayerName, Left(map.LayerName, 25) + "...")

        doc.DrawString(lName, smallArialFont, blackBrush, New Point(startPosition.X + 80, startPosition.Y))
        doc.DrawString(targetIndex, smallArialFont, blackBrush, New Point(startPosition.X + 80, startPosition.Y + 14))
        doc.DrawString(productName, smallArialFont, blackBrush, New Point(startPosition.X + 80, startPosition.Y + 28))
        ' The total product is divided by 1000 and shown with two decimals and a " t" unit. For
        ' example, 12345 is shown as "12.35 t".
        doc.DrawString((map.TotalProduct / 1000).ToString("0.00") + " t", smallArialFont, blackBrush, New Point(startPosition.X + 80, startPosition.Y + 42))
        ' Application rates are rounded to whole kg/ha with banker's rounding. For example, 152.5
        ' is shown as 152 and 153.5 as 154.
        doc.DrawString(Math.Round(map.MinimumValue).ToString + " kg/ha", smallArialFont, blackBrush, New Point(startPosition.X + 80, startPosition.Y + 56))
        doc.DrawString(Math.Round(map.MaximumValue).ToString + " kg/ha", smallArialFont, blackBrush, New Point(startPosition.X + 80, startPosition.Y + 70))
        doc.DrawString(Math.Round(map.AverageValue).ToString + " kg/ha", smallArialFont, blackBrush, New Point(startPosition.X + 80, startPosition.Y + 84))
    End Sub

#End Region

#End Region

End Class
