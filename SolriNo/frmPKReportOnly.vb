' Renders a printable nutrient report for one field and offers it in a preview with zoom and
' paging buttons. PrintPage draws a shared header and logo on every page. The first page adds four
' map panels with legends and the first ten sample rows. Later pages list up to sixty rows each.
' PageNumber is shared state: each rendered page advances it, it drives which rows a page prints,
' and it supplies the total shown in the page label. It must be reset to 1 before each new
' rendering pass.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms

Public Class frmPKReportOnly
    ''' <summary>
    ''' The helper sizes and positions this form relative to the main window's view; Load calls
    ''' UpdateSizeAndPosition once the controls are laid out.
    ''' </summary>
    Public dialog As ModalHelper = New ModalHelper(Me) With {.anchorScope = My.Forms.frmMain.MainLayout1.mainView}
    ''' <summary>
    ''' Set in BeginPrint so PrintPage can tell a preview pass from real printing.
    ''' </summary>
    Private currentPrintAction As Printing.PrintAction = PrintAction.PrintToFile

    ''' <summary>
    ''' Header values set by the caller before showing the form; PrintPage joins them into a single
    ''' centred line, so empty values still print their labels.
    ''' </summary>
    Public CustomerName As String
    Public FarmName As String
    Public FieldName As String
    Public SamplePlanDate As String
    Public FieldSize As String

    ''' <summary>
    ''' Paths of the four map images. DrawLegend also derives each legend file from these names, so
    ''' an empty or missing path only drops that panel's image and legend entries.
    ''' </summary>
    Public PFilename As String = ""
    Public KFilename As String = ""
    Public MgFilename As String = ""
    Public pHFilename As String = ""

    ''' <summary>
    ''' Fixed layout extent used for every page coordinate instead of the page's own bounds; all map
    ''' and table positions are fractions or offsets of these two values.
    ''' </summary>
    Private availableWidth As Single = 793
    Private availableHeight As Single = 1136

    Private Sub frmSingleReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Starts the page counter before the preview renders, so PrintPage begins with the map
        ' page.
        PageNumber = 1

        ResizeControls()
        Me.PrintPreviewControl1.AutoZoom = True
        dialog.UpdateSizeAndPosition()
    End Sub
    Private Sub frmPKReportOnly_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ResizeControls()
    End Sub
    ''' <summary>
    ''' Runs before each pass. It records whether this pass is a preview and forces portrait pages
    ''' with an origin at the physical page corner. The printer settings come from PageSetupDialog1.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        Me.currentPrintAction = e.PrintAction
        PrintDocument1.OriginAtMargins = False
        PrintDocument1.DefaultPageSettings.Landscape = False

        PrintDocument1.PrinterSettings = PageSetupDialog1.PrinterSettings

    End Sub

    ''' <summary>
    ''' Keeps the buttons 70 units above the form's bottom edge and the preview 75 units short of
    ''' it, so the buttons stay visible after any resize.
    ''' </summary>
    Private Sub ResizeControls()

        Me.btnPrint.Top = (Me.Height - 70)
        Me.btnZoomIn.Top = (Me.Height - 70)
        Me.btnZoomOut.Top = (Me.Height - 70)

        Me.PrintPreviewControl1.Height = (Me.Height - 75)

    End Sub
    ''' <summary>
    ''' One past the last page rendered. After a pass over N pages it holds N+1, which
    ''' UpdatePageNumber and btnNextPage_Click rely on.
    ''' </summary>
    Dim PageNumber As Long = 1
    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim g As Graphics = e.Graphics
        Dim metRect As RectangleF = e.MarginBounds
        Dim rawRect As RectangleF = e.PageSettings.PrintableArea

        ' Only in preview is the drawing shifted by the printable-area offset. This keeps preview
        ' placement consistent with the printed placement.
        If Me.currentPrintAction = PrintAction.PrintToPreview Then  '2014
            g.TranslateTransform(rawRect.X, rawRect.Y)
        End If

        ReportHelper.DrawCenterText(g, "Nutrient Report", 24, CInt(availableWidth / 2), 0, True)
        ReportHelper.DrawCenterText(g, "Report Date: " & Now.ToShortDateString, 10, CInt(availableWidth / 2), 40, True)
        ReportHelper.DrawCenterText(g, "Customer: " & CustomerName & "  -  Farm: " & FarmName & "  -  Field:" & FieldName & "  -  Sample Date:" & SamplePlanDate & "  -  Field Size (ha):" & FieldSize, 10, CInt(availableWidth / 2), 60, True)
        Using headerPen As New Pen(Color.Black, 2)
            g.DrawLine(headerPen, 30, 85, availableWidth - 30, 85)
        End Using


        ' Any failure loading the logo, such as a missing file, is swallowed and the page is drawn
        ' without it.
        Try
            Dim img As Bitmap = New Bitmap(FileHelper.DataFolder & "logo." & "png")
            If Not IsNothing(img) Then
                e.Graphics.DrawImage(img, 30, 5, 100, 50)
                img.Dispose()
            End If
        Catch ex As Exception

        End Try

        ' The first page gets the maps and a short table; every later page gets only the longer
        ' table. The counter advances after each page so the next call picks up the following
        ' rows.
        If PageNumber = 1 Then
            PrintMaps(g)
            e.HasMorePages = Me.PrintSampleResultsFirstPage(g)
            Me.PageNumber += 1
            UpdatePageNumber()
        Else
            e.HasMorePages = Me.PrintSampleResults(g)
            Me.PageNumber += 1
            UpdatePageNumber()
        End If

    End Sub

    ''' <summary>
    ''' Draws a 2x2 grid of square panels for P, K, Mg and pH, each with a title, a scaled map image
    ''' and a legend.
    ''' </summary>
    Private Sub PrintMaps(ByVal g As Graphics)

        Dim availableHeightForGraphs As Single = availableHeight * 0.45
        Dim availableWidthForGraphs As Single = availableWidth * 0.45
        Dim horizontalMargin As Single = availableWidth * 0.025
        Dim verticalMargin As Single

        ' Forces square panels by taking the smaller side. With the fixed extent, 511.2 high vs
        ' 356.85 wide, each panel is 356.85 square. The gap horizontalMargin (19.825) is used both
        ' horizontally and vertically.
        If availableHeightForGraphs < availableWidthForGraphs Then
            availableWidthForGraphs = availableHeightForGraphs
        Else
            availableHeightForGraphs = availableWidthForGraphs
        End If

        g.DrawRectangle(Pens.Black, 30, 120, availableWidthForGraphs, availableHeightForGraphs)
        g.DrawRectangle(Pens.Black, 30 + availableWidthForGraphs + horizontalMargin, 120, availableWidthForGraphs, availableHeightForGraphs)
        g.DrawRectangle(Pens.Black, 30, 120 + availableHeightForGraphs + horizontalMargin, availableWidthForGraphs, availableHeightForGraphs)
        g.DrawRectangle(Pens.Black, 30 + availableWidthForGraphs + horizontalMargin, 120 + availableHeightForGraphs + horizontalMargin, availableWidthForGraphs, availableHeightForGraphs)

        ' A map that cannot be loaded skips its title and image, but its box and legend are still
        ' drawn. The image fills 75% of the panel, inset 12.5% from the top, about 44 units.
        Try

            Dim img As Bitmap = New Bitmap(PFilename)
            If Not IsNothing(img) Then
                ReportHelper.DrawCenterText(g, "Phosphorus", 15, 30 + availableWidthForGraphs / 2, 135, True)
                g.DrawImage(img, 30, 120 + Convert.ToInt16(availableWidthForGraphs * 0.125), Convert.ToInt16(availableWidthForGraphs * 0.75), Convert.ToInt16(availableWidthForGraphs * 0.75))
                img.Dispose()
            End If
        Catch ex As Exception

        End Try
        DrawLegend(g, PFilename, 30, 120 + Convert.ToInt16(availableWidthForGraphs * 0.125), availableHeightForGraphs, availableWidthForGraphs)


        Try
            Dim img As Bitmap = New Bitmap(KFilename)
            If Not IsNothing(img) Then
                ReportHelper.DrawCenterText(g, "Potassium", 15, 30 + availableWidthForGraphs / 2 + availableWidthForGraphs + horizontalMargin, 135, True)
                g.DrawImage(img, 30 + availableWidthForGraphs + horizontalMargin, 120 + Convert.ToInt16(availableWidthForGraphs * 0.125), Convert.ToInt16(availableWidthForGraphs * 0.75), Convert.ToInt16(availableWidthForGraphs * 0.75))
                img.Dispose()
            End If
        Catch ex As Exception

        End Try
        DrawLegend(g, KFilename, 30 + availableWidthForGraphs + horizontalMargin, 120 + Convert.ToInt16(availableWidthForGraphs * 0.125), availableHeightForGraphs, availableWidthForGraphs)
        Try

            Dim img As Bitmap = New Bitmap(MgFilename)
            If Not IsNothing(img) Then
                ReportHelper.DrawCenterText(g, "Magnesium", 15, 30 + availableWidthForGraphs / 2, 135 + availableHeightForGraphs + horizontalMargin, True)
                g.DrawImage(img, 30, 120 + Convert.ToInt16(availableWidthForGraphs * 0.125) + availableHeightForGraphs + horizontalMargin, Convert.ToInt16(availableWidthForGraphs * 0.75), Convert.ToInt16(availableWidthForGraphs * 0.75))
                img.Dispose()
            End If
        Catch ex As Exception

        End Try
        DrawLegend(g, MgFilename, 30, 120 + Convert.ToInt16(availableWidthForGraphs * 0.125) + availableHeightForGraphs + horizontalMargin, availableHeightForGraphs, availableWidthForGraphs)

        Try

            Dim img As Bitmap = New Bitmap(pHFilename)
            If Not IsNothing(img) Then
                ReportHelper.DrawCenterText(g, "pH", 15, 30 + availableWidthForGraphs / 2 + availableWidthForGraphs + horizontalMargin, 135 + availableHeightForGraphs + horizontalMargin, True)
                g.DrawImage(img, 30 + availableWidthForGraphs + horizontalMargin, 120 + Convert.ToInt16(availableWidthForGraphs * 0.125) + availableHeightForGraphs + horizontalMargin, Convert.ToInt16(availableWidthForGraphs * 0.75), Convert.ToInt16(availableWidthForGraphs * 0.75))
                img.Dispose()
            End If
        Catch ex As Exception

        End Try
        DrawLegend(g, pHFilename, 30 + availableWidthForGraphs + horizontalMargin, 120 + Convert.ToInt16(availableWidthForGraphs * 0.125) + availableHeightForGraphs + horizontalMargin, availableHeightForGraphs, availableWidthForGraphs)

    End Sub

    ''' <summary>
    ''' Reads the legend stored alongside the map and stacks one 15x15 colour swatch per colour, 15
    ''' units apart, starting 20 below boxtop at 75% across the box, with 7pt text beside each. The
    ''' legend's text list needs at least as many entries as colors.
    ''' </summary>
    Private Sub DrawLegend(ByVal g As Graphics, ByVal Filename As String, ByVal boxleft As Single, ByVal boxtop As Single, ByVal boxwidth As Single, ByVal boxheight As Single)
        Dim legend As SnapshotLegend = New SnapshotLegend(False)
        legend.ReadLegend(legend.LegendFileNameFromFilename(Filename))
        For i As Integer = 0 To legend.colors.Count - 1
            Using swatchBrush As New SolidBrush(legend.colors(i))
                g.FillRectangle(swatchBrush, Convert.ToInt16(boxleft + boxwidth * 0.75), boxtop + 20 + i * 15, 15, 15)
            End Using
            ReportHelper.DrawLeftText(g, legend.text(i).ToString, 7, Convert.ToInt16(boxleft + boxwidth * 0.75) + 20, CInt(boxtop + 20 + i * 15))
        Next
    End Sub

    ''' <summary>
    ''' Column x positions 80, 230, 380, 530 and 680 must match the row drawing in both table
    ''' methods.
    ''' </summary>
    Private Sub PrintSampleHeading(ByVal g As Graphics, ByVal top As Single)
        ReportHelper.DrawLeftText(g, "Sample Id", 10, 80, top)
        ReportHelper.DrawLeftText(g, "P", 10, 230, top)
        ReportHelper.DrawLeftText(g, "K", 10, 380, top)
        ReportHelper.DrawLeftText(g, "Mg", 10, 530, top)
        ReportHelper.DrawLeftText(g, "pH", 10, 680, top)

    End Sub

    ''' <summary>
    ''' The first page's table sits below the map grid: top = 120 + 2*356.85 + 2*19.825, about 873.
    ''' It takes at most 10 rows, so the last row ends near 1038, inside the 1136 extent.
    ''' </summary>
    Private Function PrintSampleResultsFirstPage(ByVal g As Graphics) As Boolean

        Dim morePages As Boolean = False

        Dim availableHeightForGraphs As Single = availableHeight * 0.45
        Dim availableWidthForGraphs As Single = availableWidth * 0.45
        Dim horizontalMargin As Single = availableWidth * 0.025
        Dim top As Single = 120 + availableWidthForGraphs * 2 + horizontalMargin * 2
        Dim Sampleheight As Integer = 10
        Dim sampleheightGap As Integer = 15
        ' The / operator is floating-point here, so Ceiling rounds up. With 25 samples PageCount
        ' is 3; page 1 is below that, so rows 0-9 print and more pages follow. With 10 or fewer
        ' samples every row fits and printing stops.
        Dim PageCount As Integer = CInt(Math.Ceiling(CustomerData.SampleResults.Count / Sampleheight))
        Dim startI As Integer = 0
        Dim stopI As Integer = 0
        If PageNumber < PageCount Then
            morePages = True 'next page.
            startI = 0
            stopI = Sampleheight
        Else
            morePages = False
            startI = 0
            stopI = CustomerData.SampleResults.Count
        End If
        Dim bottom As Single = availableHeight

        PrintSampleHeading(g, top)
        ' Rows are indexed from 0, so i alone gives the vertical offset on this page.
        For i As Integer = startI To stopI - 1
            ReportHelper.DrawLeftText(g, CustomerData.SampleResults(i).SampleRef.ToString, 10, 80, top + 30 + (i * sampleheightGap))
            ReportHelper.DrawLeftText(g, CustomerData.SampleResults(i).SamplePValue.ToString, 10, 230, top + 30 + (i * sampleheightGap))
            ReportHelper.DrawLeftText(g, CustomerData.SampleResults(i).SampleKValue.ToString, 10, 380, top + 30 + (i * sampleheightGap))
            ReportHelper.DrawLeftText(g, CustomerData.SampleResults(i).SampleMgValue.ToString, 10, 530, top + 30 + (i * sampleheightGap))
            ReportHelper.DrawLeftText(g, CustomerData.SampleResults(i).SamplePhValue.ToString, 10, 680, top + 30 + (i * sampleheightGap))
        Next

        Return morePages
    End Function

    ''' <summary>
    ''' Later pages start at the top band and hold up to 60 rows. Sixty rows at 15 units end near
    ''' 1050, within the extent.
    ''' </summary>
    Private Function PrintSampleResults(ByVal g As Graphics) As Boolean

        Dim morePages As Boolean = False

        Dim availableHeightForGraphs As Single = availableHeight * 0.45
        Dim availableWidthForGraphs As Single = availableWidth * 0.45
        Dim horizontalMargin As Single = availableWidth * 0.025
        Dim top As Single = 120
        Dim Sampleheight As Integer = 60
        Dim sampleheightGap As Integer = 15

        ' Counts the first page plus pages of 60 for the rest. Example with 75 samples:
        ' ceil(65/60)+1 = 3. Page 2 prints rows 10-69 and reports more, then page 3 prints rows
        ' 70-74 and stops. With 25 samples PageCount is 2, so page 2 prints rows 10-24.
        Dim PageCount As Integer = CInt(Math.Ceiling((CustomerData.SampleResults.Count - 10) / Sampleheight) + 1)
        Dim startI As Integer = 10 + (PageNumber - 2) * Sampleheight
        Dim stopI As Integer = 0
        If PageNumber < PageCount Then
            morePages = True 'next page.
            startI = startI
            stopI = startI + Sampleheight
        Else
            morePages = False
            startI = startI
            stopI = CustomerData.SampleResults.Count
        End If

        Dim bottom As Single = availableHeight

        PrintSampleHeading(g, top)
        ' Row offset within this page, since i starts at startI rather than 0.
        Dim deltaI As Short = 0
        For i As Integer = startI To stopI - 1

            ReportHelper.DrawLeftText(g, CustomerData.SampleResults(i).SampleRef.ToString, 10, 80, top + 30 + (deltaI * sampleheightGap))
            ReportHelper.DrawLeftText(g, CustomerData.SampleResults(i).SamplePValue.ToString, 10, 230, top + 30 + (deltaI * sampleheightGap))
            ReportHelper.DrawLeftText(g, CustomerData.SampleResults(i).SampleKValue.ToString, 10, 380, top + 30 + (deltaI * sampleheightGap))
            ReportHelper.DrawLeftText(g, CustomerData.SampleResults(i).SampleMgValue.ToString, 10, 530, top + 30 + (deltaI * sampleheightGap))
            ReportHelper.DrawLeftText(g, CustomerData.SampleResults(i).SamplePhValue.ToString, 10, 680, top + 30 + (deltaI * sampleheightGap))
            deltaI = deltaI + 1
        Next


        Return morePages
    End Function


    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ' Rewinds the counter because the preview pass left it past the last page; without this,
        ' printing would start at a table-only page.
        PageNumber = 1

        Me.PrintDialog1.UseEXDialog = True
        If Me.PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.PrintDocument1.Print()
        End If

        ' The form closes whether the print dialog was confirmed or cancelled.
        Me.Close()
    End Sub

    Private Sub btnZoomIn_Click(sender As Object, e As EventArgs) Handles btnZoomIn.Click
        Me.PrintPreviewControl1.Zoom *= 2

    End Sub

    Private Sub btnZoomOut_Click(sender As Object, e As EventArgs) Handles btnZoomOut.Click
        Me.PrintPreviewControl1.Zoom /= 2

    End Sub

    Private Sub btnPrevious_Click(sender As Object, e As EventArgs) Handles btnPrevious.Click
        If Me.PrintPreviewControl1.StartPage = 0 Then Return
        Me.PrintPreviewControl1.StartPage -= 1
        UpdatePageNumber()
    End Sub

    Private Sub btnNextPage_Click(sender As Object, e As EventArgs) Handles btnNextPage.Click
        ' The last valid zero-based start page is PageNumber - 2 after a full pass, for example
        ' index 2 when three pages exist and PageNumber is 4.
        If Me.PrintPreviewControl1.StartPage >= Me.PageNumber - 2 Then Return
        Me.PrintPreviewControl1.StartPage += 1
        UpdatePageNumber()
    End Sub

    ''' <summary>
    ''' Shows the current page as one-based over the total, which is PageNumber - 1 because the
    ''' counter sits one past the last rendered page.
    ''' </summary>
    Private Sub UpdatePageNumber()
        Me.lblPageNumber.Text = (Me.PrintPreviewControl1.StartPage + 1).ToString & "/" & (Me.PageNumber - 1).ToString
    End Sub


End Class
