' Draws customer map and job files onto the inherited GMap.NET control and provides the overlay
' editing used for point jobs, rotated sampling grids and zone maps. The display methods pick one
' loader per map or job type, then fold each returned bounding box into savedExtents so that
' ZoomToExtents can frame everything drawn since the last ResetSavedExtents. The editing methods
' find their overlay by Id ("EditPointJob", "RotatedGrid", "RotatedSamplesForGrid", "EditZoneMap",
' "newPointMarker") and keep marker order, marker Tags and polygon vertex order in step, because
' callers address markers and vertices by index. The zone map methods also read and write the
' polygon model held in ZoneMapHelper, whose polygon numbers are one-based, while overlay polygon
' indices are zero-based. A mouse-move handler looks for the edge of the current zone polygon
' nearest the cursor and offers a new vertex there.
Imports GMap.NET.MapProviders
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports System.Drawing.Drawing2D
Imports Alriria.Libraries.PWXML.Win32
Imports Alriria.Libraries.PWContour.Win32
Imports NetTopologySuite.Algorithm

Public Class MapMainForm
    Inherits MapBase
    ''' <summary>
    ''' Running union of every drawn item's extents; Nothing means nothing has been recorded yet,
    ''' and UpdateExtents then starts a fresh box from the next item.
    ''' </summary>
    Private savedExtents As MapExtents
    Public currentMapMode As MapModes = MapModes.NONE
    ''' <summary>
    ''' Centre of the last zone map loaded for editing: X holds longitude and Y holds latitude, as
    ''' the map centring in AddZoneMapOverlayFromLocalJobFileForEdit shows.
    ''' </summary>
    Public LastCenterX As Double
    Public LastCenterY As Double
    ''' <summary>
    ''' Size of the split shape from the most recent zone map redraw in Add mode; it is 0 while
    ''' ZoneMapHelper holds three or fewer split points.
    ''' </summary>
    Public currentZoneSize As Double

    ''' <summary>
    ''' Snapshot buffer filled by storeTempPolygons and emptied by restoreTempPolygons, so the two
    ''' must be called in that order.
    ''' </summary>
    Public tempPolygons As New List(Of GMapPolygon)

    ''' <summary>
    ''' Clears every overlay and the saved extents first, so the view frames only this field
    ''' afterwards.
    ''' </summary>
    Public Sub ShowBoundaryForField(ByVal customer As Alriria.BlackBoxAPI.Client.Model.CustomerDTO, ByVal field As Alriria.BlackBoxAPI.Client.Model.FieldDTO)
        ClearAllOverlays()
        ResetSavedExtents()

        Dim maps = MapHandler.GetLatestBoundaryMapFilesForField(customer, field)

        Dim workingMap = maps.Find(Function(map) map.MapType = Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum.Working_Boundary)
        Dim fieldMap = maps.Find(Function(map) map.MapType = Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum.Field_Boundary)

        ' Only one boundary is drawn: the working boundary wins, and the field boundary is used
        ' only when no working boundary exists.
        If workingMap IsNot Nothing Then
            DrawMap(workingMap)
            ZoomToExtents(savedExtents)
        ElseIf fieldMap IsNot Nothing Then
            DrawMap(fieldMap)
            ZoomToExtents(savedExtents)
        Else
            ' With nothing to draw the overlays are still cleared, so the control is invalidated
            ' to repaint the empty map.
            Map.Invalidate()
        End If
    End Sub

    Public Sub ResetSavedExtents()
        savedExtents = Nothing
    End Sub

    Public Sub ZoomToSavedExtents()
        ZoomToExtents(savedExtents)
    End Sub

    ''' <summary>
    ''' savedExtents is not reset here, so the final zoom covers these boundaries together with
    ''' anything recorded since the last ResetSavedExtents.
    ''' </summary>
    Public Sub ShowBoundariesForFarm(ByVal customer As Alriria.BlackBoxAPI.Client.Model.CustomerDTO, ByVal farm As Alriria.BlackBoxAPI.Client.Model.FarmDTO, ByVal showWorkingBoundaries As Boolean, ByVal showFieldBoundaries As Boolean)
        Dim maps = MapHandler.GetLatestBoundaryMapFilesForFarm(customer, farm)

        ' An empty result only refreshes and carries on, so the field name and working boundary
        ' overlays are still cleared below.
        If maps.Count = 0 Then
            Refresh(False)
        End If

        ClearOverlays("FieldNames")
        ClearOverlays("WorkingBoundary")

        If showWorkingBoundaries Then
            ' Working boundary maps whose FieldId matches none of the farm's fields are skipped,
            ' because FirstOrDefault returns Nothing for them.
            maps.FindAll(Function(map) map.MapType = Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum.Working_Boundary).ForEach(Sub(map)
                                                                                                                                          Dim fieldForMap As Alriria.BlackBoxAPI.Client.Model.FieldDTO = farm.Fields.FirstOrDefault(Function(fld)
                                                                                                                                                                                                                           Return fld.Id = map.FieldId
                                                                                                                                                                                                                       End Function)

                                                                                                                                          If fieldForMap IsNot Nothing Then
                                                                                                                                              DrawFarmMap(fieldForMap, map, True)
                                                                                                                                          End If
                                                                                                                                      End Sub
            )
        End If

        If showFieldBoundaries Then
            ' First expects each field boundary map to belong to one of the farm's fields; when
            ' none matches, it throws.
            maps.FindAll(Function(map) map.MapType = Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum.Field_Boundary).ForEach(Sub(map)
                                                                                                                                        Dim fieldForMap As Alriria.BlackBoxAPI.Client.Model.FieldDTO = farm.Fields.First(Function(fld)
                                                                                                                                                                                                                               Return fld.Id = map.FieldId
                                                                                                                                                                                                                           End Function)
                                                                                                                                        DrawFarmMap(fieldForMap, map, True)
                                                                                                                                    End Sub
            )
        End If

        ZoomToExtents(savedExtents)
    End Sub

    ''' <summary>
    ''' The map and job lists are drawn as given, with no type filtering here; DrawFarmMap and
    ''' DrawFarmJob choose the loader.
    ''' </summary>
    Public Sub ShowMapsAndJobsForFarm(ByVal farm As Alriria.BlackBoxAPI.Client.Model.FarmDTO, ByVal mapsToDisplay As List(Of Alriria.BlackBoxAPI.Client.Model.MapDTO), ByVal jobsToDisplay As List(Of Alriria.BlackBoxAPI.Client.Model.JobDTO))
        If mapsToDisplay.Count = 0 AndAlso jobsToDisplay.Count = 0 Then
            Refresh(False)
            Return
        End If

        For Each mapToDisplay As Alriria.BlackBoxAPI.Client.Model.MapDTO In mapsToDisplay
            ' Each map must belong to one of the farm's fields, because First throws when no field
            ' matches.
            Dim fieldForMap As Alriria.BlackBoxAPI.Client.Model.FieldDTO = farm.Fields.First(Function(fld)
                                                                                                   Return fld.Id = mapToDisplay.FieldId
                                                                                               End Function)

            DrawFarmMap(fieldForMap, mapToDisplay, True)
        Next

        For Each jobToDisplay As Alriria.BlackBoxAPI.Client.Model.JobDTO In jobsToDisplay
            DrawFarmJob(jobToDisplay)
        Next

        ZoomToExtents(savedExtents)
    End Sub

    ''' <summary>
    ''' Uses the first file name ending in ".xml"; when no such name exists, Find returns Nothing
    ''' and that is what the loader receives.
    ''' </summary>
    Public Sub DrawFarmMap(ByVal field As Alriria.BlackBoxAPI.Client.Model.FieldDTO, ByVal map As Alriria.BlackBoxAPI.Client.Model.MapDTO, ByVal showFill As Boolean)
        Dim mapFilenames As List(Of String) = APIFileIO.GetFilenamesForMap(map)

        If Not mapFilenames Is Nothing Then
            Dim mapFilename As String = mapFilenames.Find(Function(filename)
                                                              Return filename.EndsWith(".xml")
                                                          End Function)

            Dim mapExtents As New MapExtents

            ' Working and field boundaries and other boundaries all go to AddBoundaryFarmMap; the
            ' main view's showFieldNames setting decides whether field names are drawn.
            Dim displayFillMap As Boolean? = ((map.MapType = Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum.Field_Boundary) OrElse (map.MapType = Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum.Working_Boundary))

            Dim displayFillOtherBoundaryMap As Boolean? = (map.MapType = Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum.Other_Boundary)

            If displayFillMap OrElse displayFillOtherBoundaryMap Then
                mapExtents = AddBoundaryFarmMap(mapFilename, field, map.MapType, My.Forms.frmMain.MainLayout1.mainView.MapTablePanel.showFieldNames, map.FieldId, showFill)
            End If

            If map.MapType = Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum.Zone_Map Then
                mapExtents = AddZoneMap(mapFilename)
            End If

            If map.MapType = Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum.Contour_Map Then
                mapExtents = AddContourMap(mapFilename)
            End If

            ' The extents returned by the chosen loader are folded into savedExtents, widening the
            ' box that the later ZoomToExtents uses.
            UpdateExtents(mapExtents)
        End If
    End Sub

    ''' <summary>
    ''' Same loader choice as DrawJob, but it does not record the job, and it drops extents whose
    ''' centre X or Y is zero.
    ''' </summary>
    Public Sub DrawFarmJob(ByVal job As Alriria.BlackBoxAPI.Client.Model.JobDTO)
        Dim jobFilenames As List(Of String) = APIFileIO.GetFilenamesForJob(job)

        If Not jobFilenames Is Nothing Then
            Dim jobFilename As String = jobFilenames.Find(Function(filename)
                                                              Return filename.EndsWith(".xml")
                                                          End Function)

            Dim mapExtents As New MapExtents

            If job.JobType = Alriria.BlackBoxAPI.Client.Model.JobDTO.JobTypeEnum.Soil_Sampling_Plan Then
                mapExtents = AddSamplePlan(jobFilename)
            End If

            If job.JobType = Alriria.BlackBoxAPI.Client.Model.JobDTO.JobTypeEnum.Scan_Job Then
                mapExtents = AddScanJob(jobFilename)
            End If

            If job.JobType = Alriria.BlackBoxAPI.Client.Model.JobDTO.JobTypeEnum.Variable_Rate_Application_Plan Then
                mapExtents = AddVRTMap(jobFilename, True)
            End If

            If job.JobType = Alriria.BlackBoxAPI.Client.Model.JobDTO.JobTypeEnum.Summary_of_Actual Then
                mapExtents = AddAsAppliedMap(jobFilename)
            End If

            ' A centre coordinate of exactly zero on either axis is treated as "nothing loaded",
            ' so that box is kept out of savedExtents.
            If (Not mapExtents Is Nothing) AndAlso (mapExtents.CentreX <> 0) AndAlso (mapExtents.CentreY <> 0) Then
                UpdateExtents(mapExtents)
            End If
        End If

    End Sub

    ''' <summary>
    ''' The map is recorded before its files are looked up, so it is recorded even when no file
    ''' names are found.
    ''' </summary>
    Public Sub DrawMap(ByVal map As Alriria.BlackBoxAPI.Client.Model.MapDTO, Optional ByVal showFill As Boolean = True)
        RecordDrawnMap(map)
        Dim mapFilenames As List(Of String) = APIFileIO.GetFilenamesForMap(map)

        If Not mapFilenames Is Nothing Then
            Dim mapFilename As String = mapFilenames.Find(Function(filename)
                                                              Return filename.EndsWith(".xml")
                                                          End Function)

            Dim mapExtents As New MapExtents

            ' Each boundary kind is passed its own overlay name; ShowBoundariesForFarm later
            ' clears "WorkingBoundary" by that name.
            If map.MapType = Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum.Working_Boundary Then
                mapExtents = AddBoundaryMap(mapFilename, map.MapType, "WorkingBoundary", map.FieldId, showFill)
            End If

            If map.MapType = Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum.Field_Boundary Then
                mapExtents = AddBoundaryMap(mapFilename, map.MapType, "FieldBoundary", map.FieldId, showFill)
            End If

            If map.MapType = Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum.Other_Boundary Then
                mapExtents = AddBoundaryMap(mapFilename, map.MapType, "OtherBoundary", map.FieldId, showFill)
            End If

            If map.MapType = Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum.Zone_Map Then
                mapExtents = AddZoneMap(mapFilename)
            End If

            If map.MapType = Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum.Contour_Map Then
                mapExtents = AddContourMap(mapFilename)
            End If

            UpdateExtents(mapExtents)
        End If
    End Sub

    ''' <summary>
    ''' Records the job, then loads its first ".xml" file with the loader for its job type; VRT
    ''' plans are loaded through AddVRTMap with its flag set to True.
    ''' </summary>
    Public Sub DrawJob(ByVal job As Alriria.BlackBoxAPI.Client.Model.JobDTO)
        RecordDrawnJob(job)
        Dim jobFilenames As List(Of String) = APIFileIO.GetFilenamesForJob(job)

        If Not jobFilenames Is Nothing Then
            Dim jobFilename As String = jobFilenames.Find(Function(filename)
                                                              Return filename.EndsWith(".xml")
                                                          End Function)

            Dim mapExtents As New MapExtents

            If job.JobType = Alriria.BlackBoxAPI.Client.Model.JobDTO.JobTypeEnum.Soil_Sampling_Plan Then
                mapExtents = AddSamplePlan(jobFilename)
            End If

            If job.JobType = Alriria.BlackBoxAPI.Client.Model.JobDTO.JobTypeEnum.Scan_Job Then
                mapExtents = AddScanJob(jobFilename)
            End If

            If job.JobType = Alriria.BlackBoxAPI.Client.Model.JobDTO.JobTypeEnum.Variable_Rate_Application_Plan Then
                mapExtents = AddVRTMap(jobFilename, True)
            End If

            If job.JobType = Alriria.BlackBoxAPI.Client.Model.JobDTO.JobTypeEnum.Summary_of_Actual Then
                mapExtents = AddAsAppliedMap(jobFilename)
            End If

            ' Unlike DrawFarmJob, any non-Nothing result is folded in, including one centred on
            ' zero.
            If (Not mapExtents Is Nothing) Then
                UpdateExtents(mapExtents)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Grows savedExtents to cover both boxes; for example, saved (10,20)-(30,40) merged with
    ''' (5,25)-(35,38) gives (5,20)-(35,40).
    ''' </summary>
    Private Sub UpdateExtents(ByVal extents As MapExtents)
        If savedExtents Is Nothing Then
            ' A new MapExtents is built from the values rather than storing the argument, so later
            ' widening does not alter the loader's object.
            savedExtents = New MapExtents(extents.MinX, extents.MinY, extents.MaxX, extents.MaxY)
        Else
            savedExtents.MinX = Math.Min(savedExtents.MinX, extents.MinX)
            savedExtents.MinY = Math.Min(savedExtents.MinY, extents.MinY)
            savedExtents.MaxX = Math.Max(savedExtents.MaxX, extents.MaxX)
            savedExtents.MaxY = Math.Max(savedExtents.MaxY, extents.MaxY)
        End If
    End Sub

