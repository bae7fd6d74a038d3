' Draws RPA boundary polygons and point markers on a map set up by MapBase, and lets callers
' highlight a boundary by position or by reference. AddBoundary must run first. It fills the "RPA"
' overlay with one polygon per record, names each by its map reference, and fits the view to their
' combined extent. Both searches walk every overlay's polygons, reset each outline for the map
' type, mark matches in red and redraw.
Imports System.Drawing.Drawing2D
Imports SolriNo.BlackBoxAPI.Common
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports GMap.NET.WindowsForms.ToolTips
Imports Alriria.BlackBoxAPI.Client.Model
Imports Alriria.Libraries.Mapping.MapSampling
Imports System.Drawing.Text
Public Class MapRPA
	Inherits MapBase

	''' <summary>
	''' Overlay name shared by AddMarker and ClearFieldMarkers, so clearing removes only markers
	''' added through this class.
	''' </summary>
	Const MarkerID = "MapRPA"

	Public Overrides Sub Init(width As Integer, height As Integer, Optional mapType As MapType = MapType.Satellite, Optional canDrag As Boolean = True)
		MyBase.Init(width, height, mapType, canDrag)
	End Sub

	Public Sub AddMarker(point As PointLatLng)
		AddSingleMarker(point, MarkerID)
	End Sub

	Public Sub ClearFieldMarkers()
		ClearOverlays(MarkerID)
	End Sub

	''' <summary>
	''' Replaces the "RPAMarkers" overlay with one marker per point, each drawn from spot2.png in
	''' the program folder.
	''' </summary>
	Private Sub AddMarkers(points As List(Of PointLatLng))
		ClearOverlays("RPAMarkers")

		Dim marker = New Bitmap(FileHelper.ProgramFolder & "spot2.png")
		Dim markerOverlay As New GMapOverlay("RPAMarkers")
		For Each point In points
			Dim m As New GMarkerGoogle(point, marker)
			m.Offset = New Drawing.Point(-4, -4)
			m.IsHitTestVisible = True
			markerOverlay.Markers.Add(m)
		Next

		Map.Overlays.Add(markerOverlay)

	End Sub

	Public Sub AddBoundary(rpaBoundaryRecords As List(Of RPABoundary), mapType As Alriria.BlackBoxAPI.Client.Model.AssociatedMapDTO.MapTypeEnum)
		' Clearing first makes each call replace the previous boundaries rather than add to them.
		ClearOverlays("RPA")

		Dim MinX As Double
		Dim MinY As Double
		Dim MaxX As Double
		Dim MaxY As Double
		Dim boundaryOverlay As New GMapOverlay("RPA")
		Dim first As Boolean = True
		Dim points As New List(Of PointLatLng)

		' Create a boundary polygon for each associated map.
		For Each rec In rpaBoundaryRecords

			' The polygon name is the map reference, which both searches report or match on.
			Dim boundaryPolygon As New GMapPolygon(rec.boundary, rec.mapReference)

			' Map type _4 gets a half-transparent grey fill with a black outline, and any other
			' type gets half-transparent white with a white outline.
			boundaryPolygon.Fill = If(mapType = AssociatedMapDTO.MapTypeEnum._4, New SolidBrush(Color.FromArgb(128, 128, 128, 128)), New SolidBrush(Color.FromArgb(128, 255, 255, 255)))
			boundaryPolygon.Stroke = If(mapType = AssociatedMapDTO.MapTypeEnum._4, New Pen(Color.Black, 2), New Pen(Color.White, 2))
			boundaryPolygon.IsHitTestVisible = True

			boundaryOverlay.Polygons.Add(boundaryPolygon)

			'keep track of bounding box so we can scale the map image
			If first = True Then
				MinX = rec.minX
				MinY = rec.minY
				MaxX = rec.maxX
				MaxY = rec.maxY
				first = False
			Else
				MinX = Math.Min(rec.minX, MinX)
				MinY = Math.Min(rec.minY, MinY)
				MaxX = Math.Max(rec.maxX, MaxX)
				MaxY = Math.Max(rec.maxY, MaxY)
			End If
		Next

		' Inserting at index 0 places the boundaries before any existing overlays, such as
		' markers.
		Map.Overlays.Insert(0, boundaryOverlay)

		' X is longitude and Y is latitude. Records spanning latitude 50 to 52 and longitude -2 to
		' 1 give a rectangle with top-left (52, -2) and size 2 by 3, then a centre of (51, -0.5).
		Map.SetZoomToFitRect(New RectLatLng(New PointLatLng(MaxY, MinX), New SizeLatLng(MaxY - MinY, MaxX - MinX)))
		Map.Position = New PointLatLng(MinY + (MaxY - MinY) / 2, MinX + (MaxX - MinX) / 2)

	End Sub

	''' <summary>
	''' Returns the name of the last polygon that contains the point, or an empty string if none
	''' does. Every polygon that contains the point is outlined in red.
	''' </summary>
	Public Function SearchByLatLng(point As PointLatLng, maptype As Alriria.BlackBoxAPI.Client.Model.AssociatedMapDTO.MapTypeEnum) As String
		Dim result As String = ""
		For Each _overlay As GMapOverlay In Map.Overlays
			For Each p As GMapPolygon In _overlay.Polygons
				' Resetting each outline first removes the highlight left by an earlier search.
				p.Stroke = If(maptype = AssociatedMapDTO.MapTypeEnum._4, New Pen(Color.Black, 2), New Pen(Color.White, 2))
				If (p.IsInside(point)) Then
					p.Stroke = New Pen(New SolidBrush(Color.Red), 4)
					result = p.Name
				End If
			Next
		Next
		Me.Refresh(True)
		Return result
	End Function
	''' <summary>
	''' Matches by polygon name instead of position and returns whether any polygon matched.
	''' </summary>
	Public Function SearchByMapReference(mapReference As String, maptype As Alriria.BlackBoxAPI.Client.Model.AssociatedMapDTO.MapTypeEnum) As Boolean
		Dim found As Boolean = False
		For Each _overlay As GMapOverlay In Map.Overlays
			For Each p As GMapPolygon In _overlay.Polygons
				p.Stroke = If(maptype = AssociatedMapDTO.MapTypeEnum._4, New Pen(Color.Black, 2), New Pen(Color.White, 2))
				If (p.Name = mapReference) Then
					p.Stroke = New Pen(New SolidBrush(Color.Red), 4)
					found = True
				End If
			Next
		Next
		Me.Refresh(True)
		Return found

	End Function

End Class
