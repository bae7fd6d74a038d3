' Lays out and prints a one-page pH report for a single field, and the form also offers preview
' zoom and a print button. The caller fills the public text fields and the three map image paths,
' and PrintPage then draws them into fixed-coordinate boxes: a details box and three map boxes
' down the left, and a sample-results table down the right. BeginPrint runs before PrintPage and
' records the kind of print job, so PrintPage shifts the origin only for preview. BeginPrint also
' applies the printer settings chosen in the dialog. Each map's legend is read from a file found
' through that map's path, and the sample rows come from CustomerData.SampleResults.
Imports System.Drawing.Printing
Imports SolriNo.ReportHelper
Public Class frmSingleReport
    ''' <summary>
    ''' Placed relative to the main window's view; its size and position are refreshed when the form
    ''' loads.
    ''' </summary>
    Public dialog As New ModalHelper(Me) With {
        .anchorScope = frmMain.MainLayout1.mainView
    }
    ''' <summary>
    ''' Starts as PrintToFile and is overwritten in BeginPrint before any PrintPage call, so the
    ''' origin shift in PrintPage follows the current job.
    ''' </summary>
    Private printAction As Printing.PrintAction = PrintAction.PrintToFile

    ''' <summary>
    ''' Report values are set by the caller before printing and drawn exactly as given, with no
    ''' formatting, in the details box.
    ''' </summary>
    Public CustomerName As String
    Public FarmName As String
    Public FieldName As String
    Public SamplePlanDate As String
    Public FieldSize As String
    Public LimeProduct As String
    Public TargetpH As String
    Public TotalLime As String
    Public TotalLime2 As String
    Public MinpH As String
    Public MaxpH As String
    Public AveragepH As String
    ''' <summary>
    ''' Image paths for the pH map and the two lime maps; the same paths are used to locate each
    ''' map's legend file.
    ''' </summary>
    Public phFilename As String = ""
    Public LimeFilename1 As String = ""
    Public LimeFilename2 As String = ""


    ''' <summary>
    ''' Runs once per job, before PrintPage, so the action and printer settings captured here apply
    ''' to every page drawn.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        printAction = e.PrintAction
        PrintDocument1.OriginAtMargins = False
        ' The hard-coded layout below assumes a portrait page.
        PrintDocument1.DefaultPageSettings.Landscape = False
        PrintDocument1.PrinterSettings = Me.PrintDialog1.PrinterSettings
    End Sub


    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim g As Graphics = e.Graphics
        Dim MarginBounds As RectangleF = e.MarginBounds
        Dim PrintableArea As RectangleF = e.PageSettings.PrintableArea

        ' The printable area include REAL margins from printer DEVMODE
        If (printAction = PrintAction.PrintToPreview) Then
            ' PrintPreview sets g origin to PrintableArea origin (i.e. translation needed here)
            g.TranslateTransform(PrintableArea.X, PrintableArea.Y)
        Else
            ' PrintController, PrintToFile set g origin to ViewPoint (0,0). It don't need translation here.
        End If

        ' Every position on the page comes from this fixed size: boxwidth = 793/2 - 30 = 366.5 and
        ' boxheight = 1136/5 = 227.2.
        Dim pageWidth As Single = 793
        Dim pageHeight As Single = 1136
        Dim boxwidth As Single = (pageWidth / 2) - 30
        Dim boxheight As Single = pageHeight / 5
        ' The tops come to 113.6, 370.8, 608 and 845.2. The first box is 20 taller, so each left
        ' box ends 10 above the next one.
        Dim boxtop As Single = boxheight / 2
        Dim boxtop2 As Single = boxheight + (boxheight / 2) + 30
        Dim boxtop3 As Single = (boxheight * 2) + (boxheight / 2) + 40
        Dim boxtop4 As Single = (boxheight * 3) + (boxheight / 2) + 50

        e.Graphics.DrawRectangle(Pens.Black, 30, boxtop, boxwidth, boxheight + 20)

        e.Graphics.DrawRectangle(Pens.Black, 30, boxtop2, boxwidth, boxheight)


        e.Graphics.DrawRectangle(Pens.Black, 30, boxtop3, boxwidth, boxheight)


        e.Graphics.DrawRectangle(Pens.Black, 30, boxtop4, boxwidth, boxheight)

        ' The right-hand box starts at x 426.5 and runs from y 113.6 to 1072.4, the same bottom as
        ' the fourth left box.
        e.Graphics.DrawRectangle(Pens.Black, (pageWidth / 2) + 30, boxheight / 2, boxwidth, (boxheight * 4) + 50)
        DrawCenterText(e.Graphics, "pH Report", 24, pageWidth / 2, 30, True)

        DrawCenterText(e.Graphics, "Report Date: " & Now().ToShortDateString, 10, pageWidth / 2, 70, True)

        Using linePen As New Pen(Color.Black, 2)
            e.Graphics.DrawLine(linePen, 30, 100, pageWidth - 10, 100)
        End Using

        Try
            ' A missing or unreadable logo is ignored, so the rest of the page still prints.
            Dim savedPlanBMP As New Bitmap(FileHelper.DataFolder & "logo.png")
            If Not IsNothing(savedPlanBMP) Then
                e.Graphics.DrawImage(savedPlanBMP, 100, 30, 100, 50)
                savedPlanBMP.Dispose()
            End If
        Catch ex As Exception

        End Try

        ' Labels go at x 50 and values at x 140. The first row is at y 113.6 + 15 = 128.6 and the
        ' eleventh at 128.6 + 10 × 18 = 308.6, inside the first box, which ends at 360.8.
        Dim Top As Integer = 15
        Dim left As Integer = 50
        Dim inc As Integer = 18

        Dim yt As Integer
        Dim xl As Integer


        xl = left
        yt = Top


        DrawLeftBoldText(e.Graphics, "Customer:", 10, xl, boxheight / 2 + yt)
        yt += inc
        DrawLeftBoldText(e.Graphics, "Farm:", 10, xl, boxheight / 2 + yt)
        yt += inc
        DrawLeftBoldText(e.Graphics, "Field:", 10, xl, boxheight / 2 + yt)
        yt += inc
        DrawLeftBoldText(e.Graphics, "Sample Date:", 10, xl, boxheight / 2 + yt)
        yt += inc
        DrawLeftBoldText(e.Graphics, "Field Size (ha):", 10, xl, boxheight / 2 + yt)
        yt += inc
        DrawLeftBoldText(e.Graphics, "Lime Product:", 10, xl, boxheight / 2 + yt)
        yt += inc
        DrawLeftBoldText(e.Graphics, "Target pH:", 10, xl, boxheight / 2 + yt)
        yt += inc
        DrawLeftBoldText(e.Graphics, "Minimum pH:", 10, xl, boxheight / 2 + yt)
        yt += inc
        DrawLeftBoldText(e.Graphics, "Maximum pH:", 10, xl, boxheight / 2 + yt)
        yt += inc
        DrawLeftBoldText(e.Graphics, "Average pH:", 10, xl, boxheight / 2 + yt)
        yt += inc
        DrawLeftBoldText(e.Graphics, "Total Lime:", 10, xl, boxheight / 2 + yt)

        ' Resetting yt puts each value on the same row as its label, so the order of values must
        ' match the order of labels above.
        xl = 140
        yt = Top

        DrawLeftText(e.Graphics, CustomerName, 10, xl, boxheight / 2 + yt)
        yt += inc
        DrawLeftText(e.Graphics, FarmName, 10, xl, boxheight / 2 + yt)
        yt += inc
        DrawLeftText(e.Graphics, FieldName, 10, xl, boxheight / 2 + yt)
        yt += inc
        DrawLeftText(e.Graphics, SamplePlanDate, 10, xl, boxheight / 2 + yt)
        yt += inc
        DrawLeftText(e.Graphics, FieldSize, 10, xl, boxheight / 2 + yt)
        yt += inc
        DrawLeftText(e.Graphics, LimeProduct, 10, xl, boxheight / 2 + yt)
        yt += inc
        DrawLeftText(e.Graphics, TargetpH, 10, xl, boxheight / 2 + yt)
        yt += inc
        DrawLeftText(e.Graphics, MinpH, 10, xl, boxheight / 2 + yt)
        yt += inc
        DrawLeftText(e.Graphics, MaxpH, 10, xl, boxheight / 2 + yt)
        yt += inc
        DrawLeftText(e.Graphics, AveragepH, 10, xl, boxheight / 2 + yt)
        yt += inc
        DrawLeftText(e.Graphics, TotalLime, 10, xl, boxheight / 2 + yt)


        Try
            ' The pH map goes at y 390.8 as a square of side boxheight - 40 = 187.2. If the file
            ' cannot be loaded, the slot is left blank.
            Dim savedPlanBMP As New Bitmap(phFilename)
            If Not IsNothing(savedPlanBMP) Then
                e.Graphics.DrawImage(savedPlanBMP, 40, boxheight + (boxheight / 2) + 50, boxheight - 40, boxheight - 40)
                savedPlanBMP.Dispose()
            End If
        Catch ex As Exception

        End Try
        DrawCenterText(e.Graphics, "pH Map", 10, (boxwidth / 2) + 40, boxtop2 + 10, True)

        ' The legend sits to the right of the map, from x 300.
        Call DrawpHLegend(e.Graphics, phFilename, boxwidth, boxheight, boxtop2)

        Try
            ' The year 1 lime map goes at y 608 + 30 = 638, with the same size as the pH map.
            Dim savedPlanBMP As New Bitmap(LimeFilename1)
            If Not IsNothing(savedPlanBMP) Then
                e.Graphics.DrawImage(savedPlanBMP, 40, boxtop3 + 30, boxheight - 40, boxheight - 40)
                savedPlanBMP.Dispose()
            End If
        Catch ex As Exception

        End Try
        DrawCenterText(e.Graphics, "Lime Map Year 1", 10, (boxwidth / 2) + 40, boxtop3 + 10, True)
        Try
            Call DrawLimeLegend(e.Graphics, LimeFilename1, boxwidth, boxheight, boxtop3)
        Catch ex As Exception

        End Try

        Try
            ' The year 2 lime map goes at y 845.2 + 30 = 875.2.
            Dim savedPlanBMP3 As New Bitmap(LimeFilename2)
            If Not IsNothing(savedPlanBMP3) Then
                e.Graphics.DrawImage(savedPlanBMP3, 40, boxtop4 + 30, boxheight - 40, boxheight - 40)
                savedPlanBMP3.Dispose()
            End If
        Catch ex As Exception

        End Try
        DrawCenterText(e.Graphics, "Lime Map Year 2", 10, (boxwidth / 2) + 40, boxtop4 + 10, True)
        Try
            Call DrawLimeLegend(e.Graphics, LimeFilename2, boxwidth, boxheight, boxtop4)
        Catch ex As Exception

        End Try

        ' Rows are 20 apart, starting at y 173.6. With 41 or fewer samples, one column is enough.
        ' With 42 or more, the first 42 samples fill rows up to y 993.6 and the rest go in a
        ' second column 120 further right.
        If CustomerData.SampleResults.Count < 42 Then
            DrawCenterText(e.Graphics, "Sample Results", 10, (pageWidth / 2) + (boxwidth / 2) + 40, (boxheight / 2) + 20, True)
            DrawCenterText(e.Graphics, "Sample Id", 10, (pageWidth / 2) + 80, (boxheight / 2) + 40, True)
            DrawCenterText(e.Graphics, "pH", 10, (pageWidth / 2) + 150, (boxheight / 2) + 40, True)
            For l As Integer = 0 To CustomerData.SampleResults.Count - 1

                DrawLeftText(e.Graphics, CustomerData.SampleResults(l).SampleRef.ToString, 10, (pageWidth / 2) + 80, ((boxheight / 2) + 60) + (l * 20))
                DrawLeftText(e.Graphics, CustomerData.SampleResults(l).SamplePhValue.ToString, 10, (pageWidth / 2) + 140, ((boxheight / 2) + 60) + (l * 20))
            Next
        Else
            DrawCenterText(e.Graphics, "Sample Results", 10, (pageWidth / 2) + (boxwidth / 2) + 40, (boxheight / 2) + 20, True)
            DrawCenterText(e.Graphics, "Sample Id", 10, (pageWidth / 2) + 80, (boxheight / 2) + 40, True)
            DrawCenterText(e.Graphics, "pH", 10, (pageWidth / 2) + 150, (boxheight / 2) + 40, True)
            DrawCenterText(e.Graphics, "Sample Id", 10, (pageWidth / 2) + 220, (boxheight / 2) + 40, True)
            DrawCenterText(e.Graphics, "pH", 10, (pageWidth / 2) + 290, (boxheight / 2) + 40, True)
            ' This branch runs only when there are at least 42 results, so indexes 0 to 41 all
            ' exist.
            For l As Integer = 0 To 41

                DrawLeftText(e.Graphics, CustomerData.SampleResults(l).SampleRef.ToString, 10, (pageWidth / 2) + 80, ((boxheight / 2) + 60) + (l * 20))
                DrawLeftText(e.Graphics, CustomerData.SampleResults(l).SamplePhValue.ToString, 10, (pageWidth / 2) + 140, ((boxheight / 2) + 60) + (l * 20))
            Next
            ' Subtracting 42 restarts the row count, so sample 42 lines up with sample 0. With
            ' exactly 42 samples this loop does not run.
            For l As Integer = 42 To CustomerData.SampleResults.Count - 1

                DrawLeftText(e.Graphics, CustomerData.SampleResults(l).SampleRef.ToString, 10, (pageWidth / 2) + 200, ((boxheight / 2) + 60) + ((l - 42) * 20))
                DrawLeftText(e.Graphics, CustomerData.SampleResults(l).SamplePhValue.ToString, 10, (pageWidth / 2) + 260, ((boxheight / 2) + 60) + ((l - 42) * 20))
            Next
        End If

        ' The report is always a single page.
        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' The colors and text lists of the legend are read in parallel by index, so text needs at
    ''' least as many entries as colors. Swatches are 12 high, starting 20 below the box top under a
    ''' "kg/ha" heading. With 5 colors, the swatches span boxtop + 20 to boxtop + 80.
    ''' </summary>
    Private Sub DrawLimeLegend(ByVal g As Graphics, ByVal LimeFilename As String, ByVal boxwidth As Single, ByVal boxheight As Single, ByVal boxtop As Single)
        Dim limelegend As New SnapshotLegend(False)
        limelegend.ReadLegend(limelegend.LegendFileNameFromFilename(LimeFilename))
        DrawLeftText(g, "kg/ha", 7, 310, boxtop + 5)
        For l As Integer = 0 To limelegend.colors.Count - 1
            Using swatchBrush As New SolidBrush(limelegend.colors(l))
                g.FillRectangle(swatchBrush, 300, boxtop + 20 + (l * 12), 12, 12)
            End Using
            DrawLeftText(g, limelegend.text(l).ToString, 7, 320, boxtop + 20 + (l * 12))
        Next
    End Sub

    ''' <summary>
    ''' Works like the lime legend but has no unit heading, and its swatches are 14 high starting 10
    ''' below the box top, so 5 colors span boxtop + 10 to boxtop + 80.
    ''' </summary>
    Private Sub DrawpHLegend(ByVal g As Graphics, ByVal phFilename As String, ByVal boxwidth As Single, ByVal boxheight As Single, ByVal boxtop As Single)
        Dim phlegend As New SnapshotLegend(False)
        phlegend.ReadLegend(phlegend.LegendFileNameFromFilename(phFilename))
        For l As Integer = 0 To phlegend.colors.Count - 1
            Using swatchBrush As New SolidBrush(phlegend.colors(l))
                g.FillRectangle(swatchBrush, 300, boxtop + 10 + (l * 14), 14, 14)
            End Using
            DrawLeftText(g, phlegend.text(l).ToString, 7, 320, boxtop + 10 + (l * 14))
        Next
    End Sub

    Private Sub frmSingleReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Keeps drawing coordinates relative to the page rather than the margins, matching what
        ' BeginPrint sets for each job.
        PrintDocument1.OriginAtMargins = False

        dialog.UpdateSizeAndPosition()
    End Sub

    ''' <summary>
    ''' The form closes whether printing was confirmed or cancelled. The printer chosen here reaches
    ''' the document through BeginPrint.
    ''' </summary>
    Private Sub btnPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrint.Click
        PrintDialog1.UseEXDialog = True
        If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            PrintDocument1.Print()
        End If
        Me.Close()
    End Sub

    Private Sub btnZoomIn_Click(sender As System.Object, e As System.EventArgs) Handles btnZoomIn.Click
        ' Each click doubles or halves the zoom, so zooming in from 1.0 gives 2.0 and zooming out
        ' returns to 1.0.
        PrintPreviewControl1.Zoom *= 2
    End Sub

    Private Sub btnZoomOut_Click(sender As System.Object, e As System.EventArgs) Handles btnZoomOut.Click
        PrintPreviewControl1.Zoom /= 2
    End Sub
End Class
