' Builds a pH summary report for one customer and farm, drawing it page by page through
' PrintDocument1 (for preview or printer) and building a matching RTF table for the clipboard.
' BeginPrint resets the running field-size and lime totals, then each PrintPage call takes the
' next block of up to 40 list positions from ReportHistoryHelper.ReportpHList, draws the rows that
' pass the filters, and adds them to the totals. PageNumber is shared state: PrintPage advances it
' after each page, and the page label and the Next button read it afterwards as page count + 1.
' The form-level RTF document grows by one paragraph and one table on every page, and its string
' form is what Copy puts on the clipboard.
Imports ESCommon.Rtf
Imports System.Drawing.Printing
Public Class frmpHSummaryReport
    ''' <summary>
    ''' Set in BeginPrint and read in PrintPage to decide whether the origin must be shifted for
    ''' preview.
    ''' </summary>
    Private currentPrintAction As PrintAction = PrintAction.PrintToFile
    Public CustomerName As String
    Public FarmName As String
    Public FieldName As String
    Public DatePeriodInDays As Long
    Public myRTFDocument As New RtfDocument
    Public myRTFString As String = ""
    ''' <summary>
    ''' One-based number of the page PrintPage will render next; after a full run it equals the page
    ''' count + 1.
    ''' </summary>
    Dim PageNumber As Int16 = 1
    ''' <summary>
    ''' Running totals that PrintPage only adds to; BeginPrint zeroes them, so each page's total
    ''' line shows the sum over all pages so far.
    ''' </summary>
    Public BoundarySizeTotal As Double
    Public LimeTotalYear1 As Double
    Public LimeTotalYear2 As Double
    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    Private Sub frmSummaryReportFinal_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Start paging from the first block of list entries.
        PageNumber = 1
        ResizeControls()
        PrintPreviewControl1.AutoZoom = True
        dialog.UpdateSizeAndPosition()
    End Sub
    Private Sub frmSummaryReportFinal_Resize(sender As System.Object, e As System.EventArgs) Handles MyBase.Resize
        ResizeControls()
    End Sub
    Private Sub PrintDocument1_BeginPrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

        ' Remember whether this run is a preview so PrintPage can apply the origin translation.
        currentPrintAction = e.PrintAction
        PrintDocument1.OriginAtMargins = False
        PrintDocument1.DefaultPageSettings.Landscape = False
        PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
        ' Totals are cleared here because PrintPage accumulates them across pages and runs.
        BoundarySizeTotal = 0
        LimeTotalYear1 = 0
        LimeTotalYear2 = 0
    End Sub
    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim canvas As Graphics = e.Graphics
        Dim area As RectangleF = e.MarginBounds
        Dim pageBounds As RectangleF = e.PageSettings.PrintableArea
        ' Kept for the table's default cell style near the end of this method.
        Dim fParagraphFormatting As New ESCommon.Rtf.RtfParagraphFormatting(10, ESCommon.Rtf.RtfTextAlign.Left)
        Dim firstParagraph As New RtfFormattedParagraph(New RtfParagraphFormatting(10, ESCommon.Rtf.RtfTextAlign.Left))
        firstParagraph.AppendText(CustomerName + ", " + FarmName)
        firstParagraph.AppendParagraph("")
        ' Eight columns by two header rows; cells are indexed (column, row) in the calls below.
        Dim table As New RtfTable(RtfTableAlign.Left, 8, 2)   '''''add an extra row for the header
        table(0, 0).AppendText("Field Name")
        table(1, 0).AppendText("Size")
        table(2, 0).AppendText("Lowest")
        table(3, 0).AppendText("Highest")
        table(4, 0).AppendText("Average")
        table(5, 0).AppendText("Lime")
        table(6, 0).AppendText("Total yr1")
        table(7, 0).AppendText("Total yr2")
        table(0, 1).AppendText("")
        table(1, 1).AppendText("Ha")
        table(2, 1).AppendText("Result")
        table(3, 1).AppendText("Result")
        table(4, 1).AppendText("Result")
        table(5, 1).AppendText("Req.")
        table(6, 1).AppendText("Lime (T)")
        table(7, 1).AppendText("Lime (T)")

        ' // Important: If you want to preview the document you have to translate the origin to the top left corner of the printable area
        If currentPrintAction = Drawing.Printing.PrintAction.PrintToPreview Then
            canvas.TranslateTransform(pageBounds.X, pageBounds.Y)
        End If
        ' Used to centre the titles at 396.5 and to inset the header rule 30 units from each side.
        Dim NewWidth As Single = 793 'A4 paper width in pixels
        ReportHelper.DrawCenterText(canvas, "Summary Report", 24, NewWidth / 2, 30, True)
        ReportHelper.DrawCenterText(canvas, "Report Date: " & Now.ToShortDateString, 10, NewWidth / 2, 70, True)
        Using headerPen As New Pen(Color.Black, 2)
            canvas.DrawLine(headerPen, 30, 100, NewWidth - 30, 100)
        End Using
        'add the image
        Try
            ' Any failure to load or draw the logo is swallowed so the rest of the report still
            ' prints.
            Dim bmp As Bitmap = New Bitmap(FileHelper.DataFolder & "logo.png")
            If Not IsNothing(bmp) Then
                e.Graphics.DrawImage(bmp, 100, 30, 100, 50)
                bmp.Dispose()
            End If
        Catch ex As Exception
        End Try

        ' Vertical drawing cursor, starting below the header rule at 100; each row moves it down
        ' 20.
        Dim nextLine As Long = 140
        ReportHelper.DrawLeftText(canvas, CustomerName + ", " + FarmName, 10, 50, nextLine)
        nextLine += 40
        ReportHelper.DrawLeftBoldText(canvas, "Field Name", 10, 50, nextLine)
        ' Columns start at x = 50, then every 75 units from 200 to 650.
        ReportHelper.DrawLeftBoldText(canvas, "Size", 10, 200, nextLine)
        ReportHelper.DrawLeftBoldText(canvas, "Lowest", 10, 275, nextLine)
        ReportHelper.DrawLeftBoldText(canvas, "Highest", 10, 350, nextLine)
        ReportHelper.DrawLeftBoldText(canvas, "Average", 10, 425, nextLine)
        ReportHelper.DrawLeftBoldText(canvas, "Lime", 10, 500, nextLine)
        ReportHelper.DrawLeftBoldText(canvas, "Total yr1", 10, 575, nextLine)
        ReportHelper.DrawLeftBoldText(canvas, "Total yr2", 10, 650, nextLine)
        nextLine += 20
        ReportHelper.DrawLeftBoldText(canvas, "Ha", 10, 200, nextLine)
        ReportHelper.DrawLeftBoldText(canvas, "Result", 10, 275, nextLine)
        ReportHelper.DrawLeftBoldText(canvas, "Result", 10, 350, nextLine)
        ReportHelper.DrawLeftBoldText(canvas, "Result", 10, 425, nextLine)
        ReportHelper.DrawLeftBoldText(canvas, "Req.", 10, 500, nextLine)
        ReportHelper.DrawLeftBoldText(canvas, "Lime (T)", 10, 575, nextLine)
        ReportHelper.DrawLeftBoldText(canvas, "Lime (T)", 10, 650, nextLine)
        nextLine += 40
        ' Index of the next RTF table row to fill; after the add below, rows 0 and 1 hold headers
        ' and row 2 is left blank as a spacer.
        Dim lineCount As Long = 3
        'Row for the header
        table.Rows.Add()
        Dim StartPos As Short = 0
        Dim EndPos As Short = 0
        ' Paging counts list positions, not printed rows, so entries filtered out still use up
        ' slots and a page can show fewer than 40 rows.
        Dim Population As Short = 40 'set to 40 items per page
        Dim IsContinuing As Boolean = False
        ' With fewer than 40 entries everything fits on one page; an empty list gives EndPos = -1,
        ' so the loop is skipped and the last-page branch still runs.
        If ReportHistoryHelper.ReportpHList.Count < Population Then
            StartPos = 0
            EndPos = ReportHistoryHelper.ReportpHList.Count - 1
            IsContinuing = False
        Else
            ' Example with 95 entries: page 1 covers 0-39, page 2 covers 40-79, page 3 starts at
            ' 80 and its end of 119 is clamped to 94, ending the run.
            StartPos = Population * (PageNumber - 1)
            EndPos = (Population * PageNumber) - 1
            If EndPos >= ReportHistoryHelper.ReportpHList.Count - 1 Then
                EndPos = ReportHistoryHelper.ReportpHList.Count - 1
                IsContinuing = False
            Else
                IsContinuing = True
            End If
        End If

        For iCount1 As Short = StartPos To EndPos
            ' With DatePeriodInDays = -1 this stays -1, so the test -1 <= -1 passes and date is
            ' ignored; otherwise, for example, a sample 45 days old is excluded when the limit is
            ' 30.
            Dim DatePeriod As Long = -1
            If DatePeriodInDays <> -1 Then
                DatePeriod = DateDiff(DateInterval.Day, ReportHistoryHelper.ReportpHList.Item(iCount1).SamplePlanDate, Now)
            Else
                'ignore date
            End If
            If ReportHistoryHelper.ReportpHList.Item(iCount1).CustomerName = CustomerName And ReportHistoryHelper.ReportpHList.Item(iCount1).FarmName = FarmName _
                And DatePeriod <= DatePeriodInDays And ReportHistoryHelper.ReportpHList.Item(iCount1).IncludeInReport = True Then
                ReportHelper.DrawLeftBoldText(canvas, ReportHistoryHelper.ReportpHList.Item(iCount1).FieldName, 10, 50, nextLine)
                ReportHelper.DrawLeftBoldText(canvas, Math.Round(ReportHistoryHelper.ReportpHList.Item(iCount1).FieldSize, 3).ToString, 10, 200, nextLine)
                ReportHelper.DrawLeftBoldText(canvas, Math.Round(ReportHistoryHelper.ReportpHList.Item(iCount1).MinpH, 1).ToString, 10, 275, nextLine)
                ReportHelper.DrawLeftBoldText(canvas, Math.Round(ReportHistoryHelper.ReportpHList.Item(iCount1).MaxpH, 1).ToString, 10, 350, nextLine)
                ReportHelper.DrawLeftBoldText(canvas, Math.Round(ReportHistoryHelper.ReportpHList.Item(iCount1).AvpH, 1).ToString, 10, 425, nextLine)
                ReportHelper.DrawLeftBoldText(canvas, "var", 10, 500, nextLine)
                ' Lime is divided by 1000 and rounded to one decimal for the tonnes column, so
                ' 2380 shows as 2.4.
                ReportHelper.DrawLeftBoldText(canvas, Math.Round(ReportHistoryHelper.ReportpHList.Item(iCount1).TotalLime / 1000, 1).ToString, 10, 575, nextLine)
                ReportHelper.DrawLeftBoldText(canvas, Math.Round(ReportHistoryHelper.ReportpHList.Item(iCount1).TotalLime2 / 1000, 1).ToString, 10, 650, nextLine)
                ' The totals add the rounded figures, so they match the sum of the values printed
                ' in each column.
                BoundarySizeTotal += Math.Round(ReportHistoryHelper.ReportpHList.Item(iCount1).FieldSize, 3)
                LimeTotalYear1 += Math.Round(ReportHistoryHelper.ReportpHList.Item(iCount1).TotalLime / 1000, 1)
                LimeTotalYear2 += Math.Round(ReportHistoryHelper.ReportpHList.Item(iCount1).TotalLime2 / 1000, 1)
                nextLine += 20
                ' Adding a row first makes index lineCount exist before its cells are written.
                table.Rows.Add()
                table(0, lineCount).AppendText(ReportHistoryHelper.ReportpHList.Item(iCount1).FieldName)
                table(1, lineCount).AppendText(Math.Round(ReportHistoryHelper.ReportpHList.Item(iCount1).FieldSize, 3).ToString)
                table(2, lineCount).AppendText(Math.Round(ReportHistoryHelper.ReportpHList.Item(iCount1).MinpH, 1).ToString)
                table(3, lineCount).AppendText(Math.Round(ReportHistoryHelper.ReportpHList.Item(iCount1).MaxpH, 1).ToString)
                table(4, lineCount).AppendText(Math.Round(ReportHistoryHelper.ReportpHList.Item(iCount1).AvpH, 1).ToString)
                table(5, lineCount).AppendText("var")
                table(6, lineCount).AppendText(Math.Round(ReportHistoryHelper.ReportpHList.Item(iCount1).TotalLime / 1000, 1).ToString)
                table(7, lineCount).AppendText(Math.Round(ReportHistoryHelper.ReportpHList.Item(iCount1).TotalLime2 / 1000, 1).ToString)
                lineCount += 1

            Else
                'ignore conditions not matching
            End If
        Next
        ' The totals line is drawn on every page, showing the running totals up to and including
        ' this page.
        nextLine += 20
        ReportHelper.DrawLeftBoldText(canvas, BoundarySizeTotal.ToString, 10, 200, nextLine)
        ReportHelper.DrawLeftBoldText(canvas, "TOTAL Tonnes", 10, 350, nextLine)
        ReportHelper.DrawLeftBoldText(canvas, LimeTotalYear1.ToString, 10, 575, nextLine)
        ReportHelper.DrawLeftBoldText(canvas, LimeTotalYear2.ToString, 10, 650, nextLine)
        Using totalPen As New Pen(Color.Black, 2)
            ' Rules just above and below the totals text, spanning the Highest through Total yr2
            ' columns.
            canvas.DrawLine(totalPen, 320, nextLine - 2, 700, nextLine - 2)
            canvas.DrawLine(totalPen, 320, nextLine + 18, 700, nextLine + 18)
        End Using

        ' Only the last page adds the TOTAL row to the RTF table, after one blank spacer row.
        If EndPos = ReportHistoryHelper.ReportpHList.Count - 1 Then
            e.HasMorePages = False

            'do the total here in the table
            table.Rows.Add()
            lineCount += 1
            table.Rows.Add()
            table(0, lineCount).AppendText("TOTAL")
            table(1, lineCount).AppendText(Math.Round(BoundarySizeTotal, 3).ToString)
            table(6, lineCount).AppendText(Math.Round(LimeTotalYear1, 1).ToString)
            table(7, lineCount).AppendText(Math.Round(LimeTotalYear2, 1).ToString)

        End If

        ' Borderless cells using the 10-point left-aligned formatting.
        table.DefaultCellStyle = New ESCommon.Rtf.RtfTableCellStyle(RtfBorderSetting.None, fParagraphFormatting)

        'What goes to clipboard in RTF format.
        myRTFDocument.Contents.Add(firstParagraph)
        myRTFDocument.Contents.Add(table)
        Dim myRTFWriter As New RtfWriter
        ' Regenerated after each page so it always holds every page rendered so far.
        myRTFString = myRTFWriter.ConvertToString(myRTFDocument)
        ' Matches the paging decision above; on the last page IsContinuing is False.
        e.HasMorePages = IsContinuing
        ' After the run this is page count + 1, which UpdatePageNumber and btnNextPage rely on.
        PageNumber += 1 'increment page number
        UpdatePageNumber()
    End Sub

    Private Sub btnPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrint.Click
        ' Reset so the printer run pages from the start of the list again.
        PageNumber = 1
        PrintDialog1.UseEXDialog = True
        If PrintDialog1.ShowDialog = DialogResult.OK Then
            PrintDocument1.Print()
        End If
        ' The form closes whether or not printing was confirmed.
        Me.Close()
    End Sub

    Private Sub btnZoomIn_Click(sender As System.Object, e As System.EventArgs) Handles btnZoomIn.Click
        PrintPreviewControl1.Zoom *= 2
    End Sub

    Private Sub btnZoomOut_Click(sender As System.Object, e As System.EventArgs) Handles btnZoomOut.Click
        PrintPreviewControl1.Zoom /= 2
    End Sub

    Private Sub btnCopy_Click(sender As System.Object, e As System.EventArgs) Handles btnCopy.Click
        My.Computer.Clipboard.SetText(myRTFString, TextDataFormat.Rtf)
    End Sub

    Private Sub ResizeControls()
        ' Buttons and panel sit 70 units above the form's bottom edge, and the preview fills the
        ' space above them.
        btnCopy.Top = Me.Height - 70
        btnPrint.Top = Me.Height - 70
        btnZoomIn.Top = Me.Height - 70
        btnZoomOut.Top = Me.Height - 70
        Panel1.Top = Me.Height - 70
        PrintPreviewControl1.Height = Me.Height - 75
        PrintPreviewControl1.Width = Me.Width

    End Sub
    Private Sub PrintDocument1_EndPrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
        UpdatePageNumber()
    End Sub
    Private Sub UpdatePageNumber()
        ' Shows current/total, for example "1/3" on the first page when PageNumber is 4 after
        ' three pages.
        Me.lblPageNumber.Text = (PrintPreviewControl1.StartPage + 1).ToString + "/" + (PageNumber - 1).ToString
    End Sub
    Private Sub btnPrevious_Click(sender As System.Object, e As System.EventArgs) Handles btnPrevious.Click
        ' StartPage is zero-based, so 0 is the first page and there is nothing before it.
        If PrintPreviewControl1.StartPage = 0 Then
            Exit Sub
        Else
            PrintPreviewControl1.StartPage -= 1
            UpdatePageNumber()
        End If
    End Sub

    Private Sub btnNextPage_Click(sender As System.Object, e As System.EventArgs) Handles btnNextPage.Click
        ' The last valid StartPage is page count - 1, which is PageNumber - 2; with three pages it
        ' stops at 2.
        If PrintPreviewControl1.StartPage >= (PageNumber - 2) Then
            Exit Sub
        Else
            PrintPreviewControl1.StartPage += 1
            UpdatePageNumber()
        End If
    End Sub


End Class
