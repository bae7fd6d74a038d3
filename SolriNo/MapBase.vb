' Wraps a GMap.NET control and builds its map layers: tile source, pointer events, and overlays
' loaded from PWXML job files, shapefiles and CSV imports. Each Add method reads a file, turns its
' points into markers or polygons in a named overlay, and returns the file's bounding box. It also
' merges that box through extentsCheck into the private MapExtents, which ClearAllOverlays,
' ClearOverlays and ResetExtents empty again. Later queries such as FindOverlayIndex,
' CheckSamplesOutsideOfBoundary and FindBoundaryFromPosition find their layers by overlay Id, so
' the Ids chosen here ("WorkingBoundary", "SamplePlan", "JobOverlay" and others) are a contract
' between the methods. Mouse and marker events from the control are converted to lat/lng plus UTM
' easting/northing and re-raised; InitEvents and DestroyEvents attach and detach them as a pair.
Imports System.Drawing.Drawing2D
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports Alriria.BlackBoxAPI.Client.Model
Imports Alriria.Libraries.CoreSamples
Imports Alriria.Libraries.PWContour
Imports Alriria.Libraries.PWXML.Win32
Imports Alriria.Libraries.UTMConversion

Public MustInherit Class MapBase
    Public Delegate Sub MapClickEventEventHandler(ByVal mousePoint As GPoint, ByVal latLngPosition As PointLatLng, ByVal utmPosition As UTMPosition)
    Public Event MapClickEvent As MapClickEventEventHandler

    ''' <summary>
    ''' Unlike the click and mouse-down events, this one also passes the GMapControl that raised the
    ''' mouse-up.
    ''' </summary>
    Public Delegate Sub MapMouseUpEventEventHandler(ByVal mousePoint As GPoint, ByVal latLngPosition As PointLatLng, ByVal utmPositon As UTMPosition, ByVal sender As GMapControl)
    Public Event MapMouseUpEvent As MapMouseUpEventEventHandler

    Public Delegate Sub MapMouseDownEventEventHandler(ByVal mousePoint As GPoint, ByVal latLngPosition As PointLatLng, ByVal utmPosition As UTMPosition)
    Public Event MapMouseDownEvent As MapMouseDownEventEventHandler

    ''' <summary>
    ''' Raised only while the left button is held during a move, that is, during a left-button drag,
    ''' with the pointer's lat/lng.
    ''' </summary>
    Public Delegate Sub MapMouseClickMoveEventEventHandler(ByVal latLngPosition As PointLatLng, sender As GMapControl)
    Public Event MapMouseClickMoveEvent As MapMouseClickMoveEventEventHandler

    Public Delegate Sub MapMouseMoveEventEventHandler(sender As GMapControl, e As MouseEventArgs)
    Public Event MapMouseMoveEvent As MapMouseMoveEventEventHandler

    ''' <summary>
    ''' The sender is the clicked marker as passed by the control, not the map control.
    ''' </summary>
    Public Delegate Sub MarkerClickEventEventHandler(ByVal mousePoint As GPoint, ByVal latLngPosition As PointLatLng, ByVal utmPosition As UTMPosition, ByVal sender As Object)
    Public Event MarkerClickEvent As MarkerClickEventEventHandler

    Public Delegate Sub MarkerDoubleClickEventEventHandler(ByVal sender As GMapMarker)
    Public Event MarkerDoubleClickEvent As MarkerDoubleClickEventEventHandler

    Public Delegate Sub MarkerEnterEventEventHandler(marker As GMapMarker)
    Public Event MarkerEnterEvent As MarkerEnterEventEventHandler

    Public Delegate Sub MarkerLeaveEventEventHandler()
    Public Event MarkerLeaveEvent As MarkerLeaveEventEventHandler

    Public Delegate Sub MapDragEventHandler()
    Public Event MapDrag As MapDragEventHandler

    ''' <summary>
    ''' The control's zoom is a Double, but subscribers get an Integer. Map_ZoomChanged converts it
    ''' with VB rounding: 14.5 becomes 14 and 15.5 becomes 16, because halves round to the even
    ''' number.
    ''' </summary>
    Public Delegate Sub MapZoomChangedEventHandler(ByVal newZoomLevel As Integer)
    Public Event MapZoomChanged As MapZoomChangedEventHandler

    ''' <summary>
    ''' The single control that every method here reads and draws on. It is created with the object,
    ''' so it exists before Init sizes and configures it.
    ''' </summary>
    Public Map As GMapControl = New GMapControl()
    Public ShouldCache As Boolean = False
    Public MapProvider As MapProviders = MapProviders.Microsoft
    Public StartPos As PointLatLng = New PointLatLng(51.722, -2.916)
    Public StartZoom As Integer = 14
    ''' <summary>
    ''' Union of the bounding boxes of everything added since the last reset. A field equal to 0 is
    ''' read as "unset" by extentsCheck, not as a real coordinate.
    ''' </summary>
    Private MapExtents As MapExtents

