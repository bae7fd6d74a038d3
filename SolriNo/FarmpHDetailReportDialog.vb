' A modal dialog lets the user tick fields of the selected farm, see them on a satellite map, and
' turn the ticked fields into a pH and lime PDF that opens in the viewer. Load fetches the farm's
' fields, fills the checked list and sets up the map from the start position and zoom that Init
' stored, so Init should run before the form is shown. Check changes go through a deferred update
' that redraws boundaries and enables the run button. Running the report collects the checked
' field GUIDs, fetches one report record per field and passes them to BuildPDF. BuildPDF draws up
' to two pages per record, each with a logo, frame, heading text, map snapshot and legend.
Imports System.Windows.Forms
Imports C1.C1Pdf

Public Class FarmpHDetailReportDialog

	''' <summary>
	''' Centres the form over the main view; Load calls UpdateSizeAndPosition before anything else.
	''' </summary>
	Public dialog As New ModalHelper(Me) With {
		.anchorScope = frmMain.MainLayout1.mainView,
		.anchorPoint = AnchorPoint.MIDDLE_CENTER
	}

	''' <summary>
	''' Filled once on Load from the service for the selected farm. The list items are these same
	''' objects, so CheckedItems can be cast back to FieldBasic.
	''' </summary>
	Dim fields As New List(Of FieldBasic)
	Dim selectedFieldGuids As New List(Of String)
	Dim mapReport As New List(Of FarmpHDetailReport)
	''' <summary>
	''' Created at construction but only given its size, start view and events in Load.
	''' </summary>
	Private WithEvents mapDisplay As New MapFarmReport
	''' <summary>
	''' Both bitmaps start at map-panel size and are replaced by each snapshot png the Draw*Map
	''' methods load. The run clears them to Nothing.
	''' </summary>
	Dim pHMapBmp As Bitmap
	Dim limeMapBmp As Bitmap

	''' <summary>
	''' Init fills this, and CheckBoxUpdated returns the map here when nothing is ticked.
	''' </summary>
	Dim startPoint As New GMap.NET.PointLatLng
	Dim startZoom As Double
	''' <summary>
	''' The list handler calls Request on this instead of calling CheckBoxUpdated directly.
	''' </summary>
	Private ReadOnly checkBoxUpdate As New DeferredUpdate(Me, AddressOf CheckBoxUpdated)


	Dim totalLime1 As Double
	Dim totalLime2 As Double

	''' <summary>
	''' The order matters: fields are fetched before the list is built, and the start view is set
	''' before Init creates the map control that is then added to the panel. When the farm has no
	''' fields, the error hides the list, but the map is still set up.
	''' </summary>
	Private Sub FarmpHDetailReportDialog_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
		dialog.UpdateSizeAndPosition()
		RunReportButton.Enabled = False

		PoplateFields()

		If fields.Count = 0 Then
			ShowError("There are no fields for this farm.")
		Else
			BuildFieldList()
		End If

		mapDisplay.StartPos = startPoint
		' CInt rounds to the nearest whole zoom level, with halves going to even, so 14.5 becomes
		' 14 and 15.5 becomes 16.
		mapDisplay.StartZoom = CInt(startZoom)

		mapDisplay.InitEvents()

		mapDisplay.Init(MapPanel.Width, MapPanel.Height, MapType.Satellite, True)

		MapPanel.Controls.Add(mapDisplay.Map)

		pHMapBmp = New Bitmap(MapPanel.Width, MapPanel.Height)
		limeMapBmp = New Bitmap(MapPanel.Width, MapPanel.Height)
	End Sub

	Public Sub Init(ByVal startP As GMap.NET.PointLatLng, ByVal startZ As Double)
		' Copies Lat and Lng into the existing field rather than replacing the structure.
		startPoint.Lat = startP.Lat
		startPoint.Lng = startP.Lng
		startZoom = startZ
	End Sub

	Private Sub PoplateFields()
		Dim guid = CustomerStore.GetState().selectedFarm.Guid
		fields = FieldForReportingWS.GetFieldsByFarmGUID(guid)
	End Sub

	Private Sub BuildFieldList()

		' Each list row shows the FieldBasic's DisplayName, and every item is added unticked.
		CheckedListBoxOfFields.DisplayMember = "DisplayName"
		CheckedListBoxOfFields.ValueMember = "Value"

		CheckedListBoxOfFields.Items.Clear()

		For Each f As FieldBasic In fields
			CheckedListBoxOfFields.Items.Add(f, False)
		Next
	End Sub

	''' <summary>
	''' Hides the list and disables Run so no report can start without fields.
	''' </summary>
	Private Sub ShowError(ByVal ErrorText As String)
		CheckedListBoxOfFields.Visible = False

		RunReportButton.Enabled = False
		ErrorLabel.Text = ErrorText
		ErrorLabel.Visible = True
	End Sub

	''' <summary>
	''' With nothing ticked, clears the boundary layer, restores the start view and disables Run.
	''' Otherwise it rebuilds boundaries and enables Run.
	''' </summary>
	Private Sub CheckBoxUpdated()
		If Me.CheckedListBoxOfFields.CheckedItems.Count = 0 Then
			mapDisplay.ClearOverlays("Boundary")
			mapDisplay.Map.Position = startPoint
			mapDisplay.Map.Zoom = startZoom
			RunReportButton.Enabled = False
		Else
			BuildBoundaryMaps()
			RunReportButton.Enabled = True
		End If
	End Sub

	Private Sub CheckedListBoxOfFields_SelectedValueChanged(sender As System.Object, e As System.EventArgs) Handles CheckedListBoxOfFields.SelectedValueChanged, CheckedListBoxOfFields.ItemCheck
		' ItemCheck fires before the check state changes, so the redraw runs after it is applied.
		checkBoxUpdate.Request()
	End Sub

	''' <summary>
	''' Clears the boundary layer, walks the ticked items as FieldBasic, then zooms to whatever
	''' extents mapDisplay reports.
	''' </summary>
	Private Sub BuildBoundaryMaps()
		mapDisplay.ClearOverlays("Boundary")
		For i As Long = 0 To CheckedListBoxOfFields.CheckedItems.Count - 1
			Dim f = CType(CheckedListBoxOfFields.CheckedItems(CInt(i)), FieldBasic)
		Next
		mapDisplay.ZoomToExtents(mapDisplay.GetExtents())
	End Sub

	Private Sub CancelButton_Click(sender As System.Object, e As System.EventArgs) Handles CancelButton.Click
		Me.Close()
	End Sub

	Private Sub SelectAllButton_Click(sender As System.Object, e As System.EventArgs) Handles SelectAllButton.Click
		' The refresh that setting check states raises through ItemCheck is deferred, so it is also
		' called here to run at once.
		For i As Integer = 0 To CheckedListBoxOfFields.Items.Count - 1
			CheckedListBoxOfFields.SetItemCheckState(i, CheckState.Checked)
		Next

		CheckBoxUpdated()
	End Sub

	Private Sub SelectNoneButton_Click(sender As System.Object, e As System.EventArgs) Handles SelectNoneButton.Click
		' The explicit call below resets the map and disables Run at once instead of waiting for
		' the deferred update.
		For i As Integer = 0 To CheckedListBoxOfFields.Items.Count - 1
			CheckedListBoxOfFields.SetItemCheckState(i, CheckState.Unchecked)
		Next

		CheckBoxUpdated()
	End Sub

	''' <summary>
	''' Reads the field's pH map from local storage and expects its snapshot beside it, with xml
	''' swapped for png, so f1.xml gives f1.png. An empty file name draws nothing.
	''' </summary>
	Private Sub DrawpHMap(ByVal field As FarmpHDetailReport, ByVal doc As C1.C1Pdf.C1PdfDocument, ByVal drawPosition As Rectangle)
		Dim filename As String = ""

		If field.pHMapFilename <> "" Then

			filename = FileHelper.LocalStorage & field.pHMapFilename

			Dim pngFilename = FileHelper.LocalStorage & field.pHMapFilename.Replace("xml", "png")

			' A snapshot is only attempted when this reports the xml present locally.
			Dim exists As Boolean = WebSync.CheckLocalFileAndDownload(filename, False)
			Dim polyExtent As New MapExtents

			If exists Then

				Try
					Dim snap As New Snapshot
					' A map with no snapshot made, whether the call throws or writes no png, leaves
					' the map box empty and the report goes on.
					Snapshot.CreateSnapshotFromPWXMLUsingMercator(filename, "", 800, 800, True, "", Color.White, "", field.Samples.Select(Function(s) New ReportSamplesDTO(s.Longitude, s.Latitude, s.SampleRef, s.pHResult)).ToList())

					' Loads the png that the snapshot call wrote next to the xml and overwrites
					' the shared bitmap.
					pHMapBmp = New Bitmap(pngFilename)

					' Scales the image into drawPosition, anchored top-left.
					doc.DrawImage(pHMapBmp, drawPosition, System.Drawing.ContentAlignment.TopLeft, C1.C1Pdf.ImageSizeModeEnum.Scale)
				Catch ex As Exception
				End Try

			End If
		End If
	End Sub

	''' <summary>
	''' Same steps as DrawpHMap but keyed on Lime1Filename, and no sample points are passed to the
	''' snapshot.
	''' </summary>
	Private Sub DrawLimeMap(ByVal field As FarmpHDetailReport, ByVal doc As C1.C1Pdf.C1PdfDocument, ByVal drawPosition As Rectangle)
		Dim filename As String = ""

		If field.Lime1Filename <> "" Then

			filename = FileHelper.LocalStorage & field.Lime1Filename

			Dim pngFilename = FileHelper.LocalStorage & field.Lime1Filename.Replace("xml", "png")

			Dim exists As Boolean = WebSync.CheckLocalFileAndDownload(filename, False)

			Dim polyExtent As New MapExtents

			If exists Then

				Try
					Dim snap As New Snapshot
					Snapshot.CreateSnapshotFromPWXMLUsingMercator(filename, "", 800, 800, True, "", Color.White, "", Nothing)

					limeMapBmp = New Bitmap(pngFilename)

					doc.DrawImage(limeMapBmp, drawPosition, System.Drawing.ContentAlignment.TopLeft, C1.C1Pdf.ImageSizeModeEnum.Scale)
				Catch ex As Exception
				End Try

			End If
		End If
	End Sub

	''' <summary>
	''' For A4 at about 595 by 842 points, margin is about 29.8. The frame runs from y 59.5 down to
	''' pageHeight minus one margin, about 812. The first line sits at margin + 40 + inner width,
	''' about 605.5, and the second at 30% of the width, about 178.6, below the four heading rows.
	''' </summary>
	Private Sub DrawLayout(ByVal doc As C1.C1Pdf.C1PdfDocument, ByVal pageWidth As Single, ByVal pageHeight As Single, ByVal margin As Single)

		doc.DrawRectangle(New System.Drawing.Pen(System.Drawing.Color.Black), margin, margin * 2, pageWidth - margin * 2, pageHeight - (margin * 3))
		doc.DrawLine(New System.Drawing.Pen(System.Drawing.Color.Black), margin, margin + 40 + (pageWidth - (margin * 2)), pageWidth - margin, margin + 40 + (pageWidth - (margin * 2)))

		doc.DrawLine(New System.Drawing.Pen(System.Drawing.Color.Black), margin, pageWidth * 0.3, pageWidth - margin, pageWidth * 0.3)

	End Sub

	''' <summary>
	''' Draws two columns of four label and value rows, 17 points apart from y of 2.4 margins (about
	''' 71). Left labels start at 2 margins and values at 4. Right labels start at pageWidth minus 8
	''' margins and values at minus 6 margins (about 357 and 417).
	''' </summary>
	Private Sub DrawpHHeadingText(ByVal doc As C1.C1Pdf.C1PdfDocument, ByVal pageWidth As Single, ByVal pageHeight As Single, ByVal margin As Single, ByVal field As FarmpHDetailReport)

		'Define variables

		Dim customer As Customer = CustomerStore.GetState().selectedCustomer
		Dim farm As Farm = CustomerStore.GetState().selectedFarm

		'Draw line 1
		Dim yOffset As Integer = 17

		' Point takes Integers, so the Single positions are rounded, and 71.4 becomes 71.
		doc.DrawString("Customer:", New Font("Arial", 10, FontStyle.Regular), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(margin * 2, margin * 2.4))
		doc.DrawString(customer.CompanyName, New Font("Arial", 10, FontStyle.Bold), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(margin * 4, margin * 2.4))

		doc.DrawString("Farm:", New Font("Arial", 10, FontStyle.Regular), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(margin * 2, (margin * 2.4) + yOffset))
		doc.DrawString(farm.Name, New Font("Arial", 10, FontStyle.Bold), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(margin * 4, (margin * 2.4) + yOffset))

		doc.DrawString("Field:", New Font("Arial", 10, FontStyle.Regular), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(margin * 2, (margin * 2.4) + yOffset * 2))
		doc.DrawString(field.FieldName, New Font("Arial", 10, FontStyle.Bold), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(margin * 4, (margin * 2.4) + yOffset * 2))

		doc.DrawString("Field Size:", New Font("Arial", 10, FontStyle.Regular), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(margin * 2, (margin * 2.4) + yOffset * 3))
		' Field size is rounded to three decimals with "Ha" appended, and the pH values below are
		' rounded to one decimal.
		doc.DrawString(Math.Round(field.FieldSize, 3).ToString & "Ha", New Font("Arial", 10, FontStyle.Bold), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(margin * 4, (margin * 2.4) + yOffset * 3))

		'Draw line 2

		doc.DrawString("Min pH:", New Font("Arial", 10, FontStyle.Regular), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(pageWidth - margin * 8, margin * 2.4))
		doc.DrawString(Math.Round(field.MinpH, 1).ToString, New Font("Arial", 10, FontStyle.Bold), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(pageWidth - margin * 6, margin * 2.4))

		doc.DrawString("Max pH:", New Font("Arial", 10, FontStyle.Regular), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(pageWidth - margin * 8, (margin * 2.4) + yOffset))
		doc.DrawString(Math.Round(field.MaxpH, 1).ToString, New Font("Arial", 10, FontStyle.Bold), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(pageWidth - margin * 6, (margin * 2.4) + yOffset))

		doc.DrawString("Average pH:", New Font("Arial", 10, FontStyle.Regular), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(pageWidth - margin * 8, (margin * 2.4) + yOffset * 2))
		doc.DrawString(Math.Round(field.AveragepH, 1).ToString, New Font("Arial", 10, FontStyle.Bold), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(pageWidth - margin * 6, (margin * 2.4) + yOffset * 2))

		doc.DrawString("Sample Date:", New Font("Arial", 10, FontStyle.Regular), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(pageWidth - margin * 8, (margin * 2.4) + yOffset * 3))
		doc.DrawString(field.SampleDate, New Font("Arial", 10, FontStyle.Bold), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(pageWidth - margin * 6, (margin * 2.4) + yOffset * 3))


	End Sub


	''' <summary>
	''' Uses the same left column as the pH heading. The right column has three rows: total lime,
	''' product and the current date.
	''' </summary>
	Private Sub DrawLimeHeadingText(ByVal doc As C1.C1Pdf.C1PdfDocument, ByVal pageWidth As Single, ByVal pageHeight As Single, ByVal margin As Single, ByVal field As FarmpHDetailReport)

		'Define variables

		Dim customer As Customer = CustomerStore.GetState().selectedCustomer
		Dim farm As Farm = CustomerStore.GetState().selectedFarm

		Dim yOffset As Integer = 17

		'Draw line 1
		doc.DrawString("Customer:", New Font("Arial", 10, FontStyle.Regular), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(margin * 2, margin * 2.4))
		doc.DrawString(customer.CompanyName, New Font("Arial", 10, FontStyle.Bold), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(margin * 4, margin * 2.4))

		doc.DrawString("Farm:", New Font("Arial", 10, FontStyle.Regular), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(margin * 2, (margin * 2.4) + yOffset))
		doc.DrawString(farm.Name, New Font("Arial", 10, FontStyle.Bold), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(margin * 4, (margin * 2.4) + yOffset))

		doc.DrawString("Field:", New Font("Arial", 10, FontStyle.Regular), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(margin * 2, (margin * 2.4) + yOffset * 2))
		doc.DrawString(field.FieldName, New Font("Arial", 10, FontStyle.Bold), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(margin * 4, (margin * 2.4) + yOffset * 2))

		doc.DrawString("Field Size:", New Font("Arial", 10, FontStyle.Regular), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(margin * 2, (margin * 2.4) + yOffset * 3))
		doc.DrawString(Math.Round(field.FieldSize, 3).ToString & "Ha", New Font("Arial", 10, FontStyle.Bold), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(margin * 4, (margin * 2.4) + yOffset * 3))

		'Draw line 2
		doc.DrawString("Total Lime:", New Font("Arial", 10, FontStyle.Regular), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(pageWidth - margin * 8, margin * 2.4))
		' TotalLime1 is divided by 1000 and rounded to two places, so 12340 prints as 12.34T.
		doc.DrawString(Math.Round(field.TotalLime1 / 1000, 2).ToString & "T", New Font("Arial", 10, FontStyle.Bold), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(pageWidth - margin * 6, margin * 2.4))

		doc.DrawString("Product:", New Font("Arial", 10, FontStyle.Regular), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(pageWidth - margin * 8, (margin * 2.4) + yOffset))
		doc.DrawString(field.LimeProduct, New Font("Arial", 10, FontStyle.Bold), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(pageWidth - margin * 6, (margin * 2.4) + yOffset))

		doc.DrawString("Report Date:", New Font("Arial", 10, FontStyle.Regular), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(pageWidth - margin * 8, (margin * 2.4) + yOffset * 2))
		' The short date format follows the current culture.
		doc.DrawString(Now.ToShortDateString, New Font("Arial", 10, FontStyle.Bold), New SolidBrush(System.Drawing.Color.Black), New System.Drawing.Point(pageWidth - margin * 6, (margin * 2.4) + yOffset * 2))

	End Sub

	''' <summary>
	''' Each record starts a page with logo and frame. A pH page is drawn when pHMapFilename is set,
	''' and the lime part always starts a further page. A record with only a lime map therefore
	''' leaves one page holding just the logo and frame, followed by its lime page.
	''' </summary>
	Private Sub BuildPDF(ByVal farmReport As List(Of FarmpHDetailReport), ByVal reportFilename As String)

		Dim doc As New C1.C1Pdf.C1PdfDocument

		doc.ImageQuality = C1.C1Pdf.ImageQualityEnum.High
		doc.Landscape = False
		doc.PaperKind = Printing.PaperKind.A4

		doc.ViewerPreferences.FitWindow = True
		doc.ViewerPreferences.PageMode = PageModeEnum.Automatic
		doc.ViewerPreferences.PageLayout = PageLayoutEnum.SinglePage

		Dim pageHeight As Single = doc.PageRectangle.Height
		Dim pageWidth As Single = doc.PageRectangle.Width

		' 5% of the page width, about 29.8 points on A4, which all positions are measured in.
		Dim margin As Double = pageWidth * 0.05

		Dim firstRecord = True


		For Each f In farmReport
			If firstRecord = True Then
				firstRecord = False
			Else
				' A new document already holds one page, so only the second and later records add
				' a page here.
				doc.NewPage()
			End If

			Dim logoOffset As Long = 20
			PDFHelper.DrawLogo(doc, logoOffset)
			DrawLayout(doc, pageWidth, pageHeight, margin)

			If f.pHMapFilename <> "" Then

				DrawpHHeadingText(doc, pageWidth, pageHeight, margin, f)

				PDFHelper.DrawCenterText(doc, 18, Color.Black, f.FieldName & " - Soil pH", margin, "Arial", pageWidth)

				' A square of width minus 8 margins, about 357 points, at x 4 margins and y 35% of
				' the width. It ends near 565, above the divider at about 605.
				DrawpHMap(f, doc, New Rectangle(margin * 4, pageWidth * 0.35, pageWidth - (margin * 8), pageWidth - (margin * 8)))

				' Drawn at two margins from the left edge, from the field's own map in local storage.
				PDFHelper.DrawpHLegend(doc, margin * 2, margin + 50 + (pageWidth - (margin * 2)), FileHelper.LocalStorage & f.pHMapFilename, 8)
			End If

			If f.Lime1Filename <> "" Then

				' The lime content for a record goes on its own page, after the pH page or the
				' frame-only page.
				doc.NewPage()
				Dim logoOffset2 As Long = 20

				PDFHelper.DrawLogo(doc, logoOffset2)
				DrawLayout(doc, pageWidth, pageHeight, margin)

				DrawLimeHeadingText(doc, pageWidth, pageHeight, margin, f)

				PDFHelper.DrawCenterText(doc, 18, Color.Black, f.FieldName & " - Lime", margin, "Arial", pageWidth)

				DrawLimeMap(f, doc, New Rectangle(margin * 4, pageWidth * 0.35, pageWidth - (margin * 8), pageWidth - (margin * 8)))

				PDFHelper.DrawLimeLegend(doc, margin * 2, margin + 50 + (pageWidth - (margin * 2)), f.Lime1Filename)
			End If

		Next

		' If saving fails, only a message is shown, and the caller's File.Exists check decides
		' whether the viewer opens.
		Try
			doc.Save(reportFilename)
		Catch ex As Exception
			MsgBox("Unable to create the PDF file. The file maybe open in another application.")
		End Try
	End Sub

	''' <summary>
	''' Collects the ticked fields' GUIDs, fetches their report records, writes the PDF and opens
	''' it. The form closes at the end in both the success and the no-data branch.
	''' </summary>
	Private Sub RunReportButton_Click(sender As System.Object, e As System.EventArgs) Handles RunReportButton.Click
		Me.Cursor = Cursors.WaitCursor
		' Lets the wait cursor paint before the blocking service call and PDF build.
		Application.DoEvents()

		For i As Long = 0 To CheckedListBoxOfFields.CheckedItems.Count - 1
			Dim f = CType(CheckedListBoxOfFields.CheckedItems(CInt(i)), FieldBasic)

			selectedFieldGuids.Add(f.Guid.ToString)
		Next


		' Records come back from the service, and an empty list means no PDF is made.
		mapReport = pHReportingWS.GetFarmpHDetailReportRecordsByFieldGUIDs(selectedFieldGuids)

		If mapReport.Count > 0 Then

			' Uses a fixed name in the temp folder, so each run overwrites the previous report.
			Dim reportFilename = FileHelper.TempFolder & "\FarmDetailReport.pdf"

			BuildPDF(mapReport, reportFilename)

			Me.Cursor = System.Windows.Forms.Cursors.Default

			If System.IO.File.Exists(reportFilename) Then
				' The viewer title is the farm name followed by -FarmDetailReport.pdf.
				Dim title As String = CustomerStore.GetState().selectedFarm.Name & "-FarmDetailReport.pdf"
				PDFViewer.Init(reportFilename, title)
				PDFViewer.dialog.Open()
			End If

		Else
			ShowError("No data was returned from the server.")
		End If

		' Releases the shared map bitmaps before the form closes.
		pHMapBmp = Nothing
		limeMapBmp = Nothing

		Me.Close()
	End Sub
End Class