#Region "Point Job Editing Functions"

    ''' <summary>
    ''' Loads the point job file and shows one blue marker per point in a new "EditPointJob"
    ''' overlay; nothing is added when the file does not load.
    ''' </summary>
    Public Sub AddPointJobOverlayFromLocalJobFileForEdit(ByVal XMLFilename As String)
        Dim PWXML As New PWXML

        If PWXML.LoadXMLFile(XMLFilename) Then
            'Adds the point job points to the sytem.
            PWXML.ReadPointJob()
            'Create the overlay to contain the points from the job file.
            Dim pointJobOverlay As New GMapOverlay("EditPointJob")
            Dim markerImage As New Bitmap(FileHelper.ProgramFolder & "spot_blue_black_16.png")
            Dim pointList As New List(Of PointLatLng)

            ' Marker Tag is the zero-based point index and the tooltip is the point's own text;
            ' the edit methods below address markers by this index.
            For I As Long = 0 To PWXML.PWXMLPointCount - 1
                Dim marker As New GMarkerGoogle(New PointLatLng(PWXML.PWXMLPoints(I).Latitude, PWXML.PWXMLPoints(I).Longitude), markerImage)
                ' The offset of -8 pixels on both axes centres the 16-pixel spot image on the
                ' point.
                marker.Offset = New Point(-8, -8)
                marker.Tag = I.ToString
                marker.IsHitTestVisible = True
                marker.ToolTipText = PWXML.PWXMLPoints(I).Text
                marker.ToolTipMode = MarkerTooltipMode.Always
                pointJobOverlay.Markers.Add(marker)
            Next

            Map.Overlays.Add(pointJobOverlay)
            ' Setting Position to its current value leaves the view where it is; this is done
            ' after overlay changes throughout this form so the control repaints.
            Map.Position = New PointLatLng(Me.Map.Position.Lat, Me.Map.Position.Lng)
        End If
    End Sub

    ''' <summary>
    ''' Appends to the end of the point job, so the new marker's index is the marker count before
    ''' adding.
    ''' </summary>
    Public Sub AddPointToPointJob(ByVal Longitude As Double, ByVal Latitude As Double)
        Dim TempIndex As Integer? = FindOverlayIndex("EditPointJob")

        If TempIndex IsNot Nothing Then
            Dim markerImage As New Bitmap(FileHelper.ProgramFolder & "spot_blue_black_16.png")

            Dim marker As New GMarkerGoogle(New PointLatLng(Latitude, Longitude), markerImage)
            marker.Offset = New Point(-8, -8)
            marker.IsHitTestVisible = True
            ' Tag stays zero-based and the tooltip is one-based: with three markers already
            ' present, Tag is "3" and the tooltip reads "4".
            marker.Tag = Me.Map.Overlays(TempIndex.Value).Markers.Count.ToString

            marker.ToolTipText = (Convert.ToInt16(marker.Tag) + 1).ToString
            marker.ToolTipMode = MarkerTooltipMode.Always
            Me.Map.Overlays(TempIndex.Value).Markers.Add(marker)

            Map.Position = New PointLatLng(Me.Map.Position.Lat, Me.Map.Position.Lng)
        End If
    End Sub

    ''' <summary>
    ''' PointNumber is the zero-based marker index, the same value stored in the marker's Tag.
    ''' </summary>
    Public Sub UpdatePointJobPoint(ByVal PointNumber As Long, ByVal Longitude As Double, ByVal Latitude As Double)
        Dim TempIndex As Integer? = FindOverlayIndex("EditPointJob")

        If TempIndex IsNot Nothing Then
            Map.Overlays(TempIndex.Value).Markers(PointNumber).Position = New PointLatLng(Latitude, Longitude)

            Map.Position = New PointLatLng(Me.Map.Position.Lat, Me.Map.Position.Lng)
        End If
    End Sub

    Public Sub DeletePointFromPointJob(ByVal PointNumber As Long)
        Dim TempIndex As Integer? = FindOverlayIndex("EditPointJob")

        If TempIndex IsNot Nothing Then
            If Me.Map.Overlays(TempIndex.Value).Id = "EditPointJob" Then
                ' Removing a marker shifts the later ones down, so every Tag and tooltip is
                ' rewritten; deleting index 1 of four markers leaves Tags 0,1,2 with tooltips
                ' 1,2,3.
                Me.Map.Overlays(TempIndex.Value).Markers.RemoveAt(PointNumber)

                For I As Integer = 0 To (Me.Map.Overlays(TempIndex.Value).Markers.Count - 1)
                    Me.Map.Overlays(TempIndex.Value).Markers(I).Tag = I.ToString()
                    Me.Map.Overlays(TempIndex.Value).Markers(I).ToolTipText = (I + 1).ToString
                Next

                Me.Refresh(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing when no point job overlay exists; otherwise it returns one sample per marker
    ''' in marker order, numbered from 1 regardless of Tags.
    ''' </summary>
    Public Function GetPointJobMarkers() As List(Of SamplePointLatLng)
        Dim TempIndex As Integer? = FindOverlayIndex("EditPointJob")

        If TempIndex Is Nothing Then
            Return Nothing
        Else
            Dim pointList As New List(Of SamplePointLatLng)
            Dim count As Integer = 1

            For Each point As GMapMarker In Me.Map.Overlays(TempIndex.Value).Markers
                'lets populate the samples with just the location info.
                pointList.Add(New SamplePointLatLng(point.Position.Lng, point.Position.Lat, count.ToString))
                count += 1
            Next

            Return pointList
        End If
    End Function


#End Region

#Region "Rotated Grid Functions"
    ''' <summary>
    ''' The first call creates the "RotatedGrid" overlay holding just that marker; each later call
    ''' adds its marker plus a red line drawn from the first marker to the second.
    ''' </summary>
    Public Sub AddPointToRotatedGrid(ByVal Longitude As Double, ByVal Latitude As Double, ByVal PointNumber As Short)
        Dim TempIndex As Integer? = FindOverlayIndex("RotatedGrid")

        Dim markerImage As New Bitmap(FileHelper.ProgramFolder & "spot_blue_black_16.png")
        Dim marker As New GMarkerGoogle(New PointLatLng(Latitude, Longitude), markerImage)
        marker.Offset = New Point(-8, -8)
        marker.Tag = PointNumber.ToString
        marker.IsHitTestVisible = True

        If Not TempIndex.HasValue Then
            Dim pointJobOverlay As New GMapOverlay("RotatedGrid")
            pointJobOverlay.Markers.Add(marker)
            Map.Overlays.Add(pointJobOverlay)
        Else
            Map.Overlays(TempIndex.Value).Markers.Add(marker)

            Dim points As New List(Of PointLatLng)
            points.Add(Map.Overlays(TempIndex.Value).Markers(0).Position)
            points.Add(Map.Overlays(TempIndex.Value).Markers(1).Position)

            Dim polygon As GMapPolygon = New GMapPolygon(points, "line")
            polygon.Stroke = New Pen(New SolidBrush(Color.Red), 3)

            Map.Overlays(TempIndex.Value).Polygons.Add(polygon)
        End If

        Map.Position = New PointLatLng(Me.Map.Position.Lat, Me.Map.Position.Lng)
    End Sub
    ''' <summary>
    ''' PointNumber is one-based here, so point 1 is marker 0.
    ''' </summary>
    Public Sub UpdatePointInRotatedGrid(ByVal newPos As PointLatLng, ByVal PointNumber As Short)

        Dim TempIndex As Integer? = FindOverlayIndex("RotatedGrid")

        If Map.Overlays(TempIndex.Value).Markers.Count > (PointNumber - 1) Then
            'if we move the point in the job then move the marker.
            Map.Overlays(TempIndex.Value).Markers(PointNumber - 1).Position = newPos
        End If

        ' The line's vertex is moved only while exactly one line polygon exists, keeping the
        ' line's ends on the first two markers.
        If Map.Overlays(TempIndex.Value).Polygons.Count = 1 Then
            Map.Overlays(TempIndex.Value).Polygons(0).Points(PointNumber - 1) = newPos
        End If

        Map.Position = New PointLatLng(Me.Map.Position.Lat, Me.Map.Position.Lng)
    End Sub

    ''' <summary>
    ''' Replaces any earlier sample overlay. It is inserted at position 1 instead of being appended,
    ''' which requires at least one overlay to be present already.
    ''' </summary>
    Public Sub AddPointsRotatedGridSample(ByVal samplePoints As List(Of SamplePointLatLng))
        ClearOverlays("RotatedSamplesForGrid")

        Dim pointJobOverlay As New GMapOverlay("RotatedSamplesForGrid")

        For Each Point As SamplePointLatLng In samplePoints
            Dim marker As New GMarkerGoogle(Point.GetPoint(), GMarkerGoogleType.green_dot)
            marker.Tag = Point.SampleId
            ' Sample markers keep their SampleId as Tag and ignore clicks; a non-Nothing Tag is
            ' what GetRotatedJobMarkers uses to tell samples apart from core markers.
            marker.IsHitTestVisible = False
            marker.ToolTipMode = MarkerTooltipMode.Always
            marker.ToolTipText = Point.SampleId.ToString
            pointJobOverlay.Markers.Add(marker)
        Next

        Map.Overlays.Insert(1, pointJobOverlay)
    End Sub

    ''' <summary>
    ''' Does nothing unless AddPointsRotatedGridSample has created the sample overlay first.
    ''' </summary>
    Public Sub AddCoreSamples(ByVal samplePoints As List(Of SamplePointLatLng))
        Dim TempIndex As Integer? = FindOverlayIndex("RotatedSamplesForGrid")

        If TempIndex.HasValue Then

            Dim markerImage As New Bitmap(FileHelper.ProgramFolder & "spot2_round.png")

            For Each Point As SamplePointLatLng In samplePoints
                For Each coreSamplePoint As SampleCoreSampleLatLng In Point.CoreSamples
                    Dim marker As New GMarkerGoogle(New PointLatLng(coreSamplePoint.Lat, coreSamplePoint.Lng), markerImage)
                    ' Core markers get a Nothing Tag so GetRotatedJobMarkers leaves them out;
                    ' inserting at index 0 keeps them ahead of the sample markers in the list.
                    marker.Tag = Nothing
                    marker.IsHitTestVisible = False
                    marker.ToolTipMode = MarkerTooltipMode.Never
                    Map.Overlays(TempIndex.Value).Markers.Insert(0, marker)
                Next
            Next

        End If
    End Sub

    ''' <summary>
    ''' Only tagged sample markers are returned, renumbered from 1 in list order, so the original
    ''' SampleIds are not carried over.
    ''' </summary>
    Public Function GetRotatedJobMarkers() As List(Of SamplePointLatLng)
        Dim TempIndex As Integer? = FindOverlayIndex("RotatedSamplesForGrid")

        If TempIndex Is Nothing Then
            Return Nothing
        Else
            Dim pointList As New List(Of SamplePointLatLng)
            Dim count As Integer = 1

            For Each point As GMapMarker In Me.Map.Overlays(TempIndex.Value).Markers
                If point.Tag IsNot Nothing Then
                    'lets populate the samples with just the location info.
                    pointList.Add(New SamplePointLatLng(point.Position.Lng, point.Position.Lat, count.ToString))
                    count += 1
                End If
            Next

            Return pointList
        End If
    End Function

    ''' <summary>
    ''' Both grid overlays are removed together, so a new grid starts from an empty first point.
    ''' </summary>
    Public Sub ClearRotatedGridOverlay()
        ClearOverlays("RotatedGrid")
        ClearOverlays("RotatedSamplesForGrid")
        Me.Map.Refresh()
    End Sub

    ''' <summary>
    ''' Replaces any earlier grid zone overlay; each zone's points are in grid (map) coordinates and
    ''' are converted to latitude and longitude before drawing.
    ''' </summary>
    Public Sub AddGridZoneMap(ByVal zonePolygons As List(Of ZonePolygon))
        ClearOverlays("RotatedGridZoneMap")

        Dim overlay As New GMapOverlay("RotatedGridZoneMap")

        For Each polygon As ZonePolygon In zonePolygons
            Dim gridPoints As New List(Of PointLatLng)

            For Each point As DoublePoint In polygon.points
                gridPoints.Add(ConvertGridToPointLatLng(point))
            Next

            Dim polygonOverlay As New GMapPolygon(gridPoints, "")
            ' Alpha 0 leaves the fill invisible, so only the 2-pixel black outline shows, and the
            ' polygons do not take mouse hits.
            polygonOverlay.Fill = New SolidBrush(Color.FromArgb(0, 255, 255, 255))
            polygonOverlay.Stroke = New Pen(Color.Black, 2)
            polygonOverlay.IsHitTestVisible = False

            overlay.Polygons.Add(polygonOverlay)
        Next

        Map.Overlays.Add(overlay)
    End Sub

    ''' <summary>
    ''' Converts one grid point to latitude and longitude through GPSHelper.ConvertMapToGPS, using
    ''' local copies of X and Y as the inputs.
    ''' </summary>
    Private Shared Function ConvertGridToPointLatLng(ByVal point As DoublePoint) As PointLatLng
        Dim retVal As New PointLatLng

        Dim x As Double = point.X
        Dim y As Double = point.Y

        GPSHelper.ConvertMapToGPS(x, y, retVal.Lng, retVal.Lat)

        Return retVal
    End Function

