' Keeps the zone map being edited as shared arrays of polygons and points, and provides the
' operations that edit, repair, measure and save them. Polygon numbers and point numbers start at
' 1, and slot 0 of each array is left unused. The add and delete methods resize the arrays with
' ReDim so that each upper bound equals its count. Deleting shifts every later number down by one,
' so any number held elsewhere, such as CurrentPolygon, must be rechecked afterwards. Splitting,
' merging and the Clipper and NetTopologySuite repairs build their results as new polygons at the
' end of the array and then delete the sources. Saving runs UpdateLocalZoneMapWithPolygons, which
' repairs the outlines and writes them into the local XML, and then UpdateServerZoneMap, which
' zips the file, makes a snapshot and uploads both.
Imports System.Drawing.Drawing2D
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports Alriria.BlackBoxAPI.Client
Imports Alriria.BlackBoxAPI.Client.Api
Imports Alriria.BlackBoxAPI.Client.Model
Imports NetTopologySuite.Geometries

Partial Public Class ZoneMapHelper
    '==============================================================================
    ' Varible Names
    '==============================================================================

    Public Shared Polygons() As Polygon
    ''' <summary>
    ''' Number of polygons in use. Polygons is kept with its upper bound equal to this count and
    ''' slot 0 empty, so valid polygon numbers run from 1 to PolygonsCount.
    ''' </summary>
    Public Shared PolygonsCount As Long
    Public Shared CurrentEditZoneMapMode As EditZoneMapMode
    Public Shared CurrentZoneMap As MapDTO

    ''' <summary>
    ''' Number of the polygon being edited. The area and island text helpers read it, and so do
    ''' SplitPolygons and the marker removal in DeletePoint. DeletePolygon shifts later polygons
    ''' down, so a number kept across a delete must be adjusted.
    ''' </summary>
    Public Shared CurrentPolygon As Long
    Public Shared CurrentPoint As Long
    Public Shared CurrentMergePolygon As Long?

    Public Shared NearestPointDownStream As Long
    Public Shared NearestPointX As Double
    Public Shared NearestPointY As Double
    Public Shared NearestPointDistance As Double

    ''' <summary>
    ''' Point numbers on CurrentPolygon where the cutting line leaves the outline and rejoins it.
    ''' SplitPolygons reads both, and ResetSplitArray sets them back to 0.
    ''' </summary>
    Public Shared SplitStartPointNumber As Long
    Public Shared SplitEndPointNumber As Long

    Public Shared CurrentExtents As MapExtents
    ''' <summary>
    ''' Number of the point being edited. DeletePoint uses it, less one, as the index of the marker
    ''' to remove, so it must match the pointId passed to that method.
    ''' </summary>
    Public Shared SelectedPointToMove As Integer?
    ''' <summary>
    ''' Search half-width in metres. FindNearestDownstreamPoint draws its probe line this far on
    ''' each side of the cursor and drops crossings that lie farther away than this.
    ''' </summary>
    Private Const searchRadiusInM As Integer = 20

    ''' <summary>
    ''' Points of the cutting line, numbered from 1 like polygon points. SplitPolygons expects them
    ''' in order, running from the split start point toward the split end point.
    ''' </summary>
    Public Shared SplitPoints() As ZoneMapPoint
    Public Shared SplitPointCount As Long

    ''' <summary>
    ''' Saved copy of Polygons that includes the empty slot 0, so each list position matches a
    ''' polygon number when the copy is restored.
    ''' </summary>
    Public Shared tempPolygons As List(Of Polygon) = New List(Of Polygon)()

    ''' <summary>
    ''' Copies every slot of Polygons into tempPolygons. Clone gives each copy its own point array,
    ''' so later resizing or replacing points in Polygons leaves the saved set unchanged. The list
    ''' is appended to and not cleared here, so it holds a single snapshot only if each call is
    ''' followed by restoreTempPolygons.
    ''' </summary>
    Public Shared Sub storeTempPolygons()

        For Each sourcePolygon As Polygon In Polygons
            Dim newPolygon As New Polygon
            newPolygon.Island = sourcePolygon.Island
            newPolygon.PolyPointCount = sourcePolygon.PolyPointCount
            If (sourcePolygon.PolyPoints IsNot Nothing) Then
                newPolygon.PolyPoints = sourcePolygon.PolyPoints.Clone()
            End If
            tempPolygons.Add(newPolygon)
        Next

    End Sub

    ''' <summary>
    ''' Replaces the live polygons with the saved set. Position 0 is skipped because it holds the
    ''' copy of the unused slot 0. Since the count was just reset, AddNewPolygon grows the array to
    ''' exactly position i on each pass, and the stored copy then overwrites the empty polygon it
    ''' made.
    ''' </summary>
    Public Shared Sub restoreTempPolygons()
        ZoneMapHelper.ResetAllPolygons()
        For i As Integer = 1 To tempPolygons.Count - 1 Step 1
            Dim storedPolygon As Polygon = tempPolygons.Item(i)
            Dim newPolygon As New Polygon
            newPolygon.Island = storedPolygon.Island
            newPolygon.PolyPointCount = storedPolygon.PolyPointCount
            If (storedPolygon.PolyPoints IsNot Nothing) Then
                newPolygon.PolyPoints = storedPolygon.PolyPoints.Clone
            End If
            ZoneMapHelper.AddNewPolygon(newPolygon.Island)
            ZoneMapHelper.Polygons(i) = newPolygon
        Next
        ' Emptying the list means a second restore with no new store leaves no polygons at all.
        tempPolygons = New List(Of Polygon)
    End Sub

    ''' <summary>
    ''' Returns only the CurrentPolygon number as text; for example, 3 gives "3".
    ''' </summary>
    Public Shared Function GetCurrentZoneAndText() As String
        Return ZoneMapHelper.CurrentPolygon.ToString()
    End Function

    ''' <summary>
    ''' Formats the area of CurrentPolygon to two decimals. CalcAreaOfPolygon gives hectares, and
    ''' the factor 2.47105 turns hectares into acres. So 1.5 gives "1.50 (ha)", or in imperial
    ''' 3.706575, shown as "3.71 (ac)". A CurrentPolygon above PolygonsCount gives "0.00".
    ''' </summary>
    Public Shared Function GetPolygonArea(ByVal isImperial As Boolean, ByVal includeUnit As Boolean) As String
        Dim size As Double = ZoneMapHelper.CalcAreaOfPolygon(ZoneMapHelper.CurrentPolygon)
        If (isImperial = True) Then
            size *= 2.47105
        End If

        Dim appendText As String
        If (isImperial = True) Then
            appendText = "ac"
        Else
            appendText = "ha"
        End If

        Dim returnText As String = size.ToString("0.00")
        If (includeUnit = True) Then
            returnText += " (" + appendText + ")"
        End If
        Return returnText
    End Function

    ''' <summary>
    ''' Uses the same formatting as GetPolygonArea, but for an area in hectares supplied by the
    ''' caller. areaSize is passed by value, so the acre conversion does not change the caller's
    ''' variable.
    ''' </summary>
    Public Shared Function FormatPolygonArea(isImperial As Boolean, includeUnit As Boolean, areaSize As Double) As String

        If (isImperial = True) Then
            areaSize *= 2.47105
        End If

        Dim appendText As String
        If (isImperial = True) Then
            appendText = "ac"
        Else
            appendText = "ha"
        End If

        Dim returnText As String = areaSize.ToString("0.00")
        If (includeUnit = True) Then
            returnText += " (" + appendText + ")"
        End If
        Return returnText
    End Function

    Public Shared Function GetNumberOfZonesAsText() As String
        Return ZoneMapHelper.PolygonsCount.ToString()
    End Function

    ''' <summary>
    ''' Reads the Island flag of CurrentPolygon. A number outside 0 to PolygonsCount throws from the
    ''' array access.
    ''' </summary>
    Public Shared Function GetCurrentZoneIslandStatusAsText() As String
        If ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).Island = False Then
            Return "No"
        Else
            Return "Yes"
        End If
    End Function

    Public Shared Function GetCurrentZoneIslandStatus() As Boolean
        Return ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).Island
    End Function

    ''' <summary>
    ''' Builds a new zone map from a boundary map's XML file and uploads it. Returns Nothing when no
    ''' XML file is found for the map or the file fails to load; otherwise returns the result of
    ''' MapBuilder.UploadZoneMap. Every point read from the file goes into one ZonePolygon,
    ''' converted from longitude and latitude to map coordinates.
    ''' </summary>
    Public Shared Function CreateZoneMapFromBoundaryMap(customer As CustomerDTO, farm As FarmDTO, field As FieldDTO, map As MapDTO) As MapDTO
        Dim xmlfile As String = APIFileIO.GetXMLFilenameForMap(map)
        If xmlfile Is Nothing Then
            Return Nothing
        End If

        Dim pwxml As New Alriria.Libraries.PWXML.Win32.PWXML()

        If Not pwxml.LoadXMLFile(xmlfile) Then
            Return Nothing
        End If

        pwxml.ReadWholeJob()
        Dim polys As New List(Of ZonePolygon)
        Dim poly As New ZonePolygon()

        Dim x As Double, y As Double
        For Each point As Alriria.Libraries.PWXML.Win32.PWXMLPointType In pwxml.PWXMLPoints
            ' A point whose longitude or latitude is exactly zero is left out.
            If point.Longitude <> 0 And point.Latitude <> 0 Then
                GPSHelper.ConvertGPSToMap(point.Longitude, point.Latitude, x, y)
                poly.points.Add(New DoublePoint(x, y))
            End If
        Next
        ' The single polygon is added even when no point passed the filter.
        polys.Add(poly)
        Return MapBuilder.UploadZoneMap(customer, farm, field, polys, Nothing)
    End Function

    ''' <summary>
    ''' Replaces each invalid polygon, such as one whose outline crosses itself, with the valid
    ''' pieces NetTopologySuite builds from it. The loop runs from the highest number down. New
    ''' pieces go to the end, and DeletePolygon only shifts polygons above i, so the lower polygons
    ''' still to be checked keep their numbers and the new pieces are never checked again.
    ''' </summary>
    Private Shared Sub FixPolygons()

        ' Remove invalid polygons
        Dim f As GeometryFactory = New GeometryFactory()
        For i = PolygonsCount To 1 Step -1
            Dim zonePolygon As Polygon = Polygons(i)
            If zonePolygon.PolyPoints IsNot Nothing Then
                Dim coordinateList As List(Of Coordinate) = New List(Of Coordinate)
                For Each point As ZoneMapPoint In zonePolygon.PolyPoints
                    ' Points with a zero GPS coordinate, such as the unused slot 0, are skipped,
                    ' but the ring itself is built from grid coordinates.
                    If (point.gpsx <> 0) And (point.gpsy <> 0) Then
                        Dim newCoordinate As Coordinate = New Coordinate(point.gridx, point.gridy)
                        coordinateList.Add(newCoordinate)
                    End If
                Next
                ' create the polygon
                Dim lRing As LinearRing = New LinearRing(coordinateList.ToArray)
                Dim p As NetTopologySuite.Geometries.Polygon = f.CreatePolygon(lRing)
                If Not p.IsValid Then
                    ' Buffer(0) rebuilds a valid geometry from the crossed outline. Each of its
                    ' pieces becomes a new zone before the old one is removed.
                    Dim repaired As NetTopologySuite.Geometries.Geometry = p.Buffer(0)
                    For n As Integer = 0 To repaired.NumGeometries - 1
                        ' Each piece keeps the Island flag of the polygon it replaces.
                        Dim polygonNumber As Integer = ZoneMapHelper.AddNewPolygon(zonePolygon.Island)
                        For Each coord In repaired.GetGeometryN(n).Coordinates
                            Dim gpsx As Double
                            Dim gpsy As Double
                            GPSHelper.ConvertMapToGPS(coord.X, coord.Y, gpsx, gpsy)
                            ZoneMapHelper.AddPointToPolygon(polygonNumber, coord.X, coord.Y, gpsx, gpsy)
                        Next
                    Next
                    ' Deleting after the pieces are added moves them down by one, but they still
                    ' sit above every polygon the loop has yet to visit.
                    ZoneMapHelper.DeletePolygon(i)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Repairs the polygons, adds them as zone polygons to the local XML file, and writes the file
    ''' back to the same path. All non-island polygons are written first and all islands after them,
    ''' each group in polygon-number order. The Island flag is stored as the text "False" or "True",
    ''' and each point is written from its GPS values. If the file fails to load nothing is written,
    ''' although FixPolygons has already changed the polygons in memory.
    ''' </summary>
    Public Shared Sub UpdateLocalZoneMapWithPolygons(xmlfilename As String)
        FixPolygons()

        Dim pwxml2 As New Alriria.Libraries.PWXML.Win32.PWXML()

        If pwxml2.LoadXMLFile(FileHelper.LocalStorage & xmlfilename) Then
            ' Only the header record is read before the zone polygons are added.
            pwxml2.ReadXMLHeaderRecord()

            For i As Long = 1 To ZoneMapHelper.PolygonsCount Step 1
                If ZoneMapHelper.Polygons(i).Island = False Then
                    Dim newpoly As Integer = pwxml2.AddNewZonePolygon
                    pwxml2.PWXMLPolyLine(newpoly).Island = "False"
                    For point As Long = 1 To ZoneMapHelper.Polygons(i).PolyPointCount Step 1
                        pwxml2.AddPointToZonePolygonAsLatLng(newpoly, ZoneMapHelper.Polygons(i).PolyPoints(point).gpsx, ZoneMapHelper.Polygons(i).PolyPoints(point).gpsy)
                    Next
                End If
            Next

            ' This second pass places every island after all the ordinary zones in the file.
            For i As Long = 1 To ZoneMapHelper.PolygonsCount Step 1
                If ZoneMapHelper.Polygons(i).Island = True Then
                    Dim newpoly As Integer = pwxml2.AddNewZonePolygon
                    pwxml2.PWXMLPolyLine(newpoly).Island = "True"
                    For point As Long = 1 To ZoneMapHelper.Polygons(i).PolyPointCount Step 1
                        pwxml2.AddPointToZonePolygonAsLatLng(newpoly, ZoneMapHelper.Polygons(i).PolyPoints(point).gpsx, ZoneMapHelper.Polygons(i).PolyPoints(point).gpsy)
                    Next
                End If
            Next

            ' Writes to the path the file was loaded from, replacing it.
            pwxml2.WriteXMLDataToDisk(FileHelper.LocalStorage & xmlfilename, "BB Core", True, "WT3")
        End If

    End Sub

    ''' <summary>
    ''' Prepares and uploads a saved zone map. The XML file is zipped and a 600 by 600 Mercator
    ''' snapshot is made from it. The XML, the zip, the snapshot and the extents file are then
    ''' uploaded together to the Processed server folder, with each name derived from the XML
    ''' filename.
    ''' </summary>
    Public Shared Sub UpdateServerZoneMap(filename As String)

        Dim compress As C1ZipUtil = New C1ZipUtil
        compress.CompressThisFile(filename)

        Snapshot.CreateSnapshotFromPWXMLUsingMercator(filename, "", 600, 600, True, "", Color.White, "", Nothing)

        Dim filelist As List(Of String) = New List(Of String)
        ' This SnapshotExtents instance is used only to derive the extents filename.
        Dim ext As SnapshotExtents = New SnapshotExtents
        filelist.Add(filename)
        filelist.Add(compress.XMLToZipFilename(filename))
        filelist.Add(Snapshot.SnapShotFileNameFromFilename(filename))
        filelist.Add(ext.ExtentsFileNameFromFilename(filename))
        WebSync.UploadListOfFiles(filelist.ToArray, ServerFolder.Processed, False)

    End Sub

    ''' <summary>
    ''' Drops the final point by shrinking the count and the array together. A polygon with one
    ''' point or none is left as it is, so this never empties a polygon.
    ''' </summary>
    Public Shared Sub DeleteLastPointFromPolygon(ByVal polygonnumber As Long)
        If ZoneMapHelper.Polygons(polygonnumber).PolyPointCount > 1 Then
            ZoneMapHelper.Polygons(polygonnumber).PolyPointCount -= 1
            ReDim Preserve ZoneMapHelper.Polygons(polygonnumber).PolyPoints(ZoneMapHelper.Polygons(polygonnumber).PolyPointCount)
        End If
    End Sub

    ''' <summary>
    ''' Removes one point by copying each later point one place down, field by field, and then
    ''' trimming the last slot. For example, with 5 points, deleting point 2 moves points 3, 4 and 5
    ''' to 2, 3 and 4 and leaves 4 points. Deleting the last point runs no copy and only trims.
    ''' </summary>
    Public Shared Sub DeletePointFromList(ByVal polygonnumber As Long, ByVal pointnumber As Long)
        ' Have ti renumber all the points in the current polygon after the point has been deleted
        For i As Long = pointnumber To (ZoneMapHelper.Polygons(polygonnumber).PolyPointCount - 1)
            ZoneMapHelper.Polygons(polygonnumber).PolyPoints(i).gridx = ZoneMapHelper.Polygons(polygonnumber).PolyPoints(i + 1).gridx
            ZoneMapHelper.Polygons(polygonnumber).PolyPoints(i).gridy = ZoneMapHelper.Polygons(polygonnumber).PolyPoints(i + 1).gridy
            ZoneMapHelper.Polygons(polygonnumber).PolyPoints(i).gpsx = ZoneMapHelper.Polygons(polygonnumber).PolyPoints(i + 1).gpsx
            ZoneMapHelper.Polygons(polygonnumber).PolyPoints(i).gpsy = ZoneMapHelper.Polygons(polygonnumber).PolyPoints(i + 1).gpsy
        Next
        ' Need a reset here else the last poll will become [0, 1] as all the items get shuffled down
        ZoneMapHelper.Polygons(polygonnumber).PolyPointCount -= 1

        ReDim Preserve ZoneMapHelper.Polygons(polygonnumber).PolyPoints(ZoneMapHelper.Polygons(polygonnumber).PolyPointCount)
    End Sub

    ''' <summary>
    ''' Appends an empty polygon with the given Island flag and returns its number, which is always
    ''' the new PolygonsCount. No point array is allocated here.
    ''' </summary>
    Public Shared Function AddNewPolygon(ByVal Island As Boolean) As Integer

        ZoneMapHelper.PolygonsCount = ZoneMapHelper.PolygonsCount + 1
        ReDim Preserve ZoneMapHelper.Polygons(ZoneMapHelper.PolygonsCount)
        ZoneMapHelper.Polygons(ZoneMapHelper.PolygonsCount).PolyPointCount = 0
        ZoneMapHelper.Polygons(ZoneMapHelper.PolygonsCount).Island = Island
        Return ZoneMapHelper.PolygonsCount

    End Function

    ''' <summary>
    ''' Empties the polygon list, leaving only the unused slot 0, so the next AddNewPolygon returns
    ''' 1.
    ''' </summary>
    Public Shared Sub ResetAllPolygons()
        ZoneMapHelper.PolygonsCount = 0
        ReDim ZoneMapHelper.Polygons(ZoneMapHelper.PolygonsCount)
    End Sub

    ''' <summary>
    ''' Deletes a point from polygonId together with the copies of the same location that keep
    ''' outlines joined. One copy is another point in the same polygon at that location, such as a
    ''' repeated closing point. The other is the highest-numbered matching point in the first other
    ''' polygon that shares the location. Locations are compared on GPS values rounded to six
    ''' decimals. Marker removal uses CurrentPolygon and SelectedPointToMove, less one because
    ''' markers count from 0, so callers must set these to polygonId and pointId first.
    ''' </summary>
    Public Shared Sub DeletePoint(map As MapMainForm, polygonId As Integer, pointId As Long)
        'Delete marker on mainform

        'Delete point from poly array
        Dim gpsx As Double = Math.Round(Polygons(polygonId).PolyPoints(pointId).gpsx, 6)
        Dim gpsy As Double = Math.Round(Polygons(polygonId).PolyPoints(pointId).gpsy, 6)

        ' Init nearest point match variables
        Dim nearestMatchPolyIndex As Integer? = Nothing
        Dim nearestMatchPointIndex As Integer? = Nothing

        Dim pl As ZoneMapPoint
        ' Loop polygons and points to find the first match going upwards from the end
        For polyCount As Long = 1 To PolygonsCount
            If (polyCount = polygonId) = False Then
                For pointCount As Long = Polygons(polyCount).PolyPointCount To 1 Step -1
                    pl = Polygons(polyCount).PolyPoints(pointCount)

                    If Math.Round(pl.gpsx, 6) = gpsx And Math.Round(pl.gpsy, 6) = gpsy Then
                        nearestMatchPolyIndex = polyCount
                        nearestMatchPointIndex = pointCount
                        Exit For
                    End If
                Next
            End If

            If nearestMatchPolyIndex.HasValue AndAlso nearestMatchPointIndex.HasValue Then
                Exit For
            End If
        Next
        map.DeleteZoneMapMarker(CurrentPolygon - 1, SelectedPointToMove - 1)
        DeletePointFromList(polygonId, pointId)

        ' If there is nearest point backwards, delete it from bottom up. This needs to be done first
        ' as this point is located in current editing polygon with polygon id bigger than the nearest point
        ' that was found from completely different polygon. Removing this nearest point first from editing
        ' polygon than won't break it's index.
        Dim matchPointsCandidates As List(Of ZoneMapPoint)
        Dim previousMatchPoint As ZoneMapPoint

        ' Follow chain backwards
        matchPointsCandidates = Polygons(polygonId).PolyPoints.ToList()
        previousMatchPoint = matchPointsCandidates.
        Where(Function(point)
                  Dim index As Integer = matchPointsCandidates.IndexOf(point)
                  Return (Math.Round(point.gpsx, 6) = gpsx AndAlso Math.Round(point.gpsy, 6) = gpsy _
                          AndAlso index <> pointId)
              End Function).FirstOrDefault()

        ' No match shows up here as a point with zero coordinates, so the zero check stands for
        ' "nothing found".
        If (previousMatchPoint.gpsx <> 0) AndAlso (previousMatchPoint.gpsy <> 0) Then
            Dim previousMatchPointIndex As Integer = Polygons(polygonId).PolyPoints.ToList().IndexOf(previousMatchPoint)
            map.DeleteZoneMapMarker(CurrentPolygon - 1, previousMatchPointIndex - 1)
            DeletePointFromList(polygonId, previousMatchPointIndex)
        End If

        ' Delete nearest point
        If nearestMatchPolyIndex.HasValue AndAlso nearestMatchPointIndex.HasValue Then
            map.DeleteZoneMapPointFromPolygon(nearestMatchPolyIndex.Value - 1, nearestMatchPointIndex.Value - 1)
            DeletePointFromList(nearestMatchPolyIndex.Value, nearestMatchPointIndex.Value)
        End If

        map.Refresh(False)
    End Sub

    ''' <summary>
    ''' Removes a polygon by copying each later polygon one place down, with a fresh point array
    ''' sized to its count, and then trimming the last slot. With 4 polygons, deleting 2 moves 3 and
    ''' 4 to 2 and 3. Any polygon number above the deleted one that is held elsewhere now refers to
    ''' the next polygon. Deleting the last polygon only trims.
    ''' </summary>
    Public Shared Sub DeletePolygon(ByVal polygontodelete As Long)

        If polygontodelete < ZoneMapHelper.PolygonsCount Then ' Only delete the point if its not the last one
            ' We need to move all the polygons, otherwise we get pops with zero points
            For i As Long = (polygontodelete + 1) To ZoneMapHelper.PolygonsCount Step 1
                ZoneMapHelper.Polygons(i - 1).PolyPointCount = ZoneMapHelper.Polygons(i).PolyPointCount
                ZoneMapHelper.Polygons(i - 1).Island = ZoneMapHelper.Polygons(i).Island
                ' ReDim without Preserve gives the slot a new array, so none of the deleted
                ' polygon's points remain beyond the copied count.
                ReDim ZoneMapHelper.Polygons(i - 1).PolyPoints(ZoneMapHelper.Polygons(i - 1).PolyPointCount)
                For m As Long = 1 To ZoneMapHelper.Polygons(i).PolyPointCount Step 1
                    ZoneMapHelper.Polygons(i - 1).PolyPoints(m).gridx = ZoneMapHelper.Polygons(i).PolyPoints(m).gridx
                    ZoneMapHelper.Polygons(i - 1).PolyPoints(m).gridy = ZoneMapHelper.Polygons(i).PolyPoints(m).gridy
                    ZoneMapHelper.Polygons(i - 1).PolyPoints(m).gpsx = ZoneMapHelper.Polygons(i).PolyPoints(m).gpsx
                    ZoneMapHelper.Polygons(i - 1).PolyPoints(m).gpsy = ZoneMapHelper.Polygons(i).PolyPoints(m).gpsy
                Next
            Next
        End If
        ' Need a reset here else the last point will become [0, 1] as all the items get shuffled down
        PolygonsCount -= 1
        ReDim Preserve Polygons(PolygonsCount)
    End Sub

    ''' <summary>
    ''' Moves a polygon to the highest number by appending a point-by-point copy of it and then
    ''' deleting the original. With 3 polygons, moving 1 copies it to 4; the delete then shifts 2, 3
    ''' and the copy down, so the moved polygon ends up as 3.
    ''' </summary>
    Public Shared Sub MovePolyToTopOfList(ByVal polygontomove As Long)

        ' Now creat a poly at the top of the list and add the row to it
        ZoneMapHelper.PolygonsCount = ZoneMapHelper.PolygonsCount + 1
        ReDim Preserve ZoneMapHelper.Polygons(ZoneMapHelper.PolygonsCount)

        ' Move the polygon to the top of the list
        ZoneMapHelper.Polygons(ZoneMapHelper.PolygonsCount).PolyPointCount = ZoneMapHelper.Polygons(polygontomove).PolyPointCount
        ZoneMapHelper.Polygons(ZoneMapHelper.PolygonsCount).Island = ZoneMapHelper.Polygons(polygontomove).Island
        ReDim ZoneMapHelper.Polygons(ZoneMapHelper.PolygonsCount).PolyPoints(ZoneMapHelper.Polygons(ZoneMapHelper.PolygonsCount).PolyPointCount)
        For i As Long = 1 To ZoneMapHelper.Polygons(polygontomove).PolyPointCount Step 1
            ZoneMapHelper.Polygons(ZoneMapHelper.PolygonsCount).PolyPoints(i).gridx = ZoneMapHelper.Polygons(polygontomove).PolyPoints(i).gridx
            ZoneMapHelper.Polygons(ZoneMapHelper.PolygonsCount).PolyPoints(i).gridy = ZoneMapHelper.Polygons(polygontomove).PolyPoints(i).gridy
            ZoneMapHelper.Polygons(ZoneMapHelper.PolygonsCount).PolyPoints(i).gpsx = ZoneMapHelper.Polygons(polygontomove).PolyPoints(i).gpsx
            ZoneMapHelper.Polygons(ZoneMapHelper.PolygonsCount).PolyPoints(i).gpsy = ZoneMapHelper.Polygons(polygontomove).PolyPoints(i).gpsy
        Next

        ' Now delete the original poly
        ZoneMapHelper.DeletePolygon(polygontomove)
    End Sub

    'Find the nearest line downstream from our current point
    Public Shared Function FindNearestDownstreamPoint(ByVal mousex As Double, ByVal mousey As Double, ByVal polygonnumber As Long) As Long

        ' Finds the outline edge the cursor lies beside and returns the number of that edge's
        ' first point. For each edge, a 40 m probe line is drawn through the cursor at right
        ' angles to the edge, 20 m on each side. When Intersect reports a crossing with the edge's
        ' line, the crossing must lie within 20 m of the cursor and strictly between the edge's
        ' end points. The nearest such crossing wins.
        Dim offsetX As Double
        Dim offsetY As Double
        Dim i As Short

        ' Calculate a 20m square around the cursor - Used to ignore lines out of range
        Dim newcoordx As Double
        Dim newcoordy As Double

        Dim notvalidLine As Boolean = False
        Dim firstone As Boolean = True
        Dim pointNumber As Integer = 0
        Dim intDistance As Double = 0

        For i = 1 To ZoneMapHelper.Polygons(polygonnumber).PolyPointCount - 1 Step 1
            Dim tempstartx As Double = ZoneMapHelper.Polygons(polygonnumber).PolyPoints(i).gridx
            Dim tempstarty As Double = ZoneMapHelper.Polygons(polygonnumber).PolyPoints(i).gridy

            Dim tempendx As Double
            Dim tempendy As Double

            ' The edge that starts at the second-to-last point ends at point 1 instead of the
            ' final point.
            If (i + 1) = ZoneMapHelper.Polygons(polygonnumber).PolyPointCount Then
                tempendx = ZoneMapHelper.Polygons(polygonnumber).PolyPoints(1).gridx
                tempendy = ZoneMapHelper.Polygons(polygonnumber).PolyPoints(1).gridy
            Else
                tempendx = ZoneMapHelper.Polygons(polygonnumber).PolyPoints(i + 1).gridx
                tempendy = ZoneMapHelper.Polygons(polygonnumber).PolyPoints(i + 1).gridy
            End If

            ' Does Section of our line overlap ' 50% sure our pointer needs converting in here and the two points in the poly need converting before distance is calculated
            Dim line1 As New geoLine(New geoPoint(tempstartx, tempstarty), New geoPoint(tempendx, tempendy))
            Dim heading As Double = GPSHelper.CalcHeading(tempstartx, tempstarty, tempendx, tempendy)

            ' Heading plus 90 and plus 270 degrees give the two directions at right angles to the
            ' edge, so these two offsets are the ends of the probe line.
            GPSHelper.CalcOffsetPosition(mousex, mousey, newcoordx, newcoordy, GPSHelper.CorrectAngle(heading + 90.0), searchRadiusInM)
            GPSHelper.CalcOffsetPosition(mousex, mousey, offsetX, offsetY, GPSHelper.CorrectAngle(heading + 270.0), searchRadiusInM)

            Dim line2 As New geoLine(New geoPoint(newcoordx, newcoordy), New geoPoint(offsetX, offsetY))
            Dim crosspoint As geoPoint = line1.Intersect(line2, notvalidLine)

            ' The crossing point is used only when Intersect sets this flag to True.
            If notvalidLine = True Then
                Dim comperval As Double = GPSHelper.CalcMapDistance(mousex, mousey, crosspoint.X, crosspoint.Y)
                If comperval < searchRadiusInM Then
                    ' Ensure insert point is on the 2 map grid points
                    If line1.OnSegmentExclusive(crosspoint) = True Then
                        If firstone = True Then
                            pointNumber = i
                            intDistance = comperval
                            firstone = False
                        Else
                            ' Distances are kept at full precision, so a later edge only wins if it
                            ' is closer than the best distance so far.
                            If comperval < intDistance Then
                                pointNumber = i
                                intDistance = comperval
                            End If
                        End If
                    End If
                End If
            End If
        Next

        ' A result of 0 means no edge was close enough, since point numbers start at 1.
        Return pointNumber

    End Function

    ''' <summary>
    ''' Computes a polygon's area with the shoelace formula. The cross products of each consecutive
    ''' pair of points are summed, halved and made positive, then divided by 10000, which gives
    ''' hectares when grid units are metres. No pair joins the last point back to the first, so the
    ''' closing edge counts only when the last point repeats the first. Example: a 100 by 100 square
    ''' stored as (0,0), (100,0), (100,100), (0,100), (0,0) gives terms 0, 10000, 10000 and 0, so
    ''' 20000 / 2 / 10000 = 1. A number above PolygonsCount, or a polygon with no points, gives 0.
    ''' </summary>
    Private Shared Function CalcAreaOfPolygon(ByVal polygonnumber As Long) As Double

        Dim result As Double
        Dim Area As Double = 0
        Dim Xvalue, Yvalue As Double ' Temp variables used in area calculation
        Dim i As Integer

        If polygonnumber <= ZoneMapHelper.PolygonsCount Then

            Dim ptCount As Integer = ZoneMapHelper.Polygons(polygonnumber).PolyPointCount - 1
            For i = 1 To ptCount
                Xvalue = ZoneMapHelper.Polygons(polygonnumber).PolyPoints(i).gridx * ZoneMapHelper.Polygons(polygonnumber).PolyPoints(i + 1).gridy
                Yvalue = ZoneMapHelper.Polygons(polygonnumber).PolyPoints(i + 1).gridx * ZoneMapHelper.Polygons(polygonnumber).PolyPoints(i).gridy
                Area = Area + (Xvalue - Yvalue)
            Next

            Area = Area / 2 / 10000 ' Div2 for the 1/2 of ab * sin of theta and later smalls to big routine
            ' The sign of the sum depends on the direction the points run, so it is dropped.
            If Area < 0 Then
                Area = (Area * -1)
            End If
            result = Area
        Else
            result = 0
        End If
        Return result
    End Function

    ''' <summary>
    ''' Returns the straight-line distance between two points, in whatever units the inputs use.
    ''' </summary>
    Private Shared Function CalcDistance(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) As Double
        Dim Calc1 As Double = ((x2 - x1) * (x2 - x1)) + ((y2 - y1) * (y2 - y1))
        Return Math.Sqrt(Calc1)
    End Function

    ''' <summary>
    ''' Returns the number of the polygon that contains the point, or -1 if none does. An island
    ''' containing the point is returned at once; otherwise the highest-numbered containing polygon
    ''' wins. For example, if polygons 1 and 3 contain the point and 3 is an island, the result is 3
    ''' even if a later polygon also contains it. With no As clause the return type is Object, and
    ''' it holds a Long.
    ''' </summary>
    Public Shared Function FindPolygon(ByVal gridx As Double, ByVal gridy As Double)
        Dim result As Long = -1

        ' Loop through the polygons, returning straight away if the point is in an island
        For polynumber As Long = 1 To ZoneMapHelper.PolygonsCount Step 1
            If ZoneMapHelper.InPoly(gridx, gridy, polynumber) = True Then
                result = polynumber
                If ZoneMapHelper.Polygons(result).Island = True Then
                    Return result
                End If
            End If
        Next

        Return result
    End Function

    ''' <summary>
    ''' Returns the number of the first edge whose bounding rectangle contains the point, or Nothing
    ''' if no edge does or the polygon has fewer than 3 points. The test uses the rectangle after
    ''' rounding coordinates to whole grid units, not the line itself. So a point anywhere in the
    ''' box spanned by a diagonal edge counts, while a horizontal or vertical edge matches only
    ''' points exactly on its rounded line.
    ''' </summary>
    Public Shared Function InPolyLine(xt As Double, yt As Double, searchPolygon As Long) As Integer?
        Dim currentPolygon As Polygon = ZoneMapHelper.Polygons(searchPolygon)

        If (currentPolygon.PolyPointCount >= 3) Then

            For i As Long = 1 To currentPolygon.PolyPointCount - 1

                Dim point1 As New GPoint(Math.Round(currentPolygon.PolyPoints(i).gridx), Math.Round(currentPolygon.PolyPoints(i).gridy))
                Dim point2 As New GPoint(Math.Round(currentPolygon.PolyPoints(i + 1).gridx), Math.Round(currentPolygon.PolyPoints(i + 1).gridy))


                ' Check if line between points is empty line
                If point2.X = 0 AndAlso point2.Y = 0 Then
                    Continue For
                End If

                ' Check if our intersection point lies between 2 points
                If (isIntersectionBetweenPoints(xt, yt, point1, point2)) Then
                    Return i
                End If
            Next
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Inclusive test that a point lies within the rectangle spanned by two corner points, given in
    ''' either order.
    ''' </summary>
    Private Shared Function isIntersectionBetweenPoints(intersectionX As Double, intersectionY As Double, point1 As GPoint, point2 As GPoint) As Boolean

        Return (intersectionX >= Math.Min(point1.X, point2.X)) AndAlso (intersectionX <= Math.Max(point1.X, point2.X)) AndAlso (intersectionY >= Math.Min(point1.Y, point2.Y)) AndAlso (intersectionY <= Math.Max(point1.Y, point2.Y))
    End Function

    ''' <summary>
    ''' Same straight-line distance as CalcDistance, with the arguments in point-then-intersection
    ''' order.
    ''' </summary>
    Private Shared Function distanceBetweenPoints(pointX As Double, pointY As Double, intersectionX As Double, intersectionY As Double) As Double
        Return Math.Sqrt(Math.Pow(intersectionX - pointX, 2) + Math.Pow(intersectionY - pointY, 2))
    End Function


    ' Code to enable the splitting of bondary lines
    Public Shared Sub AddSplitPoint(gridx As Double, gridy As Double, gpsx As Double, gpsy As Double)
        ' Appends a point to the cutting line as number SplitPointCount after the increment,
        ' growing the array to that bound.
        ZoneMapHelper.SplitPointCount += 1
        ReDim Preserve ZoneMapHelper.SplitPoints(ZoneMapHelper.SplitPointCount)
        ZoneMapHelper.SplitPoints(ZoneMapHelper.SplitPointCount).gridx = gridx
        ZoneMapHelper.SplitPoints(ZoneMapHelper.SplitPointCount).gridy = gridy
        ZoneMapHelper.SplitPoints(ZoneMapHelper.SplitPointCount).gpsx = gpsx
        ZoneMapHelper.SplitPoints(ZoneMapHelper.SplitPointCount).gpsy = gpsy
    End Sub

    ''' <summary>
    ''' Overwrites a cutting-line point in place; pointId counts from 1, like the rest of the array.
    ''' </summary>
    Public Shared Sub MoveSplitPoint(pointId As Integer, gridx As Double, gridy As Double, gpsx As Double, gpsy As Double)
        ZoneMapHelper.SplitPoints(pointId).gridx = gridx
        ZoneMapHelper.SplitPoints(pointId).gridy = gridy
        ZoneMapHelper.SplitPoints(pointId).gpsx = gpsx
        ZoneMapHelper.SplitPoints(pointId).gpsy = gpsy
    End Sub

    ''' <summary>
    ''' Drops the last cutting-line point and does nothing when there are none.
    ''' </summary>
    Public Shared Sub DeleteLastSplitPoint()
        If (ZoneMapHelper.SplitPointCount > 0) Then
            ZoneMapHelper.SplitPointCount -= 1
            ReDim Preserve ZoneMapHelper.SplitPoints(ZoneMapHelper.SplitPointCount)
        End If
    End Sub

    ''' <summary>
    ''' Removes a cutting-line point by array position, which equals its number because slot 0 is
    ''' kept. The array ends one shorter, so its upper bound again matches SplitPointCount. With no
    ''' points it does nothing.
    ''' </summary>
    Public Shared Sub DeleteSplitPoint(index As Integer)
        If (ZoneMapHelper.SplitPointCount > 0) Then
            ZoneMapHelper.SplitPointCount -= 1
            Dim pointList = ZoneMapHelper.SplitPoints.ToList
            pointList.RemoveAt(index)
            ZoneMapHelper.SplitPoints = pointList.ToArray
        End If
    End Sub

    ''' <summary>
    ''' Clears the cutting line and its start and end point numbers. The array keeps slots 0 and 1,
    ''' and the count of 0 marks both as unused.
    ''' </summary>
    Public Shared Sub ResetSplitArray()
        ZoneMapHelper.SplitPointCount = 0
        ZoneMapHelper.SplitStartPointNumber = 0
        ZoneMapHelper.SplitEndPointNumber = 0
        ReDim ZoneMapHelper.SplitPoints(1)
    End Sub

    ''' <summary>
    ''' Cuts CurrentPolygon in two along SplitPoints, which run from the outline at
    ''' SplitStartPointNumber to the outline at SplitEndPointNumber. Two new polygons are appended.
    ''' Each takes one stretch of the outline between the two split numbers, then the cutting line,
    ''' and finishes on the end point again so its ring is closed. The original is deleted
    ''' afterwards, which moves the two new polygons down by one.
    ''' </summary>
    Public Shared Sub SplitPolygons()
        Dim i As Long
        ZoneMapHelper.AddNewPolygon(False)
        Dim polycount1 As Long = ZoneMapHelper.PolygonsCount
        ZoneMapHelper.AddNewPolygon(False)
        Dim polycount2 As Long = ZoneMapHelper.PolygonsCount
        ' If split end is less than split start x, then the end of the permiter array will need to be used
        If (ZoneMapHelper.SplitStartPointNumber > ZoneMapHelper.SplitEndPointNumber) Then
            For i = ZoneMapHelper.SplitEndPointNumber To ZoneMapHelper.SplitStartPointNumber
                ZoneMapHelper.AddPointToPolygon(polycount1, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(i).gridx, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(i).gridy, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(i).gpsx, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(i).gpsy)
            Next
            For i = 1 To ZoneMapHelper.SplitPointCount
                ZoneMapHelper.AddPointToPolygon(polycount1, ZoneMapHelper.SplitPoints(i).gridx, ZoneMapHelper.SplitPoints(i).gridy, ZoneMapHelper.SplitPoints(i).gpsx, ZoneMapHelper.SplitPoints(i).gpsy)
            Next
            ZoneMapHelper.AddPointToPolygon(polycount1, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(ZoneMapHelper.SplitEndPointNumber).gridx, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(ZoneMapHelper.SplitEndPointNumber).gridy, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(ZoneMapHelper.SplitEndPointNumber).gpsx, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(ZoneMapHelper.SplitEndPointNumber).gpsy)

            For i = ZoneMapHelper.SplitEndPointNumber To 1 Step -1
                ZoneMapHelper.AddPointToPolygon(polycount2, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(i).gridx, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(i).gridy, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(i).gpsx, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(i).gpsy)
            Next

            For i = ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPointCount To ZoneMapHelper.SplitStartPointNumber Step -1
                ZoneMapHelper.AddPointToPolygon(polycount2, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(i).gridx, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(i).gridy, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(i).gpsx, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(i).gpsy)
            Next

            For i = 1 To ZoneMapHelper.SplitPointCount
                ZoneMapHelper.AddPointToPolygon(polycount2, ZoneMapHelper.SplitPoints(i).gridx, ZoneMapHelper.SplitPoints(i).gridy, ZoneMapHelper.SplitPoints(i).gpsx, ZoneMapHelper.SplitPoints(i).gpsy)
            Next
            ZoneMapHelper.AddPointToPolygon(polycount2, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(ZoneMapHelper.SplitEndPointNumber).gridx, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(ZoneMapHelper.SplitEndPointNumber).gridy, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(ZoneMapHelper.SplitEndPointNumber).gpsx, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(ZoneMapHelper.SplitEndPointNumber).gpsy)
        Else
            For i = ZoneMapHelper.SplitEndPointNumber To ZoneMapHelper.SplitStartPointNumber Step -1
                ZoneMapHelper.AddPointToPolygon(polycount1, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(i).gridx, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(i).gridy, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(i).gpsx, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(i).gpsy)
            Next
            For i = 1 To ZoneMapHelper.SplitPointCount
                ZoneMapHelper.AddPointToPolygon(polycount1, ZoneMapHelper.SplitPoints(i).gridx, ZoneMapHelper.SplitPoints(i).gridy, ZoneMapHelper.SplitPoints(i).gpsx, ZoneMapHelper.SplitPoints(i).gpsy)
            Next
            ZoneMapHelper.AddPointToPolygon(polycount1, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(ZoneMapHelper.SplitEndPointNumber).gridx, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(ZoneMapHelper.SplitEndPointNumber).gridy, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(ZoneMapHelper.SplitEndPointNumber).gpsx, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(ZoneMapHelper.SplitEndPointNumber).gpsy)

            For i = ZoneMapHelper.SplitEndPointNumber To ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPointCount
                ZoneMapHelper.AddPointToPolygon(polycount2, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(i).gridx, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(i).gridy, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(i).gpsx, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(i).gpsy)
            Next

            For i = 1 To ZoneMapHelper.SplitStartPointNumber
                ZoneMapHelper.AddPointToPolygon(polycount2, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(i).gridx, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(i).gridy, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(i).gpsx, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(i).gpsy)
            Next
            For i = 1 To ZoneMapHelper.SplitPointCount
                ZoneMapHelper.AddPointToPolygon(polycount2, ZoneMapHelper.SplitPoints(i).gridx, ZoneMapHelper.SplitPoints(i).gridy, ZoneMapHelper.SplitPoints(i).gpsx, ZoneMapHelper.SplitPoints(i).gpsy)
            Next
            ZoneMapHelper.AddPointToPolygon(polycount2, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(ZoneMapHelper.SplitEndPointNumber).gridx, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(ZoneMapHelper.SplitEndPointNumber).gridy, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(ZoneMapHelper.SplitEndPointNumber).gpsx, ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(ZoneMapHelper.SplitEndPointNumber).gpsy)
        End If
        ' The original is deleted only after both pieces are built, so CurrentPolygon still names
        ' the source outline while its points are read. ResetSplitArray must come after the loops
        ' above, because they read SplitPoints.
        ZoneMapHelper.DeletePolygon(ZoneMapHelper.CurrentPolygon)
        ZoneMapHelper.ResetSplitArray()
        ' After the delete, the second piece sits at the highest number and becomes the current
        ' polygon.
        ZoneMapHelper.CurrentPolygon = ZoneMapHelper.PolygonsCount
    End Sub

    ''' <summary>
    ''' Keeps only the largest simple piece of a self-crossing polygon. Grid coordinates are
    ''' multiplied by 1000 because ClipperLib works on integer points, and divided by 1000 on the
    ''' way back. If SimplifyPolygon with the even-odd rule returns a single piece, the polygon is
    ''' left unchanged. Otherwise the largest piece becomes a new non-island polygon at the end, is
    ''' closed by CheckPolygonIsClosed, and replaces the original, which DeletePolygon then removes.
    ''' </summary>
    Private Shared Sub CleanupPolygon(polyNumber As Short)
        Dim intPointList As List(Of ClipperLib.IntPoint) = New List(Of ClipperLib.IntPoint)
        Dim simplePoly As New List(Of List(Of ClipperLib.IntPoint))
        Dim gridx As Double
        Dim gridy As Double
        Dim gpsy As Double
        Dim gpsx As Double

        For Each point As ZoneMapPoint In Polygons(polyNumber).PolyPoints
            ' Points with a zero grid coordinate, such as the unused slot 0, are left out.
            If (point.gridx <> 0) And (point.gridy <> 0) Then
                intPointList.Add(New ClipperLib.IntPoint(point.gridx * 1000, point.gridy * 1000))
            End If
        Next


        simplePoly = ClipperLib.Clipper.SimplifyPolygon(intPointList, ClipperLib.PolyFillType.pftEvenOdd)
        If (simplePoly.Count > 1) Then
            ' simple poly count > 1 means polygon is invalid
            ' find the lagest polygon and add that back into the array

            Dim largestArea As Double = 0
            Dim largestPoly As Short = -1
            ' The comparison starts from zero, so only pieces whose Area is above zero can be
            ' chosen.
            For polyCount As Integer = 0 To simplePoly.Count - 1
                Dim area As Double = ClipperLib.Clipper.Area(simplePoly.Item(polyCount))
                If (area > largestArea) Then
                    largestArea = area
                    largestPoly = polyCount
                End If
            Next

            Dim polygonNumber As Integer = ZoneMapHelper.AddNewPolygon(False)
            For Each clipPoint In simplePoly.Item(largestPoly)
                gridx = clipPoint.X / 1000
                gridy = clipPoint.Y / 1000
                GPSHelper.ConvertMapToGPS(gridx, gridy, gpsx, gpsy)
                ZoneMapHelper.AddPointToPolygon(polygonNumber, gridx, gridy, gpsx, gpsy)
            Next
            CheckPolygonIsClosed(polygonNumber)
            ZoneMapHelper.DeletePolygon(polyNumber)
        End If
    End Sub
    ''' <summary>
    ''' Appends a copy of point 1 when the last element of the point array differs from it, so the
    ''' ring ends where it starts.
    ''' </summary>
    Private Shared Sub CheckPolygonIsClosed(polyNumber As Short)
        If (Polygons(polyNumber).PolyPoints(1).gridx <> Polygons(polyNumber).PolyPoints.Last().gridx) Or (Polygons(polyNumber).PolyPoints(1).gridy <> Polygons(polyNumber).PolyPoints.Last().gridy) Then
            ZoneMapHelper.AddPointToPolygon(polyNumber, Polygons(polyNumber).PolyPoints(1).gridx, Polygons(polyNumber).PolyPoints(1).gridy, Polygons(polyNumber).PolyPoints(1).gpsx, Polygons(polyNumber).PolyPoints(1).gpsy)
        End If
    End Sub

    ''' <summary>
    ''' Joins two polygons into one when their union is a single outline. Otherwise it returns False
    ''' and changes nothing, for example when the two polygons do not touch. The union uses the
    ''' NonZero fill rule at two decimal places of precision. On success both originals are deleted,
    ''' the outline becomes a new non-island polygon at the end, and CurrentPolygon is set to it.
    ''' </summary>
    Public Shared Function MergePolygons(polygonSubjectId As Long, polygonClipId As Long) As Boolean
        Dim subjects As New Clipper2Lib.PathsD()
        Dim subject As List(Of Double) = New List(Of Double)()
        For Each point As ZoneMapPoint In Polygons(polygonSubjectId).PolyPoints.ToList()
            ' Points with a zero grid coordinate, including the unused slot 0, are skipped;
            ' MakePath reads the list as x, y pairs.
            If (point.gridx <> 0) And (point.gridy <> 0) Then
                subject.Add(point.gridx)
                subject.Add(point.gridy)
            End If
        Next
        subjects.Add(Clipper2Lib.Clipper.MakePath(subject.ToArray))

        Dim clips As New Clipper2Lib.PathsD()
        Dim clip As List(Of Double) = New List(Of Double)()
        For Each point As ZoneMapPoint In Polygons(polygonClipId).PolyPoints.ToList()
            If (point.gridx <> 0) And (point.gridy <> 0) Then
                clip.Add(point.gridx)
                clip.Add(point.gridy)
            End If
        Next
        clips.Add(Clipper2Lib.Clipper.MakePath(clip.ToArray))

        Dim solution As Clipper2Lib.PathsD = Clipper2Lib.Clipper.Union(subjects, clips, Clipper2Lib.FillRule.NonZero, 2)
        If solution.Count > 1 Then
            Return False
        End If

        ' First delete the old polygons
        If (polygonSubjectId > polygonClipId) Then
            ZoneMapHelper.DeletePolygon(polygonSubjectId)
            ZoneMapHelper.DeletePolygon(polygonClipId)
        Else
            ZoneMapHelper.DeletePolygon(polygonClipId)
            ZoneMapHelper.DeletePolygon(polygonSubjectId)
        End If

        ' Then add the new polygon
        Dim polygonNumber As Integer = ZoneMapHelper.AddNewPolygon(False)
        Dim gridx As Double
        Dim gridy As Double
        Dim gpsx As Double
        Dim gpsy As Double
        ' Only the first path is read; the Count check above means it is the only one.
        For Each s As Clipper2Lib.PointD In solution.First
            gridx = s.x
            gridy = s.y
            GPSHelper.ConvertMapToGPS(gridx, gridy, gpsx, gpsy)
            ZoneMapHelper.AddPointToPolygon(polygonNumber, gridx, gridy, gpsx, gpsy)
        Next

        ' Clipper paths do not repeat their first point, so that point is appended when the ring
        ' is not already closed.
        If (Polygons(polygonNumber).PolyPoints(1).gridx <> Polygons(polygonNumber).PolyPoints(Polygons(polygonNumber).PolyPointCount).gridx) OrElse (Polygons(polygonNumber).PolyPoints(1).gridy <> Polygons(polygonNumber).PolyPoints(Polygons(polygonNumber).PolyPointCount).gridy) Then
            Dim firstPoint = solution.First.First()
            gridx = firstPoint.x
            gridy = firstPoint.y
            GPSHelper.ConvertMapToGPS(gridx, gridy, gpsx, gpsy)
            ZoneMapHelper.AddPointToPolygon(polygonNumber, gridx, gridy, gpsx, gpsy)
        End If

        ZoneMapHelper.CurrentPolygon = polygonNumber
        Return True

    End Function

    ''' <summary>
    ''' Looks in every other polygon for a point within a distance of 1 of the given grid location,
    ''' as CalcMapDistance measures it. It returns the first match, searching by polygon number and
    ''' then point number. Polygons.Count - 1 is the highest polygon number because slot 0 is
    ''' unused. With no match the default tuple (0, 0) is returned, which callers can tell apart
    ''' from a real match because numbering starts at 1.
    ''' </summary>
    Public Shared Function FindPointInOtherPolygon(thisPolygon As Integer, thisGridx As Double, thisGridy As Double) As (polygonNumber As Integer, pointNumber As Integer)
        For polycount As Integer = 1 To ZoneMapHelper.Polygons.Count - 1
            If (polycount.Equals(thisPolygon) = False) Then
                For pointcount As Long = 1 To ZoneMapHelper.Polygons(polycount).PolyPointCount
                    Dim point = ZoneMapHelper.Polygons(polycount).PolyPoints(pointcount)
                    If GPSHelper.CalcMapDistance(thisGridx, thisGridy, point.gridx, point.gridy) < 1 Then
                        ' Select our polygon and point
                        Return (polycount, CInt(pointcount))
                    End If
                Next
            End If
        Next
        Return Nothing
    End Function

End Class
