' Builds a one-page landscape A4 PDF showing a captured map image under a farm or field header
' and, for a field, a table of jobs. PrintMapReport runs the steps in order: BuildMap resizes the
' map's host panel, renders the map to boundary.png in the temp folder and restores docking;
' BuildReport then creates the document, reloads that PNG in AddFarmMap, draws the header and
' jobs, and saves. The document, page width, margin and map bitmap live in shared fields, so
' SetupDocument must run before any drawing method that reads them.
Imports System.Drawing
Imports C1.C1Pdf
Imports PWAPI = Alriria.BlackBoxAPI.Client.Model

Public Class PrintMapReportBuilder

    Private Shared doc As C1PdfDocument
    ''' <summary>
    ''' pageWidth and margin are declared without a type, so they hold Object values; SetupDocument
    ''' sets them, and every drawing position below is an offset from margin.
    ''' </summary>
    Private Shared pageWidth
    Private Shared margin
    ''' <summary>
    ''' Loaded from boundary.png in AddFarmMap. It holds the file open until ReleaseDocument or the
    ''' save-failure path disposes it.
    ''' </summary>
    Private Shared map As Bitmap

    ''' <summary>
    ''' The capture must write boundary.png before BuildReport reads it. The please-wait dialog is
    ''' hidden only after the PDF has been saved, or after the save has failed.
    ''' </summary>
    Public Shared Sub PrintMapReport(ByVal filename As String, ByVal mapDisplay As MapMainForm, ByVal farm As PWAPI.FarmDTO, ByVal field As PWAPI.FieldDTO, ByVal selectedJobs As List(Of PWAPI.JobDTO))
        '/ Grab and save the screen contents
        BuildMap(mapDisplay, field)

        '/ Create the report
        BuildReport(filename, farm, field, selectedJobs)

        '/ Close the wait dialog
        UtilHelper.HidePleaseWait()

    End Sub

    Private Shared Sub BuildMap(ByVal mapDisplay As MapMainForm, ByVal selectedField As PWAPI.FieldDTO)
        Dim screen_capture As Bitmap, screen_graphics As Graphics
        Dim width, height As Integer
        Dim zoomLevel As Double
        Dim mapPanel As Panel

        width = mapDisplay.Map.Width
        height = mapDisplay.Map.Height
        zoomLevel = mapDisplay.Map.Zoom
        ' The host panel is resized below. Its docking is cleared first because a Fill dock would
        ' override the new Width and Height, and it is set back to Fill at the end.
        mapPanel = mapDisplay.Map.Parent

        '/ Remove docking from panel
        mapPanel.Dock = DockStyle.None

        Dim mapWidth, mapHeight As Integer

        ' Farm view keeps the longer side and sets the other from a 0.6 ratio. For example,
        ' 1000x700 becomes 1000x600, while a tall 500x800 becomes width 800/0.6 ≈ 1333 (rounded to
        ' Integer) and height 800.
        If selectedField Is Nothing Then
            If width > height Then
                '/Width is bigger than height
                mapWidth = width
                mapHeight = If(selectedField Is Nothing, width * 0.6, width * 0.55)
            Else
                '/Height is bigger than width
                mapWidth = If(selectedField Is Nothing, height / 0.6, height / 0.55)
                mapHeight = height
            End If
        Else
            ' Field view is square, using the smaller side. For example, 1200x800 gives 800x800,
            ' which suits the square 460x460 slot that AddFarmMap draws it into.
            If width > height Then
                '/Width is bigger than height : Make map square using height
                mapWidth = height
                mapHeight = height
            Else
                '/Height is bigger than width : Make map square using width
                mapWidth = width
                mapHeight = width
            End If
        End If

        '/ Reset size
        mapPanel.Width = mapWidth
        mapPanel.Height = mapHeight

        '/ Draw
        screen_capture = New Bitmap(mapWidth, mapHeight)
        ' Renders the map control into the whole mapWidth x mapHeight bitmap. The PNG written
        ' next, with a fixed name in the temp folder, is the only hand-off to AddFarmMap and is
        ' overwritten on every run.
        mapDisplay.Map.DrawToBitmap(screen_capture, New Rectangle(0, 0, mapWidth, mapHeight))
        screen_graphics = Graphics.FromImage(screen_capture)

        '/ Save to temporary storage
        screen_capture.Save(FileHelper.TempFolder & "boundary.png")
        screen_graphics.Dispose()
        screen_capture.Dispose()

        '/ Reinstate docking
        mapPanel.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' Document setup, header and map, optional jobs, then save. The order matters because each
    ''' drawing step uses the doc and margin that SetupDocument creates.
    ''' </summary>
    Private Shared Sub BuildReport(ByVal filename As String, ByVal selectedFarm As PWAPI.FarmDTO, ByVal selectedField As PWAPI.FieldDTO, ByVal selectedJobs As List(Of PWAPI.JobDTO))
        '/ Get a new doc
        SetupDocument()

        '/ Add the Farm
        AddFarmMap(selectedFarm, selectedField)

        '/ Add jobs
        If Not selectedField Is Nothing AndAlso selectedJobs.Count > 0 Then
            ' Reached only when a field is chosen and selectedJobs has items. selectedJobs must
            ' not be Nothing in field view, because its Count is read.
            AddJobs(selectedJobs)
        End If

        '/ Save the document
        Try
            ' On success ReleaseDocument also disposes the map bitmap. On failure only the bitmap
            ' is disposed, which releases boundary.png, and the user is told the target file may
            ' be open elsewhere.
            doc.Save(filename)
            doc.Dispose()

            '/ Dispose of all object variables
            ReleaseDocument()

        Catch ex As Exception
            map.Dispose()
            MsgBox("Unable to create the PDF file. The file maybe open in another application.")
        End Try
    End Sub


    ''' <summary>
    ''' Three-column table to the right of the map, with x from margin+470 to margin+760. Headers
    ''' sit at margin+80 with an underline at margin+95, and rows start at margin+105, each 12
    ''' points below the last.
    ''' </summary>
    Private Shared Sub AddJobs(ByVal selectedJobs As List(Of PWAPI.JobDTO))
        '/ Header Row
        PDFHelper.DrawLeftText(doc, 10, Color.Black, "Operator",
                     margin + 470,
                     margin + 80,
                     "Arial")

        PDFHelper.DrawLeftText(doc, 10, Color.Black, "Job Type",
                     margin + 570,
                     margin + 80,
                     "Arial")


        PDFHelper.DrawLeftText(doc, 10, Color.Black, "End Date",
                    margin + 670,
                    margin + 80,
                    "Arial")

        doc.DrawLine(New Pen(Color.Black, 1),
                         New PointF(margin + 470, margin + 95),
                         New PointF(margin + 760, margin + 95))

        Dim yPos = margin + 105
        '/ Table rows
        For Each job In selectedJobs
            doc.DrawString(job.CreatedBy, New Font("Arial", 9, FontStyle.Regular),
                           New SolidBrush(Color.Black),
                           New PointF(margin + 470, yPos))

            ' JobType and Status are nullable and read through .Value, so every job passed here
            ' needs both set.
            doc.DrawString(JobHandler.GetJobTypeAsString(job.JobType.Value, job.AwaitingSampleResults, job.Status.Value), New Font("Arial", 9, FontStyle.Regular),
                                           New SolidBrush(Color.Black),
                                           New PointF(margin + 570, yPos))

            ' Uses EndDate when present, otherwise StartDate, which must then have a value. The
            ' date is converted to local time and shown as day/month/year with a 24-hour time.
            Dim dateTime As String = If(job.EndDate Is Nothing, job.StartDate.Value.ToLocalTime, job.EndDate.Value.ToLocalTime).ToString("dd/MM/yyyy HH:mm:ss")
            doc.DrawString(dateTime, New Font("Arial", 9, FontStyle.Regular),
                                           New SolidBrush(Color.Black),
                                           New PointF(margin + 670, yPos))

            yPos += 12
        Next

    End Sub

    ''' <summary>
    ''' Fills a 30-point dark red band between the margins at margin+75 and writes white 14-point
    ''' heading text inside it.
    ''' </summary>
    Private Shared Sub DrawFieldHeading(ByVal sectionHeaderText As String)
        doc.FillRectangle(New SolidBrush(Color.FromArgb(136, 1, 22)), margin, margin + 75, pageWidth - (margin * 2) - 1, 30)

        '/ Heading Text
        PDFHelper.DrawLeftText(doc, 14, Color.White, sectionHeaderText,
                                           margin + 5,
                                           margin + 80,
                                           "Arial")

    End Sub

    ''' <summary>
    ''' Appends the area of the first size entry of type Self, formatted in hectares when the farm's
    ''' default unit is hectares. A field without such an entry gets its bare name.
    ''' </summary>
    Private Shared Function buildFieldName(ByVal farm As PWAPI.FarmDTO, ByVal field As PWAPI.FieldDTO) As String
        '/ Get the selected Field Size
        Dim selectedSize As PWAPI.FieldSizeDTO = field.FieldSizes.FirstOrDefault(Function(size) size.SizeType = PWAPI.FieldSizeDTO.SizeTypeEnum.Self)
        If Not selectedSize Is Nothing Then
            Dim showHectares As Boolean = (farm.DefaultAreaUnit = PWAPI.FarmDTO.DefaultAreaUnitEnum.Hectares)
            Dim areaToDisplay As String = If(selectedSize Is Nothing, "-", FieldHandler.GetFieldAreaForTree(selectedSize.Size, showHectares))
            Return field.Name & " " & areaToDisplay
        Else
            Return field.Name
        End If
    End Function

    ''' <summary>
    ''' Each call disposes any earlier document and starts a fresh one, so pageWidth and margin
    ''' always come from the current page.
    ''' </summary>
    Private Shared Sub SetupDocument()
        '/ Make sure we have a clean document
        If Not doc Is Nothing Then
            doc.Dispose()
        End If
        '/ Build the document framework
        doc = New C1.C1Pdf.C1PdfDocument
        doc.ImageQuality = ImageQualityEnum.High

        '/ Set as landscape
        doc.Landscape = True

        '/ Set as A4
        doc.PaperKind = System.Drawing.Printing.PaperKind.A4

        '/ Viewer settings
        doc.ViewerPreferences.FitWindow = True
        doc.ViewerPreferences.PageMode = PageModeEnum.Automatic
        doc.ViewerPreferences.PageLayout = PageLayoutEnum.SinglePage

        '/ Get the page width
        pageWidth = doc.PageRectangle.Width
        ' For example, landscape A4 is about 842 points wide, which makes the margin about 42
        ' points.
        margin = pageWidth * 0.05
    End Sub


    ''' <summary>
    ''' Draws the header for the chosen view, then the captured image. The farm view uses a 1000x460
    ''' box and the field view a 460x460 box, to match the wide or square capture from BuildMap.
    ''' </summary>
    Private Shared Sub AddFarmMap(ByVal selectedFarm As PWAPI.FarmDTO, ByVal selectedField As PWAPI.FieldDTO)

        If selectedField Is Nothing Then
            DrawFarmHeader(selectedFarm)
        Else
            DrawFieldHeader(selectedFarm, selectedField)
        End If

        '/ Show the map
        map = New Bitmap(FileHelper.TempFolder & "boundary.png")

        ' Both branches give margin*2.7-1. With a 42-point margin that is about 112 points, which
        ' puts the image below the header rule at margin+63.
        Dim controlsY = If(selectedField Is Nothing, margin * 2.7 - 1, margin * 2.7 - 1)
        Dim controlWidth As Single = If(selectedField Is Nothing, 1000, 460)
        Dim controlHeight As Single = 460

        '/ Draw Image
        doc.DrawImage(map, New RectangleF(margin, controlsY, controlWidth, controlHeight), ContentAlignment.TopLeft, ImageSizeModeEnum.Scale)
    End Sub

    ''' <summary>
    ''' Field-view header: logo, right-aligned title and date, a rule at margin+42, the farm and
    ''' field line at margin+45, and a second rule at margin+63. The layout matches DrawFarmHeader
    ''' apart from the detail text.
    ''' </summary>
    Private Shared Sub DrawFieldHeader(ByVal selectedFarm As PWAPI.FarmDTO, ByVal selectedField As PWAPI.FieldDTO)
        PDFHelper.DrawLogo(doc, margin)

        '/ Title Text
        PDFHelper.DrawRightText(doc, 18, Color.Black, "Map Layers Report",
                               margin - 20,
                               "Arial",
                               pageWidth + 215,
                               margin / 2)

        '/ Date
        PDFHelper.DrawRightText(doc, 10, Color.DarkGray, "Report Date: " & Now.ToShortDateString,
                               margin + 10,
                               "Arial",
                               pageWidth + 215,
                               margin / 2)

        '/ White space
        doc.DrawLine(New Pen(Color.DarkGray, 1), margin, margin + 42, pageWidth - margin, margin + 42)

        '/ Farm Details
        PDFHelper.DrawLeftText(doc, 11, Color.Black, "Farm: " & selectedFarm.Name & ", Field: " & buildFieldName(selectedFarm, selectedField),
                                                       margin + 45,
                                                       "Arial",
                                                       pageWidth,
                                                       margin)

        '/ White space
        doc.DrawLine(New Pen(Color.DarkGray, 1), margin, margin + 63, pageWidth - margin, margin + 63)
    End Sub

    ''' <summary>
    ''' Farm-view header. Its detail line is the farm name and address from BuildAddress instead of
    ''' a field name.
    ''' </summary>
    Private Shared Sub DrawFarmHeader(ByVal selectedFarm As PWAPI.FarmDTO)
        PDFHelper.DrawLogo(doc, margin)

        '/ Title Text
        PDFHelper.DrawRightText(doc, 18, Color.Black, "Map Layers Report",
                               margin - 20,
                               "Arial",
                               pageWidth + 215,
                               margin / 2)

        '/ Date
        PDFHelper.DrawRightText(doc, 10, Color.DarkGray, "Report Date: " & Now.ToShortDateString,
                               margin + 10,
                               "Arial",
                               pageWidth + 215,
                               margin / 2)

        '/ White space
        doc.DrawLine(New Pen(Color.DarkGray, 1), margin, margin + 42, pageWidth - margin, margin + 42)

        '/ Farm Details
        PDFHelper.DrawLeftText(doc, 11, Color.Black, BuildAddress(selectedFarm),
                                                       margin + 45,
                                                       "Arial",
                                                       pageWidth,
                                                       margin)

        '/ White space
        doc.DrawLine(New Pen(Color.DarkGray, 1), margin, margin + 63, pageWidth - margin, margin + 63)
    End Sub

    ''' <summary>
    ''' Joins the name and address parts with ", ", and returns just the name when there is no
    ''' address. Only AddressLine2 is skipped when Nothing. Any other empty part still gets its
    ''' comma, leaving an empty slot in the list.
    ''' </summary>
    Private Shared Function BuildAddress(ByVal selectedFarm As PWAPI.FarmDTO) As String

        Dim postData As String = selectedFarm.Name
        If selectedFarm.Address Is Nothing Then Return postData

        Dim addressLine1 As String = selectedFarm.Address.AddressLine1 & ", "
        Dim addressLine2 As String = If(selectedFarm.Address.AddressLine2 Is Nothing, "", selectedFarm.Address.AddressLine2 & ", ")
        Dim addressCity As String = selectedFarm.Address.City & ", "
        Dim addressCounty As String = selectedFarm.Address.County & ", "
        Dim addressCode As String = selectedFarm.Address.PostCode

        Return postData & ", " & addressLine1 & addressLine2 & addressCity & addressCounty & addressCode
    End Function

    ''' <summary>
    ''' Frees the shared document and the map bitmap. AddFarmMap must have loaded map first, because
    ''' map is disposed without a Nothing check.
    ''' </summary>
    Public Shared Sub ReleaseDocument()
        '/ PDF Doc
        If Not PrintMapReportBuilder.doc Is Nothing Then
            PrintMapReportBuilder.doc.Dispose()
        End If

        '/ Map
        map.Dispose()
    End Sub


End Class
