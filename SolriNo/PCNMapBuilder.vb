' Carries each field's PCN sample data and builds a farm-wide boundary image. BuildFarmBoundaryMap
' temporarily enlarges the map control, adds every selected field's working boundary, zooms to
' their combined extents and draws the control into a bitmap. It can label the fields through
' DrawFieldNames, then saves the image as boundary.png in the temp folder and restores the
' control's width and height.
Imports Geocoding
Imports GMap.NET
Imports Alriria.BlackBoxAPI.Client.Model

Public Class PCNField

	Public Id As Long
	Public Name As String
	Public FieldSize As Double
	Public SampleResults As SampleResultDTO
	Public WorkingBoundary As MapDTO
	Public ZoneMap As MapDTO
	Public SampleJob As JobDTO
	Public PCNEggsPerGram As PCNResult
	Public PCNTotal As PCNResult
	Public PCNDead As PCNResult
	Public PCNHalf As PCNResult
	Public PCNFull As PCNResult

	''' <summary>
	''' Backwards compatibility with ListViewUserControl
	''' </summary>
	Public ReadOnly Property DisplayName As String
		Get
			Return Name
		End Get
	End Property

	''' <summary>
	''' Backwards compatibility with ListViewUserControl
	''' </summary>
	Public ReadOnly Property Value As Long
		Get
			Return Id
		End Get
	End Property

End Class
Public Class PCNMapBuilder
	Public Shared Sub BuildFarmBoundaryMap(ByVal mapDisplay As MapFarmReport, ByVal selectedFields As List(Of PCNField), ByVal reportSettings As PCNReportSettings)

		Dim origWidth As Integer = mapDisplay.Map.Width
		Dim origHeight As Integer = mapDisplay.Map.Height
		Dim tempZoom = mapDisplay.Map.Zoom
		' Doubling both dimensions makes the captured bitmap twice as large in each direction,
		' e.g. a 400x300 control renders to an 800x600 image; the extra zoom level keeps roughly
		' the same ground area in view.
		mapDisplay.Map.Width = origWidth * 2
		mapDisplay.Map.Height = origHeight * 2
		mapDisplay.Map.Zoom = tempZoom + 1
		Dim finalMapImage As New Bitmap(mapDisplay.Map.Width, mapDisplay.Map.Height)
		mapDisplay.ClearAllOverlays()
		Dim fieldnames As New List(Of FarmMapBuilderFieldNames)
		For Each f In selectedFields
			Dim fieldinfo As New FarmMapBuilderFieldNames
			fieldinfo.FieldName = f.Name
			fieldinfo.FieldSize = CSng(f.FieldSize)
			Dim boundaryshapefile As String = APIFileIO.GetXMLFilenameForMap(f.WorkingBoundary)
			' The returned extents are kept so each label can be centred on its boundary; a
			' Nothing result is skipped when labels are drawn.
			fieldinfo.MapExtents = mapDisplay.AddBoundaryMap(boundaryshapefile, Nothing, "WorkingBoundary", Nothing, True)
			fieldnames.Add(fieldinfo)
		Next
		mapDisplay.ZoomToExtents(mapDisplay.GetExtents)
		' Labels go on after this capture and are positioned from the current view, so zooming
		' must come first.
		mapDisplay.Map.DrawToBitmap(finalMapImage, New Rectangle(0, 0, mapDisplay.Map.Width, mapDisplay.Map.Height))
		Dim graph As Graphics = Graphics.FromImage(finalMapImage)
		If (reportSettings.ShowFieldNamesOnMapForFarm) Then
			DrawFieldNames(graph, mapDisplay, fieldnames, True)
		End If
		graph.Dispose()
		If mapDisplay.Map.MapProvider Is GMap.NET.MapProviders.GMapProviders.EmptyProvider Then
			' With no tile provider, the pixel at (1,1) is treated as background and made
			' transparent.
			Dim origColor = finalMapImage.GetPixel(1, 1)
			finalMapImage.MakeTransparent(origColor)
		End If
		finalMapImage.Save(FileHelper.TempFolder & "boundary.png")
		finalMapImage.Dispose()
		mapDisplay.Map.Width = origWidth
		mapDisplay.Map.Height = origHeight

	End Sub
	Private Shared Sub DrawFieldNames(ByRef gr As Graphics, ByVal mapDisplay As MapFarmReport, ByVal fieldnames As List(Of FarmMapBuilderFieldNames), ByVal displayFieldSize As Boolean)
		For Each item In fieldnames
			If item.MapExtents IsNot Nothing Then
				' PointLatLng takes latitude first, so the Y centre is passed before the X centre.
				Dim labelAt As PointLatLng = New PointLatLng(item.MapExtents.CenterOfExtentsY, item.MapExtents.CenterOfExtentsX)
				Dim p = mapDisplay.Map.FromLatLngToLocal(labelAt)
				Using labelFont As New Font("Arial", 18)
					If displayFieldSize Then
						ReportHelper.DrawOutlineText(gr, p, item.FieldName, labelFont)
					Else
						ReportHelper.DrawOutlineText(gr, p, item.FieldName, labelFont)
					End If
				End Using
			End If
		Next
	End Sub

End Class