#Region "Events"
    ''' <summary>
    ''' Sets up tiles, position, zoom limits and dragging, then creates an empty MapExtents. Because
    ''' of that empty object, the first extentsCheck after Init goes through the per-field merge,
    ''' where zero fields take the new values whole.
    ''' </summary>
    Public Overridable Sub Init(width As Integer, height As Integer, Optional mapType As MapType = MapType.Satellite, Optional canDrag As Boolean = True)
        ' Tiles are fetched from the server and also kept in GMap.NET's cache.
        GMaps.Instance.Mode = AccessMode.ServerAndCache

        Map.Width = width
        Map.Height = height

        ' The startup tile source is fixed here; UpdateMapType is the way to switch it later.
        Map.MapProvider = BingHybridMapProvider.Instance

        Map.Position = StartPos
        Map.MinZoom = 3
        Map.MaxZoom = 20
        Map.Zoom = 14
        Map.ShowCenter = False
        Map.CanDragMap = canDrag
        Map.DragButton = MouseButtons.Left

        MapExtents = New MapExtents
    End Sub

    ''' <summary>
    ''' Sizes the control to the panel minus the margins and places it at the top margin, flush
    ''' left.
    ''' </summary>
    Public Sub Resize(outerPanel As Panel, topMargin As Integer, rightMargin As Integer)
        Map.Width = outerPanel.Width - rightMargin
        Map.Height = outerPanel.Height - topMargin
        Map.Top = topMargin
        Map.Left = 0
    End Sub

    ' These handlers' signatures differ from their events', so each is kept as one delegate:
    ' RemoveHandler with a new AddressOf of such a handler would remove nothing.
    Private ReadOnly mapClickHandler As EventHandler = AddressOf Map_Click
    Private ReadOnly mapMouseUpHandler As MouseEventHandler = AddressOf Map_OnMouseUp
    Private ReadOnly mapMouseClickMoveHandler As MouseEventHandler = AddressOf Map_OnMouseClickMove
    Private ReadOnly mapMouseMoveHandler As MouseEventHandler = AddressOf Map_OnMouseMove
    Private ReadOnly mapMarkerClickHandler As MarkerClick = AddressOf Map_MarkerClick
    Private ReadOnly mapMarkerDoubleClickHandler As MouseEventHandler = AddressOf Map_MarkerDoubleClick

    ''' <summary>
    ''' Must be paired with DestroyEvents. Calling it twice attaches every handler twice, so each
    ''' event would then be raised twice per pointer action.
    ''' </summary>
    Public Sub InitEvents()
        AddHandler Map.Click, mapClickHandler
        AddHandler Map.MouseUp, mapMouseUpHandler
        ' Map_OnMouseDown, Map_MarkerEnter, Map_MarkerLeave, Map_Drag and Map_ZoomChanged are
        ' passed by a fresh AddressOf both here and in DestroyEvents. Per the note above the
        ' fields, that only detaches while each signature matches its event exactly.
        AddHandler Map.MouseDown, AddressOf Map_OnMouseDown
        AddHandler Map.MouseMove, mapMouseClickMoveHandler
        ' MouseMove has two subscribers: one raises the drag-only event, the other forwards every
        ' move.
        AddHandler Map.MouseMove, mapMouseMoveHandler
        AddHandler Map.OnMarkerClick, mapMarkerClickHandler
        AddHandler Map.MouseDoubleClick, mapMarkerDoubleClickHandler
        AddHandler Map.OnMarkerEnter, AddressOf Map_MarkerEnter
        AddHandler Map.OnMarkerLeave, AddressOf Map_MarkerLeave
        AddHandler Map.OnMapDrag, AddressOf Map_Drag
        AddHandler Map.OnMapZoomChanged, AddressOf Map_ZoomChanged
    End Sub

    ''' <summary>
    ''' Aerial and Satellite pick the two Bing providers; any other value gets the empty provider,
    ''' which loads no tiles, so only the overlays are drawn.
    ''' </summary>
    Public Sub UpdateMapType(mapType As MapType)
        If mapType = MapType.Aerial Then
            Map.MapProvider = BingMapProvider.Instance
        ElseIf mapType = MapType.Satellite Then
            Map.MapProvider = BingHybridMapProvider.Instance
        Else
            Map.MapProvider = GMapProviders.EmptyProvider
        End If
    End Sub

    ''' <summary>
    ''' Converts the pointer's pixel position to lat/lng only for left-button moves; moves without a
    ''' button raise nothing here.
    ''' </summary>
    Private Sub Map_OnMouseClickMove(sender As GMapControl, e As MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' This holds the full lat/lng point, not just the latitude.
            Dim latitude = Map.FromLocalToLatLng(e.X, e.Y)

            RaiseEvent MapMouseClickMoveEvent(latitude, sender)
        End If
    End Sub

    ''' <summary>
    ''' Forwards every move unchanged, whatever button is held, so subscribers do their own
    ''' filtering.
    ''' </summary>
    Private Sub Map_OnMouseMove(sender As GMapControl, e As MouseEventArgs)
        RaiseEvent MapMouseMoveEvent(sender, e)
    End Sub

    ''' <summary>
    ''' Removes exactly the handlers InitEvents added; the stored delegate fields are what make the
    ''' mismatched-signature removals work.
    ''' </summary>
    Public Sub DestroyEvents()
        RemoveHandler Map.Click, mapClickHandler
        RemoveHandler Map.MouseUp, mapMouseUpHandler
        RemoveHandler Map.MouseDown, AddressOf Map_OnMouseDown
        RemoveHandler Map.MouseMove, mapMouseClickMoveHandler
        RemoveHandler Map.MouseMove, mapMouseMoveHandler
        RemoveHandler Map.OnMarkerClick, mapMarkerClickHandler
        RemoveHandler Map.MouseDoubleClick, mapMarkerDoubleClickHandler
        RemoveHandler Map.OnMarkerEnter, AddressOf Map_MarkerEnter
        RemoveHandler Map.OnMarkerLeave, AddressOf Map_MarkerLeave
        RemoveHandler Map.OnMapDrag, AddressOf Map_Drag
        RemoveHandler Map.OnMapZoomChanged, AddressOf Map_ZoomChanged
    End Sub
#End Region

#Region "Common Methods"
    ''' <summary>
    ''' Removes every overlay, zeroes the stored extents and redraws.
    ''' </summary>
    Public Sub ClearAllOverlays()
        If Map.Overlays.Count > 0 Then
            ' Walks from the last index down, so removing one overlay never shifts the index of an
            ' overlay not yet visited.
            For counter = Map.Overlays.Count - 1 To 0 Step -1
                Map.Overlays.Remove(Map.Overlays(counter))
            Next
        End If

        ' Zeroed rather than set to Nothing, so the next extentsCheck takes each field of the next
        ' file's extents as they are.
        ClearMapExtents()

        Map.Refresh()
    End Sub

    ''' <summary>
    ''' Keeps an overlay only when its Id exactly equals a list entry. Unlike ClearAllOverlays, it
    ''' leaves the stored extents as they are.
    ''' </summary>
    Public Sub ClearAllOverlaysExceptList(excludeList As List(Of String))
        If Map.Overlays.Count > 0 Then
            For counter = Map.Overlays.Count - 1 To 0 Step -1
                ' Same back-to-front walk as ClearAllOverlays, so removals do not skip entries.
                If Not excludeList.Contains(Map.Overlays(counter).Id) Then
                    Map.Overlays.Remove(Map.Overlays(counter))
                End If
            Next
        End If

        Map.Refresh()
    End Sub

    ''' <summary>
    ''' Returns the index of the first overlay whose Id starts with overlayName, or Nothing. For
    ''' example, "WorkingBoundary" also matches an overlay with Id "WorkingBoundaryB".
    ''' </summary>
    Public Function FindOverlayIndex(overlayName As String) As Integer?
        For index = 0 To Map.Overlays.Count - 1
            ' Left returns the whole Id when it is shorter than the name, so a shorter Id can only
            ' match if it equals the name.
            If Left(Map.Overlays(index).Id, overlayName.Length) = overlayName Then
                Return index
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Removes every overlay whose Id starts with overlayName, then zeroes the stored extents even
    ''' though other overlays may remain.
    ''' </summary>
    Public Sub ClearOverlays(overlayName As String)
        Dim overlaysToClear As New List(Of GMapOverlay)

        If Map.Overlays.Count > 0 Then
            ' Matches are gathered first and removed afterwards, because removing from
            ' Map.Overlays inside this For Each would invalidate the enumeration.
            For Each overlay In Map.Overlays
                If Left(overlay.Id, overlayName.Length) = overlayName Then
                    overlaysToClear.Add(overlay)
                End If
            Next
        End If

        For Each overlayToclear In overlaysToClear
            Map.Overlays.Remove(overlayToclear)
        Next

        ClearMapExtents()
    End Sub

    ''' <summary>
    ''' Fits the view to the box and does nothing when extents is Nothing. X is longitude and Y is
    ''' latitude throughout.
    ''' </summary>
    Public Sub ZoomToExtents(extents As MapExtents)
        If extents IsNot Nothing Then
            ' RectLatLng takes the top-left corner, then width and height. So MaxY, the northern
            ' edge, is the top and MinX is the left; width is the longitude span and height is the
            ' latitude span.
            Dim zoomRect As RectLatLng = New RectLatLng(extents.MaxY, extents.MinX, extents.MaxX - extents.MinX, extents.MaxY - extents.MinY)
            Map.SetZoomToFitRect(zoomRect)

            ' When the main form shows more than one map display, the fitted view is zoomed out
            ' half a level, leaving each map a fractional zoom.
            If frmMain.MainLayout1.mainView.MapTablePanel.MapDisplays.Count > 1 Then
                Map.Zoom -= 0.5
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the bounding box of a polygon's vertices, with X from longitude and Y from latitude.
    ''' A polygon with no points returns a new MapExtents left untouched.
    ''' </summary>
    Public Function FindExtentsOfPolygon(polygon As GMap.NET.WindowsForms.GMapPolygon) As MapExtents
        Dim mapPoints = polygon.Points
        Dim extents = New MapExtents
        ' The first vertex seeds all four bounds, so a polygon lying entirely at negative
        ' coordinates still gets correct minimums instead of being compared against 0.
        Dim isFirst = True

        For Each mapPoint In mapPoints
            If isFirst Then
                extents.MinX = mapPoint.Lng
                extents.MinY = mapPoint.Lat
                extents.MaxX = mapPoint.Lng
                extents.MaxY = mapPoint.Lat
                isFirst = False
            Else
                extents.MinX = Math.Min(mapPoint.Lng, extents.MinX)
                extents.MinY = Math.Min(mapPoint.Lat, extents.MinY)
                extents.MaxX = Math.Max(mapPoint.Lng, extents.MaxX)
                extents.MaxY = Math.Max(mapPoint.Lat, extents.MaxY)
            End If
        Next

        Return extents
    End Function

    ''' <summary>
    ''' Returns the polygon's area in hectares. Vertices are projected to UTM easting/northing in
    ''' metres, the shoelace sum is taken, then the result is halved and divided by 10000. Example:
    ''' a 100 m square at (0,0),(100,0),(100,100),(0,100) sums to 20000, which gives 10000 m² and
    ''' then 1.
    ''' </summary>
    Public Function CalcSizeOfPolygon(polygon As GMapPolygon) As Double
        Dim mapPoints = polygon.Points

        If mapPoints.Count = 0 Then
            Return 0
        End If

        Dim E As Double
        Dim F As Double

        Dim utm As New UTMConvert()

        Dim boundaryPoints As New List(Of BoundaryPoint)

        For Each mapPoint In mapPoints
            boundaryPoints.Add(New BoundaryPoint(mapPoint.Lat, mapPoint.Lng))
        Next

        If boundaryPoints.Count = 0 Then
            Return 0
        End If

        ' CalcUTMZone runs once, from the first point's longitude, before any point is converted.
        utm.Lon = boundaryPoints.First.Lng
        utm.CalcUTMZone()

        ' Appends a copy of the first point when the ring is open. The pairwise loop below then
        ' also covers the edge from the last vertex back to the first.
        If (Not boundaryPoints.First.Lng = boundaryPoints.Last.Lng) Or (Not boundaryPoints.First.Lat = boundaryPoints.Last.Lat) Then
            boundaryPoints.Add(New BoundaryPoint(boundaryPoints.First.Lat, boundaryPoints.First.Lng))
        End If

        ' Each point keeps its projected coordinates in GridX/GridY, which the shoelace loop reads
        ' in pairs.
        For Each boundaryPoint In boundaryPoints
            utm.Lon = boundaryPoint.Lng
            utm.Lat = boundaryPoint.Lat
            utm.LLtoUTM()

            boundaryPoint.GridX = utm.UTMEasting
            boundaryPoint.GridY = utm.UTMNorthing
        Next

        Dim area As Double = 0
        ' Shoelace term for each edge i→i+1: x_i·y_{i+1} − x_{i+1}·y_i; stopping at Count−2 keeps
        ' index+1 in range.
        For index = 0 To boundaryPoints.Count - 2
            E = boundaryPoints(index).GridX * boundaryPoints(index + 1).GridY
            F = boundaryPoints(index + 1).GridX * boundaryPoints(index).GridY
            area += E - F
        Next

        area = area / 2 / 10000

        ' The sign depends only on vertex order (clockwise or anticlockwise), so it is dropped to
        ' give the same area either way.
        If area < 0 Then
            area *= -1
        End If

        Return area
    End Function

    ''' <summary>
    ''' Re-raises the control's zoom change with the current zoom; see the event declaration for how
    ''' the Double becomes an Integer.
    ''' </summary>
    Private Sub Map_ZoomChanged()
        Dim zoom As Double = Map.Zoom

        RaiseEvent MapZoomChanged(zoom)
    End Sub

    ''' <summary>
    ''' Left clicks only: the pixel point is turned into lat/lng by the control and then into
    ''' easting/northing by GPSHelper, and all three go to subscribers.
    ''' </summary>
    Private Sub Map_Click(sender As GMapControl, eventArgs As MouseEventArgs)
        If eventArgs.Button = Windows.Forms.MouseButtons.Left Then
            Dim point As New PointLatLng

            point = Map.FromLocalToLatLng(eventArgs.X, eventArgs.Y)

            Dim gpoint As GPoint = New GPoint(eventArgs.X, eventArgs.Y)

            Dim utmPosition As New UTMPosition()

            ' Easting and Northing of the new UTMPosition are filled through the ByRef arguments
            ' of ConvertGPSToMap.
            GPSHelper.ConvertGPSToMap(point.Lng, point.Lat, utmPosition.Easting, utmPosition.Northing)

            RaiseEvent MapClickEvent(gpoint, point, utmPosition)
        End If
    End Sub

    ''' <summary>
    ''' Same conversion as Map_Click, but for the left-button release, and it also passes the
    ''' control.
    ''' </summary>
    Private Sub Map_OnMouseUp(sender As GMapControl, eventArgs As MouseEventArgs)
        If eventArgs.Button = Windows.Forms.MouseButtons.Left Then
            Dim point As New PointLatLng

            point = Map.FromLocalToLatLng(eventArgs.X, eventArgs.Y)

            Dim gpoint As GPoint = New GPoint(eventArgs.X, eventArgs.Y)

            Dim utmPosition As New UTMPosition()

            GPSHelper.ConvertGPSToMap(point.Lng, point.Lat, utmPosition.Easting, utmPosition.Northing)

            RaiseEvent MapMouseUpEvent(gpoint, point, utmPosition, sender)
        End If
    End Sub

    ''' <summary>
    ''' Its parameters match MouseEventHandler exactly, which is why InitEvents and DestroyEvents
    ''' can use AddressOf on it directly.
    ''' </summary>
    Private Sub Map_OnMouseDown(sender As Object, eventArgs As MouseEventArgs)
        If eventArgs.Button = Windows.Forms.MouseButtons.Left Then
            Dim point As PointLatLng = Map.FromLocalToLatLng(eventArgs.X, eventArgs.Y)
            Dim gpoint As New GPoint(eventArgs.X, eventArgs.Y)

            Dim utmPosition As New UTMPosition()

            GPSHelper.ConvertGPSToMap(point.Lng, point.Lat, utmPosition.Easting, utmPosition.Northing)

            RaiseEvent MapMouseDownEvent(gpoint, point, utmPosition)
        End If
    End Sub

    ''' <summary>
    ''' Left clicks on a marker only; the position comes from the mouse arguments and the marker is
    ''' passed on as sender.
    ''' </summary>
    Private Sub Map_MarkerClick(sender As GMarkerGoogle, eventArgs As MouseEventArgs)
        If eventArgs.Button = Windows.Forms.MouseButtons.Left Then
            Dim point As PointLatLng = Map.FromLocalToLatLng(eventArgs.X, eventArgs.Y)
            Dim gpoint As New GPoint(eventArgs.X, eventArgs.Y)

            Dim utmPosition As New UTMPosition()

            GPSHelper.ConvertGPSToMap(point.Lng, point.Lat, utmPosition.Easting, utmPosition.Northing)

            RaiseEvent MarkerClickEvent(gpoint, point, utmPosition, sender)
        End If
    End Sub

    ''' <summary>
    ''' Attached to the control's MouseDoubleClick, not to a marker event, so it works out which
    ''' marker was hit on its own.
    ''' </summary>
    Private Sub Map_MarkerDoubleClick(sender As GMapControl, eventArgs As MouseEventArgs)
        Dim gMapOverlayList = sender.Overlays.ToList

        ' Only the first overlay whose Id is exactly "Marker", "EditPointJob" or "EditZoneMap" is
        ' searched; a later overlay with one of these Ids is not looked at.
        Dim gMapOverlayItem As GMapOverlay = gMapOverlayList _
            .FirstOrDefault(Function(overlayItem) overlayItem.Id = "Marker" Or overlayItem.Id = "EditPointJob" Or overlayItem.Id = "EditZoneMap")

        If gMapOverlayItem IsNot Nothing Then
            Dim gMapOverlayMarkerList As List(Of GMapMarker) = gMapOverlayItem.Markers.ToList

            ' The hit is the first marker in that overlay that the control reports as under the
            ' mouse; if none is, no event is raised.
            Dim gMapOverlayMarkerItem As GMapMarker = gMapOverlayMarkerList.FirstOrDefault(Function(markerNode) markerNode.IsMouseOver)

            If gMapOverlayMarkerItem IsNot Nothing Then
                RaiseEvent MarkerDoubleClickEvent(gMapOverlayMarkerItem)
            End If
        End If
    End Sub

    Private Sub Map_MarkerEnter(item As GMapMarker)
        RaiseEvent MarkerEnterEvent(item)
    End Sub

    ''' <summary>
    ''' The marker is dropped, so subscribers only learn that the pointer left some marker.
    ''' </summary>
    Private Sub Map_MarkerLeave(ByVal item As GMapMarker)
        RaiseEvent MarkerLeaveEvent()
    End Sub

    Private Sub Map_Drag()
        RaiseEvent MapDrag()
    End Sub

    ''' <summary>
    ''' Shows one marker at point under the overlay Id markerID, then redraws.
    ''' </summary>
    Public Sub AddSingleMarker(point As PointLatLng, markerID As String)
        ' Removes any overlay whose Id starts with markerID first, so repeated calls move the
        ' marker instead of adding more. This also zeroes the stored extents.
        ClearOverlays(markerID)

        Dim markerImage As New Bitmap(FileHelper.ProgramFolder + "spot2.png")

        ' The offset of −4,−4 shifts the image so its centre, rather than its corner, sits on the
        ' point.
        Dim gm As New GMarkerGoogle(point, markerImage) With {.Offset = New Point(-4, -4)}
        gm.IsHitTestVisible = True

        ' create one overlay
        Dim markers As New GMapOverlay(markerID)
        ' add your points
        markers.Markers.Add(gm)
        ' add overlay to map
        Map.Overlays.Add(markers)

        Refresh()
    End Sub

    ''' <summary>
    ''' Redraws the control after overlay changes by assigning its own position and zoom back to it;
    ''' forceInvalidate also queues a repaint.
    ''' </summary>
    Public Sub Refresh(Optional forceInvalidate As Boolean = False)
        Map.Position = New PointLatLng(Map.Position.Lat, Map.Position.Lng)
        Map.Zoom = Map.Zoom
        If forceInvalidate Then
            Map.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' May fetch a boundary when none is stored locally, then reports whether
    ''' CustomerData.CurrentBoundary holds any points.
    ''' </summary>
    Public Function fieldHasBoundary(fieldGuid As String) As Boolean

        If BoundaryHelper.CheckForLocalBoundary(fieldGuid) = False Then
            'no LocalBoundary - try and download form BB
            BBCoreWSHelper.DownloadBoundaryForField(fieldGuid)
        End If

        ' The answer comes from the shared CurrentBoundary list, not from the local check, so it
        ' reflects whatever that list holds after the optional download.
        If CustomerData.CurrentBoundary.Count > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Draws one field's boundary from a PWXML file in a "WorkingBoundary" overlay and can label it
    ''' with the field name. Returns the file header's extents, or a new empty MapExtents if the
    ''' file does not load.
    ''' </summary>
    Public Function AddBoundaryFarmMap(filename As String, field As FieldDTO, mapType As MapDTO.MapTypeEnum, showFieldNames As Boolean, tag As Object, showFill As Boolean) As MapExtents
        Dim extentsOfField = New MapExtents
        ' Every field drawn this way gets the same exact Id; FindBoundaryFromPosition depends on
        ' that to test each field separately.
        Dim boundaryOverlay As New GMapOverlay("WorkingBoundary")
        Dim PWXML As New PWXML
        Dim point As Object = Nothing

        If PWXML.LoadXMLFile(filename) Then
            PWXML.ReadXMLHeaderRecord()
            PWXML.ReadWholeJob()
            Dim pointList As New List(Of PointLatLng)

            For counter = 0 To PWXML.PWXMLPointCount - 1
                pointList.Add(New PointLatLng(PWXML.PWXMLPoints(counter).Latitude, PWXML.PWXMLPoints(counter).Longitude))
            Next

            Dim boundaryPolygon As New GMapPolygon(pointList, "WorkingBoundary")

            Dim boundaryPen As System.Drawing.Pen
            If mapType = MapDTO.MapTypeEnum.FieldBoundary Then
                boundaryPen = New Pen(Color.White, 3)
            Else
                boundaryPen = New Pen(Color.Black, 3)
            End If

            Dim brush As SolidBrush

            If mapType = MapDTO.MapTypeEnum.FieldBoundary Then
                brush = New SolidBrush(Color.FromArgb(128, 255, 255, 255))
            Else
                brush = New SolidBrush(Color.FromArgb(128, 128, 128, 128))
            End If

            boundaryPolygon.Tag = tag

            boundaryPolygon.Fill = If(showFill, brush, New SolidBrush(Color.Transparent))

            boundaryPolygon.Stroke = boundaryPen
            boundaryPolygon.IsHitTestVisible = False

            boundaryOverlay.Polygons.Add(boundaryPolygon)

            point = FindCenterOfMapPolygon(boundaryPolygon)
            ' Inserted at index 0 so the boundary is drawn beneath overlays added later, such as
            ' samples and labels.
            Map.Overlays.Insert(0, boundaryOverlay)

            ' A label is added only if the polygon has a centre and no "FieldNames" overlay
            ' already has a first marker tagged with this field's name. Each such overlay is built
            ' here with exactly one marker, whose Tag is the text, so this test stops duplicate
            ' labels.
            If showFieldNames AndAlso point IsNot Nothing AndAlso Map.Overlays.Where(Function(overlay) overlay.Id.Equals("FieldNames") AndAlso
            overlay.Markers.First.Tag.Equals(field.Name)).ToList().Count.Equals(0) Then
                Dim fieldNameOverlay As New GMapOverlay("FieldNames")
                AddTextToMapAsMarker(fieldNameOverlay, New PointLatLng(point.y, point.x), field.Name, New Font("Arial", 10, FontStyle.Bold))
                Map.Overlays.Add(fieldNameOverlay)
            End If

            ' The extents come from the PWXML header, not from the polygon's points, and are then
            ' merged into the stored extents.
            extentsOfField = New MapExtents(PWXML.PWXMLHeader.MinX, PWXML.PWXMLHeader.MinY, PWXML.PWXMLHeader.MaxX, PWXML.PWXMLHeader.MaxY)

            extentsCheck(extentsOfField)
        End If

        Return extentsOfField
    End Function

    ''' <summary>
    ''' Shows text on the map as a marker whose always-visible tooltip holds the text, then adds it
    ''' to the given overlay.
    ''' </summary>
    Private Sub AddTextToMapAsMarker(ByRef markers As GMapOverlay, center As PointLatLng, text As String, textFont As Font)
        ' The 2×2 transparent image makes the marker itself invisible, so only the tooltip shows.
        Dim markerImage As New Bitmap(My.Resources.ResourceManager.GetObject("transparent"), 2, 2)

        Dim marker As New GMarkerGoogle(center, markerImage)

        Dim tooltip As New GMapToolTip(marker)
        Dim textSizeF As SizeF = Map.CreateGraphics().MeasureString(text, textFont)
        tooltip.TextPadding.Width = 3
        tooltip.TextPadding.Height = 3
        ' Centres the label on the point: the offset is minus half of the measured width plus
        ' padding. For text measuring 60 px, −(60+3)·0.5 = −31.5, which CInt rounds to −32.
        tooltip.Offset = New Point(CInt((textSizeF.Width + tooltip.TextPadding.Width) * -0.5), 0)
        tooltip.Font = textFont
        tooltip.Foreground = New SolidBrush(Color.Black)
        tooltip.Stroke = New Pen(Color.FromArgb(0, 0, 0, 0))
        tooltip.Fill = New SolidBrush(Color.FromArgb(100, 255, 255, 255))

        ' The Tag holds the text itself; AddBoundaryFarmMap compares it with the field name to
        ' avoid duplicate labels.
        marker.Tag = text
        marker.Offset = New Point(-4, -4)

        marker.IsHitTestVisible = False
        marker.ToolTipMode = MarkerTooltipMode.Always
        marker.ToolTipText = text
        marker.ToolTip = tooltip

        markers.Markers.Add(marker)

    End Sub

    ''' <summary>
    ''' Like AddBoundaryFarmMap but with a caller-chosen overlay Id and no label. It also copies the
    ''' polygon's centre into CentreX/CentreY of the returned extents.
    ''' </summary>
    Public Function AddBoundaryMap(filename As String, mapType As MapDTO.MapTypeEnum, Optional boundaryLayerName As String = "WorkingBoundary", Optional tag As Object = Nothing, Optional showFill As Boolean = True) As MapExtents
        Dim extentsOfField = New MapExtents
        Dim boundaryOverlay As New GMapOverlay(boundaryLayerName)
        Dim PWXML As New PWXML

        If PWXML.LoadXMLFile(filename) Then
            PWXML.ReadXMLHeaderRecord()
            PWXML.ReadWholeJob()

            Dim pointList As New List(Of PointLatLng)

            For counter = 0 To PWXML.PWXMLPointCount - 1
                pointList.Add(New PointLatLng(PWXML.PWXMLPoints(counter).Latitude, PWXML.PWXMLPoints(counter).Longitude))
            Next

            Dim boundaryPolygon As New GMapPolygon(pointList, boundaryLayerName)

            Dim boundaryPen As System.Drawing.Pen
            If mapType = MapDTO.MapTypeEnum.FieldBoundary Then
                boundaryPen = New Pen(Color.White, 3)
            Else
                boundaryPen = New Pen(Color.Black, 3)
            End If

            Dim brush As SolidBrush

            If mapType = MapDTO.MapTypeEnum.FieldBoundary Then
                brush = New SolidBrush(Color.FromArgb(128, 255, 255, 255))
            Else
                brush = New SolidBrush(Color.FromArgb(128, 128, 128, 128))
            End If

            boundaryPolygon.Tag = tag

            boundaryPolygon.Fill = If(showFill, brush, New SolidBrush(Color.Transparent))

            boundaryPolygon.Stroke = boundaryPen
            boundaryPolygon.IsHitTestVisible = False

            boundaryOverlay.Polygons.Add(boundaryPolygon)

            ' Inserted at index 0, beneath existing overlays.
            Map.Overlays.Insert(0, boundaryOverlay)

            extentsOfField = New MapExtents(PWXML.PWXMLHeader.MinX, PWXML.PWXMLHeader.MinY, PWXML.PWXMLHeader.MaxX, PWXML.PWXMLHeader.MaxY)

            extentsCheck(extentsOfField)

            ' Set after extentsCheck. When the stored extents were Nothing, extentsCheck stores
            ' this same object, so the centre shows up there as well.
            Dim center = FindCenterOfMapPolygon(boundaryPolygon)
            If center IsNot Nothing Then
                extentsOfField.CentreX = center.X
                extentsOfField.CentreY = center.Y
            End If

        End If

        Return extentsOfField
    End Function

    ''' <summary>
    ''' True as soon as any marker in the first "SamplePlan" overlay lies outside any polygon of the
    ''' first "WorkingBoundary" overlay. False if either overlay is missing or every marker is
    ''' inside every polygon.
    ''' </summary>
    Public Function CheckSamplesOutsideOfBoundary() As Boolean
        Dim boundaryOverlayIndex As Integer? = FindOverlayIndex("WorkingBoundary")
        Dim sampleOverlayIndex As Integer? = FindOverlayIndex("SamplePlan")

        ' Not binds before Or, so this returns early when either index is missing.
        If Not boundaryOverlayIndex.HasValue Or Not sampleOverlayIndex.HasValue Then
            Return False
        End If

        Dim markers = Map.Overlays.Item(sampleOverlayIndex)
        Dim polygons = Map.Overlays.Item(boundaryOverlayIndex)

        ' Label markers added by AddTextToMapAsMarker sit in the same overlay and are tested like
        ' sample points.
        For Each polygon As GMapPolygon In polygons.Polygons
            For Each marker As GMapMarker In markers.Markers
                If Not polygon.IsInside(marker.Position) Then
                    Return True
                End If
            Next

        Next

        Return False
    End Function

    ''' <summary>
    ''' True as soon as any sample marker lies inside any boundary polygon. So False, with both
    ''' overlays present, means every marker is outside every polygon.
    ''' </summary>
    Public Function CheckAllSamplesOutsideOfBoundary() As Boolean
        Dim boundaryOverlayIndex As Integer? = FindOverlayIndex("WorkingBoundary")
        Dim sampleOverlayIndex As Integer? = FindOverlayIndex("SamplePlan")

        If Not boundaryOverlayIndex.HasValue Or Not sampleOverlayIndex.HasValue Then
            Return False
        End If

        Dim markers = Map.Overlays.Item(sampleOverlayIndex)
        Dim polygons = Map.Overlays.Item(boundaryOverlayIndex)

        For Each polygon As GMapPolygon In polygons.Polygons
            For Each marker As GMapMarker In markers.Markers
                If polygon.IsInside(marker.Position) Then
                    Return True
                End If
            Next

        Next

        Return False
    End Function

    ''' <summary>
    ''' Returns the first polygon of the first overlay whose Id starts with "WorkingBoundary", or
    ''' Nothing when there is none.
    ''' </summary>
    Public Function GetBoundaryAsPolygon() As GMapPolygon
        Dim boundaryOverlayIndex As Integer? = FindOverlayIndex("WorkingBoundary")

        If Not boundaryOverlayIndex.HasValue Then
            Return Nothing
        End If

        Dim polygons = Map.Overlays.Item(boundaryOverlayIndex)

        ' First throws on an overlay with no polygons; the boundary overlays built here always
        ' hold exactly one.
        Return polygons.Polygons.First

    End Function

    ''' <summary>
    ''' Draws the sample points of a PWXML file in a "SamplePlan" overlay. Returns Nothing when the
    ''' file has no point list, otherwise the header extents (empty extents if the file does not
    ''' load).
    ''' </summary>
    Public Function AddSamplePlan(filename As String) As MapExtents
        Dim extentsOfField = New MapExtents
        Dim samplesOverlay As New GMapOverlay("SamplePlan")
        Dim PWXML As New PWXML


        If PWXML.LoadXMLFile(filename) Then
            PWXML.ReadXMLHeaderRecord()
            PWXML.ReadWholeJob()

            ' The check comes before the loops below, which would fail on a missing list.
            If PWXML.PWXMLPoints Is Nothing Then
                Return Nothing
            End If

            Dim markerNumber As Integer = 1
            Dim coreSamples As Boolean = False

            ' If any point carries core samples, the whole file is drawn in core-sample mode:
            ' every point's core samples plus a text label, instead of one numbered marker per
            ' point.
            For Each point In PWXML.PWXMLPoints
                If point.CoreSamples IsNot Nothing Then
                    coreSamples = True
                End If
            Next

            Dim markerImage As Bitmap
            Dim markerImage2 As Bitmap
            ' Both images are loaded once and shared by every core-sample marker.
            markerImage = New Bitmap(FileHelper.ProgramFolder + "spot2_round.png")
            markerImage2 = New Bitmap(FileHelper.ProgramFolder + "spot2_round_blue.png")

            For Each point In PWXML.PWXMLPoints
                ' A point is drawn only when both longitude and latitude are non-zero; a 0 in
                ' either means it is skipped.
                If Not point.Longitude = 0 And Not point.Latitude = 0 Then

                    If Not coreSamples Then
                        ' Blue when Completed is exactly "Yes", green otherwise, including when
                        ' Completed is Nothing.
                        Dim gFStatus As GMarkerGoogleType = If((Not IsNothing(point.Completed) AndAlso point.Completed = "Yes"), GMarkerGoogleType.blue_dot, GMarkerGoogleType.green_dot)

                        Dim markerItem As GMarkerGoogle = CreateSamplePointMarker(New PointLatLng(point.Latitude, point.Longitude), gFStatus, point.Text, markerNumber.ToString())
                        samplesOverlay.Markers.Add(markerItem)
                        ' Numbers count drawn points only, so skipped zero points leave no gaps:
                        ' points 1, (0,0), 3 are numbered 1 and 2.
                        markerNumber += 1
                    Else

                        If point.CoreSamples IsNot Nothing Then
                            For Each coreSample In point.CoreSamples


                                ' Completed core samples get the blue image. Offset −4,−4 centres
                                ' the image and the markers are not hit-testable.
                                Dim pMarker = New GMarkerGoogle(New PointLatLng(coreSample.Latitude, coreSample.Longitude),
                                                                If(coreSample.Completed = True, markerImage2, markerImage)) With {.Offset = New Point(-4, -4)}
                                pMarker.IsHitTestVisible = False
                                samplesOverlay.Markers.Add(pMarker)

                            Next
                        End If

                        ' In this mode the label at the parent point is the only sign of the point
                        ' itself.
                        AddTextToMapAsMarker(samplesOverlay, New PointLatLng(point.Latitude, point.Longitude), point.Text, New Font("Arial", 12))

                    End If

                End If
            Next

            Map.Overlays.Add(samplesOverlay)

            extentsOfField = New MapExtents(PWXML.PWXMLHeader.MinX, PWXML.PWXMLHeader.MinY, PWXML.PWXMLHeader.MaxX, PWXML.PWXMLHeader.MaxY)

            extentsCheck(extentsOfField)
        End If

        Return extentsOfField
    End Function

    ''' <summary>
    ''' Draws every scan point of a PWXML file as a red dot in a "JobOverlay" overlay and returns
    ''' the header extents. It does not update the stored extents.
    ''' </summary>
    Public Function AddScanJob(filename As String) As MapExtents
        Dim scanJobOverlay As New GMapOverlay("JobOverlay")
        Dim PWXML As New PWXML

        Dim extentsOfField = New MapExtents

        If PWXML.LoadXMLFile(filename) Then
            PWXML.ReadXMLHeaderRecord()
            PWXML.ReadWholeJob()

            ' A "VERIS" implement or more than 100 points gives plain dots. Otherwise each dot has
            ' its index as Tag and a permanent tooltip with its first value, so 100 points get
            ' tooltips and 101 do not.
            If PWXML.PWXMLHeader.ImplementName = "VERIS" OrElse PWXML.PWXMLPointValues.PointValuesCount > 100 Then
                For counter = 0 To PWXML.PWXMLPointValues.PointValuesCount - 1
                    Dim marker = New GMarkerGoogle(New PointLatLng(PWXML.PWXMLPointValues.PointValues(counter).Point.Latitude, PWXML.PWXMLPointValues.PointValues(counter).Point.Longitude), GMarkerGoogleType.red_dot)
                    scanJobOverlay.Markers.Add(marker)
                Next
            Else
                For counter = 0 To PWXML.PWXMLPointValues.PointValuesCount - 1
                    Dim marker = New GMarkerGoogle(New PointLatLng(PWXML.PWXMLPointValues.PointValues(counter).Point.Latitude,
                                                                   PWXML.PWXMLPointValues.PointValues(counter).Point.Longitude), GMarkerGoogleType.red_dot)
                    marker.Tag = counter.ToString
                    marker.ToolTipText = PWXML.PWXMLPointValues.PointValues(counter).Values(0)
                    marker.ToolTipMode = MarkerTooltipMode.Always
                    scanJobOverlay.Markers.Add(marker)
                Next
            End If

            Map.Overlays.Add(scanJobOverlay)

        End If

        ' Built from the header whether or not the file loaded, unlike most Add methods.
        Return New MapExtents(PWXML.PWXMLHeader.MinX, PWXML.PWXMLHeader.MinY, PWXML.PWXMLHeader.MaxX, PWXML.PWXMLHeader.MaxY)
    End Function

    ''' <summary>
    ''' Like AddScanJob, but in the plain-dot branch only points whose value in column lies in
    ''' [minValue, maxValue] are drawn. With 10..20, a value of 20 is shown and 20.1 is not.
    ''' </summary>
    Public Function AddScanJobWithFilter(filename As String, column As Short, minValue As Double, maxValue As Double) As MapExtents
        Dim scanJobOverlay As New GMapOverlay("JobOverlay")
        Dim PWXML As New PWXML

        Dim extentsOfField = New MapExtents

        If PWXML.LoadXMLFile(filename) Then
            PWXML.ReadXMLHeaderRecord()
            PWXML.ReadWholeJob()

            If PWXML.PWXMLHeader.ImplementName = "VERIS" OrElse PWXML.PWXMLPointValues.PointValuesCount > 100 Then
                For counter = 0 To PWXML.PWXMLPointValues.PointValuesCount - 1
                    Dim value As Double = PWXML.PWXMLPointValues.PointValues(counter).Values(column)

                    If value >= minValue AndAlso value <= maxValue Then
                        Dim marker = New GMarkerGoogle(New PointLatLng(PWXML.PWXMLPointValues.PointValues(counter).Point.Latitude,
                                                                       PWXML.PWXMLPointValues.PointValues(counter).Point.Longitude), GMarkerGoogleType.red_dot)
                        marker.IsHitTestVisible = False
                        scanJobOverlay.Markers.Add(marker)
                    End If
                Next
            Else
                ' The tooltip branch draws every point unfiltered and shows column 0, not the
                ' filter column.
                For counter = 0 To PWXML.PWXMLPointValues.PointValuesCount - 1
                    Dim marker = New GMarkerGoogle(New PointLatLng(PWXML.PWXMLPointValues.PointValues(counter).Point.Latitude,
                                                                   PWXML.PWXMLPointValues.PointValues(counter).Point.Longitude), GMarkerGoogleType.red_dot)

                    marker.Tag = counter.ToString
                    marker.ToolTipText = PWXML.PWXMLPointValues.PointValues(counter).Values(0)
                    marker.ToolTipMode = MarkerTooltipMode.Always
                    scanJobOverlay.Markers.Add(marker)
                Next
            End If

            Map.Overlays.Add(scanJobOverlay)

        End If

        Return New MapExtents(PWXML.PWXMLHeader.MinX, PWXML.PWXMLHeader.MinY, PWXML.PWXMLHeader.MaxX, PWXML.PWXMLHeader.MaxY)
    End Function

    ''' <summary>
    ''' markerImage is cast to GMarkerGoogleType; text goes to an always-visible tooltip and the
    ''' marker ignores hit tests.
    ''' </summary>
    Private Function CreateSamplePointMarker(markerPosition As PointLatLng, markerImage As Integer, markerText As String, markerTag As String) As GMarkerGoogle
        Dim samplePointMarker As New GMarkerGoogle(markerPosition, CType(markerImage, GMarkerGoogleType))
        samplePointMarker.Tag = markerTag
        samplePointMarker.ToolTipText = markerText
        samplePointMarker.ToolTipMode = MarkerTooltipMode.Always
        samplePointMarker.IsHitTestVisible = False

        Return samplePointMarker
    End Function

    ''' <summary>
    ''' Same cast as CreateSamplePointMarker, but with no tooltip. Used for dense point sets where
    ''' labels would overlap.
    ''' </summary>
    Private Function CreateECPointMarker(markerPosition As PointLatLng, markerImage As Integer) As GMarkerGoogle
        Dim samplePointMarker As New GMarkerGoogle(markerPosition, CType(markerImage, GMarkerGoogleType))
        samplePointMarker.ToolTipMode = MarkerTooltipMode.Never
        samplePointMarker.IsHitTestVisible = False

        Return samplePointMarker
    End Function

    ''' <summary>
    ''' Draws each PWXML polyline as an outline-only polygon in a "ZoneMap" overlay on top of
    ''' existing ones, and returns the header extents.
    ''' </summary>
    Public Function AddZoneMap(filename As String) As MapExtents
        Dim extentsOfField = New MapExtents
        Dim zoneMapOverlay As New GMapOverlay("ZoneMap")
        Dim PWXML As New PWXML

        If PWXML.LoadXMLFile(filename) Then
            PWXML.ReadXMLHeaderRecord()
            PWXML.ReadWholeJob()

            For Each polyLine In PWXML.PWXMLPolyLine
                Dim pointList As New List(Of PointLatLng)

                For Each point In polyLine.Points
                    ' Points with a zero latitude or longitude are left out of the polygon, not
                    ' only of the display.
                    If Not point.Latitude = 0 And Not point.Longitude = 0 Then
                        pointList.Add(New PointLatLng(point.Latitude, point.Longitude))
                    End If
                Next

                Dim zonePolygon As New GMapPolygon(pointList, "")

                ' Alpha 0 makes the fill fully transparent, so only the 2 px black outline shows.
                zonePolygon.Fill = New SolidBrush(Color.FromArgb(0, 255, 255, 255))
                zonePolygon.Stroke = New Pen(Color.Black, 2)
                zonePolygon.IsHitTestVisible = False

                zoneMapOverlay.Polygons.Add(zonePolygon)

            Next

            Map.Overlays.Add(zoneMapOverlay)

            extentsOfField = New MapExtents(PWXML.PWXMLHeader.MinX, PWXML.PWXMLHeader.MinY, PWXML.PWXMLHeader.MaxX, PWXML.PWXMLHeader.MaxY)

            extentsCheck(extentsOfField)
        End If

        Return extentsOfField
    End Function

    ''' <summary>
    ''' Returns the Tag of the first field boundary containing clickpos, as passed to
    ''' AddBoundaryFarmMap or AddBoundaryMap, or Nothing if no boundary contains it.
    ''' </summary>
    Public Function FindBoundaryFromPosition(clickpos As PointLatLng) As Nullable(Of Long)
        For Each overlay In Map.Overlays
            ' Exact Id match. Each field's boundary is its own WorkingBoundary overlay, so every
            ' one is tested until a hit.
            If overlay.Id = "WorkingBoundary" Then
                If overlay.Polygons(0).IsInside(clickpos) Then
                    ' The Object Tag is converted to Long on return.
                    Return overlay.Polygons(0).Tag
                End If
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Draws a PWXML contour map as filled polygons in a "ContourMaps" overlay beneath existing
    ''' ones. Returns the header extents, or Nothing if the file does not load.
    ''' </summary>
    Public Function AddContourMap(filename As String) As MapExtents
        Dim extentsOfField = New MapExtents
        Dim contourOverlay As New GMapOverlay("ContourMaps")
        Dim PWXML As New PWXML

        If PWXML.LoadXMLFile(filename) Then
            PWXML.ReadXMLHeaderRecord()
            PWXML.ReadContourMapJob()

            For counter = 0 To PWXML.PWXMLContourMap.PolygonCount - 1
                Dim pointList As New List(Of PointLatLng)

                For point = 0 To PWXML.PWXMLContourMap.Polygons(counter).PointCount - 1
                    pointList.Add(New PointLatLng(PWXML.PWXMLContourMap.Polygons(counter).Points(point).Latitude,
                                                  PWXML.PWXMLContourMap.Polygons(counter).Points(point).Longitude))
                Next

                ' "FF" is put in front as the alpha byte and the string is parsed as hexadecimal
                ' ARGB. If the corrected colour is "00FF00", then "FF00FF00" parses to −16711936,
                ' which FromArgb reads as opaque green.
                Dim colour As System.Drawing.Color = Color.FromArgb(Convert.ToInt32("FF" & MapHelper.CorrectColorString(PWXML.PWXMLContourMap.Polygons(counter).Colour), 16))
                Dim brush1 = New SolidBrush(colour)
                Dim firstValueOfFirstPolygon As String = PWXML.PWXMLContourMap.ValueNames.First

                Dim zonePolygon As New GMapPolygon(pointList, "")
                zonePolygon.Fill = New SolidBrush(colour)
                ' For the four listed value names the outline uses the fill colour, so
                ' neighbouring polygons blend. Any other first value name gets a 1 px black
                ' outline between them.
                zonePolygon.Stroke = If(firstValueOfFirstPolygon = "Shallow" Or firstValueOfFirstPolygon = "Shallow3" Or
                         firstValueOfFirstPolygon = "Deep" Or firstValueOfFirstPolygon = "Altitude", New Pen(colour), New Pen(Color.Black, 1))
                zonePolygon.IsHitTestVisible = False

                contourOverlay.Polygons.Add(zonePolygon)
            Next

            ' Index 0 puts the contours under boundaries and points added before or after.
            Map.Overlays.Insert(0, contourOverlay)

            extentsOfField = New MapExtents(PWXML.PWXMLHeader.MinX, PWXML.PWXMLHeader.MinY, PWXML.PWXMLHeader.MaxX, PWXML.PWXMLHeader.MaxY)
            extentsCheck(extentsOfField)

            Return extentsOfField
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Draws a PWXML VRT polygon job as filled, hit-testable polygons in a "VRTMaps" overlay
    ''' beneath existing ones. Returns Nothing if the file does not load.
    ''' </summary>
    Public Function AddVRTMap(filename As String, drawGridLines As Boolean) As MapExtents
        Dim PWXML As New PWXML

        If PWXML.LoadXMLFile(filename) Then
            Dim extentsOfField = New MapExtents
            Dim vrtOverlay As New GMapOverlay("VRTMaps")

            PWXML.ReadXMLHeaderRecord()
            PWXML.ReadVRTPolyJob()

            For counter = 0 To PWXML.PWXMLPolyVRTPolygonsCount - 1
                Dim pointList As New List(Of PointLatLng)

                For point = 0 To PWXML.PWXMLPolyVRTPolygons(counter).PointsCount - 1
                    pointList.Add(New PointLatLng(PWXML.PWXMLPolyVRTPolygons(counter).Points(point).Latitude,
                                                  PWXML.PWXMLPolyVRTPolygons(counter).Points(point).Longitude))
                Next

                ' "ff" plus the polygon's colour is parsed as hexadecimal ARGB, so every cell is
                ' fully opaque.
                Dim colour As System.Drawing.Color = Color.FromArgb(Convert.ToInt32("ff" & PWXML.PWXMLPolyVRTPolygons(counter).Colour, 16))
                Dim brush = New SolidBrush(colour)

                Dim zonePolygon As New GMapPolygon(pointList, "")
                zonePolygon.Fill = New SolidBrush(colour)

                ' With grid lines each cell gets a black 1 px edge; without them the edge uses the
                ' cell colour, so cells merge into areas.
                If drawGridLines Then
                    zonePolygon.Stroke = New Pen(Color.Black, 1)
                Else
                    zonePolygon.Stroke = New Pen(colour, 1)
                End If

                zonePolygon.IsHitTestVisible = True

                vrtOverlay.Polygons.Add(zonePolygon)
            Next

            Map.Overlays.Insert(0, vrtOverlay)

            extentsOfField = New MapExtents(PWXML.PWXMLHeader.MinX, PWXML.PWXMLHeader.MinY, PWXML.PWXMLHeader.MaxX, PWXML.PWXMLHeader.MaxY)
            extentsCheck(extentsOfField)

            Return extentsOfField
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Draws an applied trail as green strips, one per pair of consecutive points, each as wide as
    ''' the implement. Returns the header extents, or Nothing if the file does not load.
    ''' </summary>
    Public Function AddAsAppliedMap(filename As String) As MapExtents
        Dim PWXML As New PWXML

        If PWXML.LoadXMLFile(filename) Then
            Dim leftSide As Byte = 0
            Dim rightSide As Byte = 0
            Dim transparency As Short = 128
            Dim actualX1, actualY1, actualX2, actualY2 As Double

            Dim m_JobOverlay As New GMapOverlay("JobOverlay")

            PWXML.ReadWholeJob()

            If PWXML.PWXMLPointCount > 0 Then
                ' Stops at Count−2 because each step also reads point counter+1.
                For counter = 0 To PWXML.PWXMLPointCount - 2
                    ' leftSide is the current point's switch status and rightSide keeps the
                    ' previous point's, updated at the end of each step.
                    leftSide = PWXML.PWXMLPoints(counter).SwitchStatus

                    ' A strip is drawn only when both points have non-zero coordinates and either
                    ' both statuses are non-zero or this is the first pair. With statuses
                    ' 1,0,1,1,1, pairs 0 and 3 are drawn and pairs 1 and 2 are not.
                    If Not PWXML.PWXMLPoints(counter).Longitude = 0 And Not PWXML.PWXMLPoints(counter).Latitude = 0 And
               Not PWXML.PWXMLPoints(counter + 1).Longitude = 0 And Not PWXML.PWXMLPoints(counter + 1).Latitude = 0 AndAlso
               ((rightSide <> 0 And leftSide <> 0) Or (counter = 0)) Then

                        GPSHelper.ConvertGPSToMap(PWXML.PWXMLPoints(counter).Longitude, PWXML.PWXMLPoints(counter).Latitude, actualX1, actualY1)
                        GPSHelper.ConvertGPSToMap(PWXML.PWXMLPoints(counter + 1).Longitude, PWXML.PWXMLPoints(counter + 1).Latitude, actualX2, actualY2)

                        ' BuildTrailLine turns the centre segment into a closed outline half the
                        ' implement width on each side.
                        Dim pointList = BuildTrailLine(PWXML.PWXMLPoints(counter).Longitude, PWXML.PWXMLPoints(counter).Latitude, PWXML.PWXMLPoints(counter + 1).Longitude,
                                                       PWXML.PWXMLPoints(counter + 1).Latitude, PWXML.PWXMLHeader.ImplementWidth)

                        Dim trailPolygon As New GMapPolygon(pointList, "")

                        trailPolygon.Fill = New SolidBrush(System.Drawing.Color.FromArgb(transparency, 0, 255, 0))
                        trailPolygon.Stroke = New Pen(System.Drawing.Color.FromArgb(transparency, 0, 255, 0), 1)
                        trailPolygon.IsHitTestVisible = True

                        m_JobOverlay.Polygons.Add(trailPolygon)

                    End If

                    rightSide = leftSide

                Next
            End If
            Map.Overlays.Add(m_JobOverlay)

            Return New MapExtents(PWXML.PWXMLHeader.MinX, PWXML.PWXMLHeader.MinY, PWXML.PWXMLHeader.MaxX, PWXML.PWXMLHeader.MaxY)
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Builds a closed seven-point outline around the segment from (GPSx1,GPSy1) to (GPSx2,GPSy2).
    ''' It works in map coordinates and offsets each point LineWidth/2 from an end at angles taken
    ''' from the segment's heading.
    ''' </summary>
    Private Shared Function BuildTrailLine(GPSx1 As Double, GPSy1 As Double, GPSx2 As Double, GPSy2 As Double, LineWidth As Double) As List(Of PointLatLng)
        Dim pointList As New List(Of PointLatLng)

        Try
            Dim actualX1, actualY1 As Double
            Dim actualX2, actualY2 As Double
            Dim newX, newY As Double
            Dim realX, realY As Double

            GPSHelper.ConvertGPSToMap(GPSx1, GPSy1, actualX1, actualY1)
            GPSHelper.ConvertGPSToMap(GPSx2, GPSy2, actualX2, actualY2)

            ' Heading from the first point to the second, in map coordinates; every offset below
            ' is measured from it.
            Dim angleFromFirstToSecondPoint As Double = GPSHelper.CalcHeading(actualX1, actualY1, actualX2, actualY2)

            ' First and last points are the same, half a width behind the start, so the ring
            ' closes and the start gets a pointed cap.
            Dim primaryAngle As Double = GPSHelper.CorrectAngle(angleFromFirstToSecondPoint - 180)
            GPSHelper.CalcOffsetPosition(actualX1, actualY1, newX, newY, primaryAngle, LineWidth / 2.0)
            GPSHelper.ConvertMapToGPS(newX, newY, realX, realY)
            pointList.Add(New PointLatLng(realY, realX))

            ' Start and end offset to one side at heading −90 form one long edge of the strip.
            primaryAngle = GPSHelper.CorrectAngle(angleFromFirstToSecondPoint - 90)
            GPSHelper.CalcOffsetPosition(actualX1, actualY1, newX, newY, primaryAngle, LineWidth / 2.0)
            GPSHelper.ConvertMapToGPS(newX, newY, realX, realY)
            pointList.Add(New PointLatLng(realY, realX))

            primaryAngle = GPSHelper.CorrectAngle(angleFromFirstToSecondPoint - 90)
            GPSHelper.CalcOffsetPosition(actualX2, actualY2, newX, newY, primaryAngle, LineWidth / 2.0)
            GPSHelper.ConvertMapToGPS(newX, newY, realX, realY)
            pointList.Add(New PointLatLng(realY, realX))

            ' Half a width ahead of the end, along the heading, giving the end a pointed cap.
            primaryAngle = angleFromFirstToSecondPoint
            GPSHelper.CalcOffsetPosition(actualX2, actualY2, newX, newY, primaryAngle, LineWidth / 2.0)
            GPSHelper.ConvertMapToGPS(newX, newY, realX, realY)
            pointList.Add(New PointLatLng(realY, realX))

            ' End and start offset at heading +90 form the opposite long edge, walked back toward
            ' the start.
            primaryAngle = GPSHelper.CorrectAngle(angleFromFirstToSecondPoint + 90)
            GPSHelper.CalcOffsetPosition(actualX2, actualY2, newX, newY, primaryAngle, LineWidth / 2.0)
            GPSHelper.ConvertMapToGPS(newX, newY, realX, realY)
            pointList.Add(New PointLatLng(realY, realX))

            primaryAngle = GPSHelper.CorrectAngle(angleFromFirstToSecondPoint + 90)
            GPSHelper.CalcOffsetPosition(actualX1, actualY1, newX, newY, primaryAngle, LineWidth / 2.0)
            GPSHelper.ConvertMapToGPS(newX, newY, realX, realY)
            pointList.Add(New PointLatLng(realY, realX))

            primaryAngle = GPSHelper.CorrectAngle(angleFromFirstToSecondPoint - 180)
            GPSHelper.CalcOffsetPosition(actualX1, actualY1, newX, newY, primaryAngle, LineWidth / 2.0)
            GPSHelper.ConvertMapToGPS(newX, newY, realX, realY)
            pointList.Add(New PointLatLng(realY, realX))
        Catch ex As Exception

        End Try

        ' If a conversion throws, the exception is swallowed and only the points built before it
        ' are returned.
        Return pointList
    End Function

    ''' <summary>
    ''' Loads a shapefile and draws its polygons and/or points, with an optional existing boundary
    ''' beneath the points. Returns the shape header's extents after merging them into the stored
    ''' extents.
    ''' </summary>
    Public Function AddShapeFile(shapeFilename As String, polygonPen As Pen, polygonBrush As SolidBrush, Optional existingBoundaryXMLFilename As String = Nothing) As MapExtents
        Dim extentsOfFile = New MapExtents
        Dim pwShape As New PWShape

        pwShape.ReadShapeFile(shapeFilename)

        ' Polygons go in first, into an overlay inserted at index 0 beneath everything.
        If pwShape.PWShapePolygons.Count > 0 Then
            AddShapePolygons(pwShape, polygonPen, polygonBrush)
        End If

        If pwShape.PWShapePoints.Count > 0 Then
            ' The boundary is drawn unfilled so the points remain visible; its "WorkingBoundary"
            ' Id lets the sample checks compare it with these points.
            If existingBoundaryXMLFilename IsNot Nothing Then
                AddBoundaryMap(existingBoundaryXMLFilename, MapDTO.MapTypeEnum.WorkingBoundary, tag:=Nothing, showFill:=False)
            End If

            AddShapePoints(pwShape)
        End If

        extentsOfFile = New MapExtents(pwShape.PWShapeHeader.PWShapeMinX, pwShape.PWShapeHeader.PWShapeMinY,
                                    pwShape.PWShapeHeader.PWShapeMaxX, pwShape.PWShapeHeader.PWShapeMaxY)

        extentsCheck(extentsOfFile)

        Return extentsOfFile
    End Function

    ''' <summary>
    ''' Turns each shape polygon into one or more GMap polygons in a "ShapeFile" overlay beneath
    ''' existing ones, splitting multi-part shapes at their part start indexes.
    ''' </summary>
    Private Sub AddShapePolygons(shapeFile As PWShape, polygonPen As Pen, polygonBrush As SolidBrush)
        Dim partsIsSet = False
        Dim shapeOverlay As New GMapOverlay("ShapeFile")

        Dim pointList As List(Of PointLatLng)

        For counter = 0 To shapeFile.PWShapePolygons.Count - 1
            pointList = New List(Of PointLatLng)

            For counter2 = 0 To shapeFile.PWShapePolygons(counter).PWShapePoints.Count - 1
                pointList.Add(New PointLatLng(shapeFile.PWShapePolygons(counter).PWShapePoints(counter2).PWShapeY,
                                              shapeFile.PWShapePolygons(counter).PWShapePoints(counter2).PWShapeX))

                ' With a single part the whole point list becomes one polygon after the inner
                ' loop.
                If shapeFile.PWShapePolygons(counter).PWShapeParts.Count > 1 Then
                    For Each part In shapeFile.PWShapePolygons(counter).PWShapeParts
                        ' Closes a polygon at the point just before a part start. With parts 0 and
                        ' 5 and nine points, points 0–4 become one polygon at point 4 and points
                        ' 5–8 the final one; part 0 never matches, since −1 is no index.
                        If counter2 = part - 1 Then
                            Dim boundaryPolygon As New GMapPolygon(pointList, "")
                            boundaryPolygon.Fill = polygonBrush
                            boundaryPolygon.Stroke = polygonPen
                            boundaryPolygon.IsHitTestVisible = False
                            shapeOverlay.Polygons.Add(boundaryPolygon)
                            pointList.Clear()
                            partsIsSet = True
                        End If

                        ' Part starts differ, so no other part can end at this point.
                        If partsIsSet Then
                            partsIsSet = False
                            Exit For
                        End If
                    Next
                End If
            Next

            ' The points after the last split, or all points for a one-part shape, become the last
            ' polygon.
            Dim boundaryPolygon2 As New GMapPolygon(pointList, "")
            boundaryPolygon2.Fill = polygonBrush
            boundaryPolygon2.Stroke = polygonPen
            boundaryPolygon2.IsHitTestVisible = False
            shapeOverlay.Polygons.Add(boundaryPolygon2)
        Next

        Map.Overlays.Insert(0, shapeOverlay)
    End Sub

    ''' <summary>
    ''' Adds every shapefile point as a small yellow marker numbered from 1 in a "SamplePlan"
    ''' overlay, so the boundary checks treat them as samples.
    ''' </summary>
    Private Sub AddShapePoints(shapeFile As PWShape)
        Dim samplesOverlay As New GMapOverlay("SamplePlan")
        Dim pointList = New List(Of PointLatLng)

        Dim markerNumber As Integer = 1

        For Each shapePoint In shapeFile.PWShapePoints
            Dim gPointLatLng As GMap.NET.PointLatLng = New GMap.NET.PointLatLng(shapePoint.PWShapeY, shapePoint.PWShapeX)
            Dim markerItem As GMarkerGoogle = CreateSamplePointMarker(gPointLatLng, GMarkerGoogleType.yellow_small, markerNumber.ToString(), markerNumber.ToString())
            samplesOverlay.Markers.Add(markerItem)
            markerNumber += 1
        Next

        Map.Overlays.Add(samplesOverlay)
    End Sub

    ''' <summary>
    ''' Loads a CSV into the shared CSVData, then draws it as a boundary or as points depending on
    ''' csvType. Any other type returns a new MapExtents without drawing.
    ''' </summary>
    Public Function AddCSVFile(csvFilename As String, csvType As CSVFileType, csvtemplate As CSVImportTemplate, existingBoundaryXMLFilename As String) As MapExtents
        Dim extentsOfFile = New MapExtents

        ' Both AddCSVBoundary and AddCSVPoints read CSVData.CSVDataString, so this import must
        ' come first.
        CSVData.ImportCSVDataWithOptions(csvFilename, csvtemplate.FirstRowAsHeader)

        If csvType = CSVFileType.Boundary Then
            extentsOfFile = AddCSVBoundary(csvtemplate)
        End If

        ' All six point-like types share one drawing path, with an optional unfilled boundary
        ' under them.
        If csvType = CSVFileType.SamplePoints Or csvType = CSVFileType.ECPointValues Or csvType = CSVFileType.PKPoints Or
               csvType = CSVFileType.pHPoints Or csvType = CSVFileType.EMIPointValues Or csvType = CSVFileType.YieldValues Then

            If existingBoundaryXMLFilename IsNot Nothing Then
                AddBoundaryMap(existingBoundaryXMLFilename, 4, tag:=Nothing, showFill:=False)
            End If

            extentsOfFile = AddCSVPoints(csvtemplate)
        End If

        Return extentsOfFile
    End Function

    ''' <summary>
    ''' Draws the imported CSV rows as one boundary polygon in a "CSVFile" overlay beneath existing
    ''' ones, and returns the bounding box of the rows used.
    ''' </summary>
    Private Function AddCSVBoundary(csvtemplate As CSVImportTemplate) As MapExtents
        Dim csvOverlay As New GMapOverlay("CSVFile")
        Dim extentsOfFile = New MapExtents

        Dim minX As Double
        Dim minY As Double
        Dim maxX As Double
        Dim maxY As Double

        Dim firstPoint As Boolean = True

        Dim point As GMap.NET.PointLatLng
        Dim pointList As New List(Of PointLatLng)
        ' The counter drops by one for every row, used or not. With 2, rows one and two see 2 and
        ' 1 and are skipped, and row three sees 0 and is read.
        Dim noOfRowsToSkip As Integer = csvtemplate.NoOfRowsToSkip

        For Each csvDataString As CSVRowString In CSVData.CSVDataString
            ' As for points, the first NoOfRowsToSkip rows and an unmapped (-1) column are ignored.
            If noOfRowsToSkip <= 0 AndAlso csvtemplate.LatitudeColumn < csvDataString.Values.Count And csvtemplate.LongitudeColumn < csvDataString.Values.Count _
                AndAlso Not csvtemplate.LatitudeColumn = -1 AndAlso Not csvtemplate.LongitudeColumn = -1 Then
                point = New PointLatLng()

                point.Lng = Convert.ToDouble(csvDataString.Values(csvtemplate.LongitudeColumn))
                point.Lat = Convert.ToDouble(csvDataString.Values(csvtemplate.LatitudeColumn))

                pointList.Add(point)

                If firstPoint Then
                    minX = point.Lng
                    minY = point.Lat
                    maxX = point.Lng
                    maxY = point.Lat
                    firstPoint = False
                Else
                    minX = Math.Min(point.Lng, minX)
                    minY = Math.Min(point.Lat, minY)
                    maxX = Math.Max(point.Lng, maxX)
                    maxY = Math.Max(point.Lat, maxY)
                End If
            End If
            noOfRowsToSkip -= 1
        Next

        Dim boundaryPen As System.Drawing.Pen

        ' Same styling as the XML boundaries: white outline and light fill for a field boundary,
        ' black outline and grey fill otherwise.
        If csvtemplate.ImportAsFieldBoundary Then
            boundaryPen = New Pen(Color.White, 3)
        Else
            boundaryPen = New Pen(Color.Black, 3)
        End If

        Dim brush As SolidBrush

        If csvtemplate.ImportAsFieldBoundary Then
            brush = New SolidBrush(Color.FromArgb(128, 255, 255, 255))
        Else
            brush = New SolidBrush(Color.FromArgb(128, 128, 128, 128))
        End If

        Dim boundaryPolygon As New GMapPolygon(pointList, "")
        boundaryPolygon.Fill = brush
        boundaryPolygon.Stroke = boundaryPen
        boundaryPolygon.IsHitTestVisible = False
        csvOverlay.Polygons.Add(boundaryPolygon)

        Map.Overlays.Insert(0, csvOverlay)

        ' If no row was used, the bounds keep their default of 0, and extentsCheck treats those
        ' fields as unset.
        extentsOfFile = New MapExtents(minX, minY, maxX, maxY)
        extentsCheck(extentsOfFile)

        Return extentsOfFile

    End Function

    ''' <summary>
    ''' Draws the imported CSV rows as markers in a "SamplePlan" overlay and returns the bounding
    ''' box of the rows drawn.
    ''' </summary>
    Private Function AddCSVPoints(csvtemplate As CSVImportTemplate) As MapExtents

        Dim samplesOverlay As New GMapOverlay("SamplePlan")
        Dim extentsOfField = New MapExtents

        Dim firstPoint As Boolean = True
        Dim pointList = New List(Of PointLatLng)
        Dim markerNumber As Integer = 1
        Dim noOfRowsToSkip As Integer = csvtemplate.NoOfRowsToSkip

        Dim minX As Double
        Dim minY As Double
        Dim maxX As Double
        Dim maxY As Double

        For Each csvDataString As CSVRowString In CSVData.CSVDataString
            If noOfRowsToSkip <= 0 Then
                If csvtemplate.LatitudeColumn < csvDataString.Values.Count AndAlso csvtemplate.LongitudeColumn < csvDataString.Values.Count _
                    AndAlso Not csvtemplate.LatitudeColumn = -1 AndAlso Not csvtemplate.LongitudeColumn = -1 Then

                    Dim point = New PointLatLng()

                    ' At the first row whose coordinates are not numeric, the method returns the
                    ' empty extents. The overlay is never added, so markers from earlier rows are
                    ' not shown either.
                    If Not IsNumeric(csvDataString.Values(csvtemplate.LongitudeColumn)) Or Not IsNumeric(csvDataString.Values(csvtemplate.LatitudeColumn)) Then
                        Return extentsOfField
                    End If

                    point.Lng = Convert.ToDouble(csvDataString.Values(csvtemplate.LongitudeColumn))
                    point.Lat = Convert.ToDouble(csvDataString.Values(csvtemplate.LatitudeColumn))


                    Dim marker As Object

                    ' The style depends on the total row count, skipped rows included. 99 rows
                    ' give numbered markers with tooltips; 100 rows give plain red dots.
                    If CSVData.CSVDataString.Count < 100 Then
                        ' Add the marker based at this location
                        marker = CreateSamplePointMarker(point, 10, markerNumber.ToString(), markerNumber.ToString())
                    Else
                        ' Add the marker as a point
                        marker = CreateECPointMarker(point, GMarkerGoogleType.red_dot)
                    End If

                    samplesOverlay.Markers.Add(marker)
                    markerNumber += 1

                    If firstPoint Then
                        minX = point.Lng
                        minY = point.Lat
                        maxX = point.Lng
                        maxY = point.Lat
                        firstPoint = False
                    Else
                        minX = Math.Min(point.Lng, minX)
                        minY = Math.Min(point.Lat, minY)
                        maxX = Math.Max(point.Lng, maxX)
                        maxY = Math.Max(point.Lat, maxY)
                    End If

                End If
            End If
            ' Counts down for every row, so the first NoOfRowsToSkip rows are ignored whatever
            ' they contain.
            noOfRowsToSkip -= 1
        Next

        ' Added last, on top of the boundary drawn by AddCSVFile.
        Map.Overlays.Add(samplesOverlay)

        extentsOfField = New MapExtents(minX, minY, maxX, maxY)
        extentsCheck(extentsOfField)

        Return extentsOfField
    End Function

    ''' <summary>
    ''' Zeroes the fields instead of dropping the object. extentsCheck then adopts each field of the
    ''' next extents, because 0 means unset.
    ''' </summary>
    Private Sub ClearMapExtents()
        If MapExtents IsNot Nothing Then
            MapExtents.MinX = 0
            MapExtents.MinY = 0
            MapExtents.MaxX = 0
            MapExtents.MaxY = 0
        End If
    End Sub

    ''' <summary>
    ''' Merges a new box into the stored extents. If none are stored, the passed object itself is
    ''' kept. Otherwise each stored 0 field takes the new value and other fields take the min or
    ''' max.
    ''' </summary>
    Friend Sub extentsCheck(extentsOfField As MapExtents)
        If MapExtents Is Nothing Then
            ' The same object is stored, so later changes to it, such as AddBoundaryMap setting
            ' the centre, also change the stored extents.
            MapExtents = extentsOfField
        Else
            Dim minX As Double
            Dim maxX As Double
            Dim minY As Double
            Dim maxY As Double

            ' Example: stored MinX 0 and new −3.1 give −3.1; stored −2.9 and new −3.1 also give
            ' −3.1. A real bound of exactly 0 is indistinguishable from unset.
            If MapExtents.MinX = 0 Then
                minX = extentsOfField.MinX
            Else
                minX = Math.Min(MapExtents.MinX, extentsOfField.MinX)
            End If

            If MapExtents.MinY = 0 Then
                minY = extentsOfField.MinY
            Else
                minY = Math.Min(MapExtents.MinY, extentsOfField.MinY)
            End If

            If MapExtents.MaxX = 0 Then
                maxX = extentsOfField.MaxX
            Else
                maxX = Math.Max(MapExtents.MaxX, extentsOfField.MaxX)
            End If

            If MapExtents.MaxY = 0 Then
                maxY = extentsOfField.MaxY
            Else
                maxY = Math.Max(MapExtents.MaxY, extentsOfField.MaxY)
            End If

            ' A fresh object replaces the stored one; CentreX/CentreY are not carried over.
            MapExtents = New MapExtents(minX, minY, maxX, maxY)
        End If
    End Sub

    ''' <summary>
    ''' Returns the stored object itself, or Nothing after ResetExtents.
    ''' </summary>
    Public Function GetExtents() As MapExtents
        Return Me.MapExtents
    End Function

    ''' <summary>
    ''' After this, the next extentsCheck stores its argument as given, with no merge.
    ''' </summary>
    Public Sub ResetExtents()
        MapExtents = Nothing
    End Sub

    ''' <summary>
    ''' Returns a point inside the polygon, with X as longitude and Y as latitude. It gives the
    ''' centroid when that lies inside, otherwise NetTopologySuite's interior point, and Nothing for
    ''' fewer than three vertices.
    ''' </summary>
    Public Shared Function FindCenterOfMapPolygon(polygon As GMapPolygon) As NetTopologySuite.Geometries.Point

        ' Fewer than three vertices cannot form an area ring.
        If polygon.Points.Count < 3 Then
            Return Nothing
        End If

        Dim coordList = New List(Of NetTopologySuite.Geometries.Coordinate)

        For Each polygonPoint As PointLatLng In polygon.Points
            Dim coord = New NetTopologySuite.Geometries.Coordinate(polygonPoint.Lng, polygonPoint.Lat)
            coordList.Add(coord)
        Next

        ' Check whether the first and last items in the polygon are in fact the same point
        If coordList.First.X <> coordList.Last.X OrElse coordList.First.Y <> coordList.Last.Y Then
            coordList.Add(coordList.First)
        End If

        ' A NetTopologySuite LinearRing must be closed, which the check above ensures.
        Dim ring = New NetTopologySuite.Geometries.LinearRing(coordList.ToArray)
        Dim InnerPoint As NetTopologySuite.Geometries.Point = ring.InteriorPoint

        Dim polygonOfBoundary = New NetTopologySuite.Geometries.Polygon(ring)
        Dim center As NetTopologySuite.Geometries.Point = polygonOfBoundary.Centroid

        ' For concave shapes such as an L or U, the centroid can fall outside the boundary; the
        ' interior point is then used so labels still sit on the field.
        If polygonOfBoundary.Contains(center) Then
            Return center
        Else
            Return InnerPoint
        End If
    End Function
#End Region
End Class
