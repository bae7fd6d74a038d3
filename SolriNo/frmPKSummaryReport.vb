' Builds a landscape summary report of P, K, Mg and lime figures per field for one customer and
' farm, shown in a print preview and optionally sent to a printer. The caller sets the customer,
' farm and date-period fields. BeginPrint clears the running totals, and PrintPage then draws one
' page per call from ReportHistoryHelper.ReportpHList, looking up each field's nutrient rows in
' ReportPKMgList. While drawing, each page also adds a paragraph and an RTF table to myRTFDocument
' and refreshes myRTFString, which the copy button puts on the clipboard. PageNumber is shared by
' the page loop and the preview navigation, so it is reset to 1 before each new run.
Imports ESCommon.Rtf
Imports System.Drawing.Printing

Public Class frmPKSummaryReport
    ''' <summary>
    ''' Positions the form within frmMain's main view; Load calls UpdateSizeAndPosition once the
    ''' controls are laid out.
    ''' </summary>
    Public dialog As New ModalHelper(Me) With {
        .anchorScope = frmMain.MainLayout1.mainView
    }
    ''' <summary>
    ''' Holds the action of the current run, captured in BeginPrint; PrintPage checks it to shift
    ''' the drawing origin only for previews.
    ''' </summary>
    Private printAction As PrintAction = PrintAction.PrintToFile

    ''' <summary>
    ''' CustomerName and FarmName both filter the list entries and appear in the page heading and
    ''' the RTF paragraph.
    ''' </summary>
    Public CustomerName As String
    Public FarmName As String
    Public FieldName As String
    ''' <summary>
    ''' A value of -1 turns off the date filter; otherwise only entries whose SamplePlanDate is at
    ''' most this many days before now are listed.
    ''' </summary>
    Public DatePeriodInDays As Long
    ''' <summary>
    ''' Every drawn page adds to this one document, so after the last page myRTFString holds the
    ''' content of every page drawn so far.
    ''' </summary>
    Public myRTFDocument As New RtfDocument
    Public myRTFString As String = ""

    ''' <summary>
    ''' One-based number of the next page PrintPage will draw; after a run it is one past the page
    ''' count, which UpdatePageNumber and btnNextPage rely on.
    ''' </summary>
    Private PageNumber As Short = 1

    ''' <summary>
    ''' These totals are reset only in BeginPrint, so they accumulate across pages and each page's
    ''' TOTAL row shows the sum over all pages drawn so far in the run.
    ''' </summary>
    Public BoundarySizeTotal As Double
    Public PTotalYear1 As Double
    Public PTotalYear2 As Double
    Public KTotalYear1 As Double
    Public KTotalYear2 As Double
    Public MgTotalYear1 As Double
    Public MgTotalYear2 As Double
    Public LimeTotalYear1 As Double
    Public LimeTotalYear2 As Double

    ''' <summary>
    ''' Resets paging and lets the preview fit the page before the form is sized within its host.
    ''' </summary>
    Private Sub frmSummaryReportFinal_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        PageNumber = 1
        ResizeControls()
        PrintPreviewControl1.AutoZoom = True
        dialog.UpdateSizeAndPosition()
    End Sub


    Private Sub frmSummaryReportFinal_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ResizeControls()
    End Sub

    ''' <summary>
    ''' Runs once before the first page of each run. Landscape is set on the dialog's settings too
    ''' because those settings are then assigned to the document. Zeroing the totals here stops a
    ''' second preview or print from adding to the first run's sums.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As System.Object, _
        ByVal e As System.Drawing.Printing.PrintEventArgs) _
        Handles PrintDocument1.BeginPrint

        printAction = e.PrintAction
        PrintDocument1.OriginAtMargins = False
        PrintDocument1.DefaultPageSettings.Landscape = True
        PrintDialog1.PrinterSettings.DefaultPageSettings.Landscape = True
        PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
        BoundarySizeTotal = 0
        PTotalYear1 = 0
        PTotalYear2 = 0
        KTotalYear1 = 0
        KTotalYear2 = 0
        MgTotalYear1 = 0
        MgTotalYear2 = 0
        LimeTotalYear1 = 0
        LimeTotalYear2 = 0
    End Sub

    ''' <summary>
    ''' Draws one page per call. The page's slice of ReportpHList comes from PageNumber and
    ''' lineCount, each matching entry with P, K and Mg rows is drawn and added to the totals, and
    ''' the TOTAL row follows the last drawn row.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object,
        ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
        Handles PrintDocument1.PrintPage

        Dim myGraphic As Graphics = e.Graphics
        Dim Area As RectangleF = e.MarginBounds
        ' PrintableArea gives both the offset used for previews and the height that sets how many
        ' entries fit on a page.
        Dim AreaWithoutMargins As RectangleF = e.PageSettings.PrintableArea

        Dim setting As New RtfParagraphFormatting(10, RtfTextAlign.Left)

        'rtf Customer name and farm name
        Dim myRtfFarm As New RtfFormattedParagraph(New RtfParagraphFormatting(10, RtfTextAlign.Left))
        myRtfFarm.AppendText(CustomerName & ", " & FarmName)
        myRtfFarm.AppendParagraph("")

        'rtf table for boundaries
        Dim myRtfBoundary As New RtfTable(0, (8), (2))
        myRtfBoundary(0, 0).AppendText("Field Name")
        myRtfBoundary(1, 0).AppendText("Size")
        myRtfBoundary(2, 0).AppendText("Lowest")
        myRtfBoundary(3, 0).AppendText("Highest")
        myRtfBoundary(4, 0).AppendText("Average")

        myRtfBoundary(5, 0).AppendText("Lime")
        myRtfBoundary(6, 0).AppendText("Total yr1")
        myRtfBoundary(7, 0).AppendText("Total yr2")

        myRtfBoundary(0, 1).AppendText("")
        myRtfBoundary(1, 1).AppendText("Ha")
        myRtfBoundary(2, 1).AppendText("Result")
        myRtfBoundary(3, 1).AppendText("Result")
        myRtfBoundary(4, 1).AppendText("Result")

        myRtfBoundary(5, 1).AppendText("Req.")
        myRtfBoundary(6, 1).AppendText("Lime (T)")
        myRtfBoundary(7, 1).AppendText("Lime (T)")


        ' Printer graphics start at the printable area's corner while preview graphics start at
        ' the page corner, so previews are shifted by the hard margins to match the printed
        ' layout.
        If printAction = PrintAction.PrintToPreview Then
            myGraphic.TranslateTransform(AreaWithoutMargins.X, AreaWithoutMargins.Y)
        End If

        'Draw the Title
        Dim pageCenter As Single = 1136
        ' Titles are centred at half the width value (568), and the header rule runs from 30 to 30
        ' short of it.
        ReportHelper.DrawCenterText(myGraphic, "Summary Report", 24, pageCenter / 2, 30, True)
        ReportHelper.DrawCenterText(myGraphic, "Report Date: " & Now.ToShortDateString, 10, pageCenter / 2, 70, True)
        Using headerPen As New Pen(Color.Black, 2)
            myGraphic.DrawLine(headerPen, 30, 100, pageCenter - 30, 100)
        End Using
        ' Any failure loading the logo, such as a missing file, is caught and ignored so the page
        ' still prints without it.
        Try
            'v.Logo
            Dim bmp As New Bitmap((FileHelper.DataFolder & "logo.png"))
            If Not IsNothing(bmp) Then
                e.Graphics.DrawImage(bmp,
                                                              100,
                                                              30,
                                                              100,
                                                              50)
                bmp.Dispose()
            End If

        Catch ex As Exception

        End Try
        'v.Customer and farm name
        Dim currentRow As Long = 140
        ' Rows use fixed y positions: the heading at 140, the column headers at 180 and the first
        ' data row at 220, each next row 20 lower.
        ReportHelper.DrawLeftText(myGraphic, CustomerName & ", " & FarmName, 10, 50, currentRow)

        'v.Boundary - get and draw table header
        currentRow += 40
        ' Column centres are 100 apart, from 200 for size to 1000 for second-year lime; the data
        ' and TOTAL rows reuse the same x positions.
        ReportHelper.DrawLeftBoldText(myGraphic, "Field Name", 10, 50, currentRow)
        ReportHelper.DrawCenterText(myGraphic, "Size (Ha)", 10, 200, currentRow, True)
        ReportHelper.DrawCenterText(myGraphic, "P Yr1 (kg)", 10, 300, currentRow, True)
        ReportHelper.DrawCenterText(myGraphic, "P Yr2 (kg)", 10, 400, currentRow, True)
        ReportHelper.DrawCenterText(myGraphic, "K Yr1 (kg)", 10, 500, currentRow, True)
        ReportHelper.DrawCenterText(myGraphic, "K Yr2 (kg)", 10, 600, currentRow, True)
        ReportHelper.DrawCenterText(myGraphic, "Mg Yr1 (kg)", 10, 700, currentRow, True)
        ReportHelper.DrawCenterText(myGraphic, "Mg Yr2 (kg)", 10, 800, currentRow, True)
        ReportHelper.DrawCenterText(myGraphic, "Lime Yr1 (T)", 10, 900, currentRow, True)
        ReportHelper.DrawCenterText(myGraphic, "Lime Yr2 (T)", 10, 1000, currentRow, True)


        currentRow += 40
        ' RTF data rows start at index 3: the Rows.Add below leaves row 2 empty between the
        ' headers and the data, and each matching entry adds its own row before filling it.
        Dim rtfRow As Long = 3

        myRtfBoundary.Rows.Add()

        'v.Loop elements of the list and draw them
        Dim startIndex As Short = 0
        ' endIndex is inclusive. For example, a printable height of 800 gives lineCount =
        ' Floor(540 / 20) = 27, and small pages still get 1.
        Dim endIndex As Short = 0
        ' Number of list entries each page steps through: rows start at 220, 20 apart, and the
        ' TOTAL row 20 below the last one, with its rule 18 under it, must stay on the page.
        Dim lineCount As Short = CShort(Math.Max(1, Math.Floor((AreaWithoutMargins.Height - 260) / 20)))

        ' Page positions are counted over the whole list, not over matching rows. Rows for other
        ' customers, farms or dates still use up slots, so a page can show fewer than lineCount rows.
        Dim morePages As Boolean = False
        ' loop either number of lines or total items 
        If ReportHistoryHelper.ReportpHList.Count < lineCount Then
            ' The whole list fits on one page. With an empty list endIndex is -1, the loop is
            ' skipped, and the RTF TOTAL row is still added because -1 equals Count - 1.
            startIndex = 0
            endIndex = ReportHistoryHelper.ReportpHList.Count - 1
            morePages = False
        Else
            ' Example with 95 entries and 40 per page: page 2 covers 40 to 79 and continues; page 3 covers 80 to
            ' 119, which is cut to 94, and stops.
            startIndex = lineCount * (PageNumber - 1)
            endIndex = (lineCount * (PageNumber)) - 1

            ' An endIndex exactly on the last entry also ends the run, so no empty page follows.
            If endIndex >= ReportHistoryHelper.ReportpHList.Count - 1 Then
                endIndex = ReportHistoryHelper.ReportpHList.Count - 1
                morePages = False
            Else
                morePages = True
            End If
        End If
        'v. loop through elements
        For reportCount = startIndex To endIndex

            ' -1 lets the date test below pass whenever the filter is off, since DatePeriodInDays
            ' is then -1 too.
            Dim DatePeriodCompareDays As Long = -1
            If Not DatePeriodInDays = -1 Then
                ' Whole days from the sample plan date to now; a plan date in the future gives a
                ' negative count, which also passes.
                DatePeriodCompareDays = DateDiff(DateInterval.Day, ReportHistoryHelper.ReportpHList(reportCount).SamplePlanDate, Now())
            End If

            ' VB's And evaluates every operand, so all four tests run for each entry in the slice.
            If ReportHistoryHelper.ReportpHList(reportCount).CustomerName = CustomerName And
                ReportHistoryHelper.ReportpHList(reportCount).FarmName = FarmName And
            DatePeriodCompareDays <= DatePeriodInDays And
                     ReportHistoryHelper.ReportpHList(reportCount).IncludeInReport Then
                ' Each lookup returns -1 when the sample job has no row for that nutrient. The
                ' entry is drawn only if all three are found; otherwise it is left out of the rows
                ' and the totals.
                Dim pIndex As Long = ReportHistoryHelper.GetPKMgIndexFromSamplePlanId(ReportHistoryHelper.ReportpHList(reportCount).SampleJobId, "P")
                Dim kIndex As Long = ReportHistoryHelper.GetPKMgIndexFromSamplePlanId(ReportHistoryHelper.ReportpHList(reportCount).SampleJobId, "K")
                Dim mgIndex As Long = ReportHistoryHelper.GetPKMgIndexFromSamplePlanId(ReportHistoryHelper.ReportpHList(reportCount).SampleJobId, "Mg")

                If Not pIndex = -1 And
                    Not kIndex = -1 And
                    Not mgIndex = -1 Then

                    ReportHelper.DrawLeftBoldText(myGraphic, ReportHistoryHelper.ReportpHList(reportCount).FieldName, 10, 50, currentRow)
                    ReportHelper.DrawCenterText(myGraphic, Math.Round(ReportHistoryHelper.ReportpHList(reportCount).FieldSize, 3).ToString, 10, 200, currentRow, True)
                    'v. P
                    ReportHelper.DrawCenterText(myGraphic, Math.Round(ReportHistoryHelper.ReportPKMgList(pIndex).Total1, 1).ToString, 10, 300, currentRow, True)
                    ReportHelper.DrawCenterText(myGraphic, Math.Round(ReportHistoryHelper.ReportPKMgList(pIndex).Total2, 1).ToString, 10, 400, currentRow, True)
                    'v. K
                    ReportHelper.DrawCenterText(myGraphic, Math.Round(ReportHistoryHelper.ReportPKMgList(kIndex).Total1, 1).ToString, 10, 500, currentRow, True)
                    ReportHelper.DrawCenterText(myGraphic, Math.Round(ReportHistoryHelper.ReportPKMgList(kIndex).Total2, 1).ToString, 10, 600, currentRow, True)
                    'v. Mg
                    ReportHelper.DrawCenterText(myGraphic, Math.Round(ReportHistoryHelper.ReportPKMgList(mgIndex).Total1, 1).ToString, 10, 700, currentRow, True)
                    ReportHelper.DrawCenterText(myGraphic, Math.Round(ReportHistoryHelper.ReportPKMgList(mgIndex).Total2, 1).ToString, 10, 800, currentRow, True)
                    'v.lime
                    ReportHelper.DrawCenterText(myGraphic, Math.Round((ReportHistoryHelper.ReportpHList(reportCount).TotalLime / 1000), 1).ToString, 10, 900, currentRow, True)
                    ReportHelper.DrawCenterText(myGraphic, Math.Round((ReportHistoryHelper.ReportpHList(reportCount).TotalLime2 / 1000), 1).ToString, 10, 1000, currentRow, True)

                    ' Totals add rounded values, turning P, K and Mg from kg into tonnes to 2
                    ' decimals for the TOTAL Tonnes row, so a P Total1 of 1234.5 adds 1.23. Lime
                    ' is divided by 1000 and rounded to 1 decimal in both row and total, so 2560
                    ' shows and adds 2.6.
                    BoundarySizeTotal += Math.Round(ReportHistoryHelper.ReportpHList(reportCount).FieldSize, 3)
                    PTotalYear1 += Math.Round(ReportHistoryHelper.ReportPKMgList(pIndex).Total1 / 1000, 2)
                    PTotalYear2 += Math.Round(ReportHistoryHelper.ReportPKMgList(pIndex).Total2 / 1000, 2)

                    KTotalYear1 += Math.Round(ReportHistoryHelper.ReportPKMgList(kIndex).Total1 / 1000, 2)
                    KTotalYear2 += Math.Round(ReportHistoryHelper.ReportPKMgList(kIndex).Total2 / 1000, 2)

                    MgTotalYear1 += Math.Round(ReportHistoryHelper.ReportPKMgList(mgIndex).Total1 / 1000, 2)
                    MgTotalYear2 += Math.Round(ReportHistoryHelper.ReportPKMgList(mgIndex).Total2 / 1000, 2)

                    LimeTotalYear1 += Math.Round((ReportHistoryHelper.ReportpHList(reportCount).TotalLime / 1000), 1)
                    LimeTotalYear2 += Math.Round((ReportHistoryHelper.ReportpHList(reportCount).TotalLime2 / 1000), 1)


                    ' Advanced only for drawn entries, so skipped entries leave no gaps on the
                    ' page.
                    currentRow += 20

                    'v. rtf 
                    myRtfBoundary.Rows.Add()
                    myRtfBoundary(0, rtfRow).AppendText(ReportHistoryHelper.ReportpHList(reportCount).FieldName)
                    myRtfBoundary(1, rtfRow).AppendText(Math.Round(ReportHistoryHelper.ReportpHList(reportCount).FieldSize, 3).ToString)

                    ' The three Result columns take the entry's minimum, maximum and average pH,
                    ' and the lime requirement column gets the fixed text var.
                    myRtfBoundary(2, rtfRow).AppendText(Math.Round(ReportHistoryHelper.ReportpHList(reportCount).MinpH, 1).ToString)
                    myRtfBoundary(3, rtfRow).AppendText(Math.Round(ReportHistoryHelper.ReportpHList(reportCount).MaxpH, 1).ToString)
                    myRtfBoundary(4, rtfRow).AppendText(Math.Round(ReportHistoryHelper.ReportpHList(reportCount).AvpH, 1).ToString)

                    'v.lime
                    myRtfBoundary(5, rtfRow).AppendText("var")
                    myRtfBoundary(6, rtfRow).AppendText(Math.Round((ReportHistoryHelper.ReportpHList(reportCount).TotalLime / 1000), 1).ToString)
                    myRtfBoundary(7, rtfRow).AppendText(Math.Round((ReportHistoryHelper.ReportpHList(reportCount).TotalLime2 / 1000), 1).ToString)

                    rtfRow += 1
                End If

            End If
        Next

        'draw gross output, area
        currentRow += 20
        ReportHelper.DrawLeftBoldText(myGraphic, "TOTAL Tonnes", 10, 50, currentRow)
        ReportHelper.DrawCenterText(myGraphic, BoundarySizeTotal.ToString, 10, 200, currentRow, True)
        ReportHelper.DrawCenterText(myGraphic, PTotalYear1.ToString, 10, 300, currentRow, True)
        ReportHelper.DrawCenterText(myGraphic, PTotalYear2.ToString, 10, 400, currentRow, True)

        ReportHelper.DrawCenterText(myGraphic, KTotalYear1.ToString, 10, 500, currentRow, True)
        ReportHelper.DrawCenterText(myGraphic, KTotalYear2.ToString, 10, 600, currentRow, True)

        ReportHelper.DrawCenterText(myGraphic, MgTotalYear1.ToString, 10, 700, currentRow, True)
        ReportHelper.DrawCenterText(myGraphic, MgTotalYear2.ToString, 10, 800, currentRow, True)

        ReportHelper.DrawCenterText(myGraphic, LimeTotalYear1.ToString, 10, 900, currentRow, True)
        ReportHelper.DrawCenterText(myGraphic, LimeTotalYear2.ToString, 10, 1000, currentRow, True)

        ' The two rules bracket the TOTAL row's text, 2 above and 18 below its y position.
        Using linePen As New Pen(Color.Black, 2)
            myGraphic.DrawLine(linePen, 50, currentRow - 2, 1100, currentRow - 2)
            myGraphic.DrawLine(linePen, 50, currentRow + 18, 1100, currentRow + 18)
        End Using

        ' Only the page that reaches the list's last entry gets the RTF TOTAL row, after a blank
        ' row; its size and lime cells hold the totals summed over all pages of the run.
        If endIndex = ReportHistoryHelper.ReportpHList.Count - 1 Then
            e.HasMorePages = False
            myRtfBoundary.Rows.Add()
            rtfRow += 1
            myRtfBoundary.Rows.Add()
            myRtfBoundary(0, rtfRow).AppendText("TOTAL")
            myRtfBoundary(1, rtfRow).AppendText(Math.Round(BoundarySizeTotal, 3).ToString)

            myRtfBoundary(6, rtfRow).AppendText(Math.Round(LimeTotalYear1, 1).ToString)
            myRtfBoundary(7, rtfRow).AppendText(Math.Round(LimeTotalYear2, 1).ToString)
        End If


        'v. add table settings
        myRtfBoundary.DefaultCellStyle = New RtfTableCellStyle(0, setting)
        'v. add tables to rtf doc
        myRTFDocument.Contents.Add(myRtfFarm)
        myRTFDocument.Contents.Add(myRtfBoundary)

        Dim objWriter As New ESCommon.Rtf.RtfWriter
        myRTFString = objWriter.ConvertToString(myRTFDocument)

        ' Decides whether the printing system calls PrintPage again for the next slice.
        e.HasMorePages = morePages

        'v.Update page count
        PageNumber += 1
        UpdatePageNumber()

    End Sub


    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnPrint.Click
        ' Reset because rendering the preview already advanced it; Print then runs BeginPrint,
        ' PrintPage for each page and EndPrint. The form closes whether or not the dialog was
        ' confirmed.
        PageNumber = 1
        PrintDialog1.UseEXDialog = True
        If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PrintDocument1.Print()
        End If
        Me.Close()
    End Sub

    Private Sub btnZoomIn_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnZoomIn.Click
        ' Setting Zoom turns off the AutoZoom set in Load; each click doubles or halves the scale.
        PrintPreviewControl1.Zoom *= 2
    End Sub

    Private Sub btnZoomOut_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnZoomOut.Click
        PrintPreviewControl1.Zoom /= 2
    End Sub


    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnCopy.Click
        ' Copies the RTF text written by the most recently drawn page, which includes every page
        ' added to the document so far.
        My.Computer.Clipboard.SetText(myRTFString, TextDataFormat.Rtf)
    End Sub

    '-----------------------------------------------------------------------------
    '   ResizeControls()
    Private Sub ResizeControls()
        ' Keeps the buttons and panel 70 pixels above the form's bottom edge and lets the preview
        ' fill the width and the height above them.
        btnCopy.Top = Me.Height - 70
        btnPrint.Top = Me.Height - 70
        btnZoomIn.Top = Me.Height - 70
        btnZoomOut.Top = Me.Height - 70
        Panel1.Top = Me.Height - 70
        PrintPreviewControl1.Height = Me.Height - 75
        PrintPreviewControl1.Width = Me.Width
    End Sub

    '-----------------------------------------------------------------------------
    Private Sub PrintDocument1_EndPrint(ByVal sender As System.Object, _
        ByVal e As System.Drawing.Printing.PrintEventArgs) _
        Handles PrintDocument1.EndPrint

        ' Refreshes the label after the last page so its page count uses the final PageNumber.
        UpdatePageNumber()

    End Sub
    '-----------------------------------------------------------------------------
    '   updates the print preview controls 
    Private Sub UpdatePageNumber()
        ' Shows the one-based page being viewed over the page count; after a three-page run
        ' PageNumber is 4, so viewing the first page gives 1/3.
        lblPageNumber.Text = (PrintPreviewControl1.StartPage + 1).ToString() + "/" + (PageNumber - 1).ToString()
    End Sub

    '-----------------------------------------------------------------------------
    '   previous page button click
    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click

        ' StartPage is zero-based, so the first page has no previous one.
        If PrintPreviewControl1.StartPage <> 0 Then
            PrintPreviewControl1.StartPage = PrintPreviewControl1.StartPage - 1
            UpdatePageNumber()
        End If

    End Sub
    '-----------------------------------------------------------------------------
    '   next page button click
    Private Sub btnNextPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextPage.Click
        ' With N pages drawn PageNumber is N + 1, so forward moves stop at StartPage N - 1, the
        ' last page; for 3 pages that is index 2.
        If PrintPreviewControl1.StartPage < PageNumber - 2 Then
            PrintPreviewControl1.StartPage = PrintPreviewControl1.StartPage + 1
            UpdatePageNumber()
        End If

    End Sub
End Class
