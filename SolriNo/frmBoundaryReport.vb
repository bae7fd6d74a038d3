' Previews and prints a farm boundary report: a title, the date, a logo and a map image, then a
' table of fields with number, name and size, and the total area after the last row. Callers fill
' BoundaryFieldList, BoundaryTotalSize and BoundaryFarmName, which PrintPage reads. PrintPage uses
' the shared PageNumber counter to choose which slice of the list goes on each page, at 22 rows
' per page, and advances it after each page. Load and btnPrint_Click reset the counter to 1 first.
' The page label treats PageNumber minus one as the count of pages rendered.
Imports System.Drawing.Printing

Public Class frmBoundaryReport
    ''' <summary>
    ''' Set in BeginPrint and read in PrintPage to decide whether drawing must be offset for
    ''' preview.
    ''' </summary>
    Private currentPrintAction As Printing.PrintAction = Printing.PrintAction.PrintToFile
    Public BoundaryFieldList As New List(Of BoundaryReportField)
    Public BoundaryTotalSize As Double
    Public BoundaryFarmName As String

    ''' <summary>
    ''' One-based number of the page about to be drawn. After a full run it is one more than the
    ''' page count.
    ''' </summary>
    Private PageNumber As Short = 1

    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    Private Sub frmBoundaryReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Reset the page number.
        PageNumber = 1
        ResizeControls()
        PrintPreviewControl1.AutoZoom = True
        dialog.UpdateSizeAndPosition()
    End Sub
    Private Sub frmBoundaryReport_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ResizeControls()
    End Sub

    Private Sub PrintDocument1_BeginPrint(sender As Object, e As Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' Remember the PrintAction for use in PrintDocument. 
        currentPrintAction = e.PrintAction
        PrintDocument1.OriginAtMargins = False
        PrintDocument1.DefaultPageSettings.Landscape = False
        ' Output goes to the printer chosen in PrintDialog1.
        PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
    End Sub

    Private Sub PrintDocument1_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim g As Graphics = e.Graphics
        Dim margin As RectangleF = e.MarginBounds
        Dim printArea As RectangleF = e.PageSettings.PrintableArea

        ' When previewing, shift the drawing to the printable area. 
        If currentPrintAction = Printing.PrintAction.PrintToPreview Then
            ' Printer graphics already start at the printable area's corner, so offsetting only in
            ' preview puts both outputs in the same place.
            g.TranslateTransform(printArea.X, printArea.Y)
        End If

        ' A fixed layout width. Every horizontal position below is derived from it or hard-coded,
        ' so the margin bounds read above do not affect the layout.
        Dim PageWidth As Single = 793

        ReportHelper.DrawCenterText(g, "Farm Boundary Report", 24, PageWidth / 2, 30, True)
        ReportHelper.DrawCenterText(g, "Report Date: " & Now.ToShortDateString, 10, PageWidth / 2, 70, False)

        g.DrawLine(New Pen(Color.Black, 2), 30, 100, PageWidth - 30, 100)

        Dim BoundaryImg As Bitmap

        ' An image that fails to load is skipped, so the rest of the report still draws without
        ' it.
        Try
            BoundaryImg = New Bitmap(FileHelper.DataFolder & "logo.png")
            If Not IsNothing(BoundaryImg) Then
                e.Graphics.DrawImage(BoundaryImg, 100, 30, 100, 50)
                BoundaryImg.Dispose()
            End If
        Catch ex As Exception

        End Try

        Try
            BoundaryImg = New Bitmap(FileHelper.DataFolder & "map.png")
            ' With PageWidth 793 the map is 593 wide and about 434 high, starting at y 120. It
            ' ends near y 554, above the farm heading at 570.
            e.Graphics.DrawImage(BoundaryImg, 100, 120, PageWidth - 200, PageWidth * 0.8F - 200)
            BoundaryImg.Dispose()
        Catch ex As Exception

        End Try


        Dim FirstCrop As Short = 0

        Dim MaxPerPage As Short = 22

        Dim LastCrop As Short = 0

        Dim ReportMore As Boolean = False


        ' A list shorter than 22 fits on one page. Otherwise page n takes indices 22(n-1) to
        ' 22n-1, clipped to the last item. For example, 50 fields give 0–21 and 22–43 with more
        ' pages, then 44–49 with none. An empty list gives LastCrop -1, so no rows are drawn but
        ' the total still prints.
        If BoundaryFieldList.Count < MaxPerPage Then
            FirstCrop = 0
            LastCrop = BoundaryFieldList.Count - 1
            ReportMore = False

        Else
            FirstCrop = (MaxPerPage * (PageNumber - 1))
            LastCrop = ((MaxPerPage * PageNumber) - 1)

            If LastCrop >= (BoundaryFieldList.Count - 1) Then
                LastCrop = BoundaryFieldList.Count - 1
                ReportMore = False
            Else
                ReportMore = True
            End If

        End If

        ' Top of the first data row, just below the header band drawn between 605 and 630.
        Dim YPos As Long = 635

        ReportHelper.DrawCenterText(g, "Farm: " & BoundaryFarmName, 16, PageWidth / 2, 570, True)

        g.DrawLine(New Pen(Color.Black, 1), 100, 605, PageWidth - 100, 605)
        g.DrawLine(New Pen(Color.Black, 1), 100, 630, PageWidth - 100, 630)

        ' Column borders sit at x 100, 230, 530 and PageWidth-100. Each 20-unit row below repeats
        ' them.
        g.DrawLine(New Pen(Color.Black, 1), 100, 605, 100, 605 + 30)
        g.DrawLine(New Pen(Color.Black, 1), 230, 605, 230, 605 + 30)
        g.DrawLine(New Pen(Color.Black, 1), 530, 605, 530, 605 + 30)
        g.DrawLine(New Pen(Color.Black, 1), PageWidth - 100, 605, PageWidth - 100, 605 + 30)

        ReportHelper.DrawLeftBoldText(g, "No.", 10, 120, 610)
        ReportHelper.DrawLeftBoldText(g, "Field Name", 10, 250, 610)
        ReportHelper.DrawLeftBoldText(g, "Boundary Size (ha)", 10, 550, 610)

        For i = FirstCrop To LastCrop
            ReportHelper.DrawLeftText(g, BoundaryFieldList.Item(i).FieldNumber.ToString, 10, 120, YPos)
            ReportHelper.DrawLeftText(g, BoundaryFieldList.Item(i).FieldName, 10, 250, YPos)
            ReportHelper.DrawLeftText(g, Math.Round(BoundaryFieldList.Item(i).FieldSize, 3).ToString, 10, 550, YPos)

            g.DrawLine(Pens.Black, 100, YPos - 1, 100, YPos + 19)
            g.DrawLine(Pens.Black, 230, YPos - 1, 230, YPos + 19)
            g.DrawLine(Pens.Black, 530, YPos - 1, 530, YPos + 19)
            g.DrawLine(Pens.Black, PageWidth - 100, YPos - 1, PageWidth - 100, YPos + 19)

            g.DrawLine(Pens.Black, 100, YPos + 19, PageWidth - 100, YPos + 19)

            ' A full page of 22 rows starting at 635 ends at 1075, which is where the total is
            ' drawn.
            YPos += 20

        Next

        ' The total appears only on the page whose slice ends at the list's last item.
        If LastCrop = (BoundaryFieldList.Count - 1) Then
            ReportHelper.DrawCenterText(g, "Total Area (ha): " & Math.Round(BoundaryTotalSize, 3).ToString, 12, PageWidth / 2, YPos, True)
        End If

        ' Advancing the counter here makes the next PrintPage call take the next slice.
        e.HasMorePages = ReportMore
        PageNumber += 1
        UpdatePageNumber()
    End Sub

    Private Sub frmBoundaryReport_Invalidated(sender As Object, e As InvalidateEventArgs) Handles Me.Invalidated
        PrintDocument1.OriginAtMargins = False
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ' The counter must be reset because preview rendering leaves it past the last page.
        PageNumber = 1
        PrintDialog1.UseEXDialog = True

        If PrintDialog1.ShowDialog = DialogResult.OK Then
            PrintDocument1.Print()
        End If

        ' The form closes whether or not the dialog was confirmed.
        Me.Close()
    End Sub

    Private Sub btnZoomIn_Click(sender As Object, e As EventArgs) Handles btnZoomIn.Click
        PrintPreviewControl1.Zoom *= 2
    End Sub

    Private Sub btnZoomOut_Click(sender As Object, e As EventArgs) Handles btnZoomOut.Click
        PrintPreviewControl1.Zoom /= 2
    End Sub

    Private Sub ResizeControls()
        btnPrint.Top = Me.Height - 70
        btnZoomIn.Top = Me.Height - 70
        btnZoomOut.Top = Me.Height - 70
        PrintPreviewControl1.Height = Me.Height - 75
    End Sub

    Private Sub UpdatePageNumber()
        ' StartPage is zero-based, so the label shows it plus one over the number of pages
        ' rendered.
        lblPageNumber.Text = (PrintPreviewControl1.StartPage + 1).ToString & "/" & (PageNumber - 1).ToString
    End Sub

    Private Sub btnPrevious_Click(sender As Object, e As EventArgs) Handles btnPrevious.Click
        If (PrintPreviewControl1.StartPage <> 0) Then
            PrintPreviewControl1.StartPage -= 1
            UpdatePageNumber()
        End If
    End Sub

    Private Sub btnNextPage_Click(sender As Object, e As EventArgs) Handles btnNextPage.Click
        If (PrintPreviewControl1.StartPage <> (PageNumber - 1)) Then
            PrintPreviewControl1.StartPage += 1
            UpdatePageNumber()
        End If
    End Sub

    Private Sub PrintDocument1_EndPrint(sender As Object, e As PrintEventArgs) Handles PrintDocument1.EndPrint
        ' The label is refreshed after rendering ends so that the total reflects every page drawn.
        UpdatePageNumber()
    End Sub

End Class
