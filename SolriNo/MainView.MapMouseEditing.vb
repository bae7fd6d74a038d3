' Turns mouse moves and releases over the map into edits of the active point job, rotated grid or
' zone map, depending on NewPointJob.CurrentPointMode and ZoneMapHelper.CurrentEditZoneMapMode.
' These two modes are checked in separate If blocks, so one event can update both a point job and
' a zone map. The move handler relocates whichever point is currently selected. The release
' handler, which acts only when the map was not being dragged, adds points, picks polygons or
' advances the rotated-grid steps. UpdateRotatedGrid rebuilds and redraws the grid from
' RotatedPoint1 and RotatedPoint2, and UpdateZoneSize refreshes the area text on the zone editor.
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports Alriria.BlackBoxAPI.Client.Api
Imports Alriria.BlackBoxAPI.Client.Model
Imports Alriria.Libraries.CoreSamples

Partial Public Class MainView
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Called as the mouse moves across the map. When a point is selected, that point follows the
    ''' cursor and its model value and marker are updated in step.
    ''' </summary>
    Private Sub MainMapDisplay_MapMouseClickMoveEvent(latLngPosition As PointLatLng, sender As GMapControl) Handles MainMapDisplay.MapMouseClickMoveEvent
        If (NewPointJob.CurrentPointMode = NewPointMode.Editing) AndAlso (SelectedPointJobPoint IsNot Nothing) Then
            MapTablePanel.MainMapDisplay.UpdatePointJobPoint(SelectedPointJobPoint.Value, latLngPosition.Lng, latLngPosition.Lat)
        End If
        ' A rotated grid is defined by two anchor points. Moving anchor 1 or 2 stores the new
        ' position, moves its marker and rebuilds the whole grid straight away.
        If NewPointJob.CurrentPointMode = NewPointMode.RotatedGrid _
            Or NewPointJob.CurrentPointMode = NewPointMode.RotatedGridWithZoneMap Then
            If SelectedPointJobPoint IsNot Nothing Then
                If SelectedPointJobPoint = 1 Then
                    NewPointJob.RotatedPoint1 = latLngPosition
                    MapTablePanel.MainMapDisplay.UpdatePointInRotatedGrid(latLngPosition, 1)
                    UpdateRotatedGrid()
                End If
                If SelectedPointJobPoint = 2 Then
                    NewPointJob.RotatedPoint2 = latLngPosition
                    MapTablePanel.MainMapDisplay.UpdatePointInRotatedGrid(latLngPosition, 2)
                    UpdateRotatedGrid()
                End If
            End If
            ' Redraws in either rotated-grid mode, even when no anchor is selected.
            MapTablePanel.MainMapDisplay.Refresh(False)
        End If
        If ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.EditPolygon And ZoneMapHelper.SelectedPointToMove IsNot Nothing Then
            ' Coordinates are rounded to 6 decimal places before the vertex is moved, so a
            ' longitude of 12.34567891 is stored as 12.345679.
            ZoneMapHelper.MovePoint(MapTablePanel.MainMapDisplay, ZoneMapHelper.CurrentPolygon, ZoneMapHelper.SelectedPointToMove.Value, Math.Round(latLngPosition.Lng, 6), Math.Round(latLngPosition.Lat, 6))
        End If
        If ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.SplitInsidePoints AndAlso ZoneMapHelper.SelectedPointToMove IsNot Nothing Then
            ' Point index 0 is never moved in split mode.
            If ZoneMapHelper.SelectedPointToMove <> 0 Then
                Dim x As Double
                Dim y As Double
                ' The split point is stored in both projected map coordinates (x, y) and GPS
                ' coordinates, so both are computed before the helper is updated.
                Call GPSHelper.ConvertGPSToMap(latLngPosition.Lng, latLngPosition.Lat, x, y)
                ZoneMapHelper.MoveSplitPoint(ZoneMapHelper.SelectedPointToMove.Value, x, y, latLngPosition.Lng, latLngPosition.Lat)
                Me.MainMapDisplay.MoveSplitMarkerForZoneMap(ZoneMapHelper.SelectedPointToMove.Value, Math.Round(latLngPosition.Lng, 6), Math.Round(latLngPosition.Lat, 6))
                Me.MainMapDisplay.Map.Refresh()
            End If
        End If
        If ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.Add AndAlso ZoneMapHelper.SelectedPointToMove Is Nothing = False Then
            Dim x As Double
            Dim y As Double
            GPSHelper.ConvertGPSToMap(latLngPosition.Lng, latLngPosition.Lat, x, y)
            ' The helper's split point is addressed one past the selected index, so a selection of
            ' 2 moves entry 3. The marker is addressed by the selected index itself.
            ZoneMapHelper.MoveSplitPoint((ZoneMapHelper.SelectedPointToMove + 1).Value, x, y, latLngPosition.Lng, latLngPosition.Lat)
            Me.MainMapDisplay.MoveSplitMarkerForZoneMap(ZoneMapHelper.SelectedPointToMove.Value, Math.Round(latLngPosition.Lng, 6), Math.Round(latLngPosition.Lat, 6))
            Me.MainMapDisplay.Map.Refresh()
            ' The zone area changes as a vertex moves, so the size text is recalculated on every
            ' move.
            UpdateZoneSize()
        End If
    End Sub

    Private Sub MainMapDisplay_MapMouseUpEvent(mousePoint As GMap.NET.GPoint, latLngPosition As PointLatLng, utmPosition As UTMPosition, sender As GMapControl) Handles MainMapDisplay.MapMouseUpEvent
        MousePressDown = False
        ' Releasing after a pan is ignored, so only plain clicks edit anything.
        If Not sender.IsDragging Then
            If (MapTablePanel.MainMapDisplay.currentMapMode = MapModes.SELECT_FARM_BOUNDARY) Then
                Me.MapTablePanel.MainMapDisplay.Map.Enabled = False
                ' A null result means the click fell outside every field boundary, and the
                ' customer tree selection is then left as it is.
                Dim SelectedFieldId As Long? = Me.MapTablePanel.MainMapDisplay.FindBoundaryFromPosition(latLngPosition)
                If SelectedFieldId IsNot Nothing Then
                    Dim customer As CustomerDTO = CustomerStoreAPI.GetState.selectedCustomer
                    Dim farm As FarmDTO = CustomerStoreAPI.GetState.selectedFarm
                    CustomerView.selectFieldNodeByFieldId(customer, farm, SelectedFieldId.Value)
                End If
                Me.MapTablePanel.MainMapDisplay.Map.Enabled = True
            End If
            If NewPointJob.CurrentPointMode = NewPointMode.Editing Then
                If SelectedPointJobPoint Is Nothing Then
                    ' A click with no selected point adds a new job point unless the click was
                    ' part of a double press. If a point is selected, the release only ends its
                    ' drag.
                    If Not MouseDoublePress Then
                        Call Me.MapTablePanel.MainMapDisplay.AddPointToPointJob(latLngPosition.Lng, latLngPosition.Lat)
                    End If
                Else
                    ' Leaving here also skips the MouseDoublePress reset at the end of the
                    ' handler.
                    Exit Sub
                End If
            End If
            If NewPointJob.CurrentPointMode = NewPointMode.RotatedGrid Or NewPointJob.CurrentPointMode = NewPointMode.RotatedGridWithZoneMap Then
                ' The first in-boundary click places anchor 1. The early exit stops that same
                ' click from also passing the FirstRotatedPoint check below and placing anchor 2.
                If NewPointJob.CurrentPointEditMode = PointEditMode.SelectFirstPoint Then

                    If NewPointJob.InBoundary(latLngPosition.Lng, latLngPosition.Lat) Then
                        Call Me.MapTablePanel.MainMapDisplay.AddPointToRotatedGrid(latLngPosition.Lng, latLngPosition.Lat, 1)
                        NewPointJob.CurrentPointEditMode = PointEditMode.FirstRotatedPoint
                        NewPointJob.RotatedPoint1 = latLngPosition
                        Exit Sub
                    Else
                        MsgBox("Please click within the field boundary")
                    End If
                End If
                ' The second in-boundary click places anchor 2. With both anchors set, the grid
                ' can be built.
                If NewPointJob.CurrentPointEditMode = PointEditMode.FirstRotatedPoint Then
                    If NewPointJob.InBoundary(latLngPosition.Lng, latLngPosition.Lat) Then
                        Call Me.MapTablePanel.MainMapDisplay.AddPointToRotatedGrid(latLngPosition.Lng, latLngPosition.Lat, 2)
                        NewPointJob.CurrentPointEditMode = PointEditMode.SecondRotatedPoint
                        NewPointJob.RotatedPoint2 = latLngPosition
                        UpdateRotatedGrid()
                        Call Me.MapTablePanel.MainMapDisplay.Refresh(False)
                    Else
                        MsgBox("Please click within the field boundary")
                    End If
                End If
            End If
            If ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.Searching Then
                Dim polygon = ZoneMapHelper.FindPolygon(utmPosition.Easting, utmPosition.Northing)
                ' FindPolygon returns -1 when no polygon contains the clicked UTM position.
                If polygon <> -1 Then
                    frmEditZoneMap.UpdatePolygon(polygon)
                End If
            End If
            ' Split points are added only inside the current polygon, only when no point is being
            ' moved and only outside a double press.
            If ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.SplitInsidePoints Then
                If ZoneMapHelper.InPoly(utmPosition.Easting, utmPosition.Northing) = True Then
                    If ZoneMapHelper.SelectedPointToMove Is Nothing Then
                        If MouseDoublePress = False Then
                            Call ZoneMapHelper.AddSplitPoint(utmPosition.Easting, utmPosition.Northing, latLngPosition.Lng, latLngPosition.Lat)
                            Me.MapTablePanel.MainMapDisplay.AddMarkerToZoneMapForSplit(latLngPosition.Lng, latLngPosition.Lat)
                        End If
                    End If
                End If
            End If
            If ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.SplitFirstPoint Then
                ZoneMapHelper.FindNearestDownstreamPointNew(utmPosition.Easting, utmPosition.Northing)
                ' The nearest-point search is treated as failed when either coordinate is zero.
                If ZoneMapHelper.NearestPointX <> 0 And ZoneMapHelper.NearestPointY <> 0 Then
                    Dim latitude As Double
                    Dim longitude As Double
                    GPSHelper.ConvertMapToGPS(ZoneMapHelper.NearestPointX, ZoneMapHelper.NearestPointY, latitude, longitude)
                    ZoneMapHelper.InsertPointIntoPolygon(ZoneMapHelper.NearestPointX, ZoneMapHelper.NearestPointY, latitude, longitude, ZoneMapHelper.CurrentPolygon, ZoneMapHelper.NearestPointDownStream)
                    ' Records the index one past NearestPointDownStream, so downstream index 4
                    ' gives a split start of 5. The mode then switches to SplitInsidePoints, and
                    ' later clicks add interior split points. That block sits earlier in this
                    ' handler, so it does not run again for this same click.
                    ZoneMapHelper.SplitStartPointNumber = ZoneMapHelper.NearestPointDownStream + 1
                    ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.SplitInsidePoints
                    Me.MapTablePanel.MainMapDisplay.AddMarkerToZoneMapForSplit(latitude, longitude)
                Else
                    MsgBox("There was a problem adding that point, please try again")
                End If
            End If
            If ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.Add Then
                If ZoneMapHelper.SelectedPointToMove Is Nothing Then
                    If MouseDoublePress = False Then
                        Call ZoneMapHelper.AddSplitPoint(utmPosition.Easting, utmPosition.Northing, latLngPosition.Lng, latLngPosition.Lat)
                        Me.MapTablePanel.MainMapDisplay.AddMarkerToZoneMapForSplit(latLngPosition.Lng, latLngPosition.Lat)
                        ' Adding a point changes the zone outline, so the displayed size is
                        ' refreshed.
                        UpdateZoneSize()
                    End If
                End If
            End If
            If ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.Merge Then
                Dim polygon = ZoneMapHelper.FindPolygon(utmPosition.Easting, utmPosition.Northing)
                ' Picking the polygon already being edited is ignored, so a polygon is never
                ' merged with itself.
                If polygon <> -1 And polygon <> ZoneMapHelper.CurrentPolygon Then
                    frmEditZoneMap.UpdateMergePolygon(polygon)
                End If
            End If
            ' Clears the double-press flag so the next single click can add points again.
            MouseDoublePress = False
        End If
    End Sub

    ''' <summary>
    ''' Formats the current zone size using acres when the selected farm's default area unit is
    ''' ACRES.
    ''' </summary>
    Private Sub UpdateZoneSize()
        frmEditZoneMap.ZoneSizeText.Text = ZoneMapHelper.FormatPolygonArea(CustomerStoreAPI.GetState().selectedFarm.DefaultAreaUnit = FarmDTO.DefaultAreaUnitEnum.ACRES, True, MainMapDisplay.currentZoneSize)
    End Sub

    ''' <summary>
    ''' Rebuilds the grid points from the two anchors and redraws them. In zone-map mode it also
    ''' builds square zones along the grid and, when enabled, places core samples inside each
    ''' square.
    ''' </summary>
    Private Sub UpdateRotatedGrid()
        NewPointJob.BuildRotatedGrid()
        If NewPointJob.CurrentPointMode = NewPointMode.RotatedGrid Then
            Me.MapTablePanel.MainMapDisplay.AddPointsRotatedGridSample(NewPointJob.NewPointJobPoints)
        End If
        If NewPointJob.CurrentPointMode = NewPointMode.RotatedGridWithZoneMap Then
            Call ZoneMapAsGrid.BuildGrid(NewPointJob.RotatedPoint1, NewPointJob.RotatedPoint2, NewPointJob.pwxmlBoundary, NewPointJob.RotatedGridSize)
            Me.MapTablePanel.MainMapDisplay.AddGridZoneMap(ZoneMapAsGrid.FinalSquares)
            If NewPointJob.IncludeCoreSample = True Then
                ' Each grid point is tested against every square. A point inside a square is moved
                ' to that square's centre and gets core samples made from the square's outline. A
                ' point outside every square keeps its position and gains no samples.
                For Each zonePoly In ZoneMapAsGrid.FinalSquares
                    For Each rotatedGridPoint In NewPointJob.NewPointJobPoints
                        Dim x As Double
                        Dim y As Double
                        ' InPoly works in projected map coordinates, so the GPS grid point is
                        ' converted first.
                        GPSHelper.ConvertGPSToMap(rotatedGridPoint.Lng, rotatedGridPoint.Lat, x, y)
                        If zonePoly.InPoly(x, y) = True Then
                            Dim geoCenter = zonePoly.FindCenterOfPolygon
                            rotatedGridPoint.Lng = geoCenter.X
                            rotatedGridPoint.Lat = geoCenter.Y
                            Dim geoPoints As New List(Of Alriria.Libraries.CoreSamples.GeoPoint)
                            For Each pt In zonePoly.points
                                geoPoints.Add(New Alriria.Libraries.CoreSamples.GeoPoint(pt.X, pt.Y))
                            Next
                            Dim samples As List(Of Alriria.Libraries.CoreSamples.GeoPoint)
                            ' The number of samples is driven by MinimumCoreSample, and the
                            ' samples are aligned to the grid's heading.
                            samples = CoreSampling.createZoneCoreSamples(geoPoints, NewPointJob.MinimumCoreSample, NewPointJob.RotatedGridHeading)
                            For Each sample In samples
                                Dim longitude2 As Double
                                Dim latitude2 As Double
                                ' Samples come back in map coordinates and are converted to GPS
                                ' before they are attached to the grid point.
                                GPSHelper.ConvertMapToGPS(sample.getX, sample.getY, longitude2, latitude2)
                                rotatedGridPoint.CoreSamples.Add(New SampleCoreSampleLatLng(longitude2, latitude2))
                            Next
                        End If
                    Next
                Next
                ' Both the relocated grid points and their core samples are drawn once all squares
                ' have been processed.
                Me.MapTablePanel.MainMapDisplay.AddPointsRotatedGridSample(NewPointJob.NewPointJobPoints)
                Me.MapTablePanel.MainMapDisplay.AddCoreSamples(NewPointJob.NewPointJobPoints)
            Else
                Me.MapTablePanel.MainMapDisplay.AddPointsRotatedGridSample(NewPointJob.NewPointJobPoints)
            End If

        End If
    End Sub
End Class
