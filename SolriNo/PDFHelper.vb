' Draws centred, right- and left-placed text, colour legends, a logo and page frame lines onto a
' C1PdfDocument passed in by the caller. All methods are Shared and keep no state between calls,
' so each one draws only at the coordinates it is given. The text helpers measure the string in
' the chosen font and then draw it into a rectangle built from that measurement. The legend
' helpers walk a list of colours and labels, drawing a filled swatch, its border and a caption for
' each entry on a fixed row step; the column-aware variants jump right to a new column once a row
' counter passes a limit. Legend data comes from a SnapshotLegend built from a file name, from the
' "pH" entry of ColorRangeList, or from a list of colour ranges supplied by the caller.
Imports SolriNo.ColorRanges
Imports SolriNo.FileHelper
Imports C1.C1Pdf
Imports System.Drawing.Drawing2D


Imports Alriria.BlackBoxAPI.Client
Imports Alriria.Libraries.PW.CommonFunctions.Win32
Imports C1.C1Pdf.Text
Imports System.Drawing.Text
Public Class PDFHelper

    ''' <summary>
    ''' Measures Text in a regular font of TextHeight points, wrapping at 500 points, then sizes a
    ''' rectangle to that measurement and sets its left edge at PageWidth/2 minus half the text
    ''' width, so the text's middle sits on the page's centre line. For example, PageWidth 600 and a
    ''' measured width of 120 give a left edge of 240. The rectangle is 10 points taller than the
    ''' measured text, and centred vertical alignment places the text about 5 points below YPos.
    ''' </summary>
    Public Shared Sub DrawCenterText(ByVal mypdf As C1PdfDocument, ByVal TextHeight As Integer, ByVal TextColor As System.Drawing.Color, ByVal Text As String, ByVal YPos As Integer, ByVal FontName As String, ByVal PageWidth As Short)

        'center align text on page

        Dim stringFormat As New StringFormat
        stringFormat.Alignment = StringAlignment.Center
        stringFormat.LineAlignment = StringAlignment.Center

        Dim stringSize As SizeF = mypdf.MeasureString(Text, New Drawing.Font(FontName, TextHeight, FontStyle.Regular, GraphicsUnit.Point), 500)

        mypdf.DrawString(Text, New Drawing.Font(FontName, TextHeight, FontStyle.Regular, GraphicsUnit.Point), New SolidBrush(TextColor), New RectangleF(PageWidth / 2 - stringSize.Width / 2, YPos, stringSize.Width, stringSize.Height + 10), 0, stringFormat)

    End Sub

    ''' <summary>
    ''' Uses the same rectangle as DrawCenterText: it is exactly as wide as the measured text and
    ''' centred on PageWidth/2. Far alignment therefore does not move the text sideways, and the
    ''' text still lands centred on the page. Far vertical alignment pushes the text to the bottom
    ''' of the 10-point padding, so it sits about 10 points lower than DrawCenterText would place it
    ''' for the same YPos.
    ''' </summary>
    Public Shared Sub DrawRightHeader(ByVal mypdf As C1PdfDocument, ByVal TextHeight As Integer, ByVal TextColor As System.Drawing.Color, ByVal Text As String, ByVal YPos As Integer, ByVal FontName As String, ByVal PageWidth As Short)

        Dim stringFormat As New StringFormat
        stringFormat.Alignment = StringAlignment.Far
        stringFormat.LineAlignment = StringAlignment.Far

        Dim stringSize As SizeF = mypdf.MeasureString(Text, New Drawing.Font(FontName, TextHeight, FontStyle.Regular, GraphicsUnit.Point), 500)

        mypdf.DrawString(Text, New Drawing.Font(FontName, TextHeight, FontStyle.Regular, GraphicsUnit.Point), New SolidBrush(TextColor), New RectangleF(PageWidth / 2 - stringSize.Width / 2, YPos, stringSize.Width, stringSize.Height + 10), 0, stringFormat)

    End Sub

    ''' <summary>
    ''' Places the measured-width rectangle centred on the page and then shifts it right by margin.
    ''' For example, PageWidth 600, a text width of 100 and the default margin of 20 give a left
    ''' edge of 300 - 50 + 20 = 270. Because the rectangle width equals the text width, the Far
    ''' alignment only affects vertical placement.
    ''' </summary>
    Public Shared Sub DrawRightText(ByVal mypdf As C1PdfDocument, ByVal TextHeight As Integer, ByVal TextColor As System.Drawing.Color, ByVal Text As String, ByVal YPos As Integer, ByVal FontName As String, ByVal PageWidth As Short, Optional ByVal margin As Short = 20)

        Dim stringFormat As New StringFormat
        stringFormat.Alignment = StringAlignment.Far
        stringFormat.LineAlignment = StringAlignment.Far

        Dim stringSize As SizeF = mypdf.MeasureString(Text, New Drawing.Font(FontName, TextHeight, FontStyle.Regular, GraphicsUnit.Point), 500)
        mypdf.DrawString(Text, New Drawing.Font(FontName, TextHeight, FontStyle.Regular, GraphicsUnit.Point), New SolidBrush(TextColor), New RectangleF(PageWidth / 2 - stringSize.Width / 2 + margin, YPos, stringSize.Width, stringSize.Height + 10), 0, stringFormat)

    End Sub

    ''' <summary>
    ''' Works like DrawRightText but measures and draws in bold, so the rectangle width matches the
    ''' wider bold glyphs and the text is not clipped or mis-centred.
    ''' </summary>
    Public Shared Sub DrawBoldRightText(ByVal mypdf As C1PdfDocument, ByVal TextHeight As Integer, ByVal TextColor As Color, ByVal Text As String, ByVal YPos As Integer, ByVal FontName As String, ByVal PageWidth As Short, Optional ByVal margin As Short = 20)

        Dim stringFormat As New StringFormat
        stringFormat.Alignment = StringAlignment.Far
        stringFormat.LineAlignment = StringAlignment.Far

        Dim stringSize As SizeF = mypdf.MeasureString(Text, New Drawing.Font(FontName, TextHeight, FontStyle.Bold, GraphicsUnit.Point), 500)
        mypdf.DrawString(Text, New Drawing.Font(FontName, TextHeight, FontStyle.Bold, GraphicsUnit.Point), New SolidBrush(TextColor), New RectangleF(PageWidth / 2 - stringSize.Width / 2 + margin, YPos, stringSize.Width, stringSize.Height + 10), 0, stringFormat)

    End Sub

    ''' <summary>
    ''' Draws bold text with its left edge at margin and its top at YPos. Near alignment anchors it
    ''' to the rectangle's top-left corner, so the rectangle only needs to be as large as the
    ''' measured text plus 10 points of height.
    ''' </summary>
    Public Shared Sub DrawLeftText(ByVal mypdf As C1PdfDocument, ByVal TextHeight As Integer, ByVal TextColor As System.Drawing.Color, ByVal Text As String, ByVal YPos As Integer, ByVal FontName As String, ByVal PageWidth As Short, ByVal margin As Single)

        Dim stringFormat As New StringFormat
        stringFormat.Alignment = StringAlignment.Near
        stringFormat.LineAlignment = StringAlignment.Near

        Dim stringSize As SizeF = mypdf.MeasureString(Text, New Drawing.Font(FontName, TextHeight, FontStyle.Bold, GraphicsUnit.Point), 500)
        mypdf.DrawString(Text, New Drawing.Font(FontName, TextHeight, FontStyle.Bold, GraphicsUnit.Point), New SolidBrush(TextColor), New RectangleF(margin, YPos, stringSize.Width, stringSize.Height + 10), 0, stringFormat)


    End Sub

    ''' <summary>
    ''' Same bold, top-left-anchored drawing as the margin overload, but the caller supplies both
    ''' XPos and YPos directly instead of a margin.
    ''' </summary>
    Public Shared Sub DrawLeftText(ByVal mypdf As C1PdfDocument, ByVal TextHeight As Integer, ByVal TextColor As System.Drawing.Color, ByVal Text As String, ByVal XPos As Integer, ByVal YPos As Integer, ByVal FontName As String)

        Dim stringFormat As New StringFormat
        stringFormat.Alignment = StringAlignment.Near
        stringFormat.LineAlignment = StringAlignment.Near

        Dim stringSize As SizeF = mypdf.MeasureString(Text, New Drawing.Font(FontName, TextHeight, FontStyle.Bold, GraphicsUnit.Point), 500)
        mypdf.DrawString(Text, New Drawing.Font(FontName, TextHeight, FontStyle.Bold, GraphicsUnit.Point), New SolidBrush(TextColor), New RectangleF(XPos, YPos, stringSize.Width, stringSize.Height + 10), 0, stringFormat)


    End Sub
    ''' <summary>
    ''' Uses the caller's font and brush and measures without a wrap width. It then draws at a point
    ''' shifted left by half the measured width, so position.X becomes the text's horizontal centre.
    ''' </summary>
    Public Shared Sub DrawCenteredText(ByVal mypdf As C1PdfDocument, font As Font, textBrush As SolidBrush, ByVal Text As String, position As System.Drawing.Point)

        'center align text on page

        Dim stringFormat As New StringFormat
        stringFormat.Alignment = StringAlignment.Center
        stringFormat.LineAlignment = StringAlignment.Center


        Dim stringSize As SizeF = mypdf.MeasureString(Text, font)

        ' CInt rounds half to even, so X 300 with a width of 85 gives 257.5, which becomes 258.
        mypdf.DrawString(Text, font, textBrush, New Point(CInt(position.X - stringSize.Width / 2), position.Y), stringFormat)


    End Sub

    ''' <summary>
    ''' Draws a bold "Legend" title, then one 10x10 swatch and a caption for each range of the "pH"
    ''' entry in ColorRangeList, with rows 12 points apart starting 15 points below the title. If
    ''' FindColorRangeByName returns -1, only the title is drawn.
    ''' </summary>
    Public Shared Sub DrawpHLegend(ByVal mypdf As C1PdfDocument, ByVal startX As Integer, ByVal startY As Integer)

        mypdf.DrawString("Legend", New Font("Arial", 10, FontStyle.Bold), New SolidBrush(Color.Black), (New Point(startX + 30, startY)))

        Dim i As Short = FindColorRangeByName("pH")
        If i <> -1 Then
            Dim yPos = startY + 15
            ' Runs from the last range down to index 0 so the highest range is drawn at the top
            ' and the lowest at the bottom.
            For iCount = ColorRangeList(i).IndicyValues.Count - 1 To 0 Step -1

                Dim myrect As New Rectangle(startX, yPos, 10, 10)
                mypdf.FillRectangle(New SolidBrush(ColorRangeList(i).IndicyValues(iCount).RangeColor), myrect)
                mypdf.DrawRectangle(New Pen(Color.Black), myrect)

                Dim name As String = ""
                ' The bottom row is labelled "< " followed by the lower bound of the next range up
                ' (index 1), because that value is where the lowest range ends. The top row is
                ' labelled with its own lower bound and " > ", and middle rows show "lower -
                ' upper". For example, lower bounds of 0, 5.5 and 7 give the rows "7.0 > ", "5.5 -
                ' …" and "< 5.5".
                If iCount = 0 Then
                    name = "< " & Math.Round(ColorRangeList(i).IndicyValues(iCount + 1).LowerValue, ColorRangeList(i).NumDecimals).ToString("0.0")
                ElseIf iCount = ColorRangeList(i).IndicyValues.Count - 1 Then
                    name = Math.Round(ColorRangeList(i).IndicyValues(iCount).LowerValue, ColorRangeList(i).NumDecimals).ToString("0.0") & " > "
                Else
                    ' The lower bound is rounded to NumDecimals and formatted as "0.0". The upper
                    ' bound is rounded to the same number of decimals but printed with default
                    ' ToString formatting, so it can show a different number of digits.
                    name = Math.Round(ColorRangeList(i).IndicyValues(iCount).LowerValue, ColorRangeList(i).NumDecimals).ToString("0.0") & " - " & Math.Round(ColorRangeList(i).IndicyValues(iCount).UpperValue, ColorRangeList(i).NumDecimals).ToString
                End If
                mypdf.DrawString(name, New Font("Arial", 10), New SolidBrush(Color.Black), (New Point(startX + 30, yPos)))
                yPos += 12
            Next
        End If

    End Sub

    ''' <summary>
    ''' Draws nothing when nutrientFilename is Nothing. Otherwise it builds a SnapshotLegend from
    ''' the local path and walks its colours, drawing a swatch and an "Index …" caption only where
    ''' indexValues has a non-empty string at the same position.
    ''' </summary>
    Public Shared Sub DrawNutrientLegendIndexOnly(ByVal mypdf As C1PdfDocument, ByVal startX As Integer, ByVal startY As Integer, ByVal nutrientFilename As String, indexValues As List(Of String))

        If nutrientFilename IsNot Nothing Then

            Dim myLegend As New SnapshotLegend(FileHelper.BuildLocalFilename(nutrientFilename))
            Dim yPos = startY
            For iCount = 0 To myLegend.colors.count - 1
                Dim myrect As New Rectangle(startX, yPos, 20, 10)

                If iCount < indexValues.Count Then
                    If indexValues(iCount) <> "" Then
                        mypdf.FillRectangle(New SolidBrush(myLegend.colors(iCount)), myrect)
                        mypdf.DrawRectangle(New Pen(Color.DarkGray), myrect)
                        mypdf.DrawString("Index " & indexValues(iCount), New Font("Arial", 10), New SolidBrush(Color.Black), (New Point(startX + 40, yPos)))
                    End If

                End If
                ' The 12-point step runs even for skipped entries, so each drawn row stays at its
                ' colour's position and skipped colours leave blank gaps. Colours beyond the end
                ' of indexValues are also left blank.
                yPos += 12
            Next
        End If

    End Sub

    ''' <summary>
    ''' Works like DrawNutrientLegendIndexOnly at a smaller scale: 20x7 swatches, a 6-point font,
    ''' captions 30 points right and raised 1 point, and 7-point rows. This variant has no Nothing
    ''' check on nutrientFilename before building the SnapshotLegend.
    ''' </summary>
    Public Shared Sub DrawNutrientLegendIndexOnlySmall(ByVal mypdf As C1PdfDocument, ByVal startX As Integer, ByVal startY As Integer, ByVal nutrientFilename As String, indexValues As List(Of String))

        Dim myLegend As New SnapshotLegend(FileHelper.BuildLocalFilename(nutrientFilename))
        Dim yPos = startY
        For iCount = 0 To myLegend.colors.count - 1
            Dim myrect As New Rectangle(startX, yPos, 20, 7)

            If iCount < indexValues.Count Then
                If indexValues(iCount) <> "" Then
                    mypdf.FillRectangle(New SolidBrush(myLegend.colors(iCount)), myrect)
                    mypdf.DrawRectangle(New Pen(Color.DarkGray), myrect)
                    mypdf.DrawString("Index " & indexValues(iCount), New Font("Arial", 6), New SolidBrush(Color.Black), (New Point(startX + 30, yPos - 1)))
                End If

            End If
            yPos += 7
        Next

    End Sub


    ''' <summary>
    ''' Draws every colour of the SnapshotLegend with its text plus " ppm" 40 points right of the
    ''' swatch. Where indexValues has a non-empty entry at the same position, an "Index …" caption
    ''' is added 120 points right, so value and index share one 12-point row.
    ''' </summary>
    Public Shared Sub DrawNutrientLegend(ByVal mypdf As C1PdfDocument, ByVal startX As Integer, ByVal startY As Integer, ByVal NutrientFilename As String, indexValues As List(Of String))


        Dim myLegend As New SnapshotLegend(FileHelper.BuildLocalFilename(NutrientFilename))
        Dim yPos = startY
        For iCount = 0 To myLegend.colors.count - 1
            Dim myrect As New Rectangle(startX, yPos, 20, 10)
            mypdf.FillRectangle(New SolidBrush(myLegend.colors(iCount)), myrect)
            mypdf.DrawRectangle(New Pen(Color.DarkGray), myrect)
            mypdf.DrawString(myLegend.text(iCount) & " ppm", New Font("Arial", 10), New SolidBrush(Color.Black), (New Point(startX + 40, yPos)))
            If iCount < indexValues.Count Then
                If indexValues(iCount) <> "" Then
                    mypdf.DrawString("Index " & indexValues(iCount), New Font("Arial", 10), New SolidBrush(Color.Black), (New Point(startX + 120, yPos)))
                End If

            End If
            yPos += 12
        Next

    End Sub

    ''' <summary>
    ''' Draws a "(PPM or mg/l)" / "Index" header, then one 10x8 swatch per ProductColourRange with
    ''' its range text and its Index value, stepping down 10 points per row. Each new column starts
    ''' back at startY with its own header.
    ''' </summary>
    Public Shared Sub DrawNutrientLegend(ByVal mypdf As C1PdfDocument, ByVal startX As Integer, ByVal startY As Integer, nutrientColours As List(Of ProductColourRange), maxValuesPerColumn As Integer)

        Dim startingY As Integer = startY
        Dim startingX As Integer = startX

        Dim ctr As Integer = 0

        mypdf.DrawString("(PPM or mg/l)", New Font("Arial", 9), New SolidBrush(Color.Black), (New Point(startingX + 20, startingY - 2)))
        mypdf.DrawString("Index", New Font("Arial", 9), New SolidBrush(Color.Black), (New Point(startingX + 80, startingY - 2)))
        startingY += 10

        For iCount = 0 To nutrientColours.Count - 1


            Dim myrect As New Rectangle(startingX, startingY, 10, 8)
            ' Colour is an HTML-style colour string, such as "#FF0000" or a known colour name,
            ' which ColorTranslator.FromHtml turns into a Color.
            mypdf.FillRectangle(New SolidBrush(ColorTranslator.FromHtml(nutrientColours(iCount).Colour)), myrect)
            mypdf.DrawRectangle(New Pen(Color.DarkGray), myrect)
            Dim name As String

            ' The first entry shows its lower value followed by " > ", the last entry shows its
            ' upper value followed by " < ", and any entry in between shows "lower - upper". With
            ' a single entry, only the first-entry form is used.
            If iCount = 0 Then
                name = nutrientColours(iCount).lowerValue.ToString & " > "
            ElseIf iCount = nutrientColours.Count - 1 Then
                name = nutrientColours(iCount).upperValue.ToString & " < "
            Else
                name = nutrientColours(iCount).lowerValue.ToString & " - " & nutrientColours(iCount).upperValue.ToString
            End If

            mypdf.DrawString(name, New Font("Arial", 9), New SolidBrush(Color.Black), (New Point(startingX + 20, startingY - 2)))
            mypdf.DrawString(nutrientColours(iCount).Index, New Font("Arial", 9), New SolidBrush(Color.Black), (New Point(startingX + 85, startingY - 2)))
            startingY += 10
            ctr += 1

            ' The counter is tested after it is incremented, so each column holds
            ' maxValuesPerColumn + 1 rows. For example, with a limit of 4 the fifth row makes ctr
            ' 5, and the next row starts a new column 110 points to the right, below a repeated
            ' header.
            If ctr > maxValuesPerColumn Then
                startingY = startY
                startingX += 110
                ctr = 0
                mypdf.DrawString("(PPM or mg/l)", New Font("Arial", 9), New SolidBrush(Color.Black), (New Point(startingX + 20, startingY - 2)))
                mypdf.DrawString("Index", New Font("Arial", 9), New SolidBrush(Color.Black), (New Point(startingX + 80, startingY - 2)))
                startingY += 10
            End If


        Next

    End Sub

    ''' <summary>
    ''' Compact version of the list-based DrawNutrientLegend: 7-point font, 8x7 swatches, 8-point
    ''' rows and columns 85 points apart. The same maxValuesPerColumn + 1 rows fit in each column.
    ''' </summary>
    Public Shared Sub DrawNutrientLegendSmall(ByVal mypdf As C1PdfDocument, ByVal startX As Integer, ByVal startY As Integer, nutrientColours As List(Of ProductColourRange), maxValuesPerColumn As Integer)

        Dim startingY As Integer = startY
        Dim startingX As Integer = startX

        Dim ctr As Integer = 0

        mypdf.DrawString("PPM-mg/l", New Font("Arial", 7), New SolidBrush(Color.Black), (New Point(startingX + 16, startingY - 2)))
        mypdf.DrawString("Index", New Font("Arial", 7), New SolidBrush(Color.Black), (New Point(startingX + 60, startingY - 2)))
        startingY += 8

        For iCount = 0 To nutrientColours.Count - 1


            Dim myrect As New Rectangle(startingX, startingY, 8, 7)
            mypdf.FillRectangle(New SolidBrush(ColorTranslator.FromHtml(nutrientColours(iCount).Colour)), myrect)
            ' The border uses the fill colour, so the swatch shows no separate outline.
            mypdf.DrawRectangle(New Pen(ColorTranslator.FromHtml(nutrientColours(iCount).Colour)), myrect)
            Dim name As String

            If iCount = 0 Then
                name = nutrientColours(iCount).lowerValue.ToString & " >"
            ElseIf iCount = nutrientColours.Count - 1 Then
                name = nutrientColours(iCount).upperValue.ToString & " <"
            Else
                name = nutrientColours(iCount).lowerValue.ToString & " - " & nutrientColours(iCount).upperValue.ToString
            End If

            mypdf.DrawString(name, New Font("Arial", 7), New SolidBrush(Color.Black), (New Point(startingX + 16, startingY - 2)))
            mypdf.DrawString(nutrientColours(iCount).Index, New Font("Arial", 7), New SolidBrush(Color.Black), (New Point(startingX + 65, startingY - 2)))
            startingY += 8
            ctr += 1

            If ctr > maxValuesPerColumn Then
                startingY = startY
                startingX += 85
                ctr = 0
                mypdf.DrawString("PPM-mg/l", New Font("Arial", 7), New SolidBrush(Color.Black), (New Point(startingX + 16, startingY - 2)))
                mypdf.DrawString("Index", New Font("Arial", 7), New SolidBrush(Color.Black), (New Point(startingX + 60, startingY - 2)))
                startingY += 8
            End If


        Next

    End Sub

    ''' <summary>
    ''' Builds the SnapshotLegend from pHFilename exactly as given, without BuildLocalFilename. It
    ''' draws 10x8 swatches with captions 30 points right on 10-point rows and no header. After
    ''' maxValuesPerColumn + 1 rows it moves 100 points right and starts again at startY.
    ''' </summary>
    Public Shared Sub DrawpHLegend(ByVal mypdf As C1PdfDocument, ByVal startX As Integer, ByVal startY As Integer, ByVal pHFilename As String, maxValuesPerColumn As Integer)

        Dim myLegend As New SnapshotLegend(pHFilename)
        Dim startingY As Integer = startY
        Dim startingX As Integer = startX
        Dim ctr As Integer = 0
        For iCount = 0 To myLegend.colors.Count - 1
            Dim myrect As New Rectangle(startingX, startingY, 10, 8)
            mypdf.FillRectangle(New SolidBrush(myLegend.colors(iCount)), myrect)
            mypdf.DrawRectangle(New Pen(Color.DarkGray), myrect)
            Dim name = myLegend.text(iCount)
            mypdf.DrawString(name, New Font("Arial", 9), New SolidBrush(Color.Black), (New Point(startingX + 30, startingY - 2)))
            startingY += 10
            ctr += 1

            If ctr > maxValuesPerColumn Then
                startingY = startY
                startingX += 100
                ctr = 0

            End If
        Next

    End Sub

    ''' <summary>
    ''' Smaller form of the file-based pH legend: 10x7 swatches bordered in their own colour, a
    ''' 6-point font, 7-point rows and columns 60 points apart. The same maxValuesPerColumn + 1 rows
    ''' fit in each column.
    ''' </summary>
    Public Shared Sub DrawpHLegendSmall(ByVal mypdf As C1PdfDocument, ByVal startX As Integer, ByVal startY As Integer, ByVal pHFilename As String, maxValuesPerColumn As Integer)

        Dim myLegend As New SnapshotLegend(pHFilename)
        Dim startingY As Integer = startY
        Dim startingX As Integer = startX
        Dim ctr As Integer = 0
        For iCount = 0 To myLegend.colors.Count - 1
            Dim myrect As New Rectangle(startingX, startingY, 10, 7)
            mypdf.FillRectangle(New SolidBrush(myLegend.colors(iCount)), myrect)
            mypdf.DrawRectangle(New Pen(myLegend.colors(iCount)), myrect)
            Dim name = myLegend.text(iCount)
            mypdf.DrawString(name, New Font("Arial", 6), New SolidBrush(Color.Black), (New Point(startingX + 20, startingY - 1)))
            startingY += 7
            ctr += 1

            If ctr > maxValuesPerColumn Then
                startingY = startY
                startingX += 60
                ctr = 0

            End If
        Next

    End Sub

    ''' <summary>
    ''' Appends " kg/ha" to each SnapshotLegend caption. The column limit is fixed: once ctr passes
    ''' 8, nine rows have been drawn, and the next row starts 100 points to the right at startY.
    ''' </summary>
    Public Shared Sub DrawApplicationLegend(ByVal mypdf As C1PdfDocument, ByVal startX As Integer, ByVal startY As Integer, ByVal limeFilename As String)

        Dim myLegend As New SnapshotLegend(limeFilename)
        Dim startingY As Integer = startY
        Dim startingX As Integer = startX
        Dim ctr As Integer = 0
        For iCount = 0 To myLegend.colors.Count - 1
            Dim myrect As New Rectangle(startingX, startingY, 10, 8)
            mypdf.FillRectangle(New SolidBrush(myLegend.colors(iCount)), myrect)
            mypdf.DrawRectangle(New Pen(Color.Black), myrect)
            Dim name = myLegend.text(iCount)
            mypdf.DrawString(name & " kg/ha", New Font("Arial", 9), New SolidBrush(Color.Black), (New Point(startingX + 30, startingY - 2)))
            startingY += 10
            ctr += 1

            If ctr > 8 Then
                startingY = startY
                startingX += 100
                ctr = 0

            End If
        Next

    End Sub

    ''' <summary>
    ''' Draws one 12x12 swatch and its LongDescription for each PCNSeverity, in the order of
    ''' PCNValueBuilder.PCNSeverityList. The rows are 16 points apart in a single column with no
    ''' wrapping.
    ''' </summary>
    Public Shared Sub DrawPCNLegend(mypdf As C1PdfDocument, startX As Integer, startY As Integer)

        Dim posY = startY
        Dim startX1 = startX

        For Each severity As PCNSeverity In PCNValueBuilder.PCNSeverityList

            Dim myrect As New Rectangle(startX1, posY, 12, 12)
            mypdf.FillRectangle(New SolidBrush(severity.Colour), myrect)
            mypdf.DrawRectangle(New Pen(Color.Black), myrect)
            Dim name = severity.LongDescription
            mypdf.DrawString(name, New Font("Arial", 9), New SolidBrush(Color.Black), (New Point(startX1 + 30, posY)))
            posY += 16

        Next

    End Sub

    ''' <summary>
    ''' Single-column application legend for tight spaces. A " kg/ha" heading goes at the top, then
    ''' 10x8 swatches follow with captions only 15 points to their right, on 10-point rows with no
    ''' column limit.
    ''' </summary>
    Public Shared Sub DrawApplicationLegendNarrow(ByVal mypdf As C1PdfDocument, ByVal startX As Integer, ByVal startY As Integer, ByVal limeFilename As String)

        Dim myLegend As New SnapshotLegend(limeFilename)
        Dim startingY As Integer = startY
        Dim startingX As Integer = startX

        mypdf.DrawString(" kg/ha", New Font("Arial", 9), New SolidBrush(Color.Black), (New Point(startingX, startingY - 2)))
        startingY += 10

        For iCount = 0 To myLegend.colors.Count - 1
            Dim myrect As New Rectangle(startingX, startingY, 10, 8)
            mypdf.FillRectangle(New SolidBrush(myLegend.colors(iCount)), myrect)
            mypdf.DrawRectangle(New Pen(Color.Black), myrect)
            Dim name = myLegend.text(iCount)
            mypdf.DrawString(name, New Font("Arial", 9), New SolidBrush(Color.Black), (New Point(startingX + 15, startingY - 2)))
            startingY += 10


        Next

    End Sub

    Public Shared Sub DrawLimeLegend(ByVal mypdf As C1PdfDocument, ByVal startX As Integer, ByVal startY As Integer, ByVal limeFilename As String)

        ' In Visual Basic a Nothing string compares equal to "", so both an empty and a Nothing
        ' file name skip the whole legend, including its title.
        If limeFilename <> "" Then

            mypdf.DrawString("Legend", New Font("Arial", 10, FontStyle.Bold), New SolidBrush(Color.Black), (New Point(startX + 30, startY)))

            Dim myLegend As New SnapshotLegend(FileHelper.BuildLocalFilename(limeFilename))

            ' Rows start 15 points below the "Legend" title and step down 12 points, each with a
            ' 10x10 swatch and its caption plus " kg/Ha".
            Dim yPos = startY + 15
            For iCount = 0 To myLegend.colors.count - 1
                Dim myrect As New Rectangle(startX, yPos, 10, 10)
                mypdf.FillRectangle(New SolidBrush(myLegend.colors(iCount)), myrect)
                mypdf.DrawRectangle(New Pen(Color.Black), myrect)
                Dim name = myLegend.text(iCount)
                mypdf.DrawString(name & " kg/Ha", New Font("Arial", 10), New SolidBrush(Color.Black), (New Point(startX + 30, yPos)))
                yPos += 12
            Next

        End If

    End Sub

    ''' <summary>
    ''' Loads logo.png from FileHelper.DataFolder by plain concatenation, so DataFolder must already
    ''' end with a path separator. The image is scaled into a 150x50 box at x = left, y = 18.
    ''' </summary>
    Public Shared Sub DrawLogo(ByVal mypdf As C1PdfDocument, Optional ByVal left As Long = 20)

        Try


            Dim MyImage As New Bitmap(FileHelper.DataFolder & "logo.png")

            If Not IsNothing(MyImage) Then
                ' Any exception, for example a missing or unreadable image file, is caught and
                ' ignored, so the page is produced without a logo instead of failing.
                mypdf.DrawImage(MyImage, New RectangleF(left, 18, 150, 50), ContentAlignment.TopLeft, ImageSizeModeEnum.Scale)
            End If

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Draws a frame from (margin, 2·margin) down to pageHeight - margin, then a full-width divider
    ''' at y = 2·margin + (pageWidth - 2·margin), which equals pageWidth. The area above the divider
    ''' is therefore a square as wide as the frame. For example, pageWidth 612 and margin 20 give a
    ''' frame top of 40, a divider at 612 and a 572x572 map square.
    ''' </summary>
    Public Shared Sub DrawMapAndTextLayout(doc As C1PdfDocument, pageWidth As Single, pageHeight As Single, margin As Single)
        'draw outline over page 
        doc.DrawRectangle(New Pen(Color.Black), margin, (margin * 2), pageWidth - (margin * 2), pageHeight - (margin * 3))
        'draw 'dividing line for text area Description and legend
        doc.DrawLine(New Pen(Color.Black), margin, (margin * 2) + (pageWidth - (margin * 2)), pageWidth - (margin), (margin * 2) + (pageWidth - (margin * 2)))
    End Sub
    ''' <summary>
    ''' Uses the same frame as DrawMapAndTextLayout. The divider sits at margin + 40 + (pageWidth -
    ''' 2·margin), and a header line is drawn at 30% of pageWidth. For example, pageWidth 612 and
    ''' margin 20 give a divider at 632 and a header line at 183.6.
    ''' </summary>
    Public Shared Sub DrawMapAndTextLayoutWithHeaderSection(doc As C1PdfDocument, pageWidth As Single, pageHeight As Single, margin As Single)
        'draw outline over page 
        doc.DrawRectangle(New Pen(Color.Black), margin, (margin * 2), pageWidth - (margin * 2), pageHeight - (margin * 3))
        'draw 'dividing line for text area Description and legend
        doc.DrawLine(New Pen(Color.Black), margin, margin + 40 + (pageWidth - (margin * 2)), pageWidth - (margin), margin + 40 + (pageWidth - (margin * 2)))
        'header line
        doc.DrawLine(New Pen(Color.Black), margin, (pageWidth * 0.3), pageWidth - (margin), (pageWidth * 0.3))
    End Sub

    ''' <summary>
    ''' Starts 10 points below startY with no heading and draws a 10x8 swatch and the Value text for
    ''' each PCNSpeciesColourRange. Colour is used directly as a Color, and entries run down a
    ''' single column in 10-point steps.
    ''' </summary>
    Public Shared Sub DrawPCNSpeciesLegend(ByVal mypdf As C1PdfDocument, ByVal startX As Integer, ByVal startY As Integer, nutrientColours As List(Of PCNSpeciesColourRange))

        Dim startingY As Integer = startY
        Dim startingX As Integer = startX

        Dim ctr As Integer = 0

        startingY += 10

        For iCount = 0 To nutrientColours.Count - 1


            Dim myrect As New Rectangle(startingX, startingY, 10, 8)
            mypdf.FillRectangle(New SolidBrush(nutrientColours(iCount).Colour), myrect)
            mypdf.DrawRectangle(New Pen(Color.DarkGray), myrect)
            Dim name As String = nutrientColours(iCount).Value

            mypdf.DrawString(name, New Font("Arial", 9), New SolidBrush(Color.Black), (New Point(startingX + 20, startingY - 2)))
            startingY += 10
            ctr += 1


        Next

    End Sub

    ''' <summary>
    ''' Draws with exactly the same swatch size, font, offsets and row step as DrawPCNSpeciesLegend,
    ''' so both produce identical output for the same input.
    ''' </summary>
    Public Shared Sub DrawPCNSpeciesLegendSmall(ByVal mypdf As C1PdfDocument, ByVal startX As Integer, ByVal startY As Integer, nutrientColours As List(Of PCNSpeciesColourRange))

        Dim startingY As Integer = startY
        Dim startingX As Integer = startX

        Dim ctr As Integer = 0

        startingY += 10

        For iCount = 0 To nutrientColours.Count - 1


            Dim myrect As New Rectangle(startingX, startingY, 10, 8)
            mypdf.FillRectangle(New SolidBrush(nutrientColours(iCount).Colour), myrect)
            mypdf.DrawRectangle(New Pen(Color.DarkGray), myrect)
            Dim name As String = nutrientColours(iCount).Value

            mypdf.DrawString(name, New Font("Arial", 9), New SolidBrush(Color.Black), (New Point(startingX + 20, startingY - 2)))
            startingY += 10
            ctr += 1


        Next

    End Sub


End Class
