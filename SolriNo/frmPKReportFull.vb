' Builds a multi-page nutrient report for one field, shows it in a print preview, and prints it on
' demand. The caller fills the public fields before the form loads: field details, per-year crop
' data, product totals and map image paths. Every page is drawn by PrintDocument1_PrintPage, which
' runs once per page. The first page holds four soil maps and up to ten sample rows, and later
' pages hold the remaining samples in blocks of sixty. After those comes one page of application
' maps per selected year. Progress between calls lives in PageNumber and the section flags, so
' ResetFlags and PageNumber = 1 must both be set before each new print run.
Imports System.Drawing.Printing

Public Class frmPKReportFull
    'Contains a map for p, k, mg and lime for each year

    Public dialog As ModalHelper = New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    ''' <summary>
    ''' Overwritten in BeginPrint on every run; PrintPage reads it to shift the drawing origin only
    ''' when the output goes to the preview.
    ''' </summary>
    Private currentPrintAction As PrintAction = PrintAction.PrintToFile

    Public CustomerName As String

    Public FarmName As String
    Public FieldName As String
    Public SamplePlanDate As String
    Public FieldSize As String
    ''' <summary>
    ''' The digit suffix on these and the following per-year fields is the year number that
    ''' PrintPage passes to PrintVRTMaps, from 1 to 4.
    ''' </summary>
    Public Crop1 As String
    Public Crop2 As String
    Public Crop3 As String
    Public Crop4 As String

    ''' <summary>
    ''' Yields are printed rounded to one decimal place.
    ''' </summary>
    Public Yield1 As Single
    Public Yield2 As Single
    Public Yield3 As Single
    Public Yield4 As Single
    Public Manure1 As String
    Public Manure2 As String
    Public Manure3 As String
    Public Manure4 As String

    ''' <summary>
    ''' Rates are printed rounded to one decimal place, like yields.
    ''' </summary>
    Public Rate1 As Single
    Public Rate2 As Single
    Public Rate3 As Single
    Public Rate4 As Single

    ''' <summary>
    ''' These product names serve as the titles over the application maps and inside the "Total ...
    ''' (kg)" labels, and are shared by all four years.
    ''' </summary>
    Public PProduct As String
    Public KProduct As String
    Public MgProduct As String

    ''' <summary>
    ''' Totals for P, K and Mg print rounded to whole kilograms. Only years 1 and 2 have a lime (pH)
    ''' total; years 3 and 4 pass 0 in its place.
    ''' </summary>
    Public TotalProductPVRT1 As Single
    Public TotalProductPVRT2 As Single
    Public TotalProductPVRT3 As Single
    Public TotalProductPVRT4 As Single
    Public TotalProductKVRT1 As Single
    Public TotalProductKVRT2 As Single
    Public TotalProductKVRT3 As Single
    Public TotalProductKVRT4 As Single
    Public TotalProductMgVRT1 As Single
    Public TotalProductMgVRT2 As Single
    Public TotalProductMgVRT3 As Single
    Public TotalProductMgVRT4 As Single
    Public TotalProductpHVRT1 As Single
    Public TotalProductpHVRT2 As Single

    ''' <summary>
    ''' If a path cannot be loaded as a bitmap, including the empty default, that quadrant of page
    ''' one is left as an empty framed box.
    ''' </summary>
    Public PFilename As String = ""
    Public KFilename As String = ""
    Public MgFilename As String = ""
    Public pHFilename As String = ""
    ''' <summary>
    ''' Years 3 and 4 have no lime map path, so their lower-right quadrant is never filled.
    ''' </summary>
    Public PVRT1Filename As String = ""
    Public KVRT1Filename As String = ""
    Public MgVRT1Filename As String = ""
    Public pHVRT1Filename As String = ""
    Public PVRT2Filename As String = ""
    Public KVRT2Filename As String = ""
    Public MgVRT2Filename As String = ""
    Public pHVRT2Filename As String = ""
    Public PVRT3Filename As String = ""
    Public KVRT3Filename As String = ""
    Public MgVRT3Filename As String = ""
    Public PVRT4Filename As String = ""
    Public KVRT4Filename As String = ""
    Public MgVRT4Filename As String = ""
    ''' <summary>
    ''' ResetFlags turns these into the VRTYearNFinished flags, so they must be set before Load and
    ''' before each print.
    ''' </summary>
    Public ProcessYear1 As Boolean = False
    Public ProcessYear2 As Boolean = False
    Public ProcessYear3 As Boolean = False
    Public ProcessYear4 As Boolean = False

    ''' <summary>
    ''' All layout maths derives from these two values. Boxes start at 793 x 0.45 = 356.85 wide, and
    ''' the 1136 x 0.45 = 511.2 height is cut down to match, so every map box is square.
    ''' </summary>
    Private availableWidth As Single = 793
    Private availableHeight As Single = 1136

    ''' <summary>
    ''' Each PrintPage call draws one page and must decide what comes next from these flags alone.
    ''' </summary>
    Private SampleValuesSectionFinished As Boolean = False
    Private VRTYear1Finished As Boolean = False
    Private VRTYear2Finished As Boolean = False
    Private VRTYear3Finished As Boolean = False
    Private VRTYear4Finished As Boolean = False
    Private VRTSectionFinished As Boolean = False

    ''' <summary>
    ''' The number of the page the next PrintPage call will draw. After a run it is one more than
    ''' the pages produced, which is why the label and the Next button use PageNumber - 1.
    ''' </summary>
    Private PageNumber As Long = 1
    ''' <summary>
    ''' The 1-based page currently shown in the preview, moved by the Previous and Next buttons.
    ''' </summary>
    Private CurrentPageBeingViewed As Long = 1


    ''' <summary>
    ''' Index labels for the P, K and Mg legends, matched to the legend colours by position. pindex
    ''' and kindex hold eleven entries and mgindex holds eight.
    ''' </summary>
    Private pindex As New List(Of String)
    Private kindex As New List(Of String)
    Private mgindex As New List(Of String)
    ''' <summary>
    ''' ResetFlags reads the ProcessYear fields here, so the caller must set them before the form
    ''' loads.
    ''' </summary>
    Private Sub frmSingleReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ResetFlags()
        BuildIndexes()
        PageNumber = 1
        ResizeControls()
        PrintPreviewControl1.AutoZoom = True
        dialog.UpdateSizeAndPosition()
    End Sub
    ''' <summary>
    ''' Items are appended rather than replaced, so the lists are only correct because this runs
    ''' once, from Load.
    ''' </summary>
    Private Sub BuildIndexes()

        'p colour legend for p only

        pindex.Add("5")
        pindex.Add("5")
        pindex.Add("4")
        pindex.Add("4")
        pindex.Add("3")
        pindex.Add("3")
        pindex.Add("2")
        pindex.Add("2")
        pindex.Add("1")
        pindex.Add("1")
        pindex.Add("0")


        'k colour legend

        kindex.Add("5")
        kindex.Add("5")
        kindex.Add("4")
        kindex.Add("4")
        kindex.Add("3")
        kindex.Add("3")
        kindex.Add("2")
        kindex.Add("-2")
        kindex.Add("1")
        kindex.Add("1")
        kindex.Add("0")

        'mg colour legend

        mgindex.Add("5")
        mgindex.Add("4")
        mgindex.Add("3")
        mgindex.Add("2")
        mgindex.Add("2")
        mgindex.Add("1")
        mgindex.Add("1")
        mgindex.Add("0")
    End Sub
    ''' <summary>
    ''' Years that were not selected start out marked finished, so PrintPage's year chain skips
    ''' them. For example, with only ProcessYear1 and ProcessYear3 set, the application pages come
    ''' out as year 1 and then year 3.
    ''' </summary>
    Private Sub ResetFlags()
        VRTYear1Finished = Not ProcessYear1
        VRTYear2Finished = Not ProcessYear2
        VRTYear3Finished = Not ProcessYear3
        VRTYear4Finished = Not ProcessYear4

        SampleValuesSectionFinished = False
        VRTSectionFinished = False


    End Sub
    Private Sub frmPKReportOnly_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        ResizeControls()

    End Sub
    Private Sub PrintDocument1_BeginPrint(sender As Object, e As Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        currentPrintAction = e.PrintAction

        Me.PrintDocument1.OriginAtMargins = False
        PrintDocument1.DefaultPageSettings.Landscape = False
        ' Printer settings are copied from PageSetupDialog1 at the start of every run, so preview
        ' and print use the same printer and paper.
        PrintDocument1.PrinterSettings = PageSetupDialog1.PrinterSettings
    End Sub

    ''' <summary>
    ''' Runs on Load and on every resize, keeping the buttons 70 units above the form's bottom edge
    ''' and the preview 75 units shorter than the form.
    ''' </summary>
    Private Sub ResizeControls()
        btnPrint.Top = Me.Height - 70
        btnZoomIn.Top = Me.Height - 70
        btnZoomOut.Top = Me.Height - 70

        PrintPreviewControl1.Height = Me.Height - 75
    End Sub

    ''' <summary>
    ''' Every page gets the same header and logo, and the body is chosen from PageNumber and the
    ''' flags. Example with 75 samples and years 1 and 2 selected: page 1 has maps plus samples 0-9,
    ''' page 2 has samples 10-69, and page 3 has samples 70-74. Page 4 is year 1 and page 5 is year
    ''' 2, where HasMorePages becomes False.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim g As Graphics = e.Graphics
        Dim bounds As RectangleF = e.MarginBounds
        Dim pageBounds As RectangleF = e.PageSettings.PrintableArea


        ' With OriginAtMargins False, the printer places the origin at the printable-area corner
        ' while the preview places it at the sheet corner. Adding the printable-area offset only
        ' for the preview makes the two outputs line up.
        If currentPrintAction = PrintAction.PrintToPreview Then
            g.TranslateTransform(pageBounds.X, pageBounds.Y)
        End If


        ReportHelper.DrawCenterText(g, "Nutrient Report", 24, availableWidth / 2, 0, True)

        ReportHelper.DrawCenterText(g, "Report Date: " & Now.ToShortDateString, 10, availableWidth / 2, 40, True)

        ReportHelper.DrawCenterText(g, "Customer: " & CustomerName & "  -  Farm: " & FarmName & "  -  Field:" & FieldName & "  -  Sample Date:" & SamplePlanDate & "  -  Field Size (ha):" & FieldSize, 10, availableWidth / 2, 60, True)

        Using headerPen As New Pen(Color.Black, 2)
            g.DrawLine(headerPen, 30, 85, availableWidth - 30, 85)
        End Using

        ' A missing or unreadable logo is ignored, so the page still prints without it.
        Try
            Dim bmp As New Bitmap(FileHelper.DataFolder & "logo.png")
            If Not IsNothing(bmp) Then
                e.Graphics.DrawImage(bmp, 30, 5, 100, 50)
                bmp.Dispose()
            End If
        Catch ex As Exception

        End Try

        ' The first page always asks for another page; every later decision comes from the section
        ' flags.
        If PageNumber = 1 Then
            PrintMaps(g)
            PrintSampleResultsFirstPage(g)
            PageNumber += 1
            UpdatePageNumber()
            e.HasMorePages = True
        Else
            If Not SampleValuesSectionFinished Then
                PrintSampleResults(g)
                PageNumber += 1
                UpdatePageNumber()
                e.HasMorePages = True
            Else
                ' Only one year is drawn per page, and the ElseIf chain picks the lowest-numbered
                ' year that is still unfinished.
                If Not VRTSectionFinished Then
                    If Not VRTYear1Finished Then
                        PrintVRTMaps(g, PVRT1Filename, KVRT1Filename, MgVRT1Filename, pHVRT1Filename, PProduct, KProduct, MgProduct, Crop1, Yield1, Manure1, Rate1, TotalProductPVRT1, TotalProductKVRT1, TotalProductMgVRT1, TotalProductpHVRT1, 1)
                        VRTYear1Finished = True

                    ElseIf Not VRTYear2Finished Then
                        PrintVRTMaps(g, PVRT2Filename, KVRT2Filename, MgVRT2Filename, pHVRT2Filename, PProduct, KProduct, MgProduct, Crop2, Yield2, Manure2, Rate2, TotalProductPVRT2, TotalProductKVRT2, TotalProductMgVRT2, TotalProductpHVRT2, 2)
                        VRTYear2Finished = True
                    ElseIf Not VRTYear3Finished Then
                        ' Years 3 and 4 pass an empty lime path and a zero total, so their lime
                        ' quadrant stays empty and Total Lime shows 0.
                        PrintVRTMaps(g, PVRT3Filename, KVRT3Filename, MgVRT3Filename, "", PProduct, KProduct, MgProduct, Crop3, Yield3, Manure3, Rate3, TotalProductPVRT3, TotalProductKVRT3, TotalProductMgVRT3, 0, 3)
                        VRTYear3Finished = True
                    ElseIf Not VRTYear4Finished Then
                        PrintVRTMaps(g, PVRT4Filename, KVRT4Filename, MgVRT4Filename, "", PProduct, KProduct, MgProduct, Crop4, Yield4, Manure4, Rate4, TotalProductPVRT4, TotalProductKVRT4, TotalProductMgVRT4, 0, 4)
                        VRTYear4Finished = True
                    End If

                    ' Years skipped by ResetFlags already count as finished here. If both sections
                    ' were already finished, this block is skipped and HasMorePages keeps its
                    ' default of False.
                    If VRTYear1Finished And VRTYear2Finished And VRTYear3Finished And VRTYear4Finished Then
                        VRTSectionFinished = True
                        e.HasMorePages = False
                    Else
                        e.HasMorePages = True
                    End If
                    PageNumber += 1
                    UpdatePageNumber()

                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Draws a 2x2 grid of square boxes holding the P, K, Mg and pH maps, each with a title, an
    ''' image at three quarters of the box size and a legend. With the default sizes (box 356.85,
    ''' gap 19.825), the right column starts at 30 + 356.85 + 19.825 = 406.675 and the lower row at
    ''' 496.675.
    ''' </summary>
    Private Sub PrintMaps(g As Graphics)


        Dim boxwidth As Single
        Dim boxheight As Single
        Dim borderGap As Single

        boxheight = availableHeight * 0.45
        boxwidth = availableWidth * 0.45
        borderGap = availableWidth * 0.025


        ' Both sides take the smaller value so each map box is square.
        If boxheight < boxwidth Then
            boxwidth = boxheight
        Else
            boxheight = boxwidth
        End If


        g.DrawRectangle(Pens.Black, 30, 120, boxwidth, boxheight)
        g.DrawRectangle(Pens.Black, 30 + boxwidth + borderGap, 120, boxwidth, boxheight)
        g.DrawRectangle(Pens.Black, 30, 120 + boxheight + borderGap, boxwidth, boxheight)
        g.DrawRectangle(Pens.Black, 30 + boxwidth + borderGap, 120 + boxheight + borderGap, boxwidth, boxheight)

        ' Each quadrant has its own Try. A bad path throws in the Bitmap constructor and skips
        ' only that quadrant's title, image and legend, leaving the frame in place.
        Try
            Dim bmp As New Bitmap(PFilename)

            If Not IsNothing(bmp) Then
                ReportHelper.DrawCenterText(g, "Phosphorus", 15, 30 + boxwidth / 2, 135, True)
                ' The image starts Convert.ToInt16(356.85 x 0.125) = 45 below the box top and is
                ' drawn Convert.ToInt16(356.85 x 0.75) = 268 square.
                g.DrawImage(bmp, 30, 120 + Convert.ToInt16(boxwidth * 0.125), Convert.ToInt16(boxwidth * 0.75), Convert.ToInt16(boxwidth * 0.75))
                ' Disposing straight after drawing releases the image file instead of holding it
                ' until collection.
                bmp.Dispose()
            End If
            ' The legend is passed the image's top-left corner, and DrawLegend offsets itself past
            ' the image's right edge.
            DrawLegend(g, PFilename, 30, 120 + Convert.ToInt16(boxwidth * 0.125), boxheight, boxwidth, "P")
        Catch ex As Exception

        End Try


        Try
            Dim bmp As New Bitmap(KFilename)
            If Not IsNothing(bmp) Then
                ReportHelper.DrawCenterText(g, "Potassium", 15, 30 + boxwidth / 2 + boxwidth + borderGap, 135, True)
                g.DrawImage(bmp, 30 + boxwidth + borderGap, 120 + Convert.ToInt16(boxwidth * 0.125), Convert.ToInt16(boxwidth * 0.75), Convert.ToInt16(boxwidth * 0.75))
                bmp.Dispose()
            End If
            DrawLegend(g, KFilename, 30 + boxwidth + borderGap, 120 + Convert.ToInt16(boxwidth * 0.125), boxheight, boxwidth, "K")
        Catch ex As Exception

        End Try

        Try
            Dim bmp As New Bitmap(MgFilename)
            If Not IsNothing(bmp) Then
                ReportHelper.DrawCenterText(g, "Magnesium", 15, 30 + boxwidth / 2, 135 + boxheight + borderGap, True)
                g.DrawImage(bmp, 30, 120 + Convert.ToInt16(boxwidth * 0.125) + boxheight + borderGap, Convert.ToInt16(boxwidth * 0.75), Convert.ToInt16(boxwidth * 0.75))
                bmp.Dispose()
            End If
            DrawLegend(g, MgFilename, 30, 120 + Convert.ToInt16(boxwidth * 0.125) + boxheight + borderGap, boxheight, boxwidth, "Mg")
        Catch ex As Exception

        End Try
        Try
            Dim bmp As New Bitmap(pHFilename)
            If Not IsNothing(bmp) Then
                ReportHelper.DrawCenterText(g, "pH", 15, 30 + boxwidth / 2 + boxwidth + borderGap, 135 + boxheight + borderGap, True)
                g.DrawImage(bmp, 30 + boxwidth + borderGap, 120 + Convert.ToInt16(boxwidth * 0.125) + boxheight + borderGap, Convert.ToInt16(boxwidth * 0.75), Convert.ToInt16(boxwidth * 0.75))
                bmp.Dispose()
            End If
            DrawLegend(g, pHFilename, 30 + boxwidth + borderGap, 120 + Convert.ToInt16(boxwidth * 0.125) + boxheight + borderGap, boxheight, boxwidth, "pH")
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Draws one year's application page on the same grid as PrintMaps, with product names as the
    ''' map titles. A lime map fills the fourth quadrant only when a path is given, and a crop and
    ''' totals block goes underneath. The empty nutrient codes passed to DrawLegend mean these
    ''' legends show colours and text without index labels.
    ''' </summary>
    Private Sub PrintVRTMaps(g As Graphics, PVRTFilename As String, KVRTFilename As String, MgVRTFilename As String, limeVRTFilename As String, PProduct As String, KProduct As String, MgProduct As String, Crop As String, Yield As Single, Manure As String, Rate As Single, totalp As Single, totalk As Single, totalmg As Single, totallime As Single, year As Short)


        Dim boxwidth As Single
        Dim boxheight As Single
        Dim borderGap As Single

        boxheight = availableHeight * 0.45
        boxwidth = availableWidth * 0.45
        borderGap = availableWidth * 0.025


        If boxheight < boxwidth Then
            boxwidth = boxheight
        Else
            boxheight = boxwidth
        End If

        ' The year title sits at 90, between the header rule at 85 and the boxes starting at 120.
        ReportHelper.DrawCenterText(g, "Year " & year.ToString, 15, availableWidth / 2, 90, True)

        g.DrawRectangle(Pens.Black, 30, 120, boxwidth, boxheight)
        g.DrawRectangle(Pens.Black, 30 + boxwidth + borderGap, 120, boxwidth, boxheight)
        g.DrawRectangle(Pens.Black, 30, 120 + boxheight + borderGap, boxwidth, boxheight)
        g.DrawRectangle(Pens.Black, 30 + boxwidth + borderGap, 120 + boxheight + borderGap, boxwidth, boxheight)

        Try
            Dim bmp As New Bitmap(PVRTFilename)

            If Not IsNothing(bmp) Then
                ReportHelper.DrawCenterText(g, PProduct, 15, 30 + boxwidth / 2, 135, True)
                g.DrawImage(bmp, 30, 120 + Convert.ToInt16(boxwidth * 0.125), Convert.ToInt16(boxwidth * 0.75), Convert.ToInt16(boxwidth * 0.75))
                bmp.Dispose()
            End If
            DrawLegend(g, PVRTFilename, 30, 120 + Convert.ToInt16(boxwidth * 0.125), boxheight, boxwidth, "")
        Catch ex As Exception

        End Try

        Try
            Dim bmp As New Bitmap(KVRTFilename)
            If Not IsNothing(bmp) Then
                ReportHelper.DrawCenterText(g, KProduct, 15, 30 + boxwidth / 2 + boxwidth + borderGap, 135, True)
                g.DrawImage(bmp, 30 + boxwidth + borderGap, 120 + Convert.ToInt16(boxwidth * 0.125), Convert.ToInt16(boxwidth * 0.75), Convert.ToInt16(boxwidth * 0.75))
                bmp.Dispose()
            End If
            DrawLegend(g, KVRTFilename, 30 + boxwidth + borderGap, 120 + Convert.ToInt16(boxwidth * 0.125), boxheight, boxwidth, "")
        Catch ex As Exception

        End Try

        Try
            Dim bmp As New Bitmap(MgVRTFilename)
            If Not IsNothing(bmp) Then
                ReportHelper.DrawCenterText(g, MgProduct, 15, 30 + boxwidth / 2, 135 + boxheight + borderGap, True)
                g.DrawImage(bmp, 30, 120 + Convert.ToInt16(boxwidth * 0.125) + boxheight + borderGap, Convert.ToInt16(boxwidth * 0.75), Convert.ToInt16(boxwidth * 0.75))
                bmp.Dispose()
            End If
            DrawLegend(g, MgVRTFilename, 30, 120 + Convert.ToInt16(boxwidth * 0.125) + boxheight + borderGap, boxheight, boxwidth, "")
        Catch ex As Exception

        End Try
        Try
            ' Testing for an empty path first means years without a lime map never try to build a
            ' Bitmap.
            If limeVRTFilename <> "" Then
                Dim bmp As New Bitmap(limeVRTFilename)
                If Not IsNothing(bmp) Then
                    ReportHelper.DrawCenterText(g, "Lime", 15, 30 + boxwidth / 2 + boxwidth + borderGap, 135 + boxheight + borderGap, True)
                    g.DrawImage(bmp, 30 + boxwidth + borderGap, 120 + Convert.ToInt16(boxwidth * 0.125) + boxheight + borderGap, Convert.ToInt16(boxwidth * 0.75), Convert.ToInt16(boxwidth * 0.75))
                    bmp.Dispose()
                End If
                DrawLegend(g, limeVRTFilename, 30 + boxwidth + borderGap, 120 + Convert.ToInt16(boxwidth * 0.125) + boxheight + borderGap, boxheight, boxwidth, "")
            End If
        Catch ex As Exception

        End Try

        ' Print the crop details and product totals for the year below the maps

        Dim Top As Single = 120 + boxwidth * 2 + borderGap * 2
        ' Top is the bottom of the lower map row: 120 + 2 x 356.85 + 2 x 19.825 = 873.35 with the
        ' default sizes.
        ReportHelper.DrawLeftText(g, "Crop:", 10, 80, Top)
        ReportHelper.DrawLeftText(g, "Yield (T/Ha):", 10, 80, Top + 20)
        ReportHelper.DrawLeftText(g, "Organic Manure:", 10, 80, Top + 40)
        ReportHelper.DrawLeftText(g, "Rate (kg/Ha)", 10, 80, Top + 60)

        ReportHelper.DrawLeftText(g, Crop, 10, 200, Top)
        ReportHelper.DrawLeftText(g, CStr(Math.Round(Yield, 1)), 10, 200, Top + 20)
        ReportHelper.DrawLeftText(g, Manure, 10, 200, Top + 40)
        ReportHelper.DrawLeftText(g, CStr(Math.Round(Rate, 1)), 10, 200, Top + 60)

        ReportHelper.DrawLeftText(g, "Total " & PProduct & " (kg):", 10, 450, Top)
        ReportHelper.DrawLeftText(g, "Total " & KProduct & " (kg):", 10, 450, Top + 20)
        ReportHelper.DrawLeftText(g, "Total " & MgProduct & " (kg):", 10, 450, Top + 40)
        ReportHelper.DrawLeftText(g, "Total Lime (T):", 10, 450, Top + 60)


        ' Math.Round without a digit count uses banker's rounding, so a total of 12.5 kg prints as
        ' 12.
        ReportHelper.DrawLeftText(g, Math.Round(totalp).ToString, 10, 600, Top)
        ReportHelper.DrawLeftText(g, Math.Round(totalk).ToString, 10, 600, Top + 20)
        ReportHelper.DrawLeftText(g, Math.Round(totalmg).ToString, 10, 600, Top + 40)
        ' The lime total is divided by 1000 for the tonnes label, so 12340 shows as 12.3.
        ReportHelper.DrawLeftText(g, Math.Round(totallime / 1000, 1).ToString, 10, 600, Top + 60)

    End Sub
    ''' <summary>
    ''' Reads the colour legend belonging to a map file and draws one 15-unit row per colour: an
    ''' optional index label, a colour swatch, then the legend text.
    ''' </summary>
    Private Sub DrawLegend(g As Graphics, Filename As String, boxleft As Single, boxtop As Single, boxwidth As Single, boxheight As Single, Nutrient As String) ' Draw the VRT legend

        'First read the legend in the file

        Dim Snap As New SnapshotLegend(False)

        Snap.ReadLegend(Snap.LegendFileNameFromFilename(Filename))

        ' Example for the top-left P map: boxleft is 30 and boxtop is 165, so the swatch column is
        ' Convert.ToInt16(30 + 267.64) = 298. That is just right of the 268-wide image, and row i
        ' sits at 185 + 15 x i.
        For i = 0 To Snap.colors.Count - 1
            ' Only the page-one P, K and Mg maps get index labels. If a legend has more colours
            ' than the matching list, the lookup throws and the caller's Catch ends the legend at
            ' that row.
            If Nutrient = "P" Then
                ' The index text is anchored 10 units left of the swatch column.
                ReportHelper.DrawRightText(g, pindex(i), 7, Convert.ToInt16(boxleft + boxwidth * 0.75) - 10, boxtop + 20 + i * 15, False)
            End If

            If Nutrient = "K" Then
                ReportHelper.DrawRightText(g, kindex(i), 7, Convert.ToInt16(boxleft + boxwidth * 0.75) - 10, boxtop + 20 + i * 15, False)
            End If
            If Nutrient = "Mg" Then
                ReportHelper.DrawRightText(g, mgindex(i), 7, Convert.ToInt16(boxleft + boxwidth * 0.75) - 10, boxtop + 20 + i * 15, False)
            End If


            Using legendBrush As New SolidBrush(Snap.colors(i))
                g.FillRectangle(legendBrush, CType(Convert.ToInt16(boxleft + boxwidth * 0.75), Single), boxtop + 20 + i * 15, 15, 15) ' This is the colour rectangle
            End Using

            ' Legend text starts 20 units right of the swatch column, leaving 5 units clear after
            ' the 15-unit swatch.
            ReportHelper.DrawLeftText(g, Snap.text(i).ToString, 7, Convert.ToInt16(boxleft + boxwidth * 0.75) + 20, boxtop + 20 + i * 15)
        Next

    End Sub
    ''' <summary>
    ''' These column positions (80, 230, 380, 530, 680) must stay in step with the row positions in
    ''' both sample-result routines.
    ''' </summary>
    Private Sub PrintSampleHeading(g As Graphics, top As Single)


        ReportHelper.DrawLeftText(g, "Sample Id", 10, 80, top) 'Sample Id
        ReportHelper.DrawLeftText(g, "P", 10, 230, top) 'P
        ReportHelper.DrawLeftText(g, "K", 10, 380, top) 'K
        ReportHelper.DrawLeftText(g, "Mg", 10, 530, top) 'Mg
        ReportHelper.DrawLeftText(g, "pH", 10, 680, top) 'pH


    End Sub
    ''' <summary>
    ''' Prints the first ten sample rows under the page-one maps, or every row when there are ten or
    ''' fewer. In the second case it also marks the sample section finished, so page two goes
    ''' straight to the application maps.
    ''' </summary>
    Private Function PrintSampleResultsFirstPage(g As Graphics) As Boolean ' Returns True if more pages to print

        Dim HasMorePages As Boolean = False

        ' These are the same sizes as PrintMaps. Since 356.85 is already the smaller side, the
        ' table starts at the grid's bottom, 873.35, even without squaring.
        Dim boxheight As Single = availableHeight * 0.45
        Dim boxwidth As Single = availableWidth * 0.45
        Dim borderGap As Single = availableWidth * 0.025

        'set top of table for sample results

        Dim top As Single = 120 + boxwidth * 2 + borderGap * 2

        ' The table is 60 lines long and we want a marging of about 10 lines on a page. 
        ' if we start halfway down the page on the first page we have room for 10 lines. 
        ' We increment the start by 60 on subsequent pages. So for each page, start results are:
        ' Page    Result
        '  1      0 ( on this page we are starting halfway down the page)
        '  2      10
        '  3      70
        '  4      130
        '  5      190    etc.

        Dim SampleIncrement As Integer = 10 'Number of lines per column
        Dim SampleHeight As Integer = 15 'Interval between lines in points
        ' With 25 samples, Ceiling(25 / 10) = 3 is more than PageNumber 1, so ten rows print here.
        ' With 8 samples the result is 1, so all 8 print. Zero samples give 0 pages and no rows.
        Dim NofPages As Integer = Math.Ceiling(CustomerData.SampleResults.Count / SampleIncrement)
        Dim SamplesOnPage As Integer = 0

        If PageNumber < NofPages Then
            'Not on last sample page yet
            HasMorePages = True ' Set flag so that we will be called again to print remaining results
            SamplesOnPage = SampleIncrement
        Else
            ' On the last page
            ' Set flag indicating that we are about to move on to the VRT Maps.
            SampleValuesSectionFinished = True
            HasMorePages = False
            ' Reaching this branch on page one means NofPages is at most 1, so the count here is
            ' never above ten.
            SamplesOnPage = CustomerData.SampleResults.Count ' Print rest of sample results
        End If

        Dim ReportHeight As Single = availableHeight
        PrintSampleHeading(g, top)

        ' Rows are 15 units apart, starting 30 below the heading, so ten rows end at 873.35 + 30 +
        ' 135 = 1038.35.
        For i = 0 To SamplesOnPage - 1
            ReportHelper.DrawLeftText(g, CustomerData.SampleResults(i).SampleRef.ToString, 10, 80, top + 30 + i * SampleHeight) 'Sample Id
            ReportHelper.DrawLeftText(g, CustomerData.SampleResults(i).SamplePValue.ToString, 10, 230, top + 30 + i * SampleHeight) 'P
            ReportHelper.DrawLeftText(g, CustomerData.SampleResults(i).SampleKValue.ToString, 10, 380, top + 30 + i * SampleHeight) 'K
            ReportHelper.DrawLeftText(g, CustomerData.SampleResults(i).SampleMgValue.ToString, 10, 530, top + 30 + i * SampleHeight) 'Mg
            ReportHelper.DrawLeftText(g, CustomerData.SampleResults(i).SamplePhValue.ToString, 10, 680, top + 30 + i * SampleHeight) 'pH
        Next

        Return HasMorePages
    End Function


    ''' <summary>
    ''' Works out which slice of results belongs on this page from PageNumber alone, so pages must
    ''' be requested in order.
    ''' </summary>
    Private Sub PrintSampleResults(g As Graphics)
        ' Called from the second page print. if there are more than 
        ' 10 samples on the first page a second or further page is needed and this 
        ' routine prints a page of the sample values up to a max of 60 samples
        ' on a page

        Dim boxheight As Single = availableHeight * 0.45
        Dim boxwidth As Single = availableWidth * 0.45
        Dim borderGap As Single = availableWidth * 0.025


        'set top of table for sample results

        Dim top As Single = 120


        ' The table is 60 lines long. 
        ' We increment the start by 60 on subsequent pages. So for each page, start results are:
        ' Page    Result
        '  2      10
        '  3      70
        '  4      130
        '  5      190    etc.

        Dim SampleIncrement As Integer = 60
        Dim SampleHeight As Integer = 15
        ' With 75 samples there are Ceiling(65 / 60) + 1 = 3 pages, so page 2 draws indices 10 to
        ' 69 and page 3 draws 70 to 74.
        Dim NofPages As Integer = Math.Ceiling((CustomerData.SampleResults.Count - 10) / SampleIncrement) + 1 ' First page sample values were 10 ( which is printed elsewhere)

        Dim StartItem As Integer = 10 + (PageNumber - 2) * SampleIncrement
        Dim FinishItem As Integer = 0

        If PageNumber < NofPages Then
            'It is not the last page
            SampleValuesSectionFinished = False
            FinishItem = StartItem + SampleIncrement
        Else
            'It is the last page
            SampleValuesSectionFinished = True 'Prohibit further calls to print more pages of sample results
            ' The last page runs to the end of the list, so it holds between 1 and 60 rows; for
            ' example, 71 samples leave one row on page 3.
            FinishItem = CustomerData.SampleResults.Count 'End on last sample results
        End If

        Dim ReportHeight As Single = availableHeight
        PrintSampleHeading(g, top)

        ' Now we have the details of the items we want from the collected sample results
        ' we simply produce the list and print them to the page.

        Dim Col As Short = 0
        ' Col restarts at 0 on each page, so rows begin just under the heading at 120 whatever the
        ' sample index.
        For i = StartItem To FinishItem - 1
            ReportHelper.DrawLeftText(g, CustomerData.SampleResults(i).SampleRef.ToString, 10, 80, top + 30 + Col * SampleHeight) 'Sample Id
            ReportHelper.DrawLeftText(g, CustomerData.SampleResults(i).SamplePValue.ToString, 10, 230, top + 30 + Col * SampleHeight) ' p
            ReportHelper.DrawLeftText(g, CustomerData.SampleResults(i).SampleKValue.ToString, 10, 380, top + 30 + Col * SampleHeight) 'k
            ReportHelper.DrawLeftText(g, CustomerData.SampleResults(i).SampleMgValue.ToString, 10, 530, top + 30 + Col * SampleHeight) ' mg
            ReportHelper.DrawLeftText(g, CustomerData.SampleResults(i).SamplePhValue.ToString, 10, 680, top + 30 + Col * SampleHeight) 'pH
            Col = Col + 1
        Next i


    End Sub

    ''' <summary>
    ''' The preview has already advanced PageNumber and the flags, so both are reset for the printer
    ''' pass to start again at page one. The form closes whether or not printing was confirmed.
    ''' </summary>
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        PageNumber = 1
        ResetFlags()
        PrintDialog1.UseEXDialog = True
        If PrintDialog1.ShowDialog() = DialogResult.OK Then
            Me.PrintDocument1.Print()
        End If
        Me.Close()
    End Sub

    Private Sub btnZoomIn_Click(sender As Object, e As EventArgs) Handles btnZoomIn.Click
        ' Each click doubles or halves the current zoom factor.
        PrintPreviewControl1.Zoom *= 2
    End Sub

    Private Sub btnZoomOut_Click(sender As Object, e As EventArgs) Handles btnZoomOut.Click
        PrintPreviewControl1.Zoom /= 2
    End Sub

    ''' <summary>
    ''' Moves the preview back one page, stopping at page 1.
    ''' </summary>
    Private Sub btnPrevious_Click(sender As Object, e As EventArgs) Handles btnPrevious.Click
        If CurrentPageBeingViewed <> 1 Then
            CurrentPageBeingViewed -= 1
            PrintPreviewControl1.StartPage -= 1
            UpdatePageNumber()
        End If
    End Sub

    Private Sub btnNextPage_Click(sender As Object, e As EventArgs) Handles btnNextPage.Click
        ' PageNumber - 1 is the number of pages generated, so Next stops at the last one.
        If CurrentPageBeingViewed <> PageNumber - 1 Then
            CurrentPageBeingViewed += 1
            PrintPreviewControl1.StartPage += 1
            UpdatePageNumber()
        End If
    End Sub
    ''' <summary>
    ''' Shows the current page over a total taken from PageNumber - 1. While pages are still being
    ''' generated, that total is the count drawn so far.
    ''' </summary>
    Private Sub UpdatePageNumber()
        lblPageNumber.Text = CurrentPageBeingViewed.ToString & "/" & (PageNumber - 1).ToString
    End Sub
End Class
