' Builds and maintains map overlays on four shared map controls: a main map, a print map used for
' boundary reports, a job map and a surface map. Job files are loaded through PWXML, or parsed
' from delimited record strings, and turned into markers, polygons and trail strips. Each overlay
' gets an Id such as "Boundary", "JobOverlay" or "EditBoundary", and the Clear, Find and Update
' methods later search for that Id. Editing methods add or move markers whose index matches the
' point order in the file, and the Update...FromMarkers methods write those positions back to
' disk. SetupMap must run first because it replaces the shared controls; the shared flags and
' ColourMapBy then control how as-applied trails are filtered and coloured.
Imports System.Drawing.Imaging
Imports SolriNo.JSONHelper
Imports GMap.NET.WindowsForms.Markers
Imports GMap.NET.MapProviders
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports Alriria.Libraries.PWXML.Win32
Imports Alriria.Libraries.PWContour.Win32
Imports Alriria.Libraries
Imports Alriria.Libraries.UTMConversion
Imports System.Drawing.Drawing2D

Public Class MapHelper
    ''' <summary>
    ''' The four shared controls are created when the class loads and created again by SetupMap, so
    ''' any reference taken before SetupMap runs keeps pointing at the old, unconfigured instance.
    ''' </summary>
    Public Shared MainMap As New GMap.NET.WindowsForms.GMapControl
    ''' <summary>
    ''' An off-screen map that receives a copy of each boundary added through
    ''' AddFieldBoundaryOverlay; PrintBoundaryMap renders it to map.png. The boundary, point-job and
    ''' zone-map Clear methods empty it completely, not just their own overlays.
    ''' </summary>
    Public Shared PrintMap As New GMap.NET.WindowsForms.GMapControl
    ''' <summary>
    ''' Target of the ...ForJob methods, which draw job overlays here and return extents that
    ''' ZoomToMinMaxForJob can fit the view to.
    ''' </summary>
    Public Shared JobMap As New GMap.NET.WindowsForms.GMapControl
    ''' <summary>
    ''' Holds boundary overlays and the SurfaceGrid marker overlay built from SurfaceMapHelper
    ''' cells.
    ''' </summary>
    Public Shared SurfaceMap As New GMap.NET.WindowsForms.GMapControl
    ''' <summary>
    ''' Longitude (X) and latitude (Y) of the centre of the last job opened for editing, taken as
    ''' the midpoint of that file's header extents.
    ''' </summary>
    Public Shared LastCenterX As Double
    Public Shared LastCenterY As Double
    ''' <summary>
    ''' Declared without a type, so this flag and ShowAllPoints are Object fields and the "= True"
    ''' tests against them are late-bound. When on, the as-applied drawings drop segments longer
    ''' than 50 in GPSHelper.CalcDistance units, and the PWXML versions also drop segments longer
    ''' than 20 whose timestamps are more than 300 seconds apart.
    ''' </summary>
    Public Shared FilterMapByDistance = False
    ''' <summary>
    ''' When on, the JobMap as-applied drawings bypass the switch-status gate and draw segments even
    ''' after the distance filter rejected them. The MainMap as-applied drawing does not read it.
    ''' </summary>
    Public Shared ShowAllPoints = False
    ''' <summary>
    ''' Chooses which per-point value colours the as-applied trails drawn on JobMap; the MainMap
    ''' as-applied drawing always colours by actual versus target rate.
    ''' </summary>
    Public Shared ColourMapBy As ColourMapMode = ColourMapMode.TARGET_ACTUAL_RATE
    ''' <summary>
    ''' Must run before the other methods use the maps, because it replaces all four controls and
    ''' then sets the tile access mode and provider. A Settings.MappingProvider of 0 selects the
    ''' satellite provider for every map, and any other value selects the hybrid provider.
    ''' </summary>
    Public Shared Sub SetupMap()
        MainMap = New GMap.NET.WindowsForms.GMapControl
        PrintMap = New GMap.NET.WindowsForms.GMapControl
        JobMap = New GMap.NET.WindowsForms.GMapControl
        SurfaceMap = New GMap.NET.WindowsForms.GMapControl
        ' With caching on, tiles come from both the server and the local cache. With caching off,
        ' tiles come from the server only, and the in-memory tile cache is emptied so tiles
        ' already held are not reused.
        If Settings.CacheMaps Then
            GMap.NET.Singleton(Of GMap.NET.GMaps).Instance.Mode = AccessMode.ServerAndCache
        Else
            GMap.NET.Singleton(Of GMap.NET.GMaps).Instance.Mode = AccessMode.ServerOnly
            GMap.NET.Singleton(Of GMap.NET.GMaps).Instance.MemoryCache.Clear()
        End If
        If Settings.MappingProvider = 0 Then
            MainMap.MapProvider = GMap.NET.MapProviders.GoogleChinaSatelliteMapProvider.Instance
        Else
            MainMap.MapProvider = GMap.NET.MapProviders.BingHybridMapProvider.Instance
        End If
        ' MainMap and SurfaceMap start at the same fixed position at zoom 14. PrintMap and JobMap
        ' get no position here; PrintMap copies MainMap's position each time it is printed.
        MainMap.Position = New GMap.NET.PointLatLng(51.722R, -2.916R)
        ' MainMap can zoom out to level 1, while the other three maps stop at 3; all four stop at
        ' 20.
        MainMap.MinZoom = 1
        MainMap.MaxZoom = 20
        MainMap.Zoom = 14R
        MainMap.ShowCenter = False
        MainMap.CanDragMap = True
        ' The map pans when dragged with the right mouse button.
        MainMap.DragButton = Windows.Forms.MouseButtons.Right

        ' Setup the PdfMap
        If Settings.MappingProvider = 0 Then
            PrintMap.MapProvider = GMap.NET.MapProviders.GoogleChinaSatelliteMapProvider.Instance
        Else
            PrintMap.MapProvider = GMap.NET.MapProviders.BingHybridMapProvider.Instance
        End If
        PrintMap.MinZoom = 3
        PrintMap.MaxZoom = 20
        PrintMap.Zoom = 14R
        PrintMap.ShowCenter = False
        ' The print map cannot be dragged. Its view is set only by PrintBoundaryMap, which copies
        ' MainMap's position and zoom.
        PrintMap.CanDragMap = False
        PrintMap.DragButton = Windows.Forms.MouseButtons.Right


        ' Setup the JobMap
        If Settings.MappingProvider = 0 Then
            JobMap.MapProvider = GMap.NET.MapProviders.GoogleChinaSatelliteMapProvider.Instance
        Else
            JobMap.MapProvider = GMap.NET.MapProviders.BingHybridMapProvider.Instance
        End If
        JobMap.MinZoom = 3
        JobMap.MaxZoom = 20
        JobMap.Zoom = 14R
        JobMap.ShowCenter = False
        JobMap.CanDragMap = True
        JobMap.DragButton = Windows.Forms.MouseButtons.Right


        ' Setup the SurfaceMap
        If Settings.MappingProvider = 0 Then
            SurfaceMap.MapProvider = GMap.NET.MapProviders.GoogleChinaSatelliteMapProvider.Instance
        Else
            SurfaceMap.MapProvider = GMap.NET.MapProviders.BingHybridMapProvider.Instance
        End If
        SurfaceMap.Position = New GMap.NET.PointLatLng(51.722R, -2.916R)
        SurfaceMap.MinZoom = 3
        SurfaceMap.MaxZoom = 20
        SurfaceMap.Zoom = 14R
        SurfaceMap.ShowCenter = False
        SurfaceMap.CanDragMap = True
        SurfaceMap.DragButton = Windows.Forms.MouseButtons.Right
    End Sub

    ''' <summary>
    ''' Numbers every overlay on PrintMap with the exact Id "Boundary". It fills frmBoundaryReport
    ''' with each known field's name and area in hectares plus their running total, drops a numbered
    ''' marker on each boundary, and saves a picture of the map as map.png in the data folder. A
    ''' field's number is its overlay index plus one, so the report rows and the marker labels
    ''' match.
    ''' </summary>
    Public Shared Sub PrintBoundaryMap(CustomerGuid As String, FarmGuid As String)
        ' The print map is sized from MainMap's shorter side, with its height at 80% of its width.
        ' Example: a MainMap of 1000 by 700 gives a PrintMap of 700 by 560.
        PrintMap.Width = Math.Min(MainMap.Width, MainMap.Height)
        PrintMap.Height = Math.Min(MainMap.Width, MainMap.Height) * 0.8
        Dim boundaryOverlay As New GMapOverlay
        ' The total is reset here, but BoundaryFieldList is only ever appended to by this method.
        frmBoundaryReport.BoundaryTotalSize = 0.0
        For c = 0 To PrintMap.Overlays.Count - 1
            If PrintMap.Overlays(c).Id = "Boundary" Then
                ' Polygons on PrintMap are named with the field guid by AddFieldBoundaryOverlay,
                ' which is why the polygon name is passed to GetFieldIndexFromGuid.
                Dim FieldName As String = PrintMap.Overlays(c).Polygons(0).Name
                Dim CustomerIndex As Long = CustomerData.GetCustomerIndexFromGuid(CustomerGuid)
                Dim FarmIndex As Long = CustomerData.GetFarmIndexFromGuid(CustomerGuid, FarmGuid)
                ' The farm name is assigned again for each boundary overlay. Every assignment uses
                ' the same customer and farm guids, so the value does not change.
                frmBoundaryReport.BoundaryFarmName = CustomerData.Customers(CustomerIndex).Farms(FarmIndex).Name
                Dim FieldIndex As Long = CustomerData.GetFieldIndexFromGuid(FieldName)
                ' A field that is not found in the customer data gets no report row, but the
                ' marker below is still placed with its number.
                If FieldIndex <> -1 Then
                    Dim thisField As New BoundaryReportField
                    thisField.FieldNumber = c + 1
                    thisField.FieldName = CustomerData.Customers(CustomerIndex).Farms(FarmIndex).Fields(FieldIndex).Name

                    ' CalcSizeOfPolygon returns hectares, so the total is in hectares as well.
                    thisField.FieldSize = CalcSizeOfPolygon(PrintMap.Overlays(c).Polygons(0))
                    frmBoundaryReport.BoundaryTotalSize += thisField.FieldSize

                    frmBoundaryReport.BoundaryFieldList.Add(thisField)
                End If
                Dim centerx As Double
                Dim centery As Double
                ' The marker goes on the midpoint of the polygon's bounding box, not on its
                ' centroid, so on an L-shaped field it can fall outside the boundary.
                FindCenterOfMapPolygon(PrintMap.Overlays(c).Polygons(0), centerx, centery)
                Dim gMarker As GMarkerGoogle = New GMarkerGoogle(New GMap.NET.PointLatLng(centery, centerx), GMarkerGoogleType.red_big_stop)

                ' The Tag and the tooltip both hold c + 1 as a Double, the same number as
                ' FieldNumber. The tooltip is always shown, so the numbers appear in the saved
                ' picture.
                gMarker.Tag = CDbl(c.ToString) + 1
                gMarker.ToolTipText = CDbl(c.ToString) + 1
                gMarker.ToolTipMode = MarkerTooltipMode.Always
                boundaryOverlay.Markers.Add(gMarker)
            End If
        Next
        ' The marker overlay has no Id, so only the Clear methods that empty PrintMap completely
        ' remove it. Printing again without clearing adds a second set of markers.
        PrintMap.Overlays.Add(boundaryOverlay)
        ' Copying MainMap's position and zoom makes the picture show the same place the user is
        ' viewing, cut to the print size.
        PrintMap.Position = MainMap.Position
        PrintMap.Zoom = MainMap.Zoom


        ' DrawToBitmap renders the control at its current size into a new bitmap of that same
        ' size.
        Dim b As New Bitmap(PrintMap.Width, PrintMap.Height)
        Dim bRect As New Rectangle(0, 0, PrintMap.Width, PrintMap.Height)
        PrintMap.DrawToBitmap(b, bRect)
        ' Any failure while deleting the old file or saving the new one is swallowed, leaving
        ' whatever file was there before. The bitmap is disposed in both cases because Dispose
        ' comes after the Try block.
        Try
            FileHelper.DeleteFile(FileHelper.DataFolder & "map.png")
            b.Save(FileHelper.DataFolder & "map.png")
        Catch ex As Exception

        End Try
        b.Dispose()

    End Sub

    ''' <summary>
    ''' Returns the centre of the polygon's bounding box, with X as longitude and Y as latitude.
    ''' Example: longitudes from -3 to -2 and latitudes from 51 to 52 give (-2.5, 51.5). An empty
    ''' polygon leaves the extents at 0, so the centre comes out as (0, 0).
    ''' </summary>
    Private Shared Sub FindCenterOfMapPolygon(polygon As GMapPolygon, ByRef centerX As Double, ByRef centerY As Double)
        Dim minx As Double
        Dim miny As Double
        Dim maxx As Double
        Dim maxy As Double
        FindMinMaxOfMapPolygon(polygon, minx, miny, maxx, maxy)
        centerX = minx + (maxx - minx) / 2
        centerY = miny + (maxy - miny) / 2
    End Sub


    ''' <summary>
    ''' Uses the same midpoint calculation as FindCenterOfMapPolygon, applied to the combined
    ''' extents of PrintMap's boundary overlays.
    ''' </summary>
    Private Shared Sub FindCenterOfPrintMap(ByRef centerX As Double, ByRef centerY As Double)
        Dim minx As Double
        Dim miny As Double
        Dim maxx As Double
        Dim maxy As Double
        FindMinMaxOfAllBoundaryInPrintMap(minx, miny, maxx, maxy)
        centerX = minx + (maxx - minx) / 2
        centerY = miny + (maxy - miny) / 2
    End Sub

    ''' <summary>
    ''' Combines the bounding boxes of every "Boundary" overlay on PrintMap, using only each
    ''' overlay's first polygon. Overlay index 0 sets the starting values, and each later boundary
    ''' overlay widens them with Min and Max.
    ''' </summary>
    Private Shared Sub FindMinMaxOfAllBoundaryInPrintMap(ByRef minx As Double, ByRef miny As Double, ByRef maxx As Double, ByRef maxy As Double)
        Dim tempMinX As Double
        Dim tempMinY As Double
        Dim tempMaxX As Double
        Dim tempMaxY As Double
        For c = 0 To PrintMap.Overlays.Count - 1
            If PrintMap.Overlays(c).Id = "Boundary" Then
                FindMinMaxOfMapPolygon(PrintMap.Overlays(c).Polygons(0), tempMinX, tempMinY, tempMaxX, tempMaxY)
                If c = 0 Then
                    minx = tempMinX
                    miny = tempMinY
                    maxx = tempMaxX
                    maxy = tempMaxY
                Else
                    minx = Math.Min(tempMinX, minx)
                    miny = Math.Min(tempMinY, miny)
                    maxx = Math.Max(tempMaxX, maxx)
                    maxy = Math.Max(tempMaxY, maxy)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Produces the same extents as FindMinMaxOfAllBoundaryInPrintMap, packed into a RectLatLng
    ''' built from the minimum latitude, the minimum longitude, the longitude span and the latitude
    ''' span.
    ''' </summary>
    Private Shared Function FindMinMaxOfAllBoundaryInPrintMapAsRect() As RectLatLng
        Dim tempMinX As Double
        Dim tempMinY As Double
        Dim tempMaxX As Double
        Dim tempMaxY As Double
        Dim minx As Double
        Dim miny As Double
        Dim maxx As Double
        Dim maxy As Double
        For c = 0 To PrintMap.Overlays.Count - 1
            If PrintMap.Overlays(c).Id = "Boundary" Then
                FindMinMaxOfMapPolygon(PrintMap.Overlays(c).Polygons(0), tempMinX, tempMinY, tempMaxX, tempMaxY)
                If c = 0 Then
                    minx = tempMinX
                    miny = tempMinY
                    maxx = tempMaxX
                    maxy = tempMaxY
                Else
                    minx = Math.Min(tempMinX, minx)
                    miny = Math.Min(tempMinY, miny)
                    maxx = Math.Max(tempMaxX, maxx)
                    maxy = Math.Max(tempMaxY, maxy)
                End If
            End If
        Next
        FindMinMaxOfAllBoundaryInPrintMapAsRect = New RectLatLng(miny, minx, maxx - minx, maxy - miny)
    End Function

    ''' <summary>
    ''' Starts the extents from the first point and widens them with each later point; X is
    ''' longitude and Y is latitude. With no points, the ByRef arguments keep whatever values the
    ''' caller passed in.
    ''' </summary>
    Private Shared Sub FindMinMaxOfMapPolygon(polygon As GMapPolygon, ByRef minx As Double, ByRef miny As Double, ByRef maxx As Double, ByRef maxy As Double)
        For c = 0 To polygon.Points.Count - 1
            If c = 0 Then
                minx = polygon.Points(c).Lng
                miny = polygon.Points(c).Lat
                maxx = polygon.Points(c).Lng
                maxy = polygon.Points(c).Lat
            Else
                minx = Math.Min(polygon.Points(c).Lng, minx)
                miny = Math.Min(polygon.Points(c).Lat, miny)
                maxx = Math.Max(polygon.Points(c).Lng, maxx)
                maxy = Math.Max(polygon.Points(c).Lat, maxy)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the polygon's area in hectares, or -1 for an empty list. Points are projected to UTM
    ''' eastings and northings in metres, and the shoelace formula sums x(v)*y(v+1) - x(v+1)*y(v)
    ''' around the closed ring. Example: a 100 m square traced (0,0), (100,0), (100,100), (0,100)
    ''' sums to 20000, which halves to 10000 square metres and divides by 10000 to give 1 ha.
    ''' </summary>
    Public Shared Function CalcSizeOfPolygon(polygon As System.Collections.Generic.List(Of PointLatLng)) As Double
        Dim polySize As Double = 0
        Dim UTMConvert As New UTMConversion.UTMConvert
        Dim thisPolygon As List(Of BoundaryPoint) = New List(Of BoundaryPoint)
        If polygon.Count = 0 Then
            Return -1
        End If


        Dim tempGridX As Double
        Dim tempGridY As Double


        For v As Integer = 0 To polygon.Count - 1
            ' Points are copied into BoundaryPoint objects so each grid coordinate can be stored
            ' beside its point without changing the caller's list.
            Dim thisPoint As BoundaryPoint = New BoundaryPoint(polygon(v).Lat, polygon(v).Lng)
            thisPolygon.Add(thisPoint)
        Next

        ' The UTM zone is calculated once, from the first point's longitude, before the per-point
        ' conversions below.
        UTMConvert.Lon = thisPolygon(0).Lng
        UTMConvert.CalcUTMZone()
        ' A copy of the first point is appended when the ring is not already closed. Without it,
        ' the shoelace loop below would leave out the edge from the last point back to the first,
        ' and the area would be wrong.
        If thisPolygon(0).Lng <> thisPolygon(thisPolygon.Count - 1).Lng Or thisPolygon(0).Lat <> thisPolygon(thisPolygon.Count - 1).Lat Then
            thisPolygon.Add(New BoundaryPoint(thisPolygon(0).Lat, thisPolygon(0).Lng))
        End If

        ' Every point, including the closing copy, gets its easting and northing stored on its
        ' BoundaryPoint.
        For v As Integer = 0 To thisPolygon.Count - 1
            UTMConvert.Lon = thisPolygon(v).Lng
            UTMConvert.Lat = thisPolygon(v).Lat
            UTMConvert.LLtoUTM()
            thisPolygon(v).GridX = UTMConvert.UTMEasting
            thisPolygon(v).GridY = UTMConvert.UTMNorthing
        Next
        Dim polysizeinML As Double = 0
        Dim TempArea As Double
        ' The loop stops at Count - 2 because each step pairs point v with point v + 1; the
        ' closing copy supplies the final pair.
        For v As Integer = 0 To thisPolygon.Count - 2
            tempGridY = thisPolygon(v).GridX * thisPolygon(v + 1).GridY
            tempGridX = thisPolygon(v + 1).GridX * thisPolygon(v).GridY
            TempArea = tempGridY - tempGridX
            polysizeinML = polysizeinML + TempArea

        Next
        ' Halving the shoelace sum gives square metres, and dividing by 10000 turns square metres
        ' into hectares.
        polysizeinML = (polysizeinML / 2) / 10000

        ' A clockwise ring gives a negative sum, so the sign is dropped to make the area the same
        ' in either direction.
        If polysizeinML < 0 Then
            polysizeinML = polysizeinML * -1
        End If
        polySize = polysizeinML

        Return polySize
    End Function

    ''' <summary>
    ''' Runs the list overload on the polygon's own Points collection.
    ''' </summary>
    Public Shared Function CalcSizeOfPolygon(polygon As GMapPolygon) As Double
        Return CalcSizeOfPolygon(polygon.Points)
    End Function

    ''' <summary>
    ''' Reassigns the map's current position to itself. This class uses that reassignment to make a
    ''' map redraw after its overlays change, and many methods below repeat it inline.
    ''' </summary>
    Public Shared Sub Refresh(map As GMap.NET.WindowsForms.GMapControl)
        map.Position = New GMap.NET.PointLatLng(map.Position.Lat, map.Position.Lng)
    End Sub

    ''' <summary>
    ''' Removes every overlay from MainMap. The loop runs from the end so that each RemoveAt leaves
    ''' the indices still to be visited unchanged.
    ''' </summary>
    Public Shared Sub ClearAllOverlays()
        If MainMap.Overlays.Count > 0 Then
            For c = MainMap.Overlays.Count - 1 To 0 Step -1
                MainMap.Overlays.RemoveAt(c)
            Next
        End If
        Refresh(MainMap)
    End Sub

    ''' <summary>
    ''' Takes an index of the kind FindLayerByName returns; -1, meaning no match, is ignored.
    ''' </summary>
    Public Shared Sub ClearSelectedOverlay(overlayIndex As Int16)
        If Not overlayIndex = -1 Then
            MainMap.Overlays.RemoveAt(overlayIndex)
            Refresh(MainMap)
        End If
    End Sub

    ''' <summary>
    ''' Left(Id, 8) matches both the plain "Boundary" Id and the "Boundary|guid" Ids created by
    ''' AddFieldBoundaryOverlay. PrintMap is then emptied of all its overlays, including the marker
    ''' overlay from PrintBoundaryMap, not only its boundaries.
    ''' </summary>
    Public Shared Sub ClearBoundaryOverlays()
        If MainMap.Overlays.Count > 0 Then
            For c = MainMap.Overlays.Count - 1 To 0 Step -1
                If Left(MainMap.Overlays(c).Id, 8) = "Boundary" Then
                    MainMap.Overlays.RemoveAt(c)
                End If
            Next
        End If
        PrintMap.Overlays.Clear()
    End Sub

    ''' <summary>
    ''' Removes MainMap overlays whose Id is exactly "PointJob". Like the boundary and zone-map
    ''' Clear methods, it then empties PrintMap completely.
    ''' </summary>
    Public Shared Sub ClearPointJobOverlays()
        If MainMap.Overlays.Count > 0 Then
            For c = MainMap.Overlays.Count - 1 To 0 Step -1
                If MainMap.Overlays(c).Id = "PointJob" Then
                    MainMap.Overlays.RemoveAt(c)
                End If
            Next
        End If
        PrintMap.Overlays.Clear()
    End Sub

    ''' <summary>
    ''' Removes MainMap overlays whose Id is exactly "ZoneMap", then empties PrintMap completely.
    ''' </summary>
    Public Shared Sub ClearZoneMapOverlays()
        If MainMap.Overlays.Count > 0 Then
            For c = MainMap.Overlays.Count - 1 To 0 Step -1
                If MainMap.Overlays(c).Id = "ZoneMap" Then
                    MainMap.Overlays.RemoveAt(c)
                End If
            Next
        End If
        PrintMap.Overlays.Clear()
    End Sub

    ''' <summary>
    ''' Matches only the exact Id "Boundary", so a "Boundary|guid" overlay on SurfaceMap stays in
    ''' place.
    ''' </summary>
    Public Shared Sub ClearBoundaryOverlaysFromSurfaceMap()
        If SurfaceMap.Overlays.Count > 0 Then
            For c = SurfaceMap.Overlays.Count - 1 To 0 Step -1
                If SurfaceMap.Overlays(c).Id = "Boundary" Then
                    SurfaceMap.Overlays.RemoveAt(c)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Removes the editing overlay built by AddFieldBoundaryOverlayFromLocalJobFileForEdit. The
    ''' Clear methods for the other edit Ids below use the same backwards-index loop.
    ''' </summary>
    Public Shared Sub ClearEditBoundaryOverlay()
        If MainMap.Overlays.Count > 0 Then
            For c = MainMap.Overlays.Count - 1 To 0 Step -1
                If MainMap.Overlays(c).Id = "EditBoundary" Then
                    MainMap.Overlays.RemoveAt(c)
                End If
            Next
        End If
    End Sub

    Public Shared Sub ClearEditPointJobOverlay()
        If MainMap.Overlays.Count > 0 Then
            For c = MainMap.Overlays.Count - 1 To 0 Step -1
                If MainMap.Overlays(c).Id = "EditPointJob" Then
                    MainMap.Overlays.RemoveAt(c)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Removes every EditZoneMap overlay. Both zone-map rebuild methods add a new overlay with this
    ''' Id each time they run, so calling this first keeps copies from piling up.
    ''' </summary>
    Public Shared Sub ClearEditZoneMapOverlay()
        If MainMap.Overlays.Count > 0 Then
            For c = MainMap.Overlays.Count - 1 To 0 Step -1
                If MainMap.Overlays(c).Id = "EditZoneMap" Then
                    MainMap.Overlays.RemoveAt(c)
                End If
            Next
        End If
    End Sub

    Public Shared Sub ClearNewBoundaryOverlay()
        If MainMap.Overlays.Count > 0 Then
            For c = MainMap.Overlays.Count - 1 To 0 Step -1
                If MainMap.Overlays(c).Id = "NewBoundary" Then
                    MainMap.Overlays.RemoveAt(c)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Clears all job content from MainMap in one pass: JobOverlay, PointJob, every Id starting
    ''' with "Boundary", and ZoneMap. Unlike the single-type Clear methods, it leaves PrintMap
    ''' alone.
    ''' </summary>
    Public Shared Sub ClearSingleJobOverlay()
        If MainMap.Overlays.Count > 0 Then
            For c = MainMap.Overlays.Count - 1 To 0 Step -1
                If MainMap.Overlays(c).Id = "JobOverlay" Or MainMap.Overlays(c).Id = "PointJob" Or Left(MainMap.Overlays(c).Id, 8) = "Boundary" Or MainMap.Overlays(c).Id = "ZoneMap" Then
                    MainMap.Overlays.RemoveAt(c)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' The JobMap counterpart. It removes only JobOverlay overlays, which is the Id used by the
    ''' as-applied and point-value job drawings.
    ''' </summary>
    Public Shared Sub ClearSingleJobOverlayForJob()
        If JobMap.Overlays.Count > 0 Then
            For c = JobMap.Overlays.Count - 1 To 0 Step -1
                If JobMap.Overlays(c).Id = "JobOverlay" Then
                    JobMap.Overlays.RemoveAt(c)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Removes the rotated-grid layer, its sample points and its zone map, then redraws MainMap.
    ''' </summary>
    Public Shared Sub ClearRotatedGridOverlay()
        If MainMap.Overlays.Count > 0 Then
            For c = MainMap.Overlays.Count - 1 To 0 Step -1
                If MainMap.Overlays(c).Id = "RotatedGrid" Or MainMap.Overlays(c).Id = "RotatedGridSamples" Or MainMap.Overlays(c).Id = "RotatedGridZoneMap" Then
                    MainMap.Overlays.RemoveAt(c)
                End If
            Next
        End If
        Refresh(MainMap)
    End Sub

    ''' <summary>
    ''' Loads a boundary job for editing. Each file point becomes a clickable marker whose Tag and
    ''' index equal the point's position in the file, and the same points form one outline polygon.
    ''' Because marker index and polygon vertex index stay equal, UpdateBoundaryPoint and
    ''' UpdateLocalFieldBoundaryFileFromMarkers can reach both with one number. Nothing happens if
    ''' the file cannot be fetched or loaded.
    ''' </summary>
    Public Shared Sub AddFieldBoundaryOverlayFromLocalJobFileForEdit(XMLFilename As String)
        If WebSync.CheckLocalFileAndDownload(XMLFilename, False) Then

            Dim mypwxml As New PWXML
            If mypwxml.LoadXMLFile(FileHelper.LocalStorage & XMLFilename) Then
                mypwxml.ReadBoundaryJob()

                ' The centre is the midpoint of the header extents, with X as longitude and Y as
                ' latitude. Example: a MinX of -3 and a MaxX of -2 give a LastCenterX of -2.5.
                LastCenterX = (mypwxml.PWXMLHeader.MaxX - mypwxml.PWXMLHeader.MinX) / 2 + mypwxml.PWXMLHeader.MinX
                LastCenterY = (mypwxml.PWXMLHeader.MaxY - mypwxml.PWXMLHeader.MinY) / 2 + mypwxml.PWXMLHeader.MinY

                Dim boundaryOverlay As New GMapOverlay("EditBoundary")
                ' One marker image is loaded and shared by every marker in this overlay.
                Dim m_Bitmap As New Bitmap(FileHelper.ProgramFolder & "spot2.png")
                Dim route As New List(Of PointLatLng)
                For v As Long = 0 To mypwxml.PWXMLPointCount - 1
                    Dim gMarker As GMarkerGoogle = New GMarkerGoogle(New GMap.NET.PointLatLng(mypwxml.PWXMLPoints(v).Latitude, mypwxml.PWXMLPoints(v).Longitude), m_Bitmap)
                    ' The marker image is drawn 4 pixels left of and 4 pixels above its anchor
                    ' point.
                    gMarker.Offset = New Point(-4, -4)
                    gMarker.Tag = v.ToString
                    gMarker.IsHitTestVisible = True
                    boundaryOverlay.Markers.Add(gMarker)
                    route.Add(New GMap.NET.PointLatLng(mypwxml.PWXMLPoints(v).Latitude, mypwxml.PWXMLPoints(v).Longitude))
                Next
                ' The polygon is named after the file, and its alpha-0 fill leaves only the blue
                ' outline visible.
                Dim routePoly As New GMapPolygon(route, XMLFilename)
                routePoly.Stroke = New Pen(Color.Blue, 1)
                routePoly.Fill = New SolidBrush(Color.FromArgb(0, 0, 0, 0))
                boundaryOverlay.Polygons.Add(routePoly)
                MainMap.Overlays.Add(boundaryOverlay)
                MainMap.Position = New GMap.NET.PointLatLng(LastCenterY, LastCenterX)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads a point job's points as clickable edit markers tagged with their file index. Unlike
    ''' the boundary edit loader, it builds no polygon. It updates LastCenterX and LastCenterY but
    ''' does not move the map to them; it only redraws the map where it is.
    ''' </summary>
    Public Shared Sub AddPointJobOverlayFromLocalJobFileForEdit(XMLFilename As String)
        If WebSync.CheckLocalFileAndDownload(XMLFilename, False) Then

            Dim mypwxml As New PWXML
            If mypwxml.LoadXMLFile(FileHelper.LocalStorage & XMLFilename) Then
                mypwxml.ReadPointJob()

                LastCenterX = (mypwxml.PWXMLHeader.MaxX - mypwxml.PWXMLHeader.MinX) / 2 + mypwxml.PWXMLHeader.MinX
                LastCenterY = (mypwxml.PWXMLHeader.MaxY - mypwxml.PWXMLHeader.MinY) / 2 + mypwxml.PWXMLHeader.MinY

                Dim boundaryOverlay As New GMapOverlay("EditPointJob")
                Dim m_Bitmap As New Bitmap(FileHelper.ProgramFolder & "spot2.png")
                Dim route As New List(Of PointLatLng)
                For v As Long = 0 To mypwxml.PWXMLPointCount - 1
                    Dim gMarker As GMarkerGoogle = New GMarkerGoogle(New GMap.NET.PointLatLng(mypwxml.PWXMLPoints(v).Latitude, mypwxml.PWXMLPoints(v).Longitude), m_Bitmap)
                    gMarker.Offset = New Point(-4, -4)
                    gMarker.Tag = v.ToString
                    gMarker.IsHitTestVisible = True
                    boundaryOverlay.Markers.Add(gMarker)
                Next
                MainMap.Overlays.Add(boundaryOverlay)
                MainMap.Position = New GMap.NET.PointLatLng(MainMap.Position.Lat, MainMap.Position.Lng)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads a zone-map job for editing and copies it into ZoneMapHelper, which is reset first.
    ''' Each polyline becomes both a ZoneMapHelper polygon and an overlay polygon, in the same
    ''' order. A polyline becomes an island polygon only when its Island string is exactly "True".
    ''' </summary>
    Public Shared Sub AddZoneMapOverlayFromLocalJobFileForEdit(XMLFilename As String)
        If WebSync.CheckLocalFileAndDownload(XMLFilename, False) Then

            Dim mypwxml As New PWXML
            If mypwxml.LoadXMLFile(FileHelper.LocalStorage & XMLFilename) Then
                mypwxml.ReadWholeJob()

                LastCenterX = (mypwxml.PWXMLHeader.MaxX - mypwxml.PWXMLHeader.MinX) / 2 + mypwxml.PWXMLHeader.MinX
                LastCenterY = (mypwxml.PWXMLHeader.MaxY - mypwxml.PWXMLHeader.MinY) / 2 + mypwxml.PWXMLHeader.MinY

                Dim boundaryOverlay As New GMapOverlay("EditZoneMap")
                ZoneMapHelper.ResetAllPolygons()
                For v As Long = 0 To mypwxml.PWXMLPolyLineCount - 1
                    If mypwxml.PWXMLPolyLine(v).Island = "True" Then
                        ZoneMapHelper.AddNewPolygon(True)
                    Else
                        ZoneMapHelper.AddNewPolygon(False)
                    End If
                    Dim route As New List(Of PointLatLng)
                    For t As Long = 0 To mypwxml.PWXMLPolyLine(v).NumPoints - 1
                        route.Add(New GMap.NET.PointLatLng(mypwxml.PWXMLPolyLine(v).Points(t).Latitude, mypwxml.PWXMLPolyLine(v).Points(t).Longitude))
                        ' ConvertGPSToMap writes the grid coordinates back into the point's GridX
                        ' and GridY. Those values, together with the GPS values, are then stored
                        ' in the polygon just added; PolygonsCount is that polygon's number
                        ' because ZoneMapHelper numbers its polygons from 1.
                        GPSHelper.ConvertGPSToMap(mypwxml.PWXMLPolyLine(v).Points(t).Longitude, mypwxml.PWXMLPolyLine(v).Points(t).Latitude, mypwxml.PWXMLPolyLine(v).Points(t).GridX, mypwxml.PWXMLPolyLine(v).Points(t).GridY)
                        ZoneMapHelper.AddPointToPolygon(ZoneMapHelper.PolygonsCount, mypwxml.PWXMLPolyLine(v).Points(t).GridX, mypwxml.PWXMLPolyLine(v).Points(t).GridY, mypwxml.PWXMLPolyLine(v).Points(t).Longitude, mypwxml.PWXMLPolyLine(v).Points(t).Latitude)

                    Next
                    Dim routePoly As New GMapPolygon(route, XMLFilename)
                    routePoly.Fill = New SolidBrush(Color.FromArgb(0, 0, 0, 0))
                    ' ZoneMapHelper.CurrentPolygon counts from 1 while overlay polygons count from
                    ' 0, hence the "- 1". Example: a CurrentPolygon of 2 highlights v = 1, the
                    ' second polyline, with a red outline and a faint white fill. All other
                    ' polygons get a black outline and no fill.
                    If ZoneMapHelper.CurrentPolygon - 1 = v Then
                        routePoly.Stroke = New Pen(Color.Red, 2)
                        routePoly.Fill = New SolidBrush(Color.FromArgb(50, 255, 255, 255))
                    Else
                        routePoly.Stroke = New Pen(Color.Black, 2)
                    End If


                    boundaryOverlay.Polygons.Add(routePoly)

                Next
                MainMap.Overlays.Add(boundaryOverlay)
                MainMap.Position = New GMap.NET.PointLatLng(LastCenterY, LastCenterX)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the EditZoneMap overlay from ZoneMapHelper's polygons and points, which both count
    ''' from 1, using gpsy as latitude and gpsx as longitude. It adds a new overlay without removing
    ''' the old one, so ClearEditZoneMapOverlay must run first to avoid duplicates. CurrentPolygon
    ''' is compared directly with p here because both count from 1.
    ''' </summary>
    Public Shared Sub AddZoneMapOverlayFromLocalJobFileForEditFromPolygons()
        Dim boundaryOverlay As New GMapOverlay("EditZoneMap")
        For p As Long = 1 To ZoneMapHelper.PolygonsCount
            Dim pointList As New List(Of GMap.NET.PointLatLng)
            For c = 1 To ZoneMapHelper.Polygons(p).PolyPointCount
                pointList.Add(New GMap.NET.PointLatLng(ZoneMapHelper.Polygons(p).PolyPoints(c).gpsy, ZoneMapHelper.Polygons(p).PolyPoints(c).gpsx))
            Next

            Dim routePoly As New GMapPolygon(pointList, "")
            routePoly.Fill = New SolidBrush(Color.FromArgb(0, 0, 0, 0))
            If ZoneMapHelper.CurrentPolygon <> p Then
                routePoly.Stroke = New Pen(Color.Black, 2)
            Else
                routePoly.Stroke = New Pen(Color.Red, 2)
                routePoly.Fill = New SolidBrush(Color.FromArgb(50, 255, 255, 255))
            End If
            boundaryOverlay.Polygons.Add(routePoly)

        Next
        MainMap.Overlays.Add(boundaryOverlay)
        MainMap.Position = New GMap.NET.PointLatLng(MainMap.Position.Lat, MainMap.Position.Lng)
    End Sub

    ''' <summary>
    ''' Adds a round, clickable marker at the given position to each EditZoneMap overlay, tagged
    ''' with that overlay's index. The Single inputs are widened to Double for the position.
    ''' </summary>
    Public Shared Sub AddMarkerToZoneMapForSplit(gpsx As Single, gpsy As Single)

        For c = 0 To MainMap.Overlays.Count - 1
            If MainMap.Overlays(c).Id = "EditZoneMap" Then

                Dim m_Bitmap As New Bitmap(FileHelper.ProgramFolder & "spot2_round.png")
                Dim gMarker As GMarkerGoogle = New GMarkerGoogle(New GMap.NET.PointLatLng(CDbl(gpsy), CDbl(gpsx)), m_Bitmap)
                gMarker.Offset = New Point(-4, -4)
                gMarker.Tag = c.ToString
                gMarker.IsHitTestVisible = True
                MainMap.Overlays(c).Markers.Add(gMarker)
                MainMap.Position = New GMap.NET.PointLatLng(MainMap.Position.Lat, MainMap.Position.Lng)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Recolours the existing EditZoneMap polygons after the current polygon changes, using the
    ''' same 1-based to 0-based mapping as the loaders. The current polygon gets a red outline and a
    ''' faint white fill; all others get a black outline and no fill.
    ''' </summary>
    Public Shared Sub UpdateEditZoneMapColours()
        For c = 0 To MainMap.Overlays.Count - 1
            If MainMap.Overlays(c).Id = "EditZoneMap" Then
                For p = 0 To MainMap.Overlays(c).Polygons.Count - 1
                    If p = ZoneMapHelper.CurrentPolygon - 1 Then
                        MainMap.Overlays(c).Polygons(p).Stroke = New Pen(Color.Red, 2)
                        MainMap.Overlays(c).Polygons(p).Fill = New SolidBrush(Color.FromArgb(50, 255, 255, 255))
                    Else
                        MainMap.Overlays(c).Polygons(p).Stroke = New Pen(Color.Black, 2)
                        MainMap.Overlays(c).Polygons(p).Fill = New SolidBrush(Color.FromArgb(0, 0, 0, 0))
                    End If
                Next
            End If
        Next
        MainMap.Position = New GMap.NET.PointLatLng(MainMap.Position.Lat, MainMap.Position.Lng)
    End Sub

    ''' <summary>
    ''' Moves both the marker and the polygon vertex at the same index in the first EditBoundary
    ''' overlay. PointNumber is the 0-based index that the loader stored in the marker's Tag; an
    ''' index past the end throws from the collection.
    ''' </summary>
    Public Shared Sub UpdateBoundaryPoint(PointNumber As Long, Longitude As Double, Latitude As Double)
        For c = 0 To MainMap.Overlays.Count - 1
            If MainMap.Overlays(c).Id = "EditBoundary" Then
                MainMap.Overlays(c).Markers(PointNumber).Position = New GMap.NET.PointLatLng(Latitude, Longitude)
                MainMap.Overlays(c).Polygons(0).Points(PointNumber) = New GMap.NET.PointLatLng(Latitude, Longitude)
                MainMap.Position = New GMap.NET.PointLatLng(MainMap.Position.Lat, MainMap.Position.Lng)

                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the index of the first MainMap overlay whose Id equals name exactly, or -1 if there
    ''' is none. Ids such as "Boundary|guid" must be passed in full.
    ''' </summary>
    Public Shared Function FindLayerByName(name As String) As Int16
        Dim layerNumber As Int16 = -1
        For c = 0 To MainMap.Overlays.Count - 1
            If MainMap.Overlays(c).Id = name Then
                layerNumber = c
                Exit For
            End If
        Next
        Return layerNumber
    End Function

    ''' <summary>
    ''' Moves point PointNumber of the RotatedGrid layer, where PointNumber counts from 1 as in the
    ''' Tags set by AddPointToRotatedGrid. The marker moves only if it exists, and the line's vertex
    ''' moves only when the layer holds exactly one polygon.
    ''' </summary>
    Public Shared Sub UpdatePointInRotatedGrid(newPos As PointLatLng, PointNumber As Int16)
        Dim thisLayer As Int16 = FindLayerByName("RotatedGrid")
        ' Markers.Count > PointNumber - 1 is the bounds check for the 1-based PointNumber.
        If MainMap.Overlays(thisLayer).Markers.Count > PointNumber - 1 Then
            MainMap.Overlays(thisLayer).Markers(PointNumber - 1).Position = newPos
        End If
        If MainMap.Overlays(thisLayer).Polygons.Count = 1 Then
            MainMap.Overlays(thisLayer).Polygons(0).Points(PointNumber - 1) = newPos
        End If
        MainMap.Position = New GMap.NET.PointLatLng(MainMap.Position.Lat, MainMap.Position.Lng)
    End Sub

    ''' <summary>
    ''' Adds a numbered, clickable marker to the RotatedGrid layer. The first call creates the layer
    ''' containing only that marker. Any later call appends the marker and also adds a red line
    ''' polygon joining the layer's first two markers; that polygon is the one
    ''' UpdatePointInRotatedGrid edits.
    ''' </summary>
    Public Shared Sub AddPointToRotatedGrid(Longitude As Double, Latitude As Double, PointNumber As Int16)
        Dim thisLayer As Int16 = FindLayerByName("RotatedGrid")

        Dim m_Bitmap As New Bitmap(FileHelper.ProgramFolder & "spot2_round.png")
        Dim gMarker As GMarkerGoogle = New GMarkerGoogle(New GMap.NET.PointLatLng(Latitude, Longitude), m_Bitmap)
        gMarker.Offset = New Point(-4, -4)
        gMarker.Tag = PointNumber.ToString
        gMarker.IsHitTestVisible = True
        gMarker.ToolTipText = PointNumber.ToString
        gMarker.ToolTipMode = MarkerTooltipMode.Always
        If thisLayer = -1 Then
            Dim boundaryOverlay As New GMapOverlay("RotatedGrid")
            boundaryOverlay.Markers.Add(gMarker)
            MainMap.Overlays.Add(boundaryOverlay)
        Else
            MainMap.Overlays(thisLayer).Markers.Add(gMarker)
            Dim route As New List(Of PointLatLng)
            route.Add(MainMap.Overlays(thisLayer).Markers(0).Position)
            route.Add(MainMap.Overlays(thisLayer).Markers(1).Position)
            Dim routeLine As New GMapPolygon(route, "line")
            routeLine.Stroke = New Pen(New SolidBrush(Color.Red), 3)
            MainMap.Overlays(thisLayer).Polygons.Add(routeLine)
        End If
        MainMap.Position = New GMap.NET.PointLatLng(MainMap.Position.Lat, MainMap.Position.Lng)
    End Sub

    ''' <summary>
    ''' Replaces the RotatedGridSamples layer. The first existing one is removed, then a new layer
    ''' of green, non-clickable sample markers tagged with SampleId is inserted at index 0. That
    ''' puts it first in the overlay collection, so all other overlays draw over it.
    ''' </summary>
    Public Shared Sub AddPointsRotatedGridSample(samplePoints As List(Of SamplePointLatLng))
        For c = 0 To MainMap.Overlays.Count - 1
            If MainMap.Overlays(c).Id = "RotatedGridSamples" Then
                MainMap.Overlays.RemoveAt(c)
                Exit For

            End If

        Next
        Dim telkOverlay = New GMapOverlay("RotatedGridSamples")
        For Each p As SamplePointLatLng In samplePoints
            Dim gMarker As GMarkerGoogle = New GMarkerGoogle(p.GetPoint(), GMarkerGoogleType.green_dot)
            gMarker.Tag = p.SampleId
            gMarker.IsHitTestVisible = False
            telkOverlay.Markers.Add(gMarker)
        Next
        MainMap.Overlays.Insert(0, telkOverlay)

        MainMap.Position = New GMap.NET.PointLatLng(MainMap.Position.Lat, MainMap.Position.Lng)
    End Sub

    ''' <summary>
    ''' Appends a point-job marker to each EditPointJob overlay. Its Tag is the marker count before
    ''' the add, which equals its new index. Unlike the markers loaded from a file, it is not
    ''' clickable.
    ''' </summary>
    Public Shared Sub AddPointToPointJob(Longitude As Double, Latitude As Double)
        For c = 0 To MainMap.Overlays.Count - 1
            If MainMap.Overlays(c).Id = "EditPointJob" Then

                Dim m_Bitmap As New Bitmap(FileHelper.ProgramFolder & "spot2.png")
                Dim gMarker As GMarkerGoogle = New GMarkerGoogle(New GMap.NET.PointLatLng(Latitude, Longitude), m_Bitmap)
                gMarker.Offset = New Point(-4, -4)
                gMarker.Tag = MainMap.Overlays(c).Markers.Count.ToString
                gMarker.IsHitTestVisible = False
                MainMap.Overlays(c).Markers.Add(gMarker)
            End If
        Next
        MainMap.Position = New GMap.NET.PointLatLng(MainMap.Position.Lat, MainMap.Position.Lng)
    End Sub

    ''' <summary>
    ''' Moves the marker at 0-based index PointNumber in the first EditPointJob overlay.
    ''' </summary>
    Public Shared Sub UpdatePointJobPoint(PointNumber As Long, Longitude As Double, Latitude As Double)
        For c = 0 To MainMap.Overlays.Count - 1
            If MainMap.Overlays(c).Id = "EditPointJob" Then
                MainMap.Overlays(c).Markers(PointNumber).Position = New GMap.NET.PointLatLng(Latitude, Longitude)
                MainMap.Position = New GMap.NET.PointLatLng(MainMap.Position.Lat, MainMap.Position.Lng)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Removes the marker at index PointNumber from the first EditPointJob overlay. Later markers
    ''' move down one index but keep their old Tag strings.
    ''' </summary>
    Public Shared Sub DeletePointFromPointJob(PointNumber As Long, Longitude As Double, Latitude As Double)
        For c = 0 To MainMap.Overlays.Count - 1
            If MainMap.Overlays(c).Id = "EditPointJob" Then
                MainMap.Overlays(c).Markers.RemoveAt(PointNumber)
                MainMap.Position = New GMap.NET.PointLatLng(MainMap.Position.Lat, MainMap.Position.Lng)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes the edited EditBoundary marker positions into the boundary file under a new name,
    ''' deletes the old file, and returns the new name together with the points as text. Marker v
    ''' must match file point v, which holds when the overlay came from
    ''' AddFieldBoundaryOverlayFromLocalJobFileForEdit. Returns two empty strings when there is no
    ''' EditBoundary overlay or the file fails to load.
    ''' </summary>
    Public Shared Function UpdateLocalFieldBoundaryFileFromMarkers(XMLFilename As String) As (String, String)
        Dim NewFileName As String = ""
        Dim PointString As String = ""
        For c = 0 To MainMap.Overlays.Count - 1
            If MainMap.Overlays(c).Id = "EditBoundary" Then

                Dim thispwxml As New PWXML
                If thispwxml.LoadXMLFile(FileHelper.LocalStorage & XMLFilename) Then
                    thispwxml.ReadBoundaryJob()
                    For v As Long = 0 To thispwxml.PWXMLPointCount - 1
                        thispwxml.PWXMLPoints(v).Longitude = MainMap.Overlays(c).Markers(v).Position.Lng
                        thispwxml.PWXMLPoints(v).Latitude = MainMap.Overlays(c).Markers(v).Position.Lat
                        ' Points are written as longitude,latitude pairs separated by semicolons.
                        ' Example: the points (10.5, 20.25) and (10.75, 20.5) give
                        ' "10.5,20.25;10.75,20.5".
                        If v <> 0 Then
                            PointString = PointString & ";"
                        End If
                        PointString = PointString & thispwxml.PWXMLPoints(v).Longitude.ToString & "," & thispwxml.PWXMLPoints(v).Latitude.ToString
                    Next
                    ' The new file is written before the old one is deleted, so the old file is
                    ' removed only after the write call has returned.
                    NewFileName = thispwxml.CreateXMLFileNameOnly
                    thispwxml.WriteXMLDataToDisk(FileHelper.LocalStorage & NewFileName, "BB Core", True, "WT3")


                    thispwxml.ReleaseXMLFile()
                    FileHelper.DeleteJobFile(FileHelper.LocalStorage & XMLFilename)
                End If
            End If
        Next
        Return (NewFileName, PointString)
    End Function

    ''' <summary>
    ''' Rewrites a point-job file in place from the EditPointJob markers. Only the header is read,
    ''' so the points written are exactly the markers, in marker order, named 1 to n, with the other
    ''' numeric values written as 0.
    ''' </summary>
    Public Shared Sub UpdateLocalPointJobFileFromMarkers(XMLFilename As String)
        For c = 0 To MainMap.Overlays.Count - 1
            If MainMap.Overlays(c).Id = "EditPointJob" Then

                Dim thispwxml As New PWXML
                If thispwxml.LoadXMLFile(FileHelper.LocalStorage & XMLFilename) Then
                    thispwxml.ReadXMLHeaderRecord()
                    For p = 0 To MainMap.Overlays(c).Markers.Count - 1
                        thispwxml.AddPointToJob(MainMap.Overlays(c).Markers(p).Position.Lng, MainMap.Overlays(c).Markers(p).Position.Lat, 0, 0, 0, 0, 0, 0, (p + 1).ToString)
                    Next
                    thispwxml.WriteXMLDataToDisk(FileHelper.LocalStorage & XMLFilename, "BB Core", True, "WT3")
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Draws a boundary job file on the given control as a translucent red polygon with a blue
    ''' outline, then centres the control on the header extents. The clickable argument decides
    ''' whether the polygon responds to mouse hits.
    ''' </summary>
    Public Shared Sub AddFieldBoundaryOverlayFromLocalJobFile(XMLFilename As String, mapcontrol As GMapControl, clickable As Boolean)
        If WebSync.CheckLocalFileAndDownload(XMLFilename, False) Then
            Dim thisPwxml As New PWXML
            If thisPwxml.LoadXMLFile(FileHelper.LocalStorage & XMLFilename) Then

                thisPwxml.ReadBoundaryJob()

                Dim route As New List(Of GMap.NET.PointLatLng)
                For v As Long = 0 To thisPwxml.PWXMLPointCount - 1
                    route.Add(New GMap.NET.PointLatLng(thisPwxml.PWXMLPoints(v).Latitude, thisPwxml.PWXMLPoints(v).Longitude))
                Next

                Dim CenterX As Double = (thisPwxml.PWXMLHeader.MaxX - thisPwxml.PWXMLHeader.MinX) / 2 + thisPwxml.PWXMLHeader.MinX
                Dim CenterY As Double = (thisPwxml.PWXMLHeader.MaxY - thisPwxml.PWXMLHeader.MinY) / 2 + thisPwxml.PWXMLHeader.MinY

                Dim boundaryOverlay As New GMapOverlay("Boundary")
                Dim routePoly As New GMapPolygon(route, XMLFilename)
                routePoly.Fill = New SolidBrush(Color.FromArgb(50, 255, 0, 0))
                routePoly.Stroke = New Pen(Color.Blue, 1)
                routePoly.IsHitTestVisible = clickable
                boundaryOverlay.Polygons.Add(routePoly)
                ' Inserting at index 0 puts the boundary first in drawing order, so overlays added
                ' later with Add draw over it.
                mapcontrol.Overlays.Insert(0, boundaryOverlay)
                mapcontrol.Position = New GMap.NET.PointLatLng(CenterY, CenterX)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws a point job file's points on the given control through AddPWXMLPointJob, then centres
    ''' the control on the header extents.
    ''' </summary>
    Public Shared Sub AddPointJobOverlayFromLocalJobFile(XMLFilename As String, mapcontrol As GMapControl, clickable As Boolean)
        If WebSync.CheckLocalFileAndDownload(XMLFilename, False) Then


            Dim thisPwxml As New PWXML
            If thisPwxml.LoadXMLFile(FileHelper.LocalStorage & XMLFilename) Then

                thisPwxml.ReadPointJob()

                Dim CenterX As Double = (thisPwxml.PWXMLHeader.MaxX - thisPwxml.PWXMLHeader.MinX) / 2 + thisPwxml.PWXMLHeader.MinX
                Dim CenterY As Double = (thisPwxml.PWXMLHeader.MaxY - thisPwxml.PWXMLHeader.MinY) / 2 + thisPwxml.PWXMLHeader.MinY

                AddPWXMLPointJob(thisPwxml, mapcontrol)
                mapcontrol.Position = New GMap.NET.PointLatLng(CenterY, CenterX)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows a field's boundary on the given control and also on PrintMap. A missing local boundary
    ''' is downloaded first; drawing then uses CustomerData.CurrentBoundary, and nothing is drawn if
    ''' it holds no points. The control's overlay Id carries the field guid ("Boundary|" &amp;
    ''' guid), while the PrintMap copy uses the plain "Boundary" Id that PrintBoundaryMap and the
    ''' PrintMap extent methods search for. Both polygons are named with the guid.
    ''' </summary>
    Public Shared Sub AddFieldBoundaryOverlay(fieldguid As String, reposition As Boolean, control As GMapControl, clickable As Boolean, fillcolor As Color, linecolor As Color, linewidth As Integer)
        If Not BoundaryHelper.CheckForLocalBoundary(fieldguid) Then
            BBCoreWSHelper.DownloadBoundaryForField(fieldguid)
        End If

        If CustomerData.CurrentBoundary.Count > 0 Then


            Dim boundaryOverlay As New GMapOverlay("Boundary|" & fieldguid)
            Dim routePoly As New GMapPolygon(CustomerData.GetBoundaryAsLatLng, fieldguid)

            routePoly.Fill = New SolidBrush(fillcolor)
            routePoly.Stroke = New Pen(linecolor, linewidth)
            routePoly.IsHitTestVisible = clickable

            boundaryOverlay.Polygons.Add(routePoly)
            control.Overlays.Insert(0, boundaryOverlay)

            'add boundary to printmap also
            Dim boundaryOverlay2 As New GMapOverlay("Boundary")
            Dim routePoly2 As New GMapPolygon(CustomerData.GetBoundaryAsLatLng, fieldguid)
            ' The PrintMap copy always uses a translucent red fill, a thin blue outline and no hit
            ' testing, whatever style the caller passed.
            routePoly2.Fill = New SolidBrush(Color.FromArgb(90, 255, 0, 0))
            routePoly2.Stroke = New Pen(Color.Blue, 1)
            routePoly2.IsHitTestVisible = False
            boundaryOverlay2.Polygons.Add(routePoly2)
            PrintMap.Overlays.Add(boundaryOverlay2)

            ' The map is repositioned only when the field's extents can be read; it is then
            ' centred on the centre CustomerData computes from them.
            If reposition Then
                If BoundaryHelper.ReadExtents(fieldguid) Then
                    CustomerData.CalcCurrentCenter()
                    control.Position = New GMap.NET.PointLatLng(CustomerData.CurrentCenterY, CustomerData.CurrentCenterX)
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Removes every Tracking overlay, which covers both the device markers and the selected
    ''' device's trail drawn by UpdateTrackingInfo.
    ''' </summary>
    Public Shared Sub ClearTrackingOverlay()
        If MainMap.Overlays.Count > 0 Then
            For c = MainMap.Overlays.Count - 1 To 0 Step -1
                If MainMap.Overlays(c).Id = "Tracking" Then
                    MainMap.Overlays.RemoveAt(c)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Refreshes device locations and redraws the Tracking layer. Each marker's colour comes from
    ''' the minutes since the device last updated: under 60 green, under 1440 orange, otherwise the
    ''' large red stop marker; for example, 90 minutes gives orange. With nothing selected in
    ''' lstDevices, the map fits all the tracking markers. Otherwise the trail of
    ''' Devices(SelectedDeviceIndex) is drawn and the map zooms to the selected list item.
    ''' </summary>
    Public Shared Sub UpdateTrackingInfo(lstDevices As ListBox, SelectedDeviceIndex As Integer)
        BBCoreWSHelper.UpdateListOfDeviceLocations()
        ClearTrackingOverlay()
        Dim boundaryOverlay As New GMapOverlay("Tracking")
        For c = 0 To CustomerData.Devices.Count - 1
            ' Both X and Y must be non-zero; a device with zero in either coordinate is treated as
            ' having no position and gets no marker.
            If Not CustomerData.Devices(c).X = 0 And Not CustomerData.Devices(c).Y = 0 Then
                Dim timediff As Long = DateDiff(Microsoft.VisualBasic.DateInterval.Minute, CustomerData.Devices(c).LastUpdated, Now)
                Dim gMarker As GMarkerGoogle
                If timediff < 60 Then
                    gMarker = New GMarkerGoogle(New GMap.NET.PointLatLng(CustomerData.Devices(c).Y, CustomerData.Devices(c).X), GMarkerGoogleType.green_dot)
                ElseIf timediff < 1440 Then
                    gMarker = New GMarkerGoogle(New GMap.NET.PointLatLng(CustomerData.Devices(c).Y, CustomerData.Devices(c).X), GMarkerGoogleType.orange_dot)
                Else
                    gMarker = New GMarkerGoogle(New GMap.NET.PointLatLng(CustomerData.Devices(c).Y, CustomerData.Devices(c).X), GMarkerGoogleType.red_big_stop)
                End If

                gMarker.Tag = CustomerData.Devices(c).Guid
                gMarker.ToolTipText = CustomerData.Devices(c).Name
                gMarker.ToolTipMode = MarkerTooltipMode.Always
                boundaryOverlay.Markers.Add(gMarker)
            End If
        Next
        Dim markerindex As Long = MainMap.Overlays.Count
        MainMap.Overlays.Add(boundaryOverlay)

        If lstDevices.SelectedIndex = -1 Then
            ' ZoomAndCenterMarkers fits the view to the markers of the overlay whose Id is
            ' "Tracking".
            MainMap.ZoomAndCenterMarkers("Tracking")
        Else
            If SelectedDeviceIndex <> -1 Then

                ' The trail overlay also uses the Id "Tracking", so ClearTrackingOverlay removes
                ' it together with the markers.
                Dim vBoundary As New GMapOverlay("Tracking")
                Dim Alpha As Int16 = 128
                Dim x As Double
                Dim y As Double
                Dim firstPoint As Boolean = True
                Dim xx As Double
                Dim yy As Double

                ' PositionTrail holds position entries separated by "~", each split on "|". Only
                ' entries with more than four fields are used, taking field 0 as longitude and
                ' field 1 as latitude; a non-numeric value there throws.
                Dim positionTrail As String() = CustomerData.Devices(SelectedDeviceIndex).PositionTrail.Split("~")
                If positionTrail.Count > 0 Then
                    For c As Integer = 0 To positionTrail.Count - 1
                        Dim positionpart As String() = positionTrail(c).Split("|")
                        If positionpart.Count > 4 Then
                            x = Convert.ToDouble(positionpart(0))
                            y = Convert.ToDouble(positionpart(1))
                            If Not firstPoint Then


                                ' Each entry after the first is joined to the previous one (xx,
                                ' yy) by a half-transparent green strip as wide as the device's
                                ' implement.
                                Dim routePoly As New GMapPolygon(BuildTrailLine(xx, yy, x, y, CustomerData.Devices(SelectedDeviceIndex).ImplementWidth), "")
                                routePoly.Fill = New SolidBrush(Color.FromArgb(Alpha, 0, 255, 0))
                                routePoly.Stroke = New Pen(Color.FromArgb(Alpha, 0, 255, 0), 1)
                                routePoly.IsHitTestVisible = True

                                vBoundary.Polygons.Add(routePoly)

                            End If
                            xx = x
                            yy = y
                            firstPoint = False
                        End If
                    Next
                    MainMap.Overlays.Add(vBoundary)
                End If
            End If
            ZoomToSelectedDevice(lstDevices)
        End If


    End Sub

    ''' <summary>
    ''' Centres MainMap on the device of the selected list item, looked up by Guid, when both of its
    ''' coordinates are non-zero. The zoom changes to 18 only when it is below 12; for example, zoom
    ''' 10 becomes 18 and zoom 14 stays. SelectedItem must be a Device, and UpdateTrackingInfo calls
    ''' this only when an item is selected.
    ''' </summary>
    Public Shared Sub ZoomToSelectedDevice(lstDevices As ListBox)
        Dim devicename As String = CType(lstDevices.SelectedItem, Device).Guid
        Dim DeviceIndex As Integer = CustomerData.FindDeviceIndexByGuid(devicename)
        If Not DeviceIndex = -1 Then
            If Not CustomerData.Devices(DeviceIndex).Y = 0 And Not CustomerData.Devices(DeviceIndex).X = 0 Then

                MainMap.Position = New GMap.NET.PointLatLng(CustomerData.Devices(DeviceIndex).Y, CustomerData.Devices(DeviceIndex).X)
                If MainMap.Zoom < 12 Then
                    MainMap.Zoom = 18
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Fits MainMap to a job file's points. CalMinMaxOfPoints recalculates the header extents from
    ''' the loaded points before they are used. RectLatLng takes its top-left corner first, so MaxY
    ''' (north) and MinX (west) come before the longitude width and the latitude height.
    ''' </summary>
    Public Shared Sub ZoomToMinMaxLayer(fullfilename As String)
        Dim mypwxml As New PWXML
        If mypwxml.LoadXMLFile(fullfilename) Then
            mypwxml.ReadWholeJob()
            mypwxml.CalMinMaxOfPoints()
            Dim thisRectLat As New RectLatLng(mypwxml.PWXMLHeader.MaxY, mypwxml.PWXMLHeader.MinX, mypwxml.PWXMLHeader.MaxX - mypwxml.PWXMLHeader.MinX, mypwxml.PWXMLHeader.MaxY - mypwxml.PWXMLHeader.MinY)
            MainMap.SetZoomToFitRect(thisRectLat)
        End If
    End Sub

    ''' <summary>
    ''' Fits MainMap to the given extents. It skips Nothing, and it skips all-zero extents, which
    ''' the record parsers return when they read no point.
    ''' </summary>
    Public Shared Sub ZoomToMinMaxForMainMap(ext As MapExtents)
        If Not IsNothing(ext) Then
            If Not (ext.MinX = 0 And ext.MinY = 0 And ext.MaxX = 0 And ext.MaxY = 0) Then
                Dim thisRectLat As New RectLatLng(ext.MaxY, ext.MinX, ext.MaxX - ext.MinX, ext.MaxY - ext.MinY)
                MainMap.SetZoomToFitRect(thisRectLat)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The JobMap version of the fit. It has no all-zero check, so zero extents are passed straight
    ''' to SetZoomToFitRect.
    ''' </summary>
    Public Shared Sub ZoomToMinMaxForJob(ext As MapExtents)
        If Not IsNothing(ext) Then
            Dim thisRectLat As New RectLatLng(ext.MaxY, ext.MinX, ext.MaxX - ext.MinX, ext.MaxY - ext.MinY)
            JobMap.SetZoomToFitRect(thisRectLat)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the NewBoundary overlay with one marker per NewBoundary point. Moving the zoom up
    ''' one step and straight back makes the map redraw at the same zoom.
    ''' </summary>
    Public Shared Sub UpdateNewBoundary()
        ClearNewBoundaryOverlay()
        Dim boundaryOverlay As New GMapOverlay("NewBoundary")
        For c As Long = 0 To NewBoundary.GetNumPoints - 1
            Dim m_Bitmap As New Bitmap(FileHelper.ProgramFolder & "spot2.png")
            Dim gMarker As GMarkerGoogle = New GMarkerGoogle(NewBoundary.GetNewBoundaryPoint(c), m_Bitmap)
            gMarker.Offset = New Point(-4, -4)
            boundaryOverlay.Markers.Add(gMarker)
        Next
        Dim IMSindex As Long = MainMap.Overlays.Count
        MainMap.Overlays.Add(boundaryOverlay)
        Dim org As Double = MainMap.Zoom
        MainMap.Zoom = org + 1
        MainMap.Zoom = org
    End Sub

    ''' <summary>
    ''' Only names ending in "xml", in any letter case, are loaded; any other name returns Nothing.
    ''' Example: "job.XML" is loaded and "job.csv" is not.
    ''' </summary>
    Public Shared Function AddFileToMap(Filename As String) As MapExtents
        If LCase(Right$(Filename, 3)) = "xml" Then
            AddFileToMap = AddPWXMLToMap(Filename)
        Else
            AddFileToMap = Nothing
        End If
    End Function

    Public Shared Function AddFileToMapForJob(Filename As String) As MapExtents
        If LCase(Right$(Filename, 3)) = "xml" Then
            AddFileToMapForJob = AddPWXMLToMapForJob(Filename)
        Else
            AddFileToMapForJob = Nothing
        End If
    End Function
    ''' <summary>
    ''' Loads a job file onto MainMap and returns its header extents; if loading fails, it returns a
    ''' MapExtents with default values. The header's operation type id selects the drawing: 0
    ''' boundary, SOIL_SAMPLES point job, 4 feature map (spots when FeatureType is "Spot", otherwise
    ''' a continuous trail), 6 zone map, VARIABLERATEAPPLICATION, POINTVALUES, 9 contour, and any id
    ''' above 14 an as-applied trail. Example: an id of 20 draws an as-applied trail.
    ''' </summary>
    Private Shared Function AddPWXMLToMap(Filename As String) As MapExtents
        Dim thispwxml As New PWXML
        AddPWXMLToMap = New MapExtents
        If thispwxml.LoadXMLFile(Filename) Then
            thispwxml.ReadWholeJob()
            AddPWXMLToMap.MinX = thispwxml.PWXMLHeader.MinX
            AddPWXMLToMap.MinY = thispwxml.PWXMLHeader.MinY
            AddPWXMLToMap.MaxX = thispwxml.PWXMLHeader.MaxX
            AddPWXMLToMap.MaxY = thispwxml.PWXMLHeader.MaxY
            If thispwxml.PWXMLHeader.OptypeId = 0 Then
                AddPWXMLBoundary(thispwxml, MainMap)
            End If

            If thispwxml.PWXMLHeader.OptypeId = OperationType.SOIL_SAMPLES Then
                AddPWXMLPointJob(thispwxml, MainMap)
            End If

            If thispwxml.PWXMLHeader.OptypeId = 4 Then
                If thispwxml.PWXMLHeader.FeatureType = "Spot" Then
                    AddPWXMLFeatureSpotMap(thispwxml, MainMap)
                Else
                    AddPWXMLFeatureContinuousMap(thispwxml)
                End If
            End If
            If thispwxml.PWXMLHeader.OptypeId = 6 Then
                AddPWXMLZoneMap(thispwxml)
            End If
            If thispwxml.PWXMLHeader.OptypeId = PWXMLOperationType.VARIABLERATEAPPLICATION Then
                AddPWXMLVRTToMap(thispwxml)
            End If


            If thispwxml.PWXMLHeader.OptypeId = PWXMLOperationType.POINTVALUES Then
                AddPWXMLPointValues(thispwxml, MainMap)
            End If

            If thispwxml.PWXMLHeader.OptypeId = 9 Then
                AddPWXMLContourMap(thispwxml)
            End If

            If thispwxml.PWXMLHeader.OptypeId > 14 Then
                AddPWXMLAsAppliedMap(thispwxml)
            End If

        End If

    End Function

    ''' <summary>
    ''' The JobMap counterpart. It handles only point jobs, point values and as-applied trails (ids
    ''' above 14), and returns the extents those drawings report. Any other type, or a failed load,
    ''' returns Nothing.
    ''' </summary>
    Private Shared Function AddPWXMLToMapForJob(Filename As String) As MapExtents
        Dim thispwxml As New PWXML
        AddPWXMLToMapForJob = Nothing
        If thispwxml.LoadXMLFile(Filename) Then
            thispwxml.ReadWholeJob()
            If thispwxml.PWXMLHeader.OptypeId = OperationType.SOIL_SAMPLES Then
                AddPWXMLToMapForJob = AddPWXMLPointJob(thispwxml, JobMap)
            End If


            If thispwxml.PWXMLHeader.OptypeId = PWXMLOperationType.POINTVALUES Then
                AddPWXMLToMapForJob = AddPWXMLPointValues(thispwxml, JobMap)
            End If

            If thispwxml.PWXMLHeader.OptypeId > 14 Then
                AddPWXMLToMapForJob = AddPWXMLAsAppliedMapForJob(thispwxml)
            End If

        End If

    End Function

    ''' <summary>
    ''' Left-pads a hex colour with zeros to six digits, so that an "ff" alpha prefix always sits in
    ''' front of a complete RGB value. Example: "ff00" becomes "00ff00", and with the prefix it
    ''' becomes "ff00ff00", an opaque green. Strings of six or more characters are returned
    ''' unchanged.
    ''' </summary>
    Public Shared Function CorrectColorString(color As String) As String
        If color.Length < 6 Then
            Return (StrDup(6 - color.Length, "0") + color)
        Else
            Return color
        End If
    End Function

    ''' <summary>
    ''' Draws a boundary on thismap as a filled, non-clickable polygon inserted at index 0, and
    ''' returns Nothing.
    ''' </summary>
    Private Shared Function AddPWXMLBoundary(mypwxml As PWXML, thismap As GMapControl) As MapExtents
        Dim boundaryOverlay As New GMapOverlay("Boundary")
        AddPWXMLBoundary = Nothing
        Dim route As New List(Of GMap.NET.PointLatLng)
        For v As Long = 0 To mypwxml.PWXMLPointCount - 1
            Dim p As GMap.NET.PointLatLng = New GMap.NET.PointLatLng(mypwxml.PWXMLPoints(v).Latitude, mypwxml.PWXMLPoints(v).Longitude)
            route.Add(p)
        Next
        Dim boundaryColor As Color = New Color
        If mypwxml.PWXMLPassthroughTagCount > 0 Then
            ' The first passthrough tag's value is read as a hex colour string for the fill; with
            ' no tags, the fill is transparent.
            boundaryColor = ColourHelper.HexStringToARGB(mypwxml.PWXMLPassthroughTags(0).PassThroughValue)
        Else
            boundaryColor = Color.Transparent
        End If


        Dim thisOverlay As New GMapOverlay("Boundary")
        Dim thisPoly As New GMapPolygon(route, "")
        thisPoly.Fill = New SolidBrush(boundaryColor)
        thisPoly.Stroke = New Pen(Color.Blue, 0)
        thisPoly.IsHitTestVisible = False
        thisOverlay.Polygons.Add(thisPoly)
        thismap.Overlays.Insert(0, thisOverlay)
    End Function

    ''' <summary>
    ''' Adds one marker per point, with the point's Text as an always-visible tooltip and its index
    ''' as the Tag. Points whose Completed value is exactly "Yes" are blue; all others, including
    ''' those with no value, are green.
    ''' </summary>
    Private Shared Function AddPWXMLPointJob(mypwxml As PWXML, thismap As GMapControl) As MapExtents
        Dim boundaryOverlay As New GMapOverlay("PointJob")
        For v As Long = 0 To mypwxml.PWXMLPointCount - 1
            Dim gMarker As GMarkerGoogle
            ' The IsNothing check keeps a missing Completed value away from the string comparison;
            ' such points get the green marker.
            If Not IsNothing(mypwxml.PWXMLPoints(v).Completed) Then
                If mypwxml.PWXMLPoints(v).Completed = "Yes" Then
                    gMarker = New GMarkerGoogle(New GMap.NET.PointLatLng(mypwxml.PWXMLPoints(v).Latitude, mypwxml.PWXMLPoints(v).Longitude), GMarkerGoogleType.blue_dot)
                Else
                    gMarker = New GMarkerGoogle(New GMap.NET.PointLatLng(mypwxml.PWXMLPoints(v).Latitude, mypwxml.PWXMLPoints(v).Longitude), GMarkerGoogleType.green_dot)
                End If
            Else
                gMarker = New GMarkerGoogle(New GMap.NET.PointLatLng(mypwxml.PWXMLPoints(v).Latitude, mypwxml.PWXMLPoints(v).Longitude), GMarkerGoogleType.green_dot)
            End If
            gMarker.Tag = v.ToString
            gMarker.ToolTipText = mypwxml.PWXMLPoints(v).Text
            gMarker.ToolTipMode = MarkerTooltipMode.Always
            boundaryOverlay.Markers.Add(gMarker)
        Next
        thismap.Overlays.Add(boundaryOverlay)
        ' The returned extents come from the file header, not from the markers drawn.
        AddPWXMLPointJob = New MapExtents(mypwxml.PWXMLHeader.MinX, mypwxml.PWXMLHeader.MinY, mypwxml.PWXMLHeader.MaxX, mypwxml.PWXMLHeader.MaxY)

    End Function

    ''' <summary>
    ''' Draws markers exactly as AddPWXMLPointJob does, but under the JobOverlay Id, so the job
    ''' Clear methods remove them.
    ''' </summary>
    Private Shared Function AddPWXMLFeatureSpotMap(mypwxml As PWXML, thismap As GMapControl) As MapExtents

        Dim boundaryOverlay As New GMapOverlay("JobOverlay")
        For v As Long = 0 To mypwxml.PWXMLPointCount - 1
            Dim gMarker As GMarkerGoogle
            If Not IsNothing(mypwxml.PWXMLPoints(v).Completed) Then
                If mypwxml.PWXMLPoints(v).Completed = "Yes" Then
                    gMarker = New GMarkerGoogle(New GMap.NET.PointLatLng(mypwxml.PWXMLPoints(v).Latitude, mypwxml.PWXMLPoints(v).Longitude), GMarkerGoogleType.blue_dot)
                Else
                    gMarker = New GMarkerGoogle(New GMap.NET.PointLatLng(mypwxml.PWXMLPoints(v).Latitude, mypwxml.PWXMLPoints(v).Longitude), GMarkerGoogleType.green_dot)
                End If
            Else
                gMarker = New GMarkerGoogle(New GMap.NET.PointLatLng(mypwxml.PWXMLPoints(v).Latitude, mypwxml.PWXMLPoints(v).Longitude), GMarkerGoogleType.green_dot)
            End If
            gMarker.Tag = v.ToString
            gMarker.ToolTipText = mypwxml.PWXMLPoints(v).Text
            gMarker.ToolTipMode = MarkerTooltipMode.Always
            boundaryOverlay.Markers.Add(gMarker)
        Next
        thismap.Overlays.Add(boundaryOverlay)
        AddPWXMLFeatureSpotMap = New MapExtents(mypwxml.PWXMLHeader.MinX, mypwxml.PWXMLHeader.MinY, mypwxml.PWXMLHeader.MaxX, mypwxml.PWXMLHeader.MaxY)
    End Function


    ''' <summary>
    ''' Draws a feature trail on MainMap as opaque green strips, 2 grid units wide, between
    ''' consecutive points. A segment is skipped when either end has a zero latitude or longitude.
    ''' </summary>
    Private Shared Sub AddPWXMLFeatureContinuousMap(mypwxml As PWXML)
        Dim boundaryOverlay As New GMapOverlay("JobOverlay")
        Dim lastSwitchStatus As Byte = 0
        Dim telkx1 As Double
        Dim telky1 As Double
        Dim telkx2 As Double
        Dim telky2 As Double

        If mypwxml.PWXMLPointCount > 0 Then
            ' The loop runs to Count - 2 because each step uses points x and x + 1; a single point
            ' draws nothing.
            For x As Long = 0 To mypwxml.PWXMLPointCount - 2
                Dim switchStatus As Byte = mypwxml.PWXMLPoints(x).SwitchStatus
                If (Not mypwxml.PWXMLPoints(x).Longitude = 0) And (Not mypwxml.PWXMLPoints(x).Latitude = 0) And Not mypwxml.PWXMLPoints(x + 1).Longitude = 0 And Not mypwxml.PWXMLPoints(x + 1).Latitude = 0 Then
                    ' lastSwitchStatus still holds the previous point's status when this test
                    ' runs, so a segment is skipped when the point before it had status 1.
                    ' Example: statuses 0, 1, 1, 0 for four points draw segments 0 and 1 and skip
                    ' segment 2.
                    If lastSwitchStatus <> 1 Or x = 0 Then
                        GPSHelper.ConvertGPSToMap(mypwxml.PWXMLPoints(x).Longitude, mypwxml.PWXMLPoints(x).Latitude, telkx1, telky1)
                        GPSHelper.ConvertGPSToMap(mypwxml.PWXMLPoints(x + 1).Longitude, mypwxml.PWXMLPoints(x + 1).Latitude, telkx2, telky2)

                        Dim Alpha As Int16 = 255
                        Dim routePoly As New GMapPolygon(BuildTrailLine(mypwxml.PWXMLPoints(x).Longitude, mypwxml.PWXMLPoints(x).Latitude, mypwxml.PWXMLPoints(x + 1).Longitude, mypwxml.PWXMLPoints(x + 1).Latitude, 2), "")
                        routePoly.Fill = New SolidBrush(Color.FromArgb(Alpha, 0, 255, 0))
                        routePoly.Stroke = New Pen(Color.FromArgb(Alpha, 0, 255, 0), 1)
                        routePoly.IsHitTestVisible = True
                        boundaryOverlay.Polygons.Add(routePoly)
                    End If

                End If
                lastSwitchStatus = switchStatus
            Next
        End If
        MainMap.Overlays.Add(boundaryOverlay)
    End Sub

    ''' <summary>
    ''' Adds a red pin for each point value and returns the header extents. With more than 100
    ''' values the pins carry no Tag or tooltip; with 100 or fewer, each pin gets its index as Tag
    ''' and its first value as an always-visible tooltip. Example: 150 values give plain pins.
    ''' </summary>
    Private Shared Function AddPWXMLPointValues(mypwxml As PWXML, thismap As GMapControl) As MapExtents
        Dim boundaryOverlay As New GMapOverlay("JobOverlay")
        If mypwxml.PWXMLPointValues.PointValuesCount > 100 Then
            For t As Long = 0 To mypwxml.PWXMLPointValues.PointValuesCount - 1
                Dim gMarker As GMarkerGoogle = New GMarkerGoogle(New GMap.NET.PointLatLng(mypwxml.PWXMLPointValues.PointValues(t).Point.Latitude, mypwxml.PWXMLPointValues.PointValues(t).Point.Longitude), GMarkerGoogleType.red_pushpin)
                boundaryOverlay.Markers.Add(gMarker)
            Next
        Else
            For t As Long = 0 To mypwxml.PWXMLPointValues.PointValuesCount - 1
                Dim gMarker As GMarkerGoogle = New GMarkerGoogle(New GMap.NET.PointLatLng(mypwxml.PWXMLPointValues.PointValues(t).Point.Latitude, mypwxml.PWXMLPointValues.PointValues(t).Point.Longitude), GMarkerGoogleType.red_pushpin)
                gMarker.Tag = t.ToString
                gMarker.ToolTipText = mypwxml.PWXMLPointValues.PointValues(t).Values(0)
                gMarker.ToolTipMode = MarkerTooltipMode.Always
                boundaryOverlay.Markers.Add(gMarker)
            Next
        End If
        thismap.Overlays.Add(boundaryOverlay)
        AddPWXMLPointValues = New MapExtents(mypwxml.PWXMLHeader.MinX, mypwxml.PWXMLHeader.MinY, mypwxml.PWXMLHeader.MaxX, mypwxml.PWXMLHeader.MaxY)
    End Function

    ''' <summary>
    ''' Draws each polyline of a zone map on MainMap as a clickable polygon.
    ''' </summary>
    Private Shared Sub AddPWXMLZoneMap(mypwxml As PWXML)
        Dim boundaryOverlay As New GMapOverlay("ZoneMap")
        For v As Long = 0 To mypwxml.PWXMLPolyLineCount - 1
            Dim route As New List(Of GMap.NET.PointLatLng)
            For j As Long = 0 To mypwxml.PWXMLPolyLine(v).NumPoints - 1
                Dim p As GMap.NET.PointLatLng = New GMap.NET.PointLatLng(mypwxml.PWXMLPolyLine(v).Points(j).Latitude, mypwxml.PWXMLPolyLine(v).Points(j).Longitude)
                route.Add(p)
            Next
            ' When the first three characters of OpTypeName are "OVR", the fill is a fixed ARGB
            ' constant parsed from hex, with a thin black outline. Otherwise the fill is a faint
            ' white and the outline is black and 2 pixels wide.
            If Left(mypwxml.PWXMLHeader.OpTypeName, 3) = "OVR" Then
                Dim routeColour As Color = Color.FromArgb(Convert.ToInt32("88888888", 16))
                Dim routePoly As New GMapPolygon(route, "")
                routePoly.Fill = New SolidBrush(routeColour)
                routePoly.Stroke = New Pen(Color.Black, 1)
                routePoly.IsHitTestVisible = True
                boundaryOverlay.Polygons.Add(routePoly)

            Else
                Dim routePoly As New GMapPolygon(route, "")
                routePoly.Fill = New SolidBrush(Color.FromArgb(50, 255, 255, 255))
                routePoly.Stroke = New Pen(Color.Black, 2)
                routePoly.IsHitTestVisible = True
                boundaryOverlay.Polygons.Add(routePoly)
            End If
        Next
        MainMap.Overlays.Add(boundaryOverlay)
    End Sub
    ''' <summary>
    ''' Converts a grid point back to latitude and longitude with GPSHelper.ConvertMapToGPS. Lng and
    ''' Lat are properties passed ByRef, so VB copies the results back into t after the call
    ''' returns.
    ''' </summary>
    Private Shared Function ConvertGridToPointLatLng(point As DoublePoint) As GMap.NET.PointLatLng
        Dim t As New GMap.NET.PointLatLng
        GPSHelper.ConvertMapToGPS(point.X, point.Y, t.Lng, t.Lat)
        Return t
    End Function

    ''' <summary>
    ''' Draws each four-corner grid square on MainMap as a closed outline, repeating point1 as a
    ''' fifth point, with an invisible fill and no hit testing. The RotatedGridZoneMap Id lets
    ''' ClearRotatedGridOverlay remove it.
    ''' </summary>
    Public Shared Sub AddGridZoneMap(zonePolygons As List(Of SquarePoly))
        Dim boundaryOverlay As New GMapOverlay("RotatedGridZoneMap")
        For Each poly As SquarePoly In zonePolygons
            Dim pointList As New List(Of PointLatLng)
            pointList.Add(ConvertGridToPointLatLng(poly.point1))
            pointList.Add(ConvertGridToPointLatLng(poly.point2))
            pointList.Add(ConvertGridToPointLatLng(poly.point3))
            pointList.Add(ConvertGridToPointLatLng(poly.point4))
            pointList.Add(ConvertGridToPointLatLng(poly.point1))
            Dim routePoly As New GMapPolygon(pointList, "")
            routePoly.Fill = New SolidBrush(Color.FromArgb(0, 255, 255, 255))
            routePoly.Stroke = New Pen(Color.Black, 2)
            routePoly.IsHitTestVisible = False
            boundaryOverlay.Polygons.Add(routePoly)
        Next
        MainMap.Overlays.Add(boundaryOverlay)
        Refresh(MainMap)
    End Sub

    ''' <summary>
    ''' An overload for zone polygons with any number of points. The points are converted in the
    ''' order given, and no closing point is added.
    ''' </summary>
    Public Shared Sub AddGridZoneMap(zonePolygons As List(Of ZonePolygon))

        Dim boundaryOverlay As New GMapOverlay("RotatedGridZoneMap")
        For Each poly As ZonePolygon In zonePolygons
            Dim pointList As New List(Of PointLatLng)
            For Each p As DoublePoint In poly.points
                pointList.Add(ConvertGridToPointLatLng(p))
            Next
            Dim routePoly As New GMapPolygon(pointList, "")
            routePoly.Fill = New SolidBrush(Color.FromArgb(0, 255, 255, 255))
            routePoly.Stroke = New Pen(Color.Black, 2)
            routePoly.IsHitTestVisible = False
            boundaryOverlay.Polygons.Add(routePoly)
        Next
        MainMap.Overlays.Add(boundaryOverlay)
        Refresh(MainMap)
    End Sub

    ''' <summary>
    ''' Draws a contour map on MainMap as filled polygons inserted at index 0. Each colour is the
    ''' polygon's hex string padded to six digits, with an opaque "ff" alpha in front. For the
    ''' subtypes EC Data, Deep and Altitude, or any subtype containing "Shallow", the outline uses
    ''' the fill colour, so neighbouring cells show no borders; all other subtypes get black
    ''' outlines.
    ''' </summary>
    Private Shared Sub AddPWXMLContourMap(mypwxml As PWXML)
        Dim boundaryOverlay As New GMapOverlay("JobOverlay")
        Dim outline As Boolean = True
        If mypwxml.PWXMLHeader.OpSubtypename = "EC Data" Or mypwxml.PWXMLHeader.OpSubtypename = "Deep" Or mypwxml.PWXMLHeader.OpSubtypename.Contains("Shallow") Or mypwxml.PWXMLHeader.OpSubtypename = "Altitude" Then
            outline = False
        End If
        For pp As Integer = 0 To mypwxml.PWXMLContourMap.PolygonCount - 1
            Dim pointList As New List(Of PointLatLng)
            For v As Long = 0 To mypwxml.PWXMLContourMap.Polygons(pp).PointCount - 1
                pointList.Add(New GMap.NET.PointLatLng(mypwxml.PWXMLContourMap.Polygons(pp).Points(v).Latitude, mypwxml.PWXMLContourMap.Polygons(pp).Points(v).Longitude))
            Next

            Dim thisEOPcolor As String = "ff" & CorrectColorString(mypwxml.PWXMLContourMap.Polygons(pp).Colour)
            Dim routeColour As Color = Color.FromArgb(Convert.ToInt32(thisEOPcolor, 16))
            Dim routeBrush As SolidBrush = New SolidBrush(routeColour)
            Dim routePoly As New GMapPolygon(pointList, "")
            routePoly.Fill = New SolidBrush(routeColour)
            If outline Then
                routePoly.Stroke = New Pen(Color.Black, 1)
            Else
                routePoly.Stroke = New Pen(routeColour, 1)
            End If
            routePoly.IsHitTestVisible = True

            boundaryOverlay.Polygons.Add(routePoly)
        Next

        MainMap.Overlays.Insert(0, boundaryOverlay)
    End Sub

    ''' <summary>
    ''' Draws variable-rate polygons the same way as the contour map, with opaque fills and black
    ''' outlines, inserted at index 0. Here "ff" is prefixed without padding, so the colour must
    ''' already be six hex digits for the alpha to come first.
    ''' </summary>
    Private Shared Sub AddPWXMLVRTToMap(mypwxml As PWXML)
        Dim boundaryOverlay As New GMapOverlay("JobOverlay")
        For t As Integer = 0 To mypwxml.PWXMLPolyVRTPolygonsCount - 1
            Dim pointList As New List(Of PointLatLng)
            For v As Integer = 0 To mypwxml.PWXMLPolyVRTPolygons(t).PointsCount - 1
                pointList.Add(New GMap.NET.PointLatLng(mypwxml.PWXMLPolyVRTPolygons(t).Points(v).Latitude, mypwxml.PWXMLPolyVRTPolygons(t).Points(v).Longitude))
            Next

            Dim thisEOPcolor As String = "ff" & mypwxml.PWXMLPolyVRTPolygons(t).Colour
            Dim routeColour As Color = Color.FromArgb(Convert.ToInt32(thisEOPcolor, 16))
            Dim routeBrush As SolidBrush = New SolidBrush(routeColour)
            Dim routePoly As New GMapPolygon(pointList, "")
            routePoly.Fill = New SolidBrush(routeColour)
            routePoly.Stroke = New Pen(Color.Black, 1)
            routePoly.IsHitTestVisible = True

            boundaryOverlay.Polygons.Add(routePoly)
        Next

        MainMap.Overlays.Insert(0, boundaryOverlay)
    End Sub

    ''' <summary>
    ''' Draws an as-applied trail on JobMap as strips of the header's implement width between
    ''' consecutive points, coloured according to ColourMapBy, and returns the header extents. A
    ''' segment needs non-zero coordinates at both ends and must pass the switch gate; it must then
    ''' also pass the distance filter unless ShowAllPoints is on.
    ''' </summary>
    Private Shared Function AddPWXMLAsAppliedMapForJob(mypwxml As PWXML) As MapExtents
        Dim status As Boolean
        Dim switchStatus As Byte
        Dim lastSwitchStatus As Byte = 0
        Dim telkx1 As Double
        Dim telky1 As Double
        Dim telkx2 As Double
        Dim telky2 As Double

        Dim Alpha As Int16 = 128
        Dim boundaryOverlay As New GMapOverlay("JobOverlay")
        If mypwxml.PWXMLPointCount > 0 Then
            For x As Long = 0 To mypwxml.PWXMLPointCount - 2
                switchStatus = mypwxml.PWXMLPoints(x).SwitchStatus
                status = False
                If (Not mypwxml.PWXMLPoints(x).Longitude = 0) And (Not mypwxml.PWXMLPoints(x).Latitude = 0) And Not mypwxml.PWXMLPoints(x + 1).Longitude = 0 And Not mypwxml.PWXMLPoints(x + 1).Latitude = 0 Then
                    ' And binds more tightly than Or, so this reads (previous status <> 0 And
                    ' current status <> 0) Or x = 0 Or ShowAllPoints. Example: statuses 1, 1, 0
                    ' draw segment 0 because x = 0, draw segment 1, and skip segment 2 because the
                    ' current status there is 0.
                    If lastSwitchStatus <> 0 And switchStatus <> 0 Or x = 0 Or ShowAllPoints = True Then
                        status = True
                        ' Segments longer than 50 in CalcDistance units are dropped. Segments
                        ' longer than 20 are also dropped when their timestamps are more than 300
                        ' seconds apart. Example: distance 30 with a 400-second gap is dropped,
                        ' while the same distance with a 100-second gap is kept; distance 60 is
                        ' dropped in both cases.
                        If FilterMapByDistance = True Then
                            Dim dist As Double
                            dist = GPSHelper.CalcDistance(mypwxml.PWXMLPoints(x).Longitude, mypwxml.PWXMLPoints(x).Latitude, mypwxml.PWXMLPoints(x + 1).Longitude, mypwxml.PWXMLPoints(x + 1).Latitude, "")

                            If dist > 50 Then
                                status = False
                            End If


                            If dist > 20 Then
                                ' Timestamps of six characters or fewer skip the time check,
                                ' leaving only the 50-unit distance rule.
                                If mypwxml.PWXMLPoints(x).TimeStamp.Length > 6 Then
                                    Dim date1 As DateTime = mypwxml.ConvertISODateTimeToDateTime(mypwxml.PWXMLPoints(x).TimeStamp)
                                    Dim date2 As DateTime = mypwxml.ConvertISODateTimeToDateTime(mypwxml.PWXMLPoints(x + 1).TimeStamp)
                                    Dim timedif As TimeSpan = date2 - date1
                                    If timedif.TotalSeconds > 300 Then
                                        status = False
                                    End If
                                End If
                            End If
                        End If

                        ' With ShowAllPoints on, the segment is drawn even after the distance
                        ' filter rejected it.
                        If status Or ShowAllPoints = True Then
                            GPSHelper.ConvertGPSToMap(mypwxml.PWXMLPoints(x).Longitude, mypwxml.PWXMLPoints(x).Latitude, telkx1, telky1)
                            GPSHelper.ConvertGPSToMap(mypwxml.PWXMLPoints(x + 1).Longitude, mypwxml.PWXMLPoints(x + 1).Latitude, telkx2, telky2)


                            ' Only the branch that matches ColourMapBy adds a polygon, so each
                            ' segment gets at most one strip. A mode that none of the branches
                            ' handles draws nothing.
                            If ColourMapBy = ColourMapMode.TARGET_ACTUAL_RATE Then
                                If Not mypwxml.PWXMLPoints(x).TargetRate = 0 Then
                                    ' Actual rate as a percentage of target: under 40 red, 40 to
                                    ' under 70 orange, 70 to under 130 green, 130 or more cyan,
                                    ' all at alpha 128; an actual rate of 0 overrides this with
                                    ' black. Example: actual 85 against target 100 is 85%, which
                                    ' is green. A zero target skips the ratio and draws plain
                                    ' green.
                                    Dim percentrate As Double = (mypwxml.PWXMLPoints(x).ActualRate / mypwxml.PWXMLPoints(x).TargetRate) * 100
                                    Dim fillColor As Color = Color.FromArgb(128, 128, 128, 128)
                                    If percentrate < 40 Then
                                        fillColor = Color.FromArgb(Alpha, 255, 0, 0)
                                    End If
                                    If percentrate >= 40 And percentrate < 70 Then
                                        fillColor = Color.FromArgb(Alpha, 255, 128, 0)
                                    End If
                                    If percentrate >= 70 And percentrate < 130 Then
                                        fillColor = Color.FromArgb(Alpha, 0, 255, 0)
                                    End If
                                    If percentrate >= 130 Then
                                        fillColor = Color.FromArgb(Alpha, 0, 255, 255)
                                    End If
                                    If mypwxml.PWXMLPoints(x).ActualRate = 0 Then
                                        fillColor = Color.FromArgb(Alpha, 0, 0, 0)
                                    End If


                                    ' The strip width is the header's ImplementWidth, applied in
                                    ' GPSHelper grid units by BuildTrailLine.
                                    Dim routePoly As New GMapPolygon(BuildTrailLine(mypwxml.PWXMLPoints(x).Longitude, mypwxml.PWXMLPoints(x).Latitude, mypwxml.PWXMLPoints(x + 1).Longitude, mypwxml.PWXMLPoints(x + 1).Latitude, mypwxml.PWXMLHeader.ImplementWidth), "")
                                    routePoly.Fill = New SolidBrush(fillColor)
                                    routePoly.Stroke = New Pen(fillColor, 1)
                                    routePoly.IsHitTestVisible = True
                                    boundaryOverlay.Polygons.Add(routePoly)
                                Else
                                    Dim routePoly As New GMapPolygon(BuildTrailLine(mypwxml.PWXMLPoints(x).Longitude, mypwxml.PWXMLPoints(x).Latitude, mypwxml.PWXMLPoints(x + 1).Longitude, mypwxml.PWXMLPoints(x + 1).Latitude, mypwxml.PWXMLHeader.ImplementWidth), "")
                                    routePoly.Fill = New SolidBrush(Color.FromArgb(Alpha, 0, 255, 0))
                                    routePoly.Stroke = New Pen(Color.FromArgb(Alpha, 0, 255, 0), 1)
                                    routePoly.IsHitTestVisible = True
                                    boundaryOverlay.Polygons.Add(routePoly)
                                End If
                            End If

                            ' Colours by this point's own switch status: 0 is black, any other
                            ' value green.
                            If ColourMapBy = ColourMapMode.SWITCH_STATE Then
                                Dim fillColor As Color = Color.FromArgb(128, 128, 128, 128)
                                If mypwxml.PWXMLPoints(x).SwitchStatus = 0 Then
                                    fillColor = Color.FromArgb(Alpha, 0, 0, 0)
                                Else
                                    fillColor = Color.FromArgb(Alpha, 0, 255, 0)
                                End If

                                Dim routePoly As New GMapPolygon(BuildTrailLine(mypwxml.PWXMLPoints(x).Longitude, mypwxml.PWXMLPoints(x).Latitude, mypwxml.PWXMLPoints(x + 1).Longitude, mypwxml.PWXMLPoints(x + 1).Latitude, mypwxml.PWXMLHeader.ImplementWidth), "")
                                routePoly.Fill = New SolidBrush(fillColor)
                                routePoly.Stroke = New Pen(fillColor, 1)
                                routePoly.IsHitTestVisible = True
                                boundaryOverlay.Polygons.Add(routePoly)

                            End If

                            ' Colours by the segment's first point's speed: under 0.5 black, 0.5
                            ' to under 1 red, 1 to under 2.5 green, 2.5 to under 5 cyan, 5 or more
                            ' blue. Example: a speed of 3 gives cyan.
                            If ColourMapBy = ColourMapMode.LOW_SPEED Then
                                Dim fillColor As Color = Color.FromArgb(Alpha, 128, 128, 128)
                                Dim speed As Double = mypwxml.PWXMLPoints(x).Speed
                                If speed < 0.5 Then
                                    fillColor = Color.FromArgb(Alpha, 0, 0, 0)
                                End If
                                If speed >= 0.5 And speed < 1.0 Then
                                    fillColor = Color.FromArgb(Alpha, 255, 0, 0)
                                End If
                                If speed >= 1.0 And speed < 2.5 Then
                                    fillColor = Color.FromArgb(Alpha, 0, 255, 0)
                                End If
                                If speed >= 2.5 And speed < 5.0 Then
                                    fillColor = Color.FromArgb(Alpha, 0, 255, 255)
                                End If
                                If speed >= 5.0 Then
                                    fillColor = Color.FromArgb(Alpha, 0, 0, 255)
                                End If

                                Dim routePoly As New GMapPolygon(BuildTrailLine(mypwxml.PWXMLPoints(x).Longitude, mypwxml.PWXMLPoints(x).Latitude, mypwxml.PWXMLPoints(x + 1).Longitude, mypwxml.PWXMLPoints(x + 1).Latitude, mypwxml.PWXMLHeader.ImplementWidth), "")
                                routePoly.Fill = New SolidBrush(fillColor)
                                routePoly.Stroke = New Pen(fillColor, 1)
                                routePoly.IsHitTestVisible = True
                                boundaryOverlay.Polygons.Add(routePoly)

                            End If

                            ' The same scheme with a higher middle band: under 0.5 black, under
                            ' 5.5 red, under 6.5 orange, under 7.5 green, under 8.5 cyan,
                            ' otherwise blue. Example: a speed of 7 gives green.
                            If ColourMapBy = ColourMapMode.MID_SPEED Then
                                Dim fillColor As Color = Color.FromArgb(Alpha, 128, 128, 128)
                                Dim speed As Double = mypwxml.PWXMLPoints(x).Speed
                                If speed < 0.5 Then
                                    fillColor = Color.FromArgb(Alpha, 0, 0, 0)
                                End If
                                If speed >= 0.5 And speed < 5.5 Then
                                    fillColor = Color.FromArgb(Alpha, 255, 0, 0)
                                End If
                                If speed >= 5.5 And speed < 6.5 Then
                                    fillColor = Color.FromArgb(Alpha, 255, 128, 0)
                                End If
                                If speed >= 6.5 And speed < 7.5 Then
                                    fillColor = Color.FromArgb(Alpha, 0, 255, 0)
                                End If
                                If speed >= 7.5 And speed < 8.5 Then
                                    fillColor = Color.FromArgb(Alpha, 0, 255, 255)
                                End If
                                If speed >= 8.5 Then
                                    fillColor = Color.FromArgb(Alpha, 0, 0, 255)
                                End If

                                Dim routePoly As New GMapPolygon(BuildTrailLine(mypwxml.PWXMLPoints(x).Longitude, mypwxml.PWXMLPoints(x).Latitude, mypwxml.PWXMLPoints(x + 1).Longitude, mypwxml.PWXMLPoints(x + 1).Latitude, mypwxml.PWXMLHeader.ImplementWidth), "")
                                routePoly.Fill = New SolidBrush(fillColor)
                                routePoly.Stroke = New Pen(fillColor, 1)
                                routePoly.IsHitTestVisible = True
                                boundaryOverlay.Polygons.Add(routePoly)

                            End If

                            ' Wider bands: under 0.5 black, under 5 red, under 10 orange, under 15
                            ' green, under 20 cyan, 20 or more blue. Example: a speed of 12 gives
                            ' green.
                            If ColourMapBy = ColourMapMode.HIGH_SPEED Then
                                Dim fillColor As Color = Color.FromArgb(Alpha, 128, 128, 128)
                                Dim speed As Double = mypwxml.PWXMLPoints(x).Speed
                                If speed < 0.5 Then
                                    fillColor = Color.FromArgb(Alpha, 0, 0, 0)
                                End If
                                If speed >= 0.5 And speed < 5.0 Then
                                    fillColor = Color.FromArgb(Alpha, 255, 0, 0)
                                End If
                                If speed >= 5.0 And speed < 10.0 Then
                                    fillColor = Color.FromArgb(Alpha, 255, 128, 0)
                                End If
                                If speed >= 10.0 And speed < 15.0 Then
                                    fillColor = Color.FromArgb(Alpha, 0, 255, 0)
                                End If
                                If speed >= 15.0 And speed < 20.0 Then
                                    fillColor = Color.FromArgb(Alpha, 0, 255, 255)
                                End If
                                If speed >= 20.0 Then
                                    fillColor = Color.FromArgb(Alpha, 0, 0, 255)
                                End If

                                Dim routePoly As New GMapPolygon(BuildTrailLine(mypwxml.PWXMLPoints(x).Longitude, mypwxml.PWXMLPoints(x).Latitude, mypwxml.PWXMLPoints(x + 1).Longitude, mypwxml.PWXMLPoints(x + 1).Latitude, mypwxml.PWXMLHeader.ImplementWidth), "")
                                routePoly.Fill = New SolidBrush(fillColor)
                                routePoly.Stroke = New Pen(fillColor, 1)
                                routePoly.IsHitTestVisible = True
                                boundaryOverlay.Polygons.Add(routePoly)

                            End If

                            ' Reads the point's Text as comma-separated key:value pairs, and the
                            ' first pair's value decides the colour: "0" is red, anything else
                            ' green. Empty Text gives opaque black. Text with fewer than two
                            ' pairs, or whose first pair does not split into exactly two parts,
                            ' keeps the grey default. Example: "k:0,m:1" gives red.
                            If ColourMapBy = ColourMapMode.BLUETOOTH_STATUS Then
                                Dim fillColor As Color = Color.FromArgb(Alpha, 128, 128, 128)
                                Dim thispt As String = mypwxml.PWXMLPoints(x).Text
                                If thispt = "" Then
                                    fillColor = Color.Black
                                Else
                                    Dim parts As String() = thispt.Split(",")
                                    If parts.Count >= 2 Then
                                        Dim testpart As String() = parts(0).Split(":")
                                        If testpart.Count = 2 Then
                                            If testpart(1) = "0" Then
                                                fillColor = Color.FromArgb(Alpha, 255, 0, 0)
                                            Else
                                                fillColor = Color.FromArgb(Alpha, 0, 255, 0)
                                            End If
                                        End If
                                    End If
                                End If
                                Dim routePoly As New GMapPolygon(BuildTrailLine(mypwxml.PWXMLPoints(x).Longitude, mypwxml.PWXMLPoints(x).Latitude, mypwxml.PWXMLPoints(x + 1).Longitude, mypwxml.PWXMLPoints(x + 1).Latitude, mypwxml.PWXMLHeader.ImplementWidth), "")
                                routePoly.Fill = New SolidBrush(fillColor)
                                routePoly.Stroke = New Pen(fillColor, 1)
                                routePoly.IsHitTestVisible = True
                                boundaryOverlay.Polygons.Add(routePoly)
                            End If

                            ' The Text is parsed only when the header's CustomerName equals the
                            ' fixed master-record literal; the colour then comes from the second
                            ' pair's value ("0" red, otherwise green). For any other customer
                            ' name, every segment is green.
                            If ColourMapBy = ColourMapMode.INJOB_STATUS Then
                                Dim fillColor As Color = Color.FromArgb(Alpha, 128, 128, 128)
                                If Not mypwxml.PWXMLHeader.CustomerName = "Master Record" Then
                                    fillColor = Color.FromArgb(Alpha, 0, 255, 0)
                                Else
                                    Dim thispt As String = mypwxml.PWXMLPoints(x).Text
                                    If thispt = "" Then
                                        fillColor = Color.Black
                                    Else
                                        Dim parts As String() = thispt.Split(",")
                                        If parts.Count >= 2 Then
                                            Dim testpart As String() = parts(1).Split(":")
                                            If testpart.Count = 2 Then
                                                If testpart(1) = "0" Then
                                                    fillColor = Color.FromArgb(Alpha, 255, 0, 0)
                                                Else
                                                    fillColor = Color.FromArgb(Alpha, 0, 255, 0)
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                                Dim routePoly As New GMapPolygon(BuildTrailLine(mypwxml.PWXMLPoints(x).Longitude, mypwxml.PWXMLPoints(x).Latitude, mypwxml.PWXMLPoints(x + 1).Longitude, mypwxml.PWXMLPoints(x + 1).Latitude, mypwxml.PWXMLHeader.ImplementWidth), "")
                                routePoly.Fill = New SolidBrush(fillColor)
                                routePoly.Stroke = New Pen(fillColor, 1)
                                routePoly.IsHitTestVisible = True
                                boundaryOverlay.Polygons.Add(routePoly)

                            End If

                            ' Needs exactly three comma-separated pairs. The third pair's value
                            ' maps -1 to half-transparent black, 0 to green, 1 to orange and 2 to
                            ' red; any other value, or empty Text, stays opaque black. Example:
                            ' "a:1,b:1,c:2" gives red.
                            If ColourMapBy = ColourMapMode.RAVEN_RATEMODE Then
                                Dim fillColor As Color = Color.Black
                                Dim thispt As String = mypwxml.PWXMLPoints(x).Text
                                If Not thispt = "" Then
                                    Dim parts As String() = thispt.Split(",")
                                    If parts.Count = 3 Then
                                        Dim testpart As String() = parts(2).Split(":")
                                        If testpart.Count = 2 Then
                                            If testpart(1) = "-1" Then
                                                fillColor = Color.FromArgb(Alpha, 0, 0, 0)
                                            End If
                                            If testpart(1) = "0" Then
                                                fillColor = Color.FromArgb(Alpha, 0, 255, 0)
                                            End If
                                            If testpart(1) = "1" Then
                                                fillColor = Color.FromArgb(Alpha, 255, 128, 0)
                                            End If
                                            If testpart(1) = "2" Then
                                                fillColor = Color.FromArgb(Alpha, 255, 0, 0)
                                            End If
                                        End If
                                    End If
                                End If
                                Dim routePoly As New GMapPolygon(BuildTrailLine(mypwxml.PWXMLPoints(x).Longitude, mypwxml.PWXMLPoints(x).Latitude, mypwxml.PWXMLPoints(x + 1).Longitude, mypwxml.PWXMLPoints(x + 1).Latitude, mypwxml.PWXMLHeader.ImplementWidth), "")
                                routePoly.Fill = New SolidBrush(fillColor)
                                routePoly.Stroke = New Pen(fillColor, 1)
                                routePoly.IsHitTestVisible = True
                                boundaryOverlay.Polygons.Add(routePoly)

                            End If
                        End If
                    End If
                End If
                ' Stored after every point, whether or not a strip was drawn, so that the next
                ' step's gate sees this point's status.
                lastSwitchStatus = switchStatus
            Next
        End If
        JobMap.Overlays.Add(boundaryOverlay)
        AddPWXMLAsAppliedMapForJob = New MapExtents(mypwxml.PWXMLHeader.MinX, mypwxml.PWXMLHeader.MinY, mypwxml.PWXMLHeader.MaxX, mypwxml.PWXMLHeader.MaxY)
    End Function

    ''' <summary>
    ''' The MainMap version of the as-applied trail, added under the JobOverlay Id. Compared with
    ''' the JobMap version, its gate needs only a non-zero previous status (or the first segment),
    ''' it never reads ShowAllPoints, and it always colours by actual-to-target rate using the same
    ''' bands.
    ''' </summary>
    Private Shared Sub AddPWXMLAsAppliedMap(mypwxml As PWXML)
        Dim status As Boolean
        Dim switchStatus As Byte
        Dim lastSwitchStatus As Byte = 0
        Dim telkx1 As Double
        Dim telky1 As Double
        Dim telkx2 As Double
        Dim telky2 As Double

        Dim Alpha As Int16 = 128
        Dim boundaryOverlay As New GMapOverlay("JobOverlay")
        If mypwxml.PWXMLPointCount > 0 Then
            For x As Long = 0 To mypwxml.PWXMLPointCount - 2
                switchStatus = mypwxml.PWXMLPoints(x).SwitchStatus
                status = False
                If (Not mypwxml.PWXMLPoints(x).Longitude = 0) And (Not mypwxml.PWXMLPoints(x).Latitude = 0) And Not mypwxml.PWXMLPoints(x + 1).Longitude = 0 And Not mypwxml.PWXMLPoints(x + 1).Latitude = 0 Then
                    ' lastSwitchStatus is the previous point's status, and the current point's
                    ' status plays no part here. Example: statuses 1, 0, 0 draw segments 0 and 1
                    ' and skip segment 2.
                    If lastSwitchStatus <> 0 Or x = 0 Then
                        status = True
                        If FilterMapByDistance = True Then
                            Dim dist As Double
                            dist = GPSHelper.CalcDistance(mypwxml.PWXMLPoints(x).Longitude, mypwxml.PWXMLPoints(x).Latitude, mypwxml.PWXMLPoints(x + 1).Longitude, mypwxml.PWXMLPoints(x + 1).Latitude, "")

                            If dist > 50 Then
                                status = False
                            End If


                            If dist > 20 Then
                                If mypwxml.PWXMLPoints(x).TimeStamp.Length > 6 Then
                                    Dim date1 As DateTime = mypwxml.ConvertISODateTimeToDateTime(mypwxml.PWXMLPoints(x).TimeStamp)
                                    Dim date2 As DateTime = mypwxml.ConvertISODateTimeToDateTime(mypwxml.PWXMLPoints(x + 1).TimeStamp)
                                    Dim timedif As TimeSpan = date2 - date1
                                    If timedif.TotalSeconds > 300 Then
                                        status = False
                                    End If
                                End If
                            End If
                        End If

                        If status Then
                            GPSHelper.ConvertGPSToMap(mypwxml.PWXMLPoints(x).Longitude, mypwxml.PWXMLPoints(x).Latitude, telkx1, telky1)
                            GPSHelper.ConvertGPSToMap(mypwxml.PWXMLPoints(x + 1).Longitude, mypwxml.PWXMLPoints(x + 1).Latitude, telkx2, telky2)

                            If Not mypwxml.PWXMLPoints(x).TargetRate = 0 Then
                                Dim percentrate As Double = (mypwxml.PWXMLPoints(x).ActualRate / mypwxml.PWXMLPoints(x).TargetRate) * 100
                                Dim fillColor As Color = Color.FromArgb(128, 128, 128, 128)
                                If percentrate < 40 Then
                                    fillColor = Color.FromArgb(Alpha, 255, 0, 0)
                                End If
                                If percentrate >= 40 And percentrate < 70 Then
                                    fillColor = Color.FromArgb(Alpha, 255, 128, 0)
                                End If
                                If percentrate >= 70 And percentrate < 130 Then
                                    fillColor = Color.FromArgb(Alpha, 0, 255, 0)
                                End If
                                If percentrate >= 130 Then
                                    fillColor = Color.FromArgb(Alpha, 0, 255, 255)
                                End If
                                If mypwxml.PWXMLPoints(x).ActualRate = 0 Then
                                    fillColor = Color.FromArgb(Alpha, 0, 0, 0)
                                End If


                                Dim routePoly As New GMapPolygon(BuildTrailLine(mypwxml.PWXMLPoints(x).Longitude, mypwxml.PWXMLPoints(x).Latitude, mypwxml.PWXMLPoints(x + 1).Longitude, mypwxml.PWXMLPoints(x + 1).Latitude, mypwxml.PWXMLHeader.ImplementWidth), "")
                                routePoly.Fill = New SolidBrush(fillColor)
                                routePoly.Stroke = New Pen(fillColor, 1)
                                routePoly.IsHitTestVisible = True
                                boundaryOverlay.Polygons.Add(routePoly)
                            Else
                                Dim routePoly As New GMapPolygon(BuildTrailLine(mypwxml.PWXMLPoints(x).Longitude, mypwxml.PWXMLPoints(x).Latitude, mypwxml.PWXMLPoints(x + 1).Longitude, mypwxml.PWXMLPoints(x + 1).Latitude, mypwxml.PWXMLHeader.ImplementWidth), "")
                                routePoly.Fill = New SolidBrush(Color.FromArgb(Alpha, 0, 255, 0))
                                routePoly.Stroke = New Pen(Color.FromArgb(Alpha, 0, 255, 0), 1)
                                routePoly.IsHitTestVisible = True
                                boundaryOverlay.Polygons.Add(routePoly)
                            End If
                        End If
                    End If
                End If
                lastSwitchStatus = switchStatus
            Next
        End If
        MainMap.Overlays.Add(boundaryOverlay)
    End Sub

    ''' <summary>
    ''' Returns a seven-point closed outline around the segment from (GPSx1, GPSy1) to (GPSx2,
    ''' GPSy2). The outline reaches half of LineWidth out to each side and ends in a pointed cap
    ''' half of LineWidth beyond each end. Offsets are applied in GPSHelper grid coordinates and
    ''' then converted back, and the list holds latitude/longitude pairs. Example: a LineWidth of 4
    ''' gives a strip 4 grid units wide whose cap tips sit 2 units past each end.
    ''' </summary>
    Private Shared Function BuildTrailLine(GPSx1 As Double, GPSy1 As Double, GPSx2 As Double, GPSy2 As Double, LineWidth As Double) As List(Of GMap.NET.PointLatLng)
        Dim angle As Double
        Dim heading As Double
        Dim mapx1 As Double
        Dim mapy1 As Double
        Dim mapx2 As Double
        Dim mapy2 As Double
        Dim newx As Double
        Dim newy As Double
        Dim newGPSx As Double
        Dim newGPSy As Double
        BuildTrailLine = New List(Of PointLatLng)
        ' Any exception stops the outline and returns the points added so far, which may be none.
        Try
            'line 1     
            GPSHelper.ConvertGPSToMap(GPSx1, GPSy1, mapx1, mapy1)
            GPSHelper.ConvertGPSToMap(GPSx2, GPSy2, mapx2, mapy2)
            ' The heading from the first point to the second sets every offset direction: heading
            ' - 180 points back past the start, heading points ahead past the end, and heading ±
            ' 90 point to the two sides.
            heading = GPSHelper.CalcHeading(mapx1, mapy1, mapx2, mapy2)

            angle = GPSHelper.CorrectAngle(heading - 180)
            GPSHelper.CalcOffsetPosition(mapx1, mapy1, newx, newy, angle, LineWidth / 2)
            GPSHelper.ConvertMapToGPS(newx, newy, newGPSx, newGPSy)
            BuildTrailLine.Add(New GMap.NET.PointLatLng(newGPSy, newGPSx))

            angle = GPSHelper.CorrectAngle(heading - 90)
            GPSHelper.CalcOffsetPosition(mapx1, mapy1, newx, newy, angle, LineWidth / 2)
            GPSHelper.ConvertMapToGPS(newx, newy, newGPSx, newGPSy)
            BuildTrailLine.Add(New GMap.NET.PointLatLng(newGPSy, newGPSx))

            angle = GPSHelper.CorrectAngle(heading - 90)
            GPSHelper.CalcOffsetPosition(mapx2, mapy2, newx, newy, angle, LineWidth / 2)
            GPSHelper.ConvertMapToGPS(newx, newy, newGPSx, newGPSy)
            BuildTrailLine.Add(New GMap.NET.PointLatLng(newGPSy, newGPSx))

            angle = heading
            GPSHelper.CalcOffsetPosition(mapx2, mapy2, newx, newy, angle, LineWidth / 2)
            GPSHelper.ConvertMapToGPS(newx, newy, newGPSx, newGPSy)
            BuildTrailLine.Add(New GMap.NET.PointLatLng(newGPSy, newGPSx))

            angle = GPSHelper.CorrectAngle(heading + 90)
            GPSHelper.CalcOffsetPosition(mapx2, mapy2, newx, newy, angle, LineWidth / 2)
            GPSHelper.ConvertMapToGPS(newx, newy, newGPSx, newGPSy)
            BuildTrailLine.Add(New GMap.NET.PointLatLng(newGPSy, newGPSx))

            angle = GPSHelper.CorrectAngle(heading + 90)
            GPSHelper.CalcOffsetPosition(mapx1, mapy1, newx, newy, angle, LineWidth / 2)
            GPSHelper.ConvertMapToGPS(newx, newy, newGPSx, newGPSy)
            BuildTrailLine.Add(New GMap.NET.PointLatLng(newGPSy, newGPSx))

            ' Repeats the first vertex so the outline is closed.
            angle = GPSHelper.CorrectAngle(heading - 180)
            GPSHelper.CalcOffsetPosition(mapx1, mapy1, newx, newy, angle, LineWidth / 2)
            GPSHelper.ConvertMapToGPS(newx, newy, newGPSx, newGPSy)
            BuildTrailLine.Add(New GMap.NET.PointLatLng(newGPSy, newGPSx))

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Parses a device master-record string, draws its trail on JobMap, fills labels on
    ''' frmDisplayMasterRecord along the way, and returns the extents of all parsed points. Records
    ''' are separated by "~" and fields by "|"; the first field gives the record type, and records
    ''' with fewer than two fields are skipped. Each "P" record draws a strip from the previous
    ''' point to itself, so the first point only sets the previous position.
    ''' </summary>
    Public Shared Function AddMasterRecordAsAppliedMapForJob(MasterRecordFile As String) As MapExtents
        Dim telkx1 As Double
        Dim telky1 As Double
        Dim telkx2 As Double
        Dim telky2 As Double
        Dim Alpha As Int16 = 128
        Dim boundaryOverlay As New GMapOverlay("JobOverlay")
        Dim arraypts As String() = MasterRecordFile.Split("~")
        Dim width As Double
        Dim x As Double
        Dim y As Double
        Dim spd As Double
        Dim lastswstatus As Byte = 0
        Dim iactualrate As Double
        Dim ltargetrate As Double
        Dim lx As Double
        Dim ly As Double
        Dim lspd As Double
        Dim switchStatus As Byte = 0
        Dim enddate As String
        Dim ext As New MapExtents
        Dim firstdate As Boolean = True
        Dim deviceguid As String
        Dim blueStatus As Byte

        If arraypts.Count > 0 Then
            For v As Integer = 0 To arraypts.Count - 1

                Dim parameters As String() = arraypts(v).Split("|")
                If parameters.Count > 1 Then
                    ' Header record: field 16 is the strip width, field 17 the device guid used to
                    ' look up the device name, and field 8 the operator name. Without a header
                    ' record, the width stays 0.
                    If parameters(0) = "H" Then

                        width = parameters(16)
                        deviceguid = parameters(17)
                        SolriNo.frmDisplayMasterRecord.lblDeviceName.Text = CustomerData.FindDeviceNameByGuid(deviceguid)
                        SolriNo.frmDisplayMasterRecord.lblOperatorName.Text = parameters(8)
                    End If
                    ' Only the first "S" record sets the start date label, from its field 5.
                    If parameters(0) = "S" Then
                        If firstdate Then
                            SolriNo.frmDisplayMasterRecord.lblStartDate.Text = parameters(5)
                            firstdate = False
                        End If

                    End If
                    ' Point record fields: 1 date, 2 longitude, 3 latitude, 5 speed, 6 switch
                    ' status, 7 target rate, 8 actual rate, 9 in-job status, 10 bluetooth status,
                    ' plus an optional field 11 rate mode that defaults to -1. Example:
                    ' "P|t|10.1|20.2|x|3.2|1|100|85|1|0" gives speed 3.2, switch 1, 85% of target
                    ' and rate mode -1.
                    If parameters(0) = "P" Then
                        enddate = parameters(1)
                        x = Convert.ToDouble(parameters(2))
                        y = Convert.ToDouble(parameters(3))
                        spd = Convert.ToDouble(parameters(5))
                        ' The switch value is read as Int16 and narrowed with CByte, which throws
                        ' for values outside 0 to 255; any non-numeric field also throws out of
                        ' the method.
                        switchStatus = CByte(Convert.ToInt16(parameters(6)))
                        ltargetrate = Convert.ToDouble(parameters(7))
                        iactualrate = Convert.ToDouble(parameters(8))
                        Dim injobStatus As Byte = Convert.ToByte(parameters(9))
                        blueStatus = Convert.ToByte(parameters(10))
                        Dim ravenRateMode As Int16
                        If parameters.Count > 11 Then
                            ravenRateMode = Convert.ToInt16(parameters(11))
                        Else
                            ravenRateMode = -1
                        End If

                        ' The extents are started afresh while MinX is still 0, which is the case
                        ' at the first point; later points widen them.
                        If ext.MinX = 0 Then
                            ext.MinX = x
                            ext.MinY = y
                            ext.MaxX = x
                            ext.MaxY = y
                        Else
                            ext.MinX = Math.Min(ext.MinX, x)
                            ext.MinY = Math.Min(ext.MinY, y)
                            ext.MaxX = Math.Max(ext.MaxX, x)
                            ext.MaxY = Math.Max(ext.MaxY, y)
                        End If

                        ' lx and ly start at 0, so the first point draws no segment; a point with
                        ' a zero coordinate also breaks the trail on both sides of it.
                        If (Not x = 0) And (Not y = 0) And (Not lx = 0) And (Not ly = 0) Then
                            ' The same precedence as in the file version: (previous switch <> 0
                            ' And current switch <> 0) Or v = 0 Or ShowAllPoints, where v is the
                            ' record's index in the string.
                            If lastswstatus <> 0 And switchStatus <> 0 Or v = 0 Or ShowAllPoints = True Then


                                Dim status1 As Boolean = True
                                ' Only the 50-unit distance limit applies here; there is no
                                ' timestamp check.
                                If FilterMapByDistance = True Then
                                    Dim dist As Double
                                    dist = GPSHelper.CalcDistance(lx, ly, x, y, "")

                                    If dist > 50 Then
                                        status1 = False
                                    End If

                                End If

                                If status1 Or ShowAllPoints = True Then
                                    GPSHelper.ConvertGPSToMap(lx, ly, telkx1, telky1)
                                    GPSHelper.ConvertGPSToMap(x, y, telkx2, telky2)

                                    If ColourMapBy = ColourMapMode.TARGET_ACTUAL_RATE Then

                                        ' The rate, bluetooth, in-job and rate-mode colours use
                                        ' the current point's values, while the speed colours
                                        ' below use the previous point's speed, lspd.
                                        If Not ltargetrate = 0 Then
                                            'find percentage
                                            Dim percentrate As Double = (iactualrate / ltargetrate) * 100
                                            Dim fillColor As Color = Color.FromArgb(128, 128, 128, 128)
                                            If percentrate < 40 Then
                                                fillColor = Color.FromArgb(Alpha, 255, 0, 0)
                                            End If
                                            If percentrate >= 40 And percentrate < 70 Then
                                                fillColor = Color.FromArgb(Alpha, 255, 128, 0)
                                            End If
                                            If percentrate >= 70 And percentrate < 130 Then
                                                fillColor = Color.FromArgb(Alpha, 0, 255, 0)
                                            End If
                                            If percentrate >= 130 Then
                                                fillColor = Color.FromArgb(Alpha, 0, 255, 255)
                                            End If
                                            If iactualrate = 0 Then
                                                fillColor = Color.FromArgb(Alpha, 0, 0, 0)
                                            End If

                                            Dim routePoly As New GMapPolygon(BuildTrailLine(lx, ly, x, y, width), "")
                                            routePoly.Fill = New SolidBrush(fillColor)
                                            routePoly.Stroke = New Pen(fillColor, 1)
                                            routePoly.IsHitTestVisible = True
                                            boundaryOverlay.Polygons.Add(routePoly)
                                        Else
                                            Dim routePoly As New GMapPolygon(BuildTrailLine(lx, ly, x, y, width), "")

                                            routePoly.Fill = New SolidBrush(Color.FromArgb(Alpha, 0, 255, 0))
                                            routePoly.Stroke = New Pen(Color.FromArgb(Alpha, 0, 255, 0), 1)
                                            routePoly.IsHitTestVisible = True
                                            boundaryOverlay.Polygons.Add(routePoly)
                                        End If

                                    End If

                                    ' Switch-state colouring here uses the previous point's
                                    ' status, lastswstatus: 0 is black, any other value green.
                                    If ColourMapBy = ColourMapMode.SWITCH_STATE Then

                                        Dim fillColor As Color = Color.FromArgb(128, 128, 128, 128)
                                        If lastswstatus = 0 Then
                                            fillColor = Color.FromArgb(Alpha, 0, 0, 0)
                                        Else
                                            fillColor = Color.FromArgb(Alpha, 0, 255, 0)
                                        End If

                                        Dim routePoly As New GMapPolygon(BuildTrailLine(lx, ly, x, y, width), "")
                                        routePoly.Fill = New SolidBrush(fillColor)
                                        routePoly.Stroke = New Pen(fillColor, 1)
                                        routePoly.IsHitTestVisible = True
                                        boundaryOverlay.Polygons.Add(routePoly)

                                    End If

                                    If ColourMapBy = ColourMapMode.LOW_SPEED Then
                                        Dim fillColor As Color = Color.FromArgb(Alpha, 128, 128, 128)
                                        Dim speed As Double = lspd
                                        If speed < 0.5 Then
                                            fillColor = Color.FromArgb(Alpha, 0, 0, 0)
                                        End If
                                        If speed >= 0.5 And speed < 1.0 Then
                                            fillColor = Color.FromArgb(Alpha, 255, 0, 0)
                                        End If
                                        If speed >= 1.0 And speed < 2.5 Then
                                            fillColor = Color.FromArgb(Alpha, 0, 255, 0)
                                        End If
                                        If speed >= 2.5 And speed < 5.0 Then
                                            fillColor = Color.FromArgb(Alpha, 0, 255, 255)
                                        End If
                                        If speed >= 5.0 Then
                                            fillColor = Color.FromArgb(Alpha, 0, 0, 255)
                                        End If

                                        Dim routePoly As New GMapPolygon(BuildTrailLine(lx, ly, x, y, width), "")
                                        routePoly.Fill = New SolidBrush(fillColor)
                                        routePoly.Stroke = New Pen(fillColor, 1)
                                        routePoly.IsHitTestVisible = True
                                        boundaryOverlay.Polygons.Add(routePoly)

                                    End If

                                    If ColourMapBy = ColourMapMode.MID_SPEED Then
                                        Dim fillColor As Color = Color.FromArgb(Alpha, 128, 128, 128)
                                        Dim speed As Double = lspd
                                        If speed < 0.5 Then
                                            fillColor = Color.FromArgb(Alpha, 0, 0, 0)
                                        End If
                                        If speed >= 0.5 And speed < 5.5 Then
                                            fillColor = Color.FromArgb(Alpha, 255, 0, 0)
                                        End If
                                        If speed >= 5.5 And speed < 6.5 Then
                                            fillColor = Color.FromArgb(Alpha, 255, 128, 0)
                                        End If
                                        If speed >= 6.5 And speed < 7.5 Then
                                            fillColor = Color.FromArgb(Alpha, 0, 255, 0)
                                        End If
                                        If speed >= 7.5 And speed < 8.5 Then
                                            fillColor = Color.FromArgb(Alpha, 0, 255, 255)
                                        End If
                                        If speed >= 8.5 Then
                                            fillColor = Color.FromArgb(Alpha, 0, 0, 255)
                                        End If

                                        Dim routePoly As New GMapPolygon(BuildTrailLine(lx, ly, x, y, width), "")
                                        routePoly.Fill = New SolidBrush(fillColor)
                                        routePoly.Stroke = New Pen(fillColor, 1)
                                        routePoly.IsHitTestVisible = True
                                        boundaryOverlay.Polygons.Add(routePoly)

                                    End If

                                    If ColourMapBy = ColourMapMode.HIGH_SPEED Then
                                        Dim fillColor As Color = Color.FromArgb(Alpha, 128, 128, 128)
                                        Dim speed As Double = lspd
                                        If speed < 0.5 Then
                                            fillColor = Color.FromArgb(Alpha, 0, 0, 0)
                                        End If
                                        If speed >= 0.5 And speed < 5.0 Then
                                            fillColor = Color.FromArgb(Alpha, 255, 0, 0)
                                        End If
                                        If speed >= 5.0 And speed < 10.0 Then
                                            fillColor = Color.FromArgb(Alpha, 255, 128, 0)
                                        End If
                                        If speed >= 10.0 And speed < 15.0 Then
                                            fillColor = Color.FromArgb(Alpha, 0, 255, 0)
                                        End If
                                        If speed >= 15.0 And speed < 20.0 Then
                                            fillColor = Color.FromArgb(Alpha, 0, 255, 255)
                                        End If
                                        If speed >= 20.0 Then
                                            fillColor = Color.FromArgb(Alpha, 0, 0, 255)
                                        End If

                                        Dim routePoly As New GMapPolygon(BuildTrailLine(lx, ly, x, y, width), "")
                                        routePoly.Fill = New SolidBrush(fillColor)
                                        routePoly.Stroke = New Pen(fillColor, 1)
                                        routePoly.IsHitTestVisible = True
                                        boundaryOverlay.Polygons.Add(routePoly)

                                    End If

                                    If ColourMapBy = ColourMapMode.BLUETOOTH_STATUS Then
                                        Dim fillColor As Color = Color.FromArgb(Alpha, 128, 128, 128)
                                        If blueStatus = 0 Then
                                            fillColor = Color.FromArgb(Alpha, 255, 0, 0)
                                        Else
                                            fillColor = Color.FromArgb(Alpha, 0, 255, 0)
                                        End If
                                        Dim routePoly As New GMapPolygon(BuildTrailLine(lx, ly, x, y, width), "")
                                        routePoly.Fill = New SolidBrush(fillColor)
                                        routePoly.Stroke = New Pen(fillColor, 1)
                                        routePoly.IsHitTestVisible = True
                                        boundaryOverlay.Polygons.Add(routePoly)
                                    End If

                                    If ColourMapBy = ColourMapMode.INJOB_STATUS Then
                                        Dim fillColor As Color = Color.FromArgb(Alpha, 128, 128, 128)
                                        If injobStatus = 0 Then
                                            fillColor = Color.FromArgb(Alpha, 255, 0, 0)
                                        Else
                                            fillColor = Color.FromArgb(Alpha, 0, 255, 0)
                                        End If
                                        Dim routePoly As New GMapPolygon(BuildTrailLine(lx, ly, x, y, width), "")
                                        routePoly.Fill = New SolidBrush(fillColor)
                                        routePoly.Stroke = New Pen(fillColor, 1)
                                        routePoly.IsHitTestVisible = True
                                        boundaryOverlay.Polygons.Add(routePoly)
                                    End If

                                    If ColourMapBy = ColourMapMode.RAVEN_RATEMODE Then
                                        Dim fillColor As Color = Color.Black
                                        If ravenRateMode = -1 Then
                                            fillColor = Color.FromArgb(Alpha, 0, 0, 0)
                                        End If
                                        If ravenRateMode = 0 Then
                                            fillColor = Color.FromArgb(Alpha, 0, 255, 0)
                                        End If
                                        If ravenRateMode = 1 Then
                                            fillColor = Color.FromArgb(Alpha, 255, 128, 0)
                                        End If
                                        If ravenRateMode = 2 Then
                                            fillColor = Color.FromArgb(Alpha, 255, 0, 0)
                                        End If
                                        Dim routePoly As New GMapPolygon(BuildTrailLine(lx, ly, x, y, width), "")
                                        routePoly.Fill = New SolidBrush(fillColor)
                                        routePoly.Stroke = New Pen(fillColor, 1)
                                        routePoly.IsHitTestVisible = True
                                        boundaryOverlay.Polygons.Add(routePoly)
                                    End If


                                End If
                            End If
                        End If
                        ' The previous point is updated for every point record, whether or not a
                        ' strip was drawn.
                        lx = x
                        ly = y
                        lspd = spd
                        lastswstatus = switchStatus
                    End If
                End If

            Next
            ' The end date label gets the date of the last point record; with no point records, it
            ' receives Nothing.
            SolriNo.frmDisplayMasterRecord.lblEndDate.Text = enddate
        End If
        JobMap.Overlays.Add(boundaryOverlay)
        Return ext

    End Function

    ''' <summary>
    ''' Draws a scout record string on JobMap, using the same "~" and "|" record format as the
    ''' master-record parser but a different field layout. It fills frmDisplayScoutRecords labels
    ''' and returns the extents of all points. Point records supply only date, position and speed,
    ''' so the target, actual, switch and bluetooth values keep their initial zeros. As a result,
    ''' rate colouring takes the zero-target green branch, switch state gives black, and both
    ''' bluetooth and in-job give red.
    ''' </summary>
    Public Shared Function AddScoutFileAsAppliedMapForJob(MasterRecordFile As String, DeviceGuid As String) As MapExtents
        Dim telkx1 As Double
        Dim telky1 As Double
        Dim telkx2 As Double
        Dim telky2 As Double
        Dim Alpha As Int16 = 128
        Dim boundaryOverlay As New GMapOverlay("JobOverlay")
        Dim arraypts As String() = MasterRecordFile.Split("~")
        Dim width As Double = 3
        Dim x As Double
        Dim y As Double
        Dim spd As Double
        Dim lastswstatus As Byte = 0
        Dim iactualrate As Double
        Dim ltargetrate As Double
        Dim lx As Double
        Dim ly As Double
        Dim lspd As Double
        Dim switchStatus As Byte = 0
        Dim enddate As String
        Dim ext As New MapExtents
        Dim firstdate As Boolean = True
        Dim blueStatus As Byte
        Dim lastCutvalue1 As String = ""
        Dim lastcutvalue2 As String = ""

        If arraypts.Count > 0 Then
            For v As Integer = 0 To arraypts.Count - 1
                Dim parameters As String() = arraypts(v).Split("|")
                If parameters.Count > 1 Then
                    ' Header record: field 7 is the strip width (3 until a header is read), field
                    ' 4 the operator, and field 9 the start date. The start date sets the label
                    ' once, unless its first eight characters equal a fixed literal.
                    If parameters(0) = "H" Then
                        width = Convert.ToDouble(parameters(7))
                        SolriNo.frmDisplayScoutRecords.lblDeviceName.Text = CustomerData.FindDeviceNameByGuid(DeviceGuid)
                        SolriNo.frmDisplayScoutRecords.lblOperatorName.Text = parameters(4)
                        If firstdate And Not Left(parameters(9), 8) = "1/1/2006" Then
                            SolriNo.frmDisplayScoutRecords.lblStartDate.Text = parameters(9)
                            firstdate = False
                        End If
                        ' When fields 1 and 2 both differ from the previous header's values, the
                        ' previous point is cleared so the trail does not join across the two
                        ' headers. A change in only one of them keeps the trail joined.
                        If Not lastCutvalue1 = parameters(1) And Not lastcutvalue2 = parameters(2) Then
                            lx = 0
                            ly = 0
                        End If
                        lastCutvalue1 = parameters(1)
                        lastcutvalue2 = parameters(2)
                    End If
                    ' A "B" record also breaks the trail by clearing the previous point.
                    If parameters(0) = "B" Then
                        lx = 0
                        ly = 0
                    End If
                    If parameters(0) = "P" Then

                        enddate = parameters(1)
                        x = Convert.ToDouble(parameters(2))
                        y = Convert.ToDouble(parameters(3))
                        spd = Convert.ToDouble(parameters(4))
                        ' Scout points carry no rate mode, so rate-mode colouring always gives
                        ' half-transparent black.
                        Dim ravenRateMode As Int16 = -1
                        If ext.MinX = 0 Then
                            ext.MinX = x
                            ext.MinY = y
                            ext.MaxX = x
                            ext.MaxY = y
                        Else
                            ext.MinX = Math.Min(ext.MinX, x)
                            ext.MinY = Math.Min(ext.MinY, y)
                            ext.MaxX = Math.Max(ext.MaxX, x)
                            ext.MaxY = Math.Max(ext.MaxY, y)
                        End If

                        ' There is no switch gate here: any two consecutive non-zero points draw a
                        ' strip, subject to the 50-unit distance filter unless ShowAllPoints is
                        ' on.
                        If (Not x = 0) And (Not y = 0) And (Not lx = 0) And (Not ly = 0) Then

                            Dim status1 As Boolean = True
                            If FilterMapByDistance = True Then
                                Dim dist As Double
                                dist = GPSHelper.CalcDistance(lx, ly, x, y, "")

                                If dist > 50 Then
                                    status1 = False
                                End If

                            End If

                            If status1 Or ShowAllPoints = True Then
                                GPSHelper.ConvertGPSToMap(lx, ly, telkx1, telky1)
                                GPSHelper.ConvertGPSToMap(x, y, telkx2, telky2)

                                If ColourMapBy = ColourMapMode.TARGET_ACTUAL_RATE Then

                                    If Not ltargetrate = 0 Then
                                        'find percentage
                                        Dim percentrate As Double = (iactualrate / ltargetrate) * 100
                                        Dim fillColor As Color = Color.FromArgb(128, 128, 128, 128)
                                        If percentrate < 40 Then
                                            fillColor = Color.FromArgb(Alpha, 255, 0, 0)
                                        End If
                                        If percentrate >= 40 And percentrate < 70 Then
                                            fillColor = Color.FromArgb(Alpha, 255, 128, 0)
                                        End If
                                        If percentrate >= 70 And percentrate < 130 Then
                                            fillColor = Color.FromArgb(Alpha, 0, 255, 0)
                                        End If
                                        If percentrate >= 130 Then
                                            fillColor = Color.FromArgb(Alpha, 0, 255, 255)
                                        End If
                                        If iactualrate = 0 Then
                                            fillColor = Color.FromArgb(Alpha, 0, 0, 0)
                                        End If

                                        Dim routePoly As New GMapPolygon(BuildTrailLine(lx, ly, x, y, width), "")
                                        routePoly.Fill = New SolidBrush(fillColor)
                                        routePoly.Stroke = New Pen(fillColor, 1)
                                        routePoly.IsHitTestVisible = True
                                        boundaryOverlay.Polygons.Add(routePoly)
                                    Else
                                        Dim routePoly As New GMapPolygon(BuildTrailLine(lx, ly, x, y, width), "")

                                        routePoly.Fill = New SolidBrush(Color.FromArgb(Alpha, 0, 255, 0))
                                        routePoly.Stroke = New Pen(Color.FromArgb(Alpha, 0, 255, 0), 1)
                                        routePoly.IsHitTestVisible = True
                                        boundaryOverlay.Polygons.Add(routePoly)
                                    End If

                                End If

                                If ColourMapBy = ColourMapMode.SWITCH_STATE Then

                                    Dim fillColor As Color = Color.FromArgb(128, 128, 128, 128)
                                    If lastswstatus = 0 Then
                                        fillColor = Color.FromArgb(Alpha, 0, 0, 0)
                                    Else
                                        fillColor = Color.FromArgb(Alpha, 0, 255, 0)
                                    End If

                                    Dim routePoly As New GMapPolygon(BuildTrailLine(lx, ly, x, y, width), "")
                                    routePoly.Fill = New SolidBrush(fillColor)
                                    routePoly.Stroke = New Pen(fillColor, 1)
                                    routePoly.IsHitTestVisible = True
                                    boundaryOverlay.Polygons.Add(routePoly)

                                End If

                                If ColourMapBy = ColourMapMode.LOW_SPEED Then
                                    Dim fillColor As Color = Color.FromArgb(Alpha, 128, 128, 128)
                                    Dim speed As Double = lspd
                                    If speed < 0.5 Then
                                        fillColor = Color.FromArgb(Alpha, 0, 0, 0)
                                    End If
                                    If speed >= 0.5 And speed < 1.0 Then
                                        fillColor = Color.FromArgb(Alpha, 255, 0, 0)
                                    End If
                                    If speed >= 1.0 And speed < 2.5 Then
                                        fillColor = Color.FromArgb(Alpha, 0, 255, 0)
                                    End If
                                    If speed >= 2.5 And speed < 5.0 Then
                                        fillColor = Color.FromArgb(Alpha, 0, 255, 255)
                                    End If
                                    If speed >= 5.0 Then
                                        fillColor = Color.FromArgb(Alpha, 0, 0, 255)
                                    End If

                                    Dim routePoly As New GMapPolygon(BuildTrailLine(lx, ly, x, y, width), "")
                                    routePoly.Fill = New SolidBrush(fillColor)
                                    routePoly.Stroke = New Pen(fillColor, 1)
                                    routePoly.IsHitTestVisible = True
                                    boundaryOverlay.Polygons.Add(routePoly)

                                End If

                                If ColourMapBy = ColourMapMode.MID_SPEED Then
                                    Dim fillColor As Color = Color.FromArgb(Alpha, 128, 128, 128)
                                    Dim speed As Double = lspd
                                    If speed < 0.5 Then
                                        fillColor = Color.FromArgb(Alpha, 0, 0, 0)
                                    End If
                                    If speed >= 0.5 And speed < 5.5 Then
                                        fillColor = Color.FromArgb(Alpha, 255, 0, 0)
                                    End If
                                    If speed >= 5.5 And speed < 6.5 Then
                                        fillColor = Color.FromArgb(Alpha, 255, 128, 0)
                                    End If
                                    If speed >= 6.5 And speed < 7.5 Then
                                        fillColor = Color.FromArgb(Alpha, 0, 255, 0)
                                    End If
                                    If speed >= 7.5 And speed < 8.5 Then
                                        fillColor = Color.FromArgb(Alpha, 0, 255, 255)
                                    End If
                                    If speed >= 8.5 Then
                                        fillColor = Color.FromArgb(Alpha, 0, 0, 255)
                                    End If

                                    Dim routePoly As New GMapPolygon(BuildTrailLine(lx, ly, x, y, width), "")
                                    routePoly.Fill = New SolidBrush(fillColor)
                                    routePoly.Stroke = New Pen(fillColor, 1)
                                    routePoly.IsHitTestVisible = True
                                    boundaryOverlay.Polygons.Add(routePoly)

                                End If

                                If ColourMapBy = ColourMapMode.HIGH_SPEED Then
                                    Dim fillColor As Color = Color.FromArgb(Alpha, 128, 128, 128)
                                    Dim speed As Double = lspd
                                    If speed < 0.5 Then
                                        fillColor = Color.FromArgb(Alpha, 0, 0, 0)
                                    End If
                                    If speed >= 0.5 And speed < 5.0 Then
                                        fillColor = Color.FromArgb(Alpha, 255, 0, 0)
                                    End If
                                    If speed >= 5.0 And speed < 10.0 Then
                                        fillColor = Color.FromArgb(Alpha, 255, 128, 0)
                                    End If
                                    If speed >= 10.0 And speed < 15.0 Then
                                        fillColor = Color.FromArgb(Alpha, 0, 255, 0)
                                    End If
                                    If speed >= 15.0 And speed < 20.0 Then
                                        fillColor = Color.FromArgb(Alpha, 0, 255, 255)
                                    End If
                                    If speed >= 20.0 Then
                                        fillColor = Color.FromArgb(Alpha, 0, 0, 255)
                                    End If

                                    Dim routePoly As New GMapPolygon(BuildTrailLine(lx, ly, x, y, width), "")
                                    routePoly.Fill = New SolidBrush(fillColor)
                                    routePoly.Stroke = New Pen(fillColor, 1)
                                    routePoly.IsHitTestVisible = True
                                    boundaryOverlay.Polygons.Add(routePoly)

                                End If

                                If ColourMapBy = ColourMapMode.BLUETOOTH_STATUS Then
                                    Dim fillColor As Color = Color.FromArgb(Alpha, 128, 128, 128)
                                    If blueStatus = 0 Then
                                        fillColor = Color.FromArgb(Alpha, 255, 0, 0)
                                    Else
                                        fillColor = Color.FromArgb(Alpha, 0, 255, 0)
                                    End If
                                    Dim routePoly As New GMapPolygon(BuildTrailLine(lx, ly, x, y, width), "")
                                    routePoly.Fill = New SolidBrush(fillColor)
                                    routePoly.Stroke = New Pen(fillColor, 1)
                                    routePoly.IsHitTestVisible = True
                                    boundaryOverlay.Polygons.Add(routePoly)
                                End If

                                If ColourMapBy = ColourMapMode.INJOB_STATUS Then
                                    Dim fillColor As Color = Color.FromArgb(Alpha, 128, 128, 128)
                                    If blueStatus = 0 Then
                                        fillColor = Color.FromArgb(Alpha, 255, 0, 0)
                                    Else
                                        fillColor = Color.FromArgb(Alpha, 0, 255, 0)
                                    End If
                                    Dim routePoly As New GMapPolygon(BuildTrailLine(lx, ly, x, y, width), "")
                                    routePoly.Fill = New SolidBrush(fillColor)
                                    routePoly.Stroke = New Pen(fillColor, 1)
                                    routePoly.IsHitTestVisible = True
                                    boundaryOverlay.Polygons.Add(routePoly)
                                End If

                                If ColourMapBy = ColourMapMode.RAVEN_RATEMODE Then
                                    Dim fillColor As Color = Color.Black
                                    If ravenRateMode = -1 Then
                                        fillColor = Color.FromArgb(Alpha, 0, 0, 0)
                                    End If
                                    If ravenRateMode = 0 Then
                                        fillColor = Color.FromArgb(Alpha, 0, 255, 0)
                                    End If
                                    If ravenRateMode = 1 Then
                                        fillColor = Color.FromArgb(Alpha, 255, 128, 0)
                                    End If
                                    If ravenRateMode = 2 Then
                                        fillColor = Color.FromArgb(Alpha, 255, 0, 0)
                                    End If
                                    Dim routePoly As New GMapPolygon(BuildTrailLine(lx, ly, x, y, width), "")
                                    routePoly.Fill = New SolidBrush(fillColor)
                                    routePoly.Stroke = New Pen(fillColor, 1)
                                    routePoly.IsHitTestVisible = True
                                    boundaryOverlay.Polygons.Add(routePoly)
                                End If


                            End If
                        End If

                        lx = x
                        ly = y
                        lspd = spd
                        lastswstatus = switchStatus
                    End If
                End If

            Next
            ' Set to the date of the last point record, or Nothing when the string held none.
            SolriNo.frmDisplayScoutRecords.lblEndDate.Text = enddate
        End If
        ' The overlay is added even when no strips were drawn.
        JobMap.Overlays.Add(boundaryOverlay)
        Return ext

    End Function

    ''' <summary>
    ''' Removes every SurfaceGrid overlay from SurfaceMap, looping backwards so that removals do not
    ''' shift the indices still to be visited.
    ''' </summary>
    Public Shared Sub ClearSurfaceGridOverlays()
        If SurfaceMap.Overlays.Count > 0 Then
            For c = SurfaceMap.Overlays.Count - 1 To 0 Step -1
                If SurfaceMap.Overlays(c).Id = "SurfaceGrid" Then
                    SurfaceMap.Overlays.RemoveAt(c)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Replaces the SurfaceGrid overlay with one small marker per SurfaceMapHelper grid cell, green
    ''' when the cell lies inside the boundary and red otherwise, then centres SurfaceMap on
    ''' (CenterY, CenterX). Cells are read as GridPoints(row).Cell(col), for columns 0 to NumCols -
    ''' 1 and rows 0 to NumRows - 1.
    ''' </summary>
    Public Shared Sub AddSurfaceMapGridPoints(CenterX As Double, CenterY As Double)
        ClearSurfaceGridOverlays()
        Dim gridOverlay As New GMapOverlay("SurfaceGrid")


        Dim SpotPosition As System.Drawing.Bitmap
        SpotPosition = New Bitmap(FileHelper.ProgramFolder & "spot_small_green.png")
        Dim SpotPositionRed As System.Drawing.Bitmap
        SpotPositionRed = New Bitmap(FileHelper.ProgramFolder & "spot_small_red.png")


        Dim route As New List(Of GMap.NET.PointLatLng)
        For thisCol As Long = 0 To SurfaceMapHelper.NumCols - 1
            For thisRow As Long = 0 To SurfaceMapHelper.NumRows - 1
                Dim thismarker As GMarkerGoogle
                If SurfaceMapHelper.GridPoints(thisRow).Cell(thisCol).InBoundary = True Then
                    thismarker = New GMarkerGoogle(New GMap.NET.PointLatLng(SurfaceMapHelper.GridPoints(thisRow).Cell(thisCol).GpsY, SurfaceMapHelper.GridPoints(thisRow).Cell(thisCol).GpsX), SpotPosition)

                Else
                    thismarker = New GMarkerGoogle(New GMap.NET.PointLatLng(SurfaceMapHelper.GridPoints(thisRow).Cell(thisCol).GpsY, SurfaceMapHelper.GridPoints(thisRow).Cell(thisCol).GpsX), SpotPositionRed)
                End If
                ' Markers are drawn 2 pixels left of and above their point, tagged with their
                ' column index, and left out of hit testing.
                thismarker.Offset = New Point(-2, -2)
                thismarker.Tag = thisCol.ToString
                thismarker.IsHitTestVisible = False
                gridOverlay.Markers.Add(thismarker)
            Next
        Next

        SurfaceMap.Overlays.Add(gridOverlay)
        SurfaceMap.Position = New GMap.NET.PointLatLng(CenterY, CenterX)

    End Sub

    ''' <summary>
    ''' Centres MainMap at zoom 16 on the result of a place search. An empty search string does
    ''' nothing, and a result with zero in either coordinate is treated as no match, leaving the map
    ''' unchanged. The returned PointF holds longitude in X and latitude in Y.
    ''' </summary>
    Public Shared Sub centerMainMapBySearchString(searchString As String)
        If Not searchString = "" Then
            Dim pos As System.Drawing.PointF
            pos = BBCoreWSHelper.GetLatLngFromSearch(searchString)
            If Not pos.X = 0 And Not pos.Y = 0 Then
                MainMap.Position = New GMap.NET.PointLatLng(pos.Y, pos.X)
                MainMap.Zoom = 16
            End If
        End If
    End Sub

End Class
