Imports System.Drawing.Drawing2D
Imports Geocoding
Imports Geocoding.Google
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports Alriria.BlackBoxAPI.Client.IO
Imports Alriria.BlackBoxAPI.Client.Model
Imports Alriria.Libraries.PWXML.Win32


Public Class MapFieldBoundary
    Inherits MapBase


    Dim savedExtents As MapExtents

    Public points As New List(Of PointLatLng)

    Public currentBoundarySize As Double

    Dim currentMarker As GMapMarker

    Public finished As Boolean

    Public Const BoundarySpotImageWhite As String = "spot_blue_16.png"

    Public Const BoundarySpotImageBlack As String = "spot_blue_black_16.png"

    Public selectedDrawMode As DrawBoundaryMode = DrawBoundaryMode.NONE

    Public isEditMode As Boolean
    Public editingMap As MapDTO

    Dim searchButton As Button
    Dim viewButton As Button

    Public showFieldNames As Boolean = True

    Public showWorkingBoundariesForFarm As Boolean = True
    Public showFieldBoundariesForFarm As Boolean = False

    Public searchBar As SearchBar

    Public searchTable As TableLayoutPanel

    Private searchTextBox As TextBox

    Dim AddBoundaryForm As AddFieldBoundaryForm

    Dim maxDistance As Double = 0.3


    ''' <summary>
    ''' Initializes the MapFieldBoundary class.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        AddMapButtons()

        AddZoomButtons()

        AddSearchTextBox()
        ' Add search to map
    End Sub

    ''' <summary>
    ''' ViewButton_Click uses AddBoundaryForm, which the parameterless constructor leaves as
    ''' Nothing.
    ''' </summary>
    Public Sub New(ByVal form As AddFieldBoundaryForm)
        MyBase.New()
        'This method is just the same as the new above but has the parameter addfieldboundaryform to be passed into the 
        ' AddFieldBoundaryForm parameter below. This allows the forms methods to be called in the map
        AddMapButtons()

        AddZoomButtons()

        AddSearchTextBox()

        AddBoundaryForm = form
    End Sub


    Private Sub AddMapButtons()
        searchButton = New Button

        searchButton.FlatStyle = FlatStyle.Flat

        searchButton.FlatAppearance.MouseOverBackColor = Color.LightSlateGray
        searchButton.FlatAppearance.MouseDownBackColor = Color.LightSlateGray

        searchButton.BackColor = Color.White

        Dim myImage As Image = My.Resources.map_search32

        searchButton.Image = New Bitmap(myImage, 20, 20)

        searchButton.Location = New Point(12, 12)
        searchButton.Size = New Drawing.Size(32, 32)
        AddHandler searchButton.Click, AddressOf SearchButton_Click

        AddHandler searchButton.MouseEnter, AddressOf Button_MouseEnter
        AddHandler searchButton.MouseLeave, AddressOf Button_MouseLeave

        Me.Map.Controls.Add(searchButton)


        viewButton = New Button

        viewButton.FlatStyle = FlatStyle.Flat

        viewButton.FlatAppearance.MouseOverBackColor = Color.LightSlateGray
        viewButton.FlatAppearance.MouseDownBackColor = Color.LightSlateGray

        viewButton.BackColor = Color.White

        Dim viewImage As Image = My.Resources.map_eye32

        viewButton.Image = New Bitmap(viewImage, 20, 20)

        viewButton.Location = New Point(12, 50)
        viewButton.Size = New Drawing.Size(32, 32)
        AddHandler viewButton.Click, AddressOf ViewButton_Click

        AddHandler viewButton.MouseEnter, AddressOf Button_MouseEnter
        AddHandler viewButton.MouseLeave, AddressOf Button_MouseLeave

        Me.Map.Controls.Add(viewButton)
    End Sub

    ''' <summary>
    ''' A View context menu button that gives a list of which boundaries to display on the field boundary map.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ViewButton_Click(sender As Object, e As EventArgs)
        searchTable.Visible = False
        searchBar.Visible = False
        AddBoundaryForm?.MapEditContextMenu.Show(sender, New Drawing.Point(36, 0))
    End Sub

    ''' <summary>
    ''' Shows boundaries for a given customer and farm, optionally excluding a field id
    ''' </summary>
    ''' <param name="customer"></param>
    ''' <param name="farm"></param>
    ''' <param name="ExcludeFieldId"></param>
    Public Sub ShowBoundariesForFarm(customer As CustomerDTO,
                                     farm As FarmDTO,
                                     Optional ByVal ExcludeFieldId As Long? = Nothing)
        'Create local variables for the farm and its maps
        Dim maps = MapHandler.GetLatestBoundaryMapFilesForFarm(customer, farm)

        If maps.Count = 0 Then Refresh(False)

        'Removes all Field Names and Working Boundary markers
        ClearOverlays("FieldNames")
        ClearOverlays("WorkingBoundary")

        'Draws working boundarys
        If showWorkingBoundariesForFarm = True Then
            maps.FindAll(Function(boundaryMap As MapDTO) boundaryMap.MapType = MapDTO.MapTypeEnum.FarmBoundary) _
            .ForEach(Sub(boundaryMap)
                         Dim excludeField As Boolean = False
                         ' When ExcludeFieldId is Nothing, this comparison yields Nothing, which
                         ' If treats as False, so no field is excluded.
                         If boundaryMap.FieldId = ExcludeFieldId Then
                             excludeField = True
                         End If
                         ' An excluded or unknown field gives Nothing here, and its boundary is
                         ' skipped.
                         Dim boundaryField As FieldDTO = farm.Fields.FirstOrDefault(Function(fld) fld.Id = boundaryMap.FieldId AndAlso Not excludeField)
                         If boundaryField IsNot Nothing Then
                             DrawFarmMap(boundaryField, boundaryMap, True)
                         End If
                     End Sub)
        End If

        'Draws field boundaries
        If showFieldBoundariesForFarm = True Then
            ' Unlike the working boundaries above, First requires every field boundary map to
            ' belong to a field of this farm, and throws InvalidOperationException otherwise.
            maps.FindAll(Function(boundaryMap As MapDTO) boundaryMap.MapType = MapDTO.MapTypeEnum.FieldBoundary) _
            .ForEach(Sub(boundaryMap) DrawFarmMap(farm.Fields.First(Function(fld) fld.Id = boundaryMap.FieldId), boundaryMap, True))
        End If

        ' savedExtents is the union of the extents of everything drawn through DrawFarmMap.
        ZoomToExtents(savedExtents)

    End Sub

    ''' <summary>
    ''' Shows boundaries for a given customer, farm and field
    ''' </summary>
    ''' <param name="customer"></param>
    ''' <param name="farm"></param>
    ''' <param name="field"></param>
    Public Sub ShowBoundariesForField(customer As CustomerDTO, farm As FarmDTO, field As FieldDTO)
        Dim work As String

        work = MapHandler.GetLatestBoundaryFilenameWithPathForField(customer, field, MapDTO.MapTypeEnum.FarmBoundary)

        If work IsNot Nothing Then
            ' Both boundaries use the overlay id "ThisFieldBoundary", so UpdateMap's clear removes
            ' them together.
            ZoomToExtents(AddBoundaryMap(work, MapDTO.MapTypeEnum.FarmBoundary, "ThisFieldBoundary", Nothing, True))
        End If

        Dim field_boundary As String
        field_boundary = MapHandler.GetLatestBoundaryFilenameWithPathForField(customer, field, MapDTO.MapTypeEnum.FieldBoundary)

        If field_boundary IsNot Nothing Then
            ' When both exist, the final zoom follows this field boundary.
            ZoomToExtents(AddBoundaryMap(field_boundary, MapDTO.MapTypeEnum.FieldBoundary, "ThisFieldBoundary", Nothing, True))
        End If

    End Sub


    ''' <summary>
    ''' Draws a given farm map for a given field
    ''' </summary>
    ''' <param name="field"></param>
    ''' <param name="map"></param>
    Public Sub DrawFarmMap(ByVal field As FieldDTO, ByVal map As MapDTO, showFill As Boolean)
        'Must filter for xml file as this is the file we will be drawn
        Dim filenames = APIFileIO.GetFilenamesForMap(map)
        If filenames IsNot Nothing Then
            Dim xmlFile = filenames.Find(Function(filename As String) filename.EndsWith(".xml"))
            'Create an empty mapExtents object and fill it
            Dim extents As New MapExtents


            If map.MapType = MapDTO.MapTypeEnum.WorkingBoundary _
        OrElse
        map.MapType = MapDTO.MapTypeEnum.FieldBoundary _
        OrElse
        map.MapType = MapDTO.MapTypeEnum.FarmBoundary Then

                extents = AddBoundaryFarmMap(xmlFile, field, map.MapType, showFieldNames, map.FieldId, showFill)

            End If

            If map.MapType = MapDTO.MapTypeEnum.PlannedPath Then

                'Add the zones for this field
                extents = AddZoneMap(xmlFile)
            End If

            If map.MapType = MapDTO.MapTypeEnum.SoilpHMoved Then

                'Add the contours for this field
                extents = AddContourMap(xmlFile)
            End If

            'update our extents with these values
            UpdateExtents(extents)


        End If


    End Sub


    ''' <summary>
    ''' Updates the extents for the farm boundary
    ''' </summary>
    ''' <param name="extents"></param>
    Private Sub UpdateExtents(ByVal extents As MapExtents)
        ' The first extents are copied rather than kept, so later widening does not change the
        ' caller's object.
        If savedExtents Is Nothing Then
            savedExtents = New MapExtents(extents.MinX, extents.MinY, extents.MaxX, extents.MaxY)
            Exit Sub
        End If
        ' Example: saved X from 1 to 3 and new X from 2 to 5 give 1 to 5.
        savedExtents.MinX = Math.Min(savedExtents.MinX, extents.MinX)
        savedExtents.MinY = Math.Min(savedExtents.MinY, extents.MinY)
        savedExtents.MaxX = Math.Max(savedExtents.MaxX, extents.MaxX)
        savedExtents.MaxY = Math.Max(savedExtents.MaxY, extents.MaxY)
    End Sub

    Private Sub AddZoomButtons()
        Dim zoomOutButton As New Button

        zoomOutButton.FlatStyle = FlatStyle.Flat

        zoomOutButton.FlatAppearance.MouseOverBackColor = Color.LightSlateGray
        zoomOutButton.FlatAppearance.MouseDownBackColor = Color.LightSlateGray

        zoomOutButton.BackColor = Color.White

        zoomOutButton.Image = New Bitmap(My.Resources.ZoomOut, 20, 20)

        zoomOutButton.Size = New Size(32, 32)

        ' Placed from the map height at construction; the bottom-left anchor keeps this distance
        ' from the bottom when the map resizes.
        zoomOutButton.Location = New Point(12, Map.Height - zoomOutButton.Height - 80)

        zoomOutButton.Anchor = AnchorStyles.Left Or AnchorStyles.Bottom

        AddHandler zoomOutButton.Click, AddressOf ZoomOutButton_Click

        AddHandler zoomOutButton.MouseEnter, AddressOf Button_MouseEnter
        AddHandler zoomOutButton.MouseLeave, AddressOf Button_MouseLeave

        Dim zoomInButton As New Button

        zoomInButton.FlatStyle = FlatStyle.Flat

        zoomInButton.FlatAppearance.MouseOverBackColor = Color.LightSlateGray
        zoomInButton.FlatAppearance.MouseDownBackColor = Color.LightSlateGray

        zoomInButton.BackColor = Color.White

        zoomInButton.Image = New Bitmap(My.Resources.ZoomIn, 20, 20)

        zoomInButton.Size = New Size(32, 32)

        ' Zoom in sits 4 pixels above zoom out.
        zoomInButton.Location = New Point(12, zoomOutButton.Location.Y - zoomInButton.Size.Height - 4)

        zoomInButton.Anchor = AnchorStyles.Left Or AnchorStyles.Bottom

        AddHandler zoomInButton.Click, AddressOf ZoomInButton_Click

        AddHandler zoomInButton.MouseEnter, AddressOf Button_MouseEnter
        AddHandler zoomInButton.MouseLeave, AddressOf Button_MouseLeave

        Me.Map.Controls.Add(zoomOutButton)
        Me.Map.Controls.Add(zoomInButton)
    End Sub

    Private Sub SearchButton_Click(sender As Object, e As EventArgs)
        ' The text is cleared both when the bar is shown and when it is hidden.
        setSearchBarVisible(Not searchBar.Visible)
        searchTextBox.Text = ""

        If searchBar.Visible Then
            searchTextBox.Focus()
        End If


    End Sub

    Private Sub ZoomInButton_Click(sender As Button, e As EventArgs)
        ' Any zoom click also closes the search bar.
        setSearchBarVisible(False)
        Me.Map.Zoom += 1
    End Sub

    Private Sub ZoomOutButton_Click(sender As Button, e As EventArgs)
        setSearchBarVisible(False)
        Me.Map.Zoom -= 1
    End Sub

    Private Sub AddSearchTextBox()

        searchBar = New SearchBar

        searchBar.Location = New Point(48, 12)

        ' searchTable must be set before setSearchBarVisible, which uses it.
        searchTable = searchBar.searchTable

        searchTable.ColumnStyles(0).Width = 77

        setSearchBarVisible(False)

        searchTextBox = searchBar.searchTextBox

        AddHandler searchTextBox.KeyPress, AddressOf SearchKeyPress

        Me.Map.Controls.Add(searchBar)


    End Sub

    Sub setSearchBarVisible(visible As Boolean)

        searchTable.Visible = visible
        searchBar.Visible = visible
        searchBar.searchLabel.Visible = visible
        searchBar.searchTextBox.Visible = visible

        searchBar.BorderStyle = If(visible, BorderStyle.FixedSingle, BorderStyle.None)

    End Sub


    Public Sub SearchKeyPress(sender As Object, e As KeyPressEventArgs)

        ' Chr(13) is the Enter key.
        If e.KeyChar = Chr(13) Then
            If CenterOnText(searchTextBox.Text) Then
                searchTextBox.Text = ""
                setSearchBarVisible(False)
            End If
        End If

    End Sub

    Public Function CenterOnText(searchText As String) As Boolean
        ' Empty text returns False without calling the geocoder.
        If searchText = "" Then Return False
        Dim myGeoCode As IGeocoder = New GoogleGeocoder(BuildConfig.GoogleGeoCodeKey.ToString)

        Dim addresses As IEnumerable(Of Address) = myGeoCode.Geocode(searchText)

        ' Only the first geocoder result is used. On success the bar is cleared and hidden; on
        ' failure the text is cleared and the bar stays open.
        If addresses.Count > 0 Then
            Dim coords As Location = addresses.First.Coordinates
            Me.Map.Position = New PointLatLng(coords.Latitude, coords.Longitude)
            Me.Map.Zoom = 14
            Refresh(False)
            Return True
        Else
            searchTextBox.Text = ""
            MsgBox("No Results Found.", vbOKOnly, "Search Failed")
            Return False
        End If

    End Function

    Private Sub Button_MouseEnter(sender As Object, e As EventArgs)
        ' sender is late-bound, so this handler works for any control that has a Cursor property.
        sender.Cursor = Cursors.Hand
    End Sub

    Private Sub Button_MouseLeave(sender As Object, e As EventArgs)
        sender.Cursor = Cursors.Arrow
    End Sub

    Private Function addNewPointMarkerToMap(lat As Double, lng As Double)
        Dim imageLocation As String

        imageLocation = If(selectedDrawMode = DrawBoundaryMode.FIELD_BOUNDARY, BoundarySpotImageWhite, BoundarySpotImageBlack)

        Dim image As New Bitmap(FileHelper.ProgramFolder & imageLocation)

        Dim markerOverlay As New GMapOverlay("newPointMarker")

        Dim marker As New GMarkerGoogle(New PointLatLng(0, 0), image) _
            With {.IsVisible = False,
            .Offset = New Point(-8, -8)}

        marker.IsHitTestVisible = True
        marker.LocalPosition = New Point(CInt(lng), CInt(lat))

        markerOverlay.Markers.Add(marker)

        Map.Overlays.Add(markerOverlay)


        Return markerOverlay
    End Function

    ''' <summary>
    ''' Edit an existing Field Boundary
    ''' </summary>
    ''' <param name="mapDTO"></param>
    Public Sub EditMap(ByVal mapDTO As MapDTO)
        ' Set before loading so that UpdateMap draws the loaded points as a completed boundary and
        ' the editing handlers treat it as closed.
        finished = True
        isEditMode = True
        editingMap = mapDTO

        ' Get xml file for this boundary
        Dim fileNames As List(Of String) = APIFileIO.GetFilenamesForMap(mapDTO)
        If fileNames IsNot Nothing Then
            Dim xmlFileName = fileNames.Find(Function(filename As String) filename.EndsWith(".xml"))
            points = GetMapPoints(xmlFileName)

            UpdateMap()
            CalcSizeOfPoints()
        End If

    End Sub

    ''' <summary>
    ''' Gets the points for our edited field boundary (used by add field Boundary form when the edit button is clicked)
    ''' </summary>
    ''' <param name="mapFileName"></param>
    ''' <returns></returns>
    Private Function GetMapPoints(ByVal mapFileName As String) As List(Of PointLatLng)
        Dim pw As New PWXML

        ' If the file fails to load, an empty list is returned, the map shows no points and the
        ' size is 0.
        If Not pw.LoadXMLFile(System.IO.Path.Combine(FileHelper.LocalStorage, mapFileName)) Then
            'file failed to open so we are done
            Return New List(Of PointLatLng)
        End If

        'load all the points
        pw.ReadBoundaryJob()

        Dim result As New List(Of PointLatLng)

        For pointIndex As Long = 0 To pw.PWXMLPointCount - 1
            'populate our pts array with the PWXML values so that Google Maps can write
            result.Add(New PointLatLng(pw.PWXMLPoints(pointIndex).Latitude, pw.PWXMLPoints(pointIndex).Longitude))
        Next

        Return result

    End Function

    ''' <summary>
    ''' Centers the map around the currently entered farm address
    ''' </summary>
    ''' <param name="farmAddress"></param>
    Public Sub CenterOnFarmAddress(ByVal farmAddress As AddressDTO)
        If farmAddress IsNot Nothing Then
            Dim Geocode As IGeocoder = New GoogleGeocoder(BuildConfig.GoogleGeoCodeKey.ToString)

            'take our postcode and turn it into long lat coordinates so we know where on the map to centre our boundary frm
            Dim coordinates = Geocode.Geocode(farmAddress.PostCode)

            ' With no result, the map position is left unchanged.
            If coordinates.Count > 0 Then
                Dim coords As Location = coordinates.First.Coordinates

                Me.Map.Position = New PointLatLng(coords.Latitude, coords.Longitude)

                Me.Refresh(False)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Create a new Field Boundary
    ''' </summary>
    ''' <param name="position"></param>
    Public Sub AddPoint(position As PointLatLng)
        ' Once finished, further clicks add nothing, but the area is still recalculated.
        If finished = False Then
            points.Add(position)
            UpdateMap()
        End If
        CalcSizeOfPoints()
    End Sub

    'This method adds the very first point to the end of our point list to complete a loop around the polygon
    Private Sub AddLastPoint(position As PointLatLng)
        ' Closing repeats the first point at the end of the list; dragging, deleting and
        ' hover-inserting all assume this twin.
        points.Add(points.First)
        finished = True
        UpdateMap()
        CalcSizeOfPoints()
    End Sub

    Private Sub UpdateMap()
        ' Every drawing overlay is removed by id before redrawing, so each call rebuilds the view
        ' from points alone; this includes the boundary shown by ShowBoundariesForField under
        ' "ThisFieldBoundary".
        ClearOverlays("PartPolygon")
        ClearOverlays("Route")
        ClearOverlays("DottedLine")
        ClearOverlays("Marker")
        ClearOverlays("ThisFieldBoundary")

        If points.Count > 0 Then
            ' Distinct is used because a finished boundary repeats its first point; e.g. a closed
            ' triangle has four points but three distinct ones.
            If points.Distinct.Count >= 3 And finished = True Then
                DrawCompletedPolygon()
            End If

            ' While drawing, the dashed line previews the closing edge from the last point back to
            ' the first.
            If points.Distinct.Count >= 3 And finished = False Then
                DrawPartPolygon()
                DrawDottedLine()
            End If

            If points.Distinct.Count >= 2 And finished = False Then
                DrawPartBoundary()
            End If

            DrawBoundaryPoints()

        End If

        Refresh(False)
    End Sub

    Private Sub DrawBoundaryPoints()

        Dim imageLocation As String

        imageLocation = If(selectedDrawMode = DrawBoundaryMode.FIELD_BOUNDARY, BoundarySpotImageWhite, BoundarySpotImageBlack)

        Dim image As New Bitmap(FileHelper.ProgramFolder & imageLocation)

        Dim markerOverlay As New GMapOverlay("Marker")

        For index As Integer = 0 To points.Count - 1

            Dim boundaryPoint As PointLatLng = points(index)

            Dim marker As New GMarkerGoogle(boundaryPoint, image) With {.Offset = New Point(-8, -8)}
            marker.IsHitTestVisible = True

            'adds the node number to the point
            marker.Tag = index.ToString
            ' Handlers read this back with Integer.Parse, and it must equal the point's index in
            ' points.
            markerOverlay.Markers.Add(marker)
        Next

        Map.Overlays.Add(markerOverlay)

    End Sub


    Private Sub DrawPartPolygon()
        Dim noDotsColour As New SolidBrush(If(selectedDrawMode = DrawBoundaryMode.FIELD_BOUNDARY, Color.FromArgb(128, 255, 255, 255), Color.FromArgb(128, 128, 128, 128)))

        Dim markerOverlay As New GMapOverlay("PartPolygon")

        Dim noDots As New GMapPolygon(points, "")
        noDots.Fill = noDotsColour
        noDots.Stroke = New Pen(Color.Transparent, 0)
        noDots.IsHitTestVisible = True
        markerOverlay.Polygons.Add(noDots)

        Map.Overlays.Add(markerOverlay)

    End Sub

    Private Sub DrawPartBoundary()

        Dim penColor As New Pen(If(selectedDrawMode = DrawBoundaryMode.FIELD_BOUNDARY, Color.White, Color.Black), 3)

        Dim partBoundaryOverLay As New GMapOverlay("Route")
        Dim partBoundary As New GMapRoute("")

        For Each point In points
            partBoundary.Points.Add(point)
        Next

        partBoundary.Stroke = penColor
        partBoundary.IsHitTestVisible = True

        partBoundaryOverLay.Routes.Add(partBoundary)

        Map.Overlays.Add(partBoundaryOverLay)
    End Sub

    Private Sub DrawDottedLine()

        Dim penColor As New Pen(If(selectedDrawMode = DrawBoundaryMode.FIELD_BOUNDARY, Color.White, Color.Black), 3)

        Dim dottedBoundaryOverLay As New GMapOverlay("DottedLine")
        Dim dottedBoundary As New GMapRoute("")

        dottedBoundary.Points.Add(points.First)

        dottedBoundary.Points.Add(points.Last)

        dottedBoundary.Stroke = penColor
        dottedBoundary.Stroke.DashStyle = DashStyle.Dash

        dottedBoundary.IsHitTestVisible = False

        dottedBoundaryOverLay.Routes.Add(dottedBoundary)

        Map.Overlays.Add(dottedBoundaryOverLay)
    End Sub

    Private Sub DrawCompletedPolygon()

        Dim penColor As New Pen(If(selectedDrawMode = DrawBoundaryMode.FIELD_BOUNDARY, Color.White, Color.Black), 3)

        Dim noDotsColour As New SolidBrush(If(selectedDrawMode = DrawBoundaryMode.FIELD_BOUNDARY, Color.FromArgb(128, 255, 255, 255), Color.FromArgb(128, 128, 128, 128)))

        ' This shares the part polygon's id, so one ClearOverlays call removes either, and
        ' NearPolyLineColisionCheck finds the completed outline under this id.
        Dim markerOverlay As New GMapOverlay("PartPolygon")

        Dim noDots As New GMapPolygon(points, "")

        noDots.Fill = noDotsColour
        noDots.Stroke = penColor
        noDots.IsHitTestVisible = False
        markerOverlay.Polygons.Add(noDots)

        Map.Overlays.Add(markerOverlay)

    End Sub

    Private Sub CalcSizeOfPoints()
        ' we have a field shape
        If points.Count < 3 Then
            currentBoundarySize = 0

        Else
            currentBoundarySize = CalcSizeOfPolygon(New GMapPolygon(points.ToList, ""))
        End If

    End Sub

    ''' <summary>
    ''' Handles double click event on boundary nodes when user double clicks them it should remove the marker
    ''' </summary>
    ''' <param name="marker"></param>
    Private Sub MapFieldBoundary_MarkerDoubleClickEvent(marker As GMapMarker) Handles MyBase.MarkerDoubleClickEvent

        'Ensures the last marker and first marker join up
        If (finished = False) Then
            ' While drawing, node 0 is kept because releasing the mouse on it is what closes the
            ' boundary.
            If (Integer.Parse(marker.Tag) = 0) Then
                Exit Sub
            End If
        Else
            ' A finished triangle holds four points, the fourth repeating the first, so removing
            ' any corner here would leave fewer than three distinct corners.
            If points.Count = 4 Then
                Exit Sub
            End If

            ' Node 0 and the last node are the same corner of a closed boundary, so the closing
            ' copy at the end is first moved onto node 1, which becomes the new first point once
            ' node 0 is removed.
            If (Integer.Parse(marker.Tag) = 0) Then
                Dim Node As GMapMarker = marker.Overlay.Markers(1)
                updateMarkerLocation(marker.Overlay.Markers.Last, Node.Position)
            End If

            If (Integer.Parse(marker.Tag) = (points.Count - 1)) Then
                Dim Node1 As GMapMarker = marker.Overlay.Markers.First
                Dim Node As GMapMarker = marker.Overlay.Markers(1)
                updateMarkerLocation(marker, Node.Position)
                marker = Node1
            End If
        End If


        currentMarker = marker
        ' Remove deletes the first entry equal to this value, which is this index only when no
        ' earlier point has the same coordinates.
        points.Remove(points.Item(Integer.Parse(marker.Tag)))
        UpdateMap()
        CalcSizeOfPoints()

        ' The removed node's marker no longer exists, so map dragging is turned back on here
        ' rather than left to MarkerLeaveEvent.
        Me.Map.CanDragMap = True

    End Sub


    Private Sub updateMarkerLocation(marker As GMapMarker, latLngPosition As PointLatLng)
        Dim Index As Integer = Integer.Parse(marker.Tag)
        points.Item(Index) = latLngPosition
        UpdateMap()
    End Sub

    ''' <summary>
    ''' Fires when the user drags their mouse while clicked on the map
    ''' NOTE: Event executes when a specified point on the marker is dragged at least one or more pixels on the map
    ''' </summary>
    ''' <param name="latLngPosition">Current lat lng position of mouse cursor</param>
    ''' <param name="sender">The overlay thats calling the function</param>
    Private Sub MapFieldBoundary_MapMoveEvent(latLngPosition As PointLatLng, sender As GMapControl) Handles MyBase.MapMouseClickMoveEvent

        Dim partPolygon As GMapOverlay

        partPolygon = sender.Overlays.ToList.FirstOrDefault(Function(overlayItem As GMapOverlay) overlayItem.Id = "Marker")

        'if we have a match
        If partPolygon IsNot Nothing Then

            'Allow moving of nodes after the polygon has been drawn
            If currentMarker IsNot Nothing Then
                ' A finished boundary stores its first corner twice, at index 0 and at the end, so
                ' both copies must move together or the outline opens.
                If finished = True Then
                    ' point is in polygon and already added to the point array

                    moveFirstAndLastNode(currentMarker, latLngPosition, partPolygon)

                End If

                updateMarkerLocation(currentMarker, latLngPosition)
                CalcSizeOfPoints()
                Exit Sub
            End If

            ' Allow moving of nodes after the polygon has been drawn
            Dim markerMatch As GMapMarker = partPolygon.Markers.ToList.FirstOrDefault(Function(markerNode As GMapMarker) markerNode.IsMouseOver = True)
            If markerMatch IsNot Nothing Then
                If finished = True Then
                    ' point is in polygon and already added to the point array

                    moveFirstAndLastNode(markerMatch, latLngPosition, partPolygon)
                End If

                currentMarker = markerMatch
                updateMarkerLocation(markerMatch, latLngPosition)
                CalcSizeOfPoints()
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' ensures the first and last node are connected
    ''' </summary>
    ''' <param name="marker"></param>
    ''' <param name="latLngPosition"></param>
    ''' <param name="overlay"></param>
    Private Sub moveFirstAndLastNode(marker As GMapMarker, latLngPosition As PointLatLng, overlay As GMapOverlay)

        ' Only the two ends of the list have a twin; a node at any other index needs no extra
        ' update.
        If (Integer.Parse(marker.Tag) = 0) Then
            Dim Node As GMapMarker = overlay.Markers.ToList.Last
            updateMarkerLocation(Node, latLngPosition)
        ElseIf Integer.Parse(marker.Tag) = (points.Count - 1) Then
            Dim Node1 As GMapMarker = overlay.Markers.ToList.First
            updateMarkerLocation(Node1, latLngPosition)
        End If
    End Sub

    ''' <summary>
    ''' Longitude is x and latitude is y. Equal longitudes make the denominator zero, so a
    ''' north-south segment gets an infinite slope.
    ''' </summary>
    Private Function calculateLineSegment(point1 As PointLatLng, point2 As PointLatLng) As (m As Double, b As Double)
        '         y2 - y1
        '     m = _______
        '         x2 - x1
        Dim m As Double = (point2.Lat - point1.Lat) / (point2.Lng - point1.Lng)

        '     b = Y – mX
        Dim b As Double = point1.Lat - (m * point1.Lng)

        Return (m, b)
    End Function

    ''' <summary>
    ''' Perpendicular distance from the mouse to the infinite line through the segment, in degrees,
    ''' scaled by 10000 and rounded to two decimals; e.g. 0.00003 degrees becomes 0.3.
    ''' </summary>
    Private Function getMouseDistanceFromLine(m As Double, b As Double, mouseX As Double, mouseY As Double) As Double
        '         | m * x - y + c |
        '     d = _______________
        '           √ (m^2 + 1)
        Return Math.Round(Math.Abs((m * mouseX - mouseY + b) / Math.Sqrt((m ^ 2) + 1)) * 10000, 2)
    End Function

    ''' <summary>
    ''' Returns the foot of the perpendicular from the mouse to the line as (longitude, latitude);
    ''' mp is the slope of the perpendicular.
    ''' </summary>
    Private Function calculatePointOfIntersection(m As Double, b As Double, mouseX As Double, mouseY As Double) As (mouse_X As Double, mouse_Y As Double)
        '           -1
        '     mp = _______
        '           m
        Dim mp As Double = -1 / m

        '         y - m_p * x - b
        '     x = ___________
        '            m - m_p
        Dim perpendicularLineX As Double = (mouseY - (mp * mouseX) - b) / (m - mp)

        '     y = m * x + b
        Dim perpendicularLineY As Double = m * perpendicularLineX + b

        Return (perpendicularLineX, perpendicularLineY)
    End Function

    ''' <summary>
    ''' All arguments are screen pixels. Returns False when the foot lies outside the segment's
    ''' bounding box or within 16 pixels of either end, so inserting is not offered on top of an
    ''' existing corner marker.
    ''' </summary>
    Private Function isIntersectionBetweenPoints(intersectionX As Double, intersectionY As Double, point1 As GPoint, point2 As GPoint) As Boolean

        ' Check is intersection between the two points
        If ((intersectionX < Math.Min(point1.X, point2.X)) OrElse (intersectionX > Math.Max(point1.X, point2.X))) OrElse ((intersectionY < Math.Min(point1.Y, point2.Y)) OrElse (intersectionY > Math.Max(point1.Y, point2.Y))) Then
            Return False
        End If

        Dim distanceBetweenPoint1AndIntersection As Double = distanceBetweenPoints(point1.X, point1.Y, intersectionX, intersectionY)
        Dim distanceBetweenPoint2AndIntersection As Double = distanceBetweenPoints(point2.X, point2.Y, intersectionX, intersectionY)

        If (distanceBetweenPoint1AndIntersection < 16) Or (distanceBetweenPoint2AndIntersection < 16) Then
            Return False
        End If

        Return True
    End Function

    Private Function distanceBetweenPoints(pointX As Double, pointY As Double, intersectionX As Double, intersectionY As Double) As Double
        '             _____________________________
        '         d = √ (x2 - x1)^2 + (y2 - y1)^2)
        Return Math.Sqrt((intersectionX - pointX) ^ 2 + (intersectionY - pointY) ^ 2)

    End Function

    ''' <summary>
    ''' Fires when Google Map control triggers the mouse move event (fires anytime the mouse cursor is moved across
    ''' the map even when no mouse key has been clicked)
    ''' </summary>
    ''' <param name="sender">The overlay control firing the event</param>
    ''' <param name="e">Properties of the latest mouse move event</param>
    Private Sub NearPolyLineColisionCheck(sender As GMapControl, e As Windows.Forms.MouseEventArgs) Handles MyBase.MapMouseMoveEvent
        If finished = True Then

            ' Example: at zoom 20 the factor is 1 and a segment counts as near within 0.3; at zoom
            ' 10 the factor is 0.5 and the limit grows to 0.6, in the units returned by
            ' getMouseDistanceFromLine.
            Dim zoomFactor As Double = Map.Zoom / 20

            Dim mouse_X As Double = Math.Round(Map.FromLocalToLatLng(e.X, e.Y).Lng, 6)
            Dim mouse_Y As Double = Math.Round(Map.FromLocalToLatLng(e.X, e.Y).Lat, 6)

            ' With finished set, this overlay holds the completed polygon, whose points repeat the
            ' first corner at the end, so the segments walked below include the edge from the last
            ' corner back to the first.
            Dim partPolygon As GMapOverlay = Map.Overlays.ToList.Find(Function(overlay As GMapOverlay) overlay.Id.Equals("PartPolygon"))

            If partPolygon IsNot Nothing Then
                ' Get point locations from Polygon
                Dim polygonLocations As List(Of PointLatLng) = partPolygon.Polygons.SelectMany(Function(polygon As GMapPolygon) polygon.Points).ToList()

                Dim shortestDistanceToLine As Double = Double.MaxValue
                Dim ClosestPoint As PointLatLng
                Dim ClosestPointIndex As Integer
                ' Visits the segment from Index to Index + 1 for Index from 0 to Count - 2; the
                ' exit below stops before reading past the end.
                For Index As Integer = 0 To polygonLocations.Count
                    If Index + 1 = polygonLocations.Count Then Exit For

                    Dim pointOnLine1 As PointLatLng = polygonLocations(Index)
                    Dim pointOnLine2 As PointLatLng = polygonLocations(Index + 1)

                    Dim gPointOnLine1 As GPoint = Map.FromLatLngToLocal(pointOnLine1)
                    Dim gPointOnLine2 As GPoint = Map.FromLatLngToLocal(pointOnLine2)

                    'get m and b values (y = mx + b) from line equation
                    Dim lineSegmentData = calculateLineSegment(pointOnLine1, pointOnLine2)
                    Dim M As Double = lineSegmentData.m
                    Dim B As Double = lineSegmentData.b

                    ' Two equal consecutive points give 0 / 0 for the slope, which is NaN, so
                    ' zero-length segments are skipped.
                    If Double.IsNaN(M) Or Double.IsNaN(B) Then
                        Continue For
                    End If

                    ' Pass these values into the distance formula
                    Dim distance = getMouseDistanceFromLine(M, B, mouse_X, mouse_Y)

                    If distance > (maxDistance / zoomFactor) Then
                        Continue For
                    End If

                    ' y = mx + b
                    'Ok, so now that we know M and B for our line segment and also for our line that intersects with our
                    'nearest point we need to find the intersection X,Y value so what we do is equate these 2 lines

                    '      | M1 *  x -     y    + C1 |
                    ' d= | ------------------ |
                    '         √ (M1^2 + 1 )

                    '        -1
                    ' M2 = -------
                    '         M


                    'We can now find out the intersection point which is perpendicular to our line segment
                    'and passes through and point (our mouseX and mouseY values)

                    ' we can now find our values of X and Y and so

                    '        y - M2 * x - C
                    '    X = -----------    (***)

                    '      -----------
                    '       M1 - M2

                    ' and so

                    '        -1 * [y - M2 * x - C]
                    '    Y =   ------------------ + C
                    '            M1 - M2

                    Dim intersection = calculatePointOfIntersection(M, B, mouse_X, mouse_Y)
                    ' The intersection comes back as longitude for X and latitude for Y, hence the
                    ' swapped order whenever a PointLatLng is built from it.
                    Dim mouseIntersectionPointX As Double = intersection.mouse_X
                    Dim mouseIntersectionPointY As Double = intersection.mouse_Y

                    ' ok, so now that we have these values we need to double check if the intersection point exists ON our line,
                    ' just as our specific line segment may not exist in our polyline to not that the following code will
                    ' not work for polylines whose smallest segments intersect as it needs to return a value which it doesn't
                    ' for the above function

                    Dim gPointOfIntersection As GPoint = Map.FromLatLngToLocal(New PointLatLng(mouseIntersectionPointY, mouseIntersectionPointX))

                    ' The foot of the perpendicular may lie on the line's extension beyond the
                    ' segment; this test in screen pixels rejects that, and also feet close to
                    ' either corner.
                    If Not isIntersectionBetweenPoints(gPointOfIntersection.X, gPointOfIntersection.Y, gPointOnLine1, gPointOnLine2) Then
                        Continue For
                    End If

                    ' Distances are rounded to two decimals, so on a tie the earlier segment wins.
                    If distance < shortestDistanceToLine Then
                        ClosestPoint = New PointLatLng(mouseIntersectionPointY, mouseIntersectionPointX)
                        ClosestPointIndex = Index

                        'sets the current shortest distance to check is a new line is closer
                        shortestDistanceToLine = distance
                    End If
                Next
                'On loop exit check if our shortest distance is our default value (max int value) if so then our polyline is 
                'not close enough, other wise, it is so we can display (and add) a new point

                'Create the marker
                Dim newPointMarker As GMapOverlay = Map.Overlays.ToList.FirstOrDefault(Function(overlay As GMapOverlay) overlay.Id = "newPointMarker")
                ' The insert marker overlay is created once, hidden, and then reused and moved on
                ' every mouse move.
                If newPointMarker Is Nothing Then
                    newPointMarker = addNewPointMarkerToMap(ClosestPoint.Lat, ClosestPoint.Lng)
                End If

                ' ClosestPoint stays a default, empty PointLatLng when no segment passed every
                ' test.
                If shortestDistanceToLine <> Integer.MaxValue AndAlso Not ClosestPoint.IsEmpty Then
                    'Display our point as the closest point to our mouse point
                    newPointMarker.IsVisibile = True

                    Dim marker As GMapMarker = newPointMarker.Markers.First
                    marker.IsVisible = True
                    marker.Position = ClosestPoint
                    ' Tag holds the index of the segment's first point as an Integer;
                    ' MarkerClickEvent inserts the new corner right after it.
                    marker.Tag = ClosestPointIndex

                    Refresh(False) 'forces an immediate redraw
                    Exit Sub

                Else
                    'hide our point as we aren't close to any lines
                    newPointMarker.IsVisibile = False
                End If

            End If
        End If


    End Sub

    ''' <summary>
    ''' Event that fires when the user clicks on the marker
    ''' </summary>
    ''' <param name="mousePoint">The position of the marker (excluding map translation)</param>
    ''' <param name="latLngPosition">The position based on the geographic location for the marker</param>
    ''' <param name="sender">The marker thats be triggered</param>
    Private Sub MapFieldBoundary_MarkerClickEvent(mousePoint As GPoint, latLngPosition As PointLatLng, utmPoisiton As UTMPosition,
                                                  sender As GMapMarker) Handles MyBase.MarkerClickEvent

        If sender.Overlay.Id = "newPointMarker" Then
            Dim CurrentMarkerIndex As Object = sender.Tag
            Dim position As PointLatLng = sender.Position
            ' Inserting at segment start + 1 places the new corner between the two ends of the
            ' hovered segment, e.g. on segment 2 to 3 the new point becomes index 3.
            points.Insert(Integer.Parse(CurrentMarkerIndex + 1), position)
            UpdateMap()
        End If

    End Sub

    Private Sub MapFieldBoundary_MapMouseUpEvent(mousePoint As GPoint, latLngPosition As PointLatLng, utmPoisiton As UTMPosition, sender As GMapControl) Handles MyBase.MapMouseUpEvent
        ' Releases after panning the map, or with no draw mode selected, never add points.
        If sender.IsDragging = True OrElse selectedDrawMode = DrawBoundaryMode.NONE Then Exit Sub

        ' A drag on a node has just ended; the release only ends the drag and must not place a new
        ' point.
        If currentMarker IsNot Nothing Then
            currentMarker = Nothing
            Exit Sub
        End If

        If finished = True Then Exit Sub

        ' For the first point there is no "Marker" overlay yet to test for a hit.
        If points Is Nothing OrElse points.Count = 0 Then
            AddPoint(latLngPosition)
            Exit Sub
        End If

        Dim partPolygon As GMapOverlay = sender.Overlays.ToList.FirstOrDefault(Function(overlayItem As GMapOverlay) overlayItem.Id = "Marker")

        'Markers have been added
        If partPolygon IsNot Nothing Then
            Dim markerMatch As GMapMarker = partPolygon.Markers.ToList.FirstOrDefault(Function(markerNode As GMapMarker) markerNode.IsMouseOver)
            If markerMatch IsNot Nothing Then
                ' Releasing on the first node closes the boundary, but only once there are at
                ' least three distinct corners; releasing on any other existing node adds nothing.
                If Integer.Parse(markerMatch.Tag).Equals(0) Then
                    If points.Distinct.Count < 3 Then Exit Sub
                    AddLastPoint(latLngPosition)
                    Exit Sub
                End If
            End If

            If markerMatch Is Nothing Then
                AddPoint(latLngPosition)
            End If
        End If


    End Sub

    Private Sub MapFieldBoundary_MarkerEnterEvent(marker As GMapMarker) Handles MyBase.MarkerEnterEvent
        ' While the cursor is over a node, map panning is off so that a drag moves the node
        ' instead of the map.
        Me.Map.CanDragMap = False
    End Sub

    Private Sub MapFieldBoundary_MarkerLeaveEvent() Handles MyBase.MarkerLeaveEvent
        Me.Map.CanDragMap = True
    End Sub

End Class