#End Region

#Region "Zone Map Editing Functions"
    ''' <summary>
    ''' Loads a whole zone map job, rebuilds the ZoneMapHelper polygon model from it, and draws the
    ''' same polygons into a new "EditZoneMap" overlay.
    ''' </summary>
    Public Sub AddZoneMapOverlayFromLocalJobFileForEdit(ByVal XMLFilename As String)
        Dim PWXML As New PWXML

        If PWXML.LoadXMLFile(XMLFilename) Then
            'Adds the zone map to the system.
            PWXML.ReadWholeJob()

            '///////////////////////////////////////////////////////////////////////////
            'Finds the centre of the locaton which will eventually be used to centre the
            'map.
            LastCenterX = (PWXML.PWXMLHeader.MaxX - PWXML.PWXMLHeader.MinX) / 2 + PWXML.PWXMLHeader.MinX
            LastCenterY = (PWXML.PWXMLHeader.MaxY - PWXML.PWXMLHeader.MinY) / 2 + PWXML.PWXMLHeader.MinY
            '///////////////////////////////////////////////////////////////////////////

            'Create the overlay to contain the polygons from the job file.
            Dim zoneMapOverlay As New GMapOverlay("EditZoneMap")

            'Empty the local working version of the polygons.  Used to store the latest version as an array
            'of 'Polygon' structures.
            ZoneMapHelper.ResetAllPolygons()

            'Loop around for number of polygons available.
            For I As Long = 0 To PWXML.PWXMLPolyLineCount - 1
                ' The island flag arrives as text, and only the exact string "True" marks a
                ' polygon as an island.
                If PWXML.PWXMLPolyLine(I).Island = "True" Then
                    ZoneMapHelper.AddNewPolygon(True)
                Else
                    ZoneMapHelper.AddNewPolygon(False)
                End If

                '///////////////////////////////////////////////////////////////////////
                'Add the polygon to the overlay.
                'lets bring in the points into a format that g,map will understand.
                Dim points As New List(Of PointLatLng)

                'loop through the points.
                For J As Long = 0 To PWXML.PWXMLPolyLine(I).NumPoints - 1
                    ' PointLatLng takes latitude first, so the point's Latitude and Longitude are
                    ' passed in that order.
                    points.Add(New PointLatLng(PWXML.PWXMLPolyLine(I).Points(J).Latitude, PWXML.PWXMLPolyLine(I).Points(J).Longitude))

                    'Also, compute the map coordinates from the gps on each point.
                    GPSHelper.ConvertGPSToMap(PWXML.PWXMLPolyLine(I).Points(J).Longitude, PWXML.PWXMLPolyLine(I).Points(J).Latitude, PWXML.PWXMLPolyLine(I).Points(J).GridX, PWXML.PWXMLPolyLine(I).Points(J).GridY)

                    ' PolygonsCount is the number of the polygon just added, so each point goes to
                    ' the current polyline's polygon in the helper model.
                    ZoneMapHelper.AddPointToPolygon(ZoneMapHelper.PolygonsCount, PWXML.PWXMLPolyLine(I).Points(J).GridX, PWXML.PWXMLPolyLine(I).Points(J).GridY, PWXML.PWXMLPolyLine(I).Points(J).Longitude, PWXML.PWXMLPolyLine(I).Points(J).Latitude)
                Next

                'Create the polygon within the overlay.
                Dim polygon As GMapPolygon = New GMapPolygon(points, XMLFilename)
                ' Both fills use alpha 0; the selected polygon is marked only by its thicker red
                ' outline.
                polygon.Fill = New SolidBrush(Color.FromArgb(0, 0, 0, 0))
                'If it is the result grid, draw it in red.  Otherwise, draw it in black.
                If ZoneMapHelper.CurrentPolygon - 1 = I Then
                    polygon.Stroke = New Pen(Color.Red, 4)
                Else
                    polygon.Stroke = New Pen(Color.Black, 2)
                    polygon.Fill = New SolidBrush(Color.FromArgb(0, 255, 255, 255))
                End If

                zoneMapOverlay.Polygons.Add(polygon)
                '///////////////////////////////////////////////////////////////////////
            Next I

            'Add the overlay to the map.
            Map.Overlays.Add(zoneMapOverlay)

            ' The overlay is centred on the file's midpoint, with latitude taken from Y and
            ' longitude from X.
            Map.Position = New PointLatLng(LastCenterY, LastCenterX)
        End If
    End Sub

    ''' <summary>
    ''' Redraws the edit overlay from the ZoneMapHelper model, not from a file, and adds a new
    ''' overlay without removing any earlier one with the same Id.
    ''' </summary>
    Public Sub AddZoneMapOverlayFromLocalJobFileForEditFromPolygons()
        'Create the overlay to contain the polygons from the job file.
        Dim zoneMapOverlay As New GMapOverlay("EditZoneMap")
        'Add the polygons to the overlay.
        Dim numberOfPolygons As Long = ZoneMapHelper.PolygonsCount

        ' Helper polygons and their points are numbered from 1, so both loops run from 1 to the
        ' count.
        For I As Long = 1 To numberOfPolygons

            'lets bring in the points into a format that g,map will understand.
            Dim points As New List(Of PointLatLng)

            'loop through the points.
            For J As Long = 1 To ZoneMapHelper.Polygons(I).PolyPointCount
                ' gpsy is latitude and gpsx is longitude, matching PointLatLng's latitude-first
                ' order.
                points.Add(New PointLatLng(ZoneMapHelper.Polygons(I).PolyPoints(J).gpsy, ZoneMapHelper.Polygons(I).PolyPoints(J).gpsx))
            Next

            'Create the polygon within the overlay.
            Dim polygon As GMapPolygon = New GMapPolygon(points, "")
            polygon.Fill = New SolidBrush(Color.FromArgb(0, 0, 0, 0))

            'If it is the result grid, draw it in red.  Otherwise, draw it in black.
            If Not ZoneMapHelper.CurrentPolygon = I Then
                polygon.Stroke = New Pen(Color.Black, 2)
                polygon.Fill = New SolidBrush(Color.FromArgb(0, 255, 255, 255))
            Else
                polygon.Stroke = New Pen(Color.Red, 3)
            End If

            zoneMapOverlay.Polygons.Add(polygon)
        Next I

        'Add the overlay to the map.
        Map.Overlays.Add(zoneMapOverlay)
        Map.Position = New PointLatLng(Me.Map.Position.Lat, Me.Map.Position.Lng)
        Map.Refresh()
    End Sub

    ''' <summary>
    ''' Appends a copy of every helper polygon's outline to tempPolygons without clearing it first,
    ''' so calling it twice before a restore duplicates the polygons.
    ''' </summary>
    Public Sub storeTempPolygons()
        Dim numberOfPolygons As Long = ZoneMapHelper.PolygonsCount

        For I As Long = 1 To numberOfPolygons

            'lets bring in the points into a format that g,map will understand.
            Dim points As New List(Of PointLatLng)

            'loop through the points.
            For J As Long = 1 To ZoneMapHelper.Polygons(I).PolyPointCount
                points.Add(New PointLatLng(ZoneMapHelper.Polygons(I).PolyPoints(J).gpsy, ZoneMapHelper.Polygons(I).PolyPoints(J).gpsx))
            Next

            'Create the polygon within the overlay.
            Dim polygon As GMapPolygon = New GMapPolygon(points, "")
            tempPolygons.Add(polygon)
        Next I

    End Sub

    ''' <summary>
    ''' Puts the stored polygons into a new edit overlay, with the one-based CurrentPolygon drawn in
    ''' red, then empties the buffer.
    ''' </summary>
    Public Sub restoreTempPolygons()
        Dim zoneMapOverlay As New GMapOverlay("EditZoneMap")

        Dim numberOfPolygons As Integer = tempPolygons.Count
        For i As Integer = 1 To numberOfPolygons
            Dim polygon As GMapPolygon = tempPolygons(i - 1)

            polygon.Fill = New SolidBrush(Color.FromArgb(0, 0, 0, 0))
            polygon.Stroke = New Pen(Color.Black, 2)

            'If it is the result grid, draw it in red.  Otherwise, draw it in black.
            If ZoneMapHelper.CurrentPolygon = i Then
                polygon.Stroke = New Pen(Color.Red, 4)
            Else
                polygon.Stroke = New Pen(Color.Black, 2)
                polygon.Fill = New SolidBrush(Color.FromArgb(0, 255, 255, 255))
            End If

            zoneMapOverlay.Polygons.Add(polygon)
        Next

        Map.Overlays.Add(zoneMapOverlay)
        Map.Position = New PointLatLng(Me.Map.Position.Lat, Me.Map.Position.Lng)
        tempPolygons.Clear()
    End Sub

    ''' <summary>
    ''' Recolours the existing polygons in place and does not rebuild the overlay.
    ''' </summary>
    Public Sub UpdateEditZoneMapColours()
        'Update the zone map colours to red where it needs to be.

        Dim overlayIndex As Integer? = FindOverlayIndex("EditZoneMap")

        If overlayIndex.HasValue Then
            Dim overlay As GMapOverlay = Me.Map.Overlays(overlayIndex.Value)

            For I As Integer = 0 To overlay.Polygons.Count - 1
                ' The current polygon and, when one is set, the merge polygon are drawn red; both
                ' are one-based, so CurrentPolygon 2 and CurrentMergePolygon 5 mark overlay
                ' polygons 1 and 4.
                If Not (I = ZoneMapHelper.CurrentPolygon - 1) AndAlso Not (ZoneMapHelper.CurrentMergePolygon IsNot Nothing AndAlso I = ZoneMapHelper.CurrentMergePolygon - 1) Then
                    overlay.Polygons(I).Stroke = New Pen(Color.Black, 2)
                    overlay.Polygons(I).Fill = New SolidBrush(Color.FromArgb(0, 255, 255, 255))
                Else
                    overlay.Polygons(I).Stroke = New Pen(Color.Red, 4)
                    overlay.Polygons(I).Fill = New SolidBrush(Color.FromArgb(0, 0, 0, 0))
                End If
            Next

            Me.Map.Position = New PointLatLng(Me.Map.Position.Lat, Me.Map.Position.Lng)
        End If
    End Sub

    ''' <summary>
    ''' Appends a split marker, tagged with its zero-based index, then rebuilds the split drawing
    ''' from all markers.
    ''' </summary>
    Public Sub AddMarkerToZoneMapForSplit(ByVal gpsx As Double, ByVal gpsy As Double)
        Dim overlayIndex As Integer? = FindOverlayIndex("EditZoneMap")

        If overlayIndex.HasValue Then
            Dim markerImage As New Bitmap(FileHelper.ProgramFolder & "spot2_round.png")
            Dim marker As New GMarkerGoogle(New PointLatLng(gpsy, gpsx), markerImage)
            ' The offset is half the image size, negated, so the image is centred on the point; an
            ' 8-by-8 image gives (-4,-4).
            marker.Offset = New Point(CInt(markerImage.Width / 2 * -1), CInt(markerImage.Height / 2 * -1))
            marker.Tag = (Map.Overlays(overlayIndex.Value).Markers.Count).ToString
            marker.IsHitTestVisible = True
            Map.Overlays(overlayIndex.Value).Markers.Add(marker)
            UpdateMapForZoneMap(overlayIndex.Value)

            Me.Map.Position = New PointLatLng(Me.Map.Position.Lat, Me.Map.Position.Lng)
        End If
    End Sub
    ''' <summary>
    ''' Inserts the marker at position prevPoint, then renumbers every marker's Tag from 1 in list
    ''' order.
    ''' </summary>
    Public Sub InsertMarkerToZoneMapForSplit(ByVal gpsx As Double, ByVal gpsy As Double, ByVal prevPoint As Integer)
        Dim overlayIndex As Integer? = FindOverlayIndex("EditZoneMap")

        If overlayIndex.HasValue Then
            Dim markerImage As New Bitmap(FileHelper.ProgramFolder & "spot2_round.png")
            Dim marker As New GMarkerGoogle(New PointLatLng(gpsy, gpsx), markerImage)
            marker.Offset = New Point(CInt(markerImage.Width / 2 * -1), CInt(markerImage.Height / 2 * -1))
            marker.Tag = (Map.Overlays(overlayIndex.Value).Markers.Count).ToString
            marker.IsHitTestVisible = True
            Map.Overlays(overlayIndex.Value).Markers.Insert(prevPoint, marker)

            Dim pointNumber As Integer = 1
            For Each pointOnTheMap As GMarkerGoogle In Map.Overlays(overlayIndex.Value).Markers
                pointOnTheMap.Tag = pointNumber.ToString
                pointNumber = pointNumber + 1
            Next

            Me.Map.Position = New PointLatLng(Me.Map.Position.Lat, Me.Map.Position.Lng)
        End If
    End Sub
    ''' <summary>
    ''' Takes the marker positions in list order as the split path, removes the previous path
    ''' drawings, and draws them again from that path.
    ''' </summary>
    Private Sub UpdateMapForZoneMap(ByVal overlayIndex As Integer)
        Dim splitPoints As New List(Of PointLatLng)
        For Each point As GMapMarker In Map.Overlays(overlayIndex).Markers
            splitPoints.Add(point.Position)
        Next

        ClearCurrentZoneMapOverlays(overlayIndex)
        ' The shaded part polygon, the dashed closing line and the size are produced only in Add
        ' mode, and the shape appears once ZoneMapHelper holds more than three split points.
        If ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.Add Then
            If ZoneMapHelper.SplitPoints.Length > 3 Then
                DrawPartPolygon(overlayIndex, splitPoints)
                DrawDottedLine(overlayIndex, splitPoints)
            End If
            currentZoneSize = CalcSizeOfPoints(splitPoints)
        End If

        ' The solid path through the markers is drawn in every mode, once there are at least two
        ' markers.
        UpdateSplitRoute(overlayIndex, splitPoints)
    End Sub

    Private Sub DrawPartPolygon(ByVal overlayIndex As Integer, ByVal points As List(Of PointLatLng))
        ' White at alpha 128 gives a half-transparent shade over the area the split points
        ' enclose.
        Dim shadowGredient As SolidBrush = New SolidBrush(Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)))
        Dim route As GMapPolygon = New GMapPolygon(points, "PartPolygon")

        route.Fill = shadowGredient
        route.Stroke = New Pen(Color.Transparent, 0)
        route.IsHitTestVisible = True

        Map.Overlays(overlayIndex).Polygons.Add(route)
    End Sub
    Private Sub DrawDottedLine(ByVal overlayIndex As Integer, ByVal points As List(Of PointLatLng))
        Dim dottedPen As Pen = New Pen(Color.Black, 3)
        Dim route As GMapRoute = New GMapRoute("DottedLine")

        ' The dashed segment joins the last split point back to the first, showing how the shape
        ' would close.
        route.Points.Add(points.First)
        route.Points.Add(points.Last)
        route.Stroke = dottedPen
        route.Stroke.DashStyle = DashStyle.Dash
        route.IsHitTestVisible = False
        Map.Overlays(overlayIndex).Routes.Add(route)
    End Sub

    Private Sub UpdateSplitRoute(ByVal overlayIndex As Integer, ByVal points As List(Of PointLatLng))
        If Map.Overlays(overlayIndex).Markers.Count > 1 Then
            Dim route As GMapRoute = New GMapRoute(points, "line")
            route.Stroke = New Pen(New SolidBrush(Color.Black), 2)
            Map.Overlays(overlayIndex).Routes.Add(route)
        End If
    End Sub

    ''' <summary>
    ''' Removes the solid path, the dashed line and the part polygon; UpdateMapForZoneMap adds at
    ''' most one of each after calling this, so removing the first match by name clears them.
    ''' </summary>
    Public Sub ClearCurrentZoneMapOverlays(ByVal overlayIndex As Integer)
        Dim route As GMapRoute = Map.Overlays(overlayIndex).Routes.Where(Function(routeInList) routeInList.Name = "line").FirstOrDefault
        If route IsNot Nothing Then
            Map.Overlays(overlayIndex).Routes.Remove(route)
        End If

        Dim dottedLine As GMapRoute = Map.Overlays(overlayIndex).Routes.Where(Function(routeInList) routeInList.Name = "DottedLine").FirstOrDefault
        If dottedLine IsNot Nothing Then
            Map.Overlays(overlayIndex).Routes.Remove(dottedLine)
        End If

        Dim partPolygon As GMapPolygon = Map.Overlays(overlayIndex).Polygons.Where(Function(polygon) polygon.Name = "PartPolygon").FirstOrDefault
        If partPolygon IsNot Nothing Then
            Map.Overlays(overlayIndex).Polygons.Remove(partPolygon)
        End If
    End Sub

    ''' <summary>
    ''' Only the markers are removed; any routes or part polygon already drawn stay on the map.
    ''' </summary>
    Public Sub ClearZoneMapMarkers()
        Dim overlayIndex As Integer? = FindOverlayIndex("EditZoneMap")

        If overlayIndex.HasValue Then
            Me.Map.Overlays(overlayIndex.Value).Markers.Clear()
        End If
    End Sub


    ''' <summary>
    ''' Assumes marker i stands for vertex i of overlay polygon polygonId, so both are removed at
    ''' the same index; the remaining Tags are then renumbered from 1.
    ''' </summary>
    Public Sub DeleteZoneMapMarker(ByVal polygonId As Integer, ByVal markerId As Integer)
        'First remove the item from the map overlay.

        Dim overlayIndex As Integer? = FindOverlayIndex("EditZoneMap")
        If overlayIndex.HasValue Then
            With Me.Map.Overlays(overlayIndex.Value)
                'Remove the marker.
                .Markers.RemoveAt(markerId)

                'Remove the point from the polygon.
                .Polygons(polygonId).Points.RemoveAt(markerId)

                Dim i As Integer = 1
                For Each marker As GMapMarker In Map.Overlays(overlayIndex.Value).Markers
                    marker.Tag = i.ToString
                    i = i + 1
                Next
            End With
        End If
    End Sub

    ''' <summary>
    ''' Removes the vertex without touching the markers.
    ''' </summary>
    Public Sub DeleteZoneMapPointFromPolygon(ByVal polygonId As Integer, ByVal pointId As Integer)
        'First remove the item from the map overlay.

        Dim overlayIndex As Integer? = FindOverlayIndex("EditZoneMap")
        If overlayIndex.HasValue Then
            With Me.Map.Overlays(overlayIndex.Value)
                'Remove the point from the polygon.
                .Polygons(polygonId).Points.RemoveAt(pointId)
            End With
        End If
    End Sub

    ''' <summary>
    ''' After removal the remaining Tags are renumbered from 0, and the split path drawings are
    ''' rebuilt from the remaining markers.
    ''' </summary>
    Public Sub DeleteZoneMapSplitMarker(ByVal index As Integer)
        Dim overlayIndex As Integer? = FindOverlayIndex("EditZoneMap")
        If overlayIndex.HasValue Then
            Dim overlay As GMapOverlay = Me.Map.Overlays(overlayIndex.Value)

            overlay.Markers.RemoveAt(index)

            For i As Integer = 0 To overlay.Markers.Count - 1
                overlay.Markers(i).Tag = i.ToString
            Next
            Dim splitPoints As New List(Of PointLatLng)
            For Each point As GMapMarker In Map.Overlays(overlayIndex.Value).Markers
                splitPoints.Add(point.Position)
            Next

            UpdateMapForZoneMap(overlayIndex.Value)
        End If
    End Sub

    ''' <summary>
    ''' Uses a fixed -4 offset for the round marker, and the caller chooses the Tag.
    ''' </summary>
    Public Sub AddMarkerToZoneMapForEdit(ByVal gpsx As Double, ByVal gpsy As Double, ByVal pointId As String)
        Dim overlayIndex As Integer? = FindOverlayIndex("EditZoneMap")
        If overlayIndex.HasValue Then
            With Me.Map.Overlays(overlayIndex.Value)
                Dim markerImage As New Bitmap(FileHelper.ProgramFolder & "spot2_round.png")
                Dim marker As New GMarkerGoogle(New PointLatLng(gpsy, gpsx), markerImage)
                marker.Offset = New Point(-4, -4)
                marker.Tag = pointId
                marker.IsHitTestVisible = True
                .Markers.Add(marker)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Moves marker markerId and vertex markerId of polygon polygonId together, relying on the same
    ''' one-marker-per-vertex order as DeleteZoneMapMarker.
    ''' </summary>
    Public Sub MoveMarkerForZoneMap(ByVal polygonId As Integer, ByVal markerId As Integer, ByVal gpsx As Double, ByVal gpsy As Double)
        Dim overlayIndex As Integer? = FindOverlayIndex("EditZoneMap")

        If overlayIndex.HasValue Then
            With Me.Map.Overlays(overlayIndex.Value)
                .Markers(markerId).Position = New PointLatLng(gpsy, gpsx)
                .Polygons(polygonId).Points(markerId) = New PointLatLng(gpsy, gpsx)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Moves one split marker, then redraws the path, dashed line and part polygon through the new
    ''' positions.
    ''' </summary>
    Public Sub MoveSplitMarkerForZoneMap(ByVal markerId As Integer, ByVal gpsx As Double, ByVal gpsy As Double)
        Dim overlayIndex As Integer? = FindOverlayIndex("EditZoneMap")

        If overlayIndex.HasValue Then
            Me.Map.Overlays(overlayIndex.Value).Markers(markerId).Position = New PointLatLng(gpsy, gpsx)

            Dim splitPoints As New List(Of PointLatLng)
            For Each point As GMapMarker In Map.Overlays(overlayIndex.Value).Markers
                splitPoints.Add(point.Position)
            Next

            UpdateMapForZoneMap(overlayIndex.Value)
        End If
    End Sub

    ''' <summary>
    ''' Moves a vertex of the given polygon without moving any marker, for a point that has no
    ''' marker of its own.
    ''' </summary>
    Public Sub MoveLinkedPolygonPoint(ByVal polygonId As Integer, ByVal pointId As Integer, ByVal gpsx As Double, ByVal gpsy As Double)
        Dim overlayIndex As Integer? = FindOverlayIndex("EditZoneMap")

        If overlayIndex.HasValue Then
            Me.Map.Overlays(overlayIndex.Value).Polygons(polygonId).Points(pointId) = New PointLatLng(gpsy, gpsx)
        End If
    End Sub

    Public Function GetEditZones() As List(Of ZonePolygon)
        Dim overlayIndex As Integer? = FindOverlayIndex("EditZoneMap")

        If Not overlayIndex.HasValue Then
            Return Nothing
        Else
            Dim overlay As GMapOverlay = Me.Map.Overlays(overlayIndex.Value)
            Dim polygons As New List(Of ZonePolygon)

            For Each polygon As GMapPolygon In overlay.Polygons
                For Each point As PointLatLng In polygon.Points

                Next
            Next
        End If
    End Function

    ''' <summary>
    ''' Gives 0 until ZoneMapHelper holds more than three split points; otherwise it measures the
    ''' marker path as a polygon with CalcSizeOfPolygon.
    ''' </summary>
    Private Function CalcSizeOfPoints(ByVal points As List(Of PointLatLng)) As Double
        If ZoneMapHelper.SplitPoints.Length <= 3 Then
            Return 0
        Else
            Return CalcSizeOfPolygon(New GMapPolygon(points.ToList, ""))
        End If
    End Function


    ''' <summary>
    ''' Hover threshold in the scaled units that getMouseDistanceFromLine returns;
    ''' NearPolyLineColisionCheck divides it by Zoom/20, so at zoom 20 it is 0.3 and at zoom 15 it
    ''' is 0.4.
    ''' </summary>
    Dim maxDistance As Double = 0.3
    ''' <summary>
    ''' While a polygon is being edited, finds the edge of the current polygon nearest the mouse and
    ''' shows a marker at the foot of the perpendicular from the cursor, tagged with the index of
    ''' the edge's first vertex.
    ''' </summary>
    Public Sub NearPolyLineColisionCheck(sender As GMapControl, e As MouseEventArgs) Handles MyBase.MapMouseMoveEvent
        If ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.EditPolygon Then
            Dim zoomScale As Double = Me.Map.Zoom / 20
            Dim mouseLongX As Double = Math.Round(Me.Map.FromLocalToLatLng(e.X, e.Y).Lng, 6)
            Dim mouseLatY As Double = Math.Round(Me.Map.FromLocalToLatLng(e.X, e.Y).Lat, 6)

            Dim overlayList As List(Of GMapOverlay) = Me.Map.Overlays.ToList
            Dim index As Integer? = FindOverlayIndex("EditZoneMap")
            If index IsNot Nothing Then
                ' CurrentPolygon is one-based, so the overlay polygon at index CurrentPolygon - 1
                ' is the one being edited.
                Dim polygonPoints As List(Of PointLatLng) = Me.Map.Overlays(index.Value).Polygons(ZoneMapHelper.CurrentPolygon - 1).Points
                Dim minDistance As Double = Double.MaxValue
                Dim newPointAt As Integer
                Dim intersectionPoint As PointLatLng
                ' Consecutive vertex pairs (0,1) to (n-2,n-1) are tested; the loop exits when i+1
                ' reaches the count, so the edge from the last vertex back to the first is not
                ' among them.
                For i As Integer = 0 To polygonPoints.Count
                    If i + 1 = polygonPoints.Count Then
                        Exit For
                    End If

                    Dim point1 As PointLatLng = polygonPoints.Item(i)
                    Dim point2 As PointLatLng = polygonPoints.Item(i + 1)

                    Dim convertedPoint1 As GMap.NET.GPoint = Me.Map.FromLatLngToLocal(point1)
                    Dim convertedPoint2 As GMap.NET.GPoint = Me.Map.FromLatLngToLocal(point2)

                    Dim pointASegment = calculateLineSegment(point1, point2)
                    ' A NaN slope or intercept, as when two consecutive vertices coincide and the
                    ' slope is 0/0, gives no line, so that edge is skipped.
                    If Double.IsNaN(pointASegment.Item1) Or Double.IsNaN(pointASegment.Item2) Then
                        Continue For
                    End If

                    Dim mouseDistance As Double = getMouseDistanceFromLine(pointASegment.Item1, pointASegment.Item2, mouseLongX, mouseLatY)
                    ' The distance works in plain longitude and latitude units; for example slope
                    ' 1, intercept 0 and mouse (0.0001, 0) give 0.71, which is outside the 0.4
                    ' threshold at zoom 15.
                    If mouseDistance > maxDistance / zoomScale Then
                        Continue For
                    End If

                    Dim pointOfIntersection = calculatePointOfIntersection(pointASegment.Item1, pointASegment.Item2, mouseLongX, mouseLatY)
                    Dim convertedIntersectionPoint As GMap.NET.GPoint = Me.Map.FromLatLngToLocal(New PointLatLng(pointOfIntersection.Item2, pointOfIntersection.Item1))

                    ' The foot is tested in screen pixels, so it must lie inside the edge's box
                    ' and away from both of its ends.
                    If isIntersectionBetweenPoints(convertedIntersectionPoint.X, convertedIntersectionPoint.Y, convertedPoint1, convertedPoint2) Then
                        If mouseDistance < minDistance Then
                            minDistance = mouseDistance
                            intersectionPoint = New PointLatLng(pointOfIntersection.Item2, pointOfIntersection.Item1)
                            newPointAt = i
                        End If
                    End If
                Next

                ' The hover marker overlay is created once and then reused; it starts with one
                ' hidden marker at (0,0).
                Dim pointMarkerOverlay As GMapOverlay = Me.Map.Overlays.ToList.FirstOrDefault(Function(overlay) overlay.Id = "newPointMarker")
                If pointMarkerOverlay Is Nothing Then
                    pointMarkerOverlay = addNewPointMarkerToMap(intersectionPoint.Lat, intersectionPoint.Lng, index.Value)
                End If
                ' If no edge qualified, intersectionPoint keeps its default empty value and the
                ' hover overlay is hidden.
                If minDistance = Integer.MaxValue OrElse intersectionPoint.IsEmpty Then
                    pointMarkerOverlay.IsVisibile = False
                Else
                    pointMarkerOverlay.IsVisibile = True
                    Dim markerToModify As GMapMarker = pointMarkerOverlay.Markers.First
                    markerToModify.IsVisible = True
                    markerToModify.Position = intersectionPoint
                    ' The Tag holds the edge's start index, so a vertex added here goes between
                    ' vertex newPointAt and the one after it.
                    markerToModify.Tag = newPointAt
                    ZoneMapHelper.SelectedPointToMove = Nothing
                    Me.Refresh(False)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Treats longitude as x and latitude as y and returns the line through the two points as slope
    ''' m and intercept b in y = m*x + b.
    ''' </summary>
    Private Function calculateLineSegment(ByVal point1 As PointLatLng, ByVal point2 As PointLatLng) As (Double, Double)
        Dim slope As Double = (point2.Lat - point1.Lat) / (point2.Lng - point1.Lng)
        Dim yIntercept As Double = point1.Lat - (slope * point1.Lng)
        Return (slope, yIntercept)
    End Function

    ''' <summary>
    ''' Perpendicular distance from a point to y = m*x + b, |m*x - y + b| / sqrt(m^2+1), multiplied
    ''' by 10000 and rounded to two decimals.
    ''' </summary>
    Private Function getMouseDistanceFromLine(ByVal m As Double, ByVal b As Double, ByVal mouseX As Double, ByVal mouseY As Double) As Double
        Dim distance As Double = (Math.Abs((m * mouseX) - mouseY + b) / (Math.Sqrt(Math.Pow(m, 2) + 1))) * 10000
        Return Math.Round(distance, 2)
    End Function

    ''' <summary>
    ''' Foot of the perpendicular from the mouse to the line; with m=1, b=0 and mouse (2,0), the
    ''' perpendicular slope is -1, so x = (0+2-0)/(1+1) = 1 and y = 1.
    ''' </summary>
    Private Function calculatePointOfIntersection(ByVal m As Double, ByVal b As Double, ByVal mouseX As Double, ByVal mouseY As Double) As (Double, Double)
        Dim perpendicularM As Double = -1 / m

        Dim intersectionX As Double = (mouseY - (perpendicularM * mouseX) - b) / (m - perpendicularM)
        Dim intersectionY As Double = (m * intersectionX) + b
        Return (intersectionX, intersectionY)
    End Function

    ''' <summary>
    ''' Works in screen pixels: the point must lie inside the box spanned by the edge's ends and at
    ''' least 8 pixels from each end, so vertices are not offered twice.
    ''' </summary>
    Private Function isIntersectionBetweenPoints(ByVal intersectionX As Double, ByVal intersectionY As Double, ByVal point1 As GPoint, ByVal point2 As GPoint) As Boolean
        If intersectionX < Math.Min(point1.X, point2.X) OrElse
            intersectionX > Math.Max(point1.X, point2.X) OrElse
            intersectionY < Math.Min(point1.Y, point2.Y) OrElse
            intersectionY > Math.Max(point1.Y, point2.Y) Then
            Return False
        ElseIf distanceBetweenPoints(point1.X, point1.Y, intersectionX, intersectionY) < 8 Or
            distanceBetweenPoints(point2.X, point2.Y, intersectionX, intersectionY) < 8 Then
            Return False
        Else
            Return True
        End If
    End Function

    Private Function distanceBetweenPoints(ByVal pointX As Double, ByVal pointY As Double, ByVal intersectionX As Double, ByVal intersectionY As Double) As Double
        Return Math.Sqrt(Math.Pow(intersectionX - pointX, 2) + Math.Pow(intersectionY - pointY, 2))
    End Function

    ''' <summary>
    ''' Builds and adds the "newPointMarker" overlay holding one hidden, clickable round marker that
    ''' NearPolyLineColisionCheck later moves and shows.
    ''' </summary>
    Private Function addNewPointMarkerToMap(ByVal lat As Double, ByVal lng As Double, ByVal overlayIndex As Integer)
        Dim polygonOverlay As GMapOverlay = Me.Map.Overlays(overlayIndex)
        Dim markerImage As New Bitmap(FileHelper.ProgramFolder & "spot2_round.png")

        Dim newOverlay As New GMapOverlay("newPointMarker")

        Dim possibleNewPoint As New GMarkerGoogle(New PointLatLng(0, 0), markerImage) With {.IsVisible = False}
        possibleNewPoint.Offset = New Point(-4, -4)
        possibleNewPoint.IsHitTestVisible = True
        possibleNewPoint.LocalPosition = New Point(CInt(lng), CInt(lat))
        newOverlay.Markers.Add(possibleNewPoint)
        Me.Map.Overlays.Add(newOverlay)

        Return newOverlay
    End Function


#End Region

End Class
