' Renders one field's nutrient map into one of four quarter-page slots of the PDF report, with a
' header, a bordered image, a legend and a min/max block. AddDetailedNutrientMap asks Snapshot to
' build an 800×800 image from the nutrient file, then loads a bitmap from the path Snapshot gives
' for that same file, so the create call must come first. It then places the image by slot number
' and hands the legend to AddDetailedNutrientMapIndicies and the value range to
' AddDetailedNutrientMapMinMax. All drawing goes to the shared doc, images, margin, pageWidth and
' blackPen members of the partial class.
Imports C1.C1Pdf
Imports System.Drawing
Imports System.Drawing.Text
Imports Geocoding.Google
Imports GMap.NET.WindowsForms.Markers
Imports GMap.NET.WindowsForms
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports System.Drawing.Drawing2D
Imports System.Linq

Partial Public Class FarmReportBuilder

    ''' <summary>
    ''' map is Object, so Nutrient, Samples and the lowercase nutrient.filename are resolved by late
    ''' binding at run time, and a missing member throws then. Only positions 1 to 4 draw anything;
    ''' any other value still builds the snapshot but adds nothing to the page.
    ''' </summary>
    Private Shared Sub AddDetailedNutrientMap(map As Object, position As Int16, template As FarmSoilReportSettings, nutrient As String, field As PKReportDTO)
        ' Returning here skips the snapshot as well, so a map with no nutrient layer leaves its
        ' slot blank.
        If map.Nutrient Is Nothing Then
            Exit Sub
        End If

        ' Both flags are False when the template's display type is neither PPM nor INDICIES.
        Dim asPPM = template.DisplayTypeForFieldNutrient = DisplayType.PPM
        Dim asIndicies = template.DisplayTypeForFieldNutrient = DisplayType.INDICIES

        Snapshot.CreateSnapshotFromPWXMLUsingMercatorForNutrientWithPPM(map.Nutrient.Filename, 800, 800, asPPM, asIndicies, nutrient, map.Samples, field.FieldBoundaryFilename)

        ' textWidth is the side of the square slot content, and every offset below is measured
        ' from it. For example, if pageWidth were 600 and margin 20, textWidth = 270 - 40 = 230,
        ' giving a 260×260 image inside a 285×350 border.
        Dim textWidth = (pageWidth * 0.45) - (margin * 2)
        Dim textHeight = (textWidth / 2)

        Dim stringFormat As New StringFormat
        stringFormat.Alignment = StringAlignment.Center
        stringFormat.LineAlignment = StringAlignment.Center

        'first map

        Dim mapX
        Dim mapY

        ' Slots form a 2×2 grid: 1 and 2 share the top row at y = 2·margin + 60, and 3 and 4 sit
        ' 333 points lower. The right column starts at 1.5·margin + textWidth + 45, which is 305
        ' with the figures above.
        If position = 1 Then
            mapX = margin
            mapY = margin * 2 + 60
            If nutrient = "P" Then
                ' Only P, K, Mg and pH get a header; any other nutrient string still gets its map
                ' and border but no title.
                DrawSmallSectionHeader("Phosphorus (P)", mapX, mapY, pageWidth / 2 - margin - 5)
            End If
            If nutrient = "K" Then
                DrawSmallSectionHeader("Potassium (K)", mapX, mapY, pageWidth / 2 - margin - 5)
            End If
            If nutrient = "Mg" Then
                DrawSmallSectionHeader("Magnesium (Mg)", mapX, mapY, pageWidth / 2 - margin - 5)
            End If
            If nutrient = "pH" Then
                DrawSmallSectionHeader("Soil pH", mapX, mapY, pageWidth / 2 - margin - 5)
            End If


            ' This checks the filename after it has already been passed to the snapshot call
            ' above, so it guards only the image and legend drawing.
            If map.nutrient.filename IsNot Nothing Then
                ' The bitmap is kept in the shared images list, and images.Last is read right away
                ' to get the one just added.
                images.Add(New Bitmap(Snapshot.SnapShotFileNameFromFilename(map.Nutrient.Filename)))

                ' The image starts 15 points below the header and is scaled into a (textWidth +
                ' 30) square.
                doc.DrawImage(images.Last, New RectangleF(mapX, mapY + 15, textWidth + 30, textWidth + 30), ContentAlignment.TopLeft, ImageSizeModeEnum.Scale)
                ' The border begins at mapY, so it encloses the header too, and it runs 90 points
                ' below the image to leave room for the legend and min/max block.
                doc.DrawRectangle(blackPen, New RectangleF(mapX, mapY, textWidth + 55, textWidth + 120))

                ' The legend and min/max block both sit at mapY + textWidth + 50, which is 5
                ' points below the image's bottom edge at mapY + 15 + textWidth + 30. The min/max
                ' block is 170 points to the right of the legend.
                AddDetailedNutrientMapIndicies(template, nutrient, New Point(mapX + 10, mapY + textWidth + 50), map.nutrient.filename)
                AddDetailedNutrientMapMinMax(template, map, New Point(mapX + 180, mapY + textWidth + 50), nutrient)

            End If
        End If

        If position = 2 Then
            mapX = margin * 1.5 + textWidth + 45
            mapY = margin * 2 + 60
            If nutrient = "P" Then
                DrawSmallSectionHeader("Phosphorus (P)", mapX, mapY, pageWidth / 2 - margin - 5)
            End If
            If nutrient = "K" Then
                DrawSmallSectionHeader("Potassium (K)", mapX, mapY, pageWidth / 2 - margin - 5)
            End If
            If nutrient = "Mg" Then
                DrawSmallSectionHeader("Magnesium (Mg)", mapX, mapY, pageWidth / 2 - margin - 5)
            End If
            If nutrient = "pH" Then
                DrawSmallSectionHeader("Soil pH", mapX, mapY, pageWidth / 2 - margin - 5)
            End If


            If map.nutrient.filename IsNot Nothing Then
                images.Add(New Bitmap(Snapshot.SnapShotFileNameFromFilename(map.Nutrient.Filename)))

                doc.DrawImage(images.Last, New RectangleF(mapX, mapY + 15, textWidth + 30, textWidth + 30), ContentAlignment.TopLeft, ImageSizeModeEnum.Scale)
                doc.DrawRectangle(blackPen, New RectangleF(mapX, mapY, textWidth + 55, textWidth + 120))

                AddDetailedNutrientMapIndicies(template, nutrient, New Point(mapX + 10, mapY + textWidth + 50), map.nutrient.filename)
                AddDetailedNutrientMapMinMax(template, map, New Point(mapX + 180, mapY + textWidth + 50), nutrient)

            End If
        End If

        If position = 3 Then
            mapX = margin
            mapY = margin * 2 + 393
            If nutrient = "P" Then
                DrawSmallSectionHeader("Phosphorus (P)", mapX, mapY, pageWidth / 2 - margin - 5)
            End If
            If nutrient = "K" Then
                DrawSmallSectionHeader("Potassium (K)", mapX, mapY, pageWidth / 2 - margin - 5)
            End If
            If nutrient = "Mg" Then
                DrawSmallSectionHeader("Magnesium (Mg)", mapX, mapY, pageWidth / 2 - margin - 5)
            End If
            If nutrient = "pH" Then
                DrawSmallSectionHeader("Soil pH", mapX, mapY, pageWidth / 2 - margin - 5)
            End If


            If map.nutrient.filename IsNot Nothing Then
                images.Add(New Bitmap(Snapshot.SnapShotFileNameFromFilename(map.Nutrient.Filename)))

                doc.DrawImage(images.Last, New RectangleF(mapX, mapY + 15, textWidth + 30, textWidth + 30), ContentAlignment.TopLeft, ImageSizeModeEnum.Scale)
                doc.DrawRectangle(blackPen, New RectangleF(mapX, mapY, textWidth + 55, textWidth + 120))

                AddDetailedNutrientMapIndicies(template, nutrient, New Point(mapX + 10, mapY + textWidth + 50), map.nutrient.filename)
                AddDetailedNutrientMapMinMax(template, map, New Point(mapX + 180, mapY + textWidth + 50), nutrient)

            End If
        End If

        If position = 4 Then
            mapX = margin * 1.5 + textWidth + 45
            mapY = margin * 2 + 393
            If nutrient = "P" Then
                DrawSmallSectionHeader("Phosphorus (P)", mapX, mapY, pageWidth / 2 - margin - 5)
            End If
            If nutrient = "K" Then
                DrawSmallSectionHeader("Potassium (K)", mapX, mapY, pageWidth / 2 - margin - 5)
            End If
            If nutrient = "Mg" Then
                DrawSmallSectionHeader("Magnesium (Mg)", mapX, mapY, pageWidth / 2 - margin - 5)
            End If
            If nutrient = "pH" Then
                DrawSmallSectionHeader("Soil pH", mapX, mapY, pageWidth / 2 - margin - 5)
            End If


            If map.nutrient.filename IsNot Nothing Then
                images.Add(New Bitmap(Snapshot.SnapShotFileNameFromFilename(map.Nutrient.Filename)))

                doc.DrawImage(images.Last, New RectangleF(mapX, mapY + 15, textWidth + 30, textWidth + 30), ContentAlignment.TopLeft, ImageSizeModeEnum.Scale)
                doc.DrawRectangle(blackPen, New RectangleF(mapX, mapY, textWidth + 55, textWidth + 120))

                AddDetailedNutrientMapIndicies(template, nutrient, New Point(mapX + 10, mapY + textWidth + 50), map.nutrient.filename)
                AddDetailedNutrientMapMinMax(template, map, New Point(mapX + 180, mapY + textWidth + 50), nutrient)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Chooses the legend by nutrient: P, K and Mg each use their own colour range from
    ''' ProductHandler, while pH reads its legend from the nutrient XML file.
    ''' </summary>
    Private Shared Sub AddDetailedNutrientMapIndicies(template As FarmSoilReportSettings, nutrient As String, startPosition As Point, nutrientXMLFilename As String)

        ' Any nutrient other than P, K, Mg or pH falls through here and draws no legend.
        If nutrient <> "pH" Then
            If nutrient = "P" Then
                PDFHelper.DrawNutrientLegendSmall(doc, startPosition.X, startPosition.Y, ProductHandler.PColourRange, 6)
            End If
            If nutrient = "K" Then
                PDFHelper.DrawNutrientLegendSmall(doc, startPosition.X, startPosition.Y, ProductHandler.KColourRange, 6)
            End If
            If nutrient = "Mg" Then
                PDFHelper.DrawNutrientLegendSmall(doc, startPosition.X, startPosition.Y, ProductHandler.MgColourRange, 6)
            End If
        Else
            ' The pH legend is drawn 5 points lower than the others and gets its data from the
            ' file rather than a fixed colour range.
            PDFHelper.DrawpHLegendSmall(doc, startPosition.X, startPosition.Y + 5, nutrientXMLFilename, 7)
        End If

    End Sub

End Class
