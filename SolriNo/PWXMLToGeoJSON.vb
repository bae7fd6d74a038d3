' Converts a PWXML job file into a GeoJSON FeatureCollection and writes it to disk.
' ExportPWXMLToGeoJson loads the job and reads it in full, then picks one builder from the
' header's operation type and saves the JSON text that builder returns. Each builder first emits a
' Point feature at the centre of the header bounding box, carrying the job attributes, and then
' adds the geometry features. The boundary, zone and contour builders first clean the point arrays
' in memory, dropping repeated and (0,0) points; contours are also repaired with NetTopologySuite
' before rings are built. The scan date passed to the export is stored in a shared field that the
' header attribute builder reads later.
Imports BAMCIS.GeoJSON
Imports GMap.NET
Imports Alriria.Libraries.PWXML.Win32

Partial Public Class PWXMLToGeoJson

    ''' <summary>
    ''' Replaced on every export call. When it is Nothing, the header keeps the file's own start and
    ''' end times.
    ''' </summary>
    Private Shared scanDate As Date?

    ''' <summary>
    ''' Returns True only when a builder produced non-empty JSON and the file was written. It
    ''' returns False when loading fails, when the operation type matches none of the branches, or
    ''' when saving fails.
    ''' </summary>
    Public Shared Function ExportPWXMLToGeoJson(ByVal xmlFilename As String, ByVal geoJsonFilename As String, ByVal scanDateFromDB As Date?) As Boolean
        Dim myPWXML As New PWXML
        Dim geoJsonString As String = ""

        ' Must be stored before any builder runs, because BuildHeaderAttributes reads the shared
        ' field rather than a parameter.
        scanDate = scanDateFromDB
        If myPWXML.LoadXMLFile(xmlFilename) Then
            myPWXML.ReadWholeJob()
            ' Each If is tested in turn, so if more than one matched, the later builder's output
            ' would win. An id that matches none leaves geoJsonString empty, and the call falls
            ' through to False.
            If myPWXML.PWXMLHeader.OptypeId = 0 Then geoJsonString = BuildGeoJsonBoundary(myPWXML)
            If myPWXML.PWXMLHeader.OptypeId = OperationType.SOIL_SAMPLES Then geoJsonString = BuildGeoJsonPointJob(myPWXML)
            If myPWXML.PWXMLHeader.OptypeId = 6 Then geoJsonString = BuildGeoJsonZoneMap(myPWXML)
            If myPWXML.PWXMLHeader.OptypeId = 9 Then geoJsonString = BuildGeoJsonContourMap(myPWXML, xmlFilename)
            If myPWXML.PWXMLHeader.OptypeId = PWXMLOperationType.POINTVALUES Then geoJsonString = BuildGeoJsonECData(myPWXML)
            If geoJsonString <> "" Then
                Return SaveGeoJsonFile(geoJsonFilename, geoJsonString)
            End If
        End If
        Return False

    End Function

    ''' <summary>
    ''' Takes the ids from the customer, farm and field currently selected in CustomerStoreAPI
    ''' state, and the names from the file header. Those selections and their ExternalLink must
    ''' therefore exist before export.
    ''' </summary>
    Private Shared Function BuildHeaderAttributes(ByVal pwxml As PWXML) As GeoJsonDictionary
        Dim customerDTO = CustomerStoreAPI.GetState.selectedCustomer
        Dim farmDTO = CustomerStoreAPI.GetState.selectedFarm
        Dim fieldDTO = CustomerStoreAPI.GetState.selectedField

        Dim headerDictionary = New GeoJsonDictionary()

        headerDictionary.Add("customer", (New NameAndIdDictionary(customerDTO.ExternalLink.ReferenceId, pwxml.PWXMLHeader.CustomerName)))
        headerDictionary.Add("farm", (New NameAndIdDictionary(farmDTO.ExternalLink.ReferenceId, pwxml.PWXMLHeader.FarmName)))
        headerDictionary.Add("field", (New NameAndIdDictionary(fieldDTO.ExternalLink.ReferenceId, pwxml.PWXMLHeader.FieldName)))
        headerDictionary.Add("job_type", pwxml.PWXMLHeader.OpTypeName)
        ' The map_layer key is added only for operation type 9, the contour branch.
        If pwxml.PWXMLHeader.OptypeId = 9 Then
            headerDictionary.Add("map_layer", pwxml.PWXMLHeader.OpSubtypename)
        End If

        ' A supplied scan date overrides both times, so start_time and end_time receive the same
        ' converted value.
        If scanDate IsNot Nothing Then
            headerDictionary.Add("start_time", pwxml.ConvertDateToISODateandTime(scanDate.Value))
            headerDictionary.Add("end_time", pwxml.ConvertDateToISODateandTime(scanDate.Value))
        Else
            headerDictionary.Add("start_time", pwxml.PWXMLHeader.StartOfJob)
            headerDictionary.Add("end_time", pwxml.PWXMLHeader.EndOfJob)
        End If
        Return headerDictionary
    End Function

    ''' <summary>
    ''' Matches BuildHeaderAttributes except that it ignores the shared scan date and adds a legend
    ''' built from the source file name. Only the contour builder uses it.
    ''' </summary>
    Private Shared Function BuildHeaderAttributesWithLegend(ByVal pwxml As PWXML, ByVal pwxmlFilename As String) As GeoJsonDictionary
        Dim customerDTO = CustomerStoreAPI.GetState.selectedCustomer
        Dim farmDTO = CustomerStoreAPI.GetState.selectedFarm
        Dim fieldDTO = CustomerStoreAPI.GetState.selectedField

        Dim headerDictionary = New GeoJsonDictionary()

        headerDictionary.Add("customer", (New NameAndIdDictionary(customerDTO.ExternalLink.ReferenceId, pwxml.PWXMLHeader.CustomerName)))
        headerDictionary.Add("farm", (New NameAndIdDictionary(farmDTO.ExternalLink.ReferenceId, pwxml.PWXMLHeader.FarmName)))
        headerDictionary.Add("field", (New NameAndIdDictionary(fieldDTO.ExternalLink.ReferenceId, pwxml.PWXMLHeader.FieldName)))
        headerDictionary.Add("job_type", pwxml.PWXMLHeader.OpTypeName)
        If pwxml.PWXMLHeader.OptypeId = 9 Then
            headerDictionary.Add("map_layer", pwxml.PWXMLHeader.OpSubtypename)
        End If

        headerDictionary.Add("start_time", pwxml.PWXMLHeader.StartOfJob)
        headerDictionary.Add("end_time", pwxml.PWXMLHeader.EndOfJob)

        headerDictionary.Add("legend", (New LegendDictionary(pwxmlFilename)))
        Return headerDictionary
    End Function

    Private Shared Function BuildSamplePointAttributes(ByVal point As PWXMLPointType) As GeoJsonDictionary
        Dim pointDictionary = New GeoJsonDictionary()

        ' Maps a numeric label to a capital letter through the character code. For example, Text
        ' "1" gives 64 + 1 = 65, which is "A", and "3" gives "C". Text must parse as a 16-bit
        ' integer.
        pointDictionary.Add("sample_reference", Chr(64 + Convert.ToInt16(point.Text)))
        Return pointDictionary
    End Function

    Private Shared Function BuildContourPolygonAttributes(ByVal polygon As PWXMLContourMapPolygonType) As GeoJsonDictionary
        Dim polygonDictionary = New GeoJsonDictionary()

        polygonDictionary.Add("stroke", "#000000")
        polygonDictionary.Add("stroke-width", "1")
        polygonDictionary.Add("stroke-opacity", "1")
        ' The stored colour gets a leading '#' and is lower-cased. For example, "FF00AA" becomes
        ' "#ff00aa".
        Dim polyColourHex As String = "#" & LCase$(polygon.Colour)
        polygonDictionary.Add("fill", polyColourHex)
        polygonDictionary.Add("fill-opacity", "1")
        ' Only the first value is exported, so Values must contain at least one entry.
        polygonDictionary.Add("polygon_value", polygon.Values.First.ToString)

        Return polygonDictionary
    End Function

    Private Shared Function BuildECDataAttributes(ByVal point As PWXMLPointValueType) As GeoJsonDictionary
        Dim pointDictionary = New GeoJsonDictionary()

        ' Index 0, 1 and 2 feed shallow, deep and altitude, so each point needs at least three
        ' values.
        pointDictionary.Add("shallow", point.Values(0))
        pointDictionary.Add("deep", point.Values(1))
        pointDictionary.Add("altitude", point.Values(2))
        Return pointDictionary
    End Function

    Private Shared Function BuildGeoBoundary(ByVal pwxml As PWXML) As Geometry

        Dim coordinates As List(Of Position) = New List(Of Position)
        For Each bpoint As PWXMLPointType In pwxml.PWXMLPoints
            ' Comparing a Double with Nothing compares it with 0, and And evaluates both sides. A
            ' point is therefore skipped when either coordinate is exactly zero.
            If bpoint.Longitude <> Nothing And bpoint.Latitude <> Nothing Then
                coordinates.Add(New Position(bpoint.Longitude, bpoint.Latitude))
            End If
        Next
        'make sure the last point is the same as the first point so we have a complete polygon
        coordinates.Add(New Position(pwxml.PWXMLPoints(0).Longitude, pwxml.PWXMLPoints(0).Latitude))

        Dim polygonPath As List(Of LinearRing) = New List(Of LinearRing)

        ' The polygon has a single exterior ring and no holes.
        polygonPath.Add(New LinearRing(coordinates))

        Return New BAMCIS.GeoJSON.Polygon(polygonPath)

    End Function

    Private Shared Function BuildGeoZonePolygon(ByVal polygon As PWXMLPolyLineType) As Geometry

        Dim coordinates As List(Of Position) = New List(Of Position)
        For Each point As PWXMLPointType In polygon.Points
            If point.Longitude <> Nothing And point.Latitude <> Nothing Then
                coordinates.Add(New Position(point.Longitude, point.Latitude))
            End If
        Next
        'make sure the last point is the same as the first point so we have a complete polygon
        If coordinates.First.Longitude <> coordinates.Last.Longitude Or coordinates.First.Latitude <> coordinates.Last.Latitude Then
            ' The closing point is appended only when first and last differ, whereas the boundary
            ' and contour builders always append it. At least one coordinate must have survived
            ' the zero filter, or First fails.
            coordinates.Add(New Position(polygon.Points(0).Longitude, polygon.Points(0).Latitude))
        End If
        Dim polygonPath As List(Of LinearRing) = New List(Of LinearRing)
        polygonPath.Add(New LinearRing(coordinates))

        Return New BAMCIS.GeoJSON.Polygon(polygonPath)

    End Function

    Private Shared Function BuildGeoContourPolygon(ByVal polygon As PWXMLContourMapPolygonType) As Geometry

        Dim coordinates As List(Of Position) = New List(Of Position)
        For Each point As PWXMLSimplePointType In polygon.Points
            ' There is no zero filter here. The contour cleanup already removed points at exactly
            ' (0,0), but a point with only one zero coordinate passes through.
            coordinates.Add(New Position(point.Longitude, point.Latitude))
        Next
        'make sure the last point is the same as the first point so we have a complete polygon
        coordinates.Add(New Position(polygon.Points(0).Longitude, polygon.Points(0).Latitude))

        Dim polygonPath As List(Of LinearRing) = New List(Of LinearRing)
        polygonPath.Add(New LinearRing(coordinates))

        Return New BAMCIS.GeoJSON.Polygon(polygonPath)

    End Function
    Private Shared Function BuildGeoJsonBoundary(ByVal pwxml As PWXML) As String

        ' Rewrites PWXMLPoints in place, so it must run before BuildGeoBoundary reads them.
        FixSelfIntersectingPointsBoundary(pwxml)
        '------ Build Header Attributes
        Dim headerPosition = New Position(pwxml.PWXMLHeader.MinX + (pwxml.PWXMLHeader.MaxX - pwxml.PWXMLHeader.MinX) / 2, pwxml.PWXMLHeader.MinY + (pwxml.PWXMLHeader.MaxY - pwxml.PWXMLHeader.MinY) / 2)

        Dim features = New List(Of Feature)
        ' The header point sits at the bounding-box centre. For example, MinX 10 and MaxX 14 give
        ' 10 + (14 - 10) / 2 = 12, and Y is worked out the same way.
        features.Add(New Feature(New Point(headerPosition), BuildHeaderAttributes(pwxml)))

        ' The boundary feature carries no properties. All job attributes live on the header point.
        features.Add(New Feature(BuildGeoBoundary(pwxml)))

        Return New FeatureCollection(features).ToJson()
    End Function

    Private Shared Function BuildGeoJsonZoneMap(ByVal pwxml As PWXML) As String

        FixSelfIntersectingPointsZone(pwxml)
        ' Set before BuildHeaderAttributes so that job_type reads "Zone Map" instead of the file's
        ' name.
        pwxml.PWXMLHeader.OpTypeName = "Zone Map"

        '------ Build Feature Collection Object
        Dim headerPosition = New Position(pwxml.PWXMLHeader.MinX + (pwxml.PWXMLHeader.MaxX - pwxml.PWXMLHeader.MinX) / 2, pwxml.PWXMLHeader.MinY + (pwxml.PWXMLHeader.MaxY - pwxml.PWXMLHeader.MinY) / 2)

        Dim features = New List(Of Feature)
        features.Add(New Feature(New Point(headerPosition), BuildHeaderAttributes(pwxml)))
        ' Each zone polyline becomes one polygon feature with no properties.
        For Each polygon As PWXMLPolyLineType In pwxml.PWXMLPolyLine
            features.Add(New Feature(BuildGeoZonePolygon(polygon)))
        Next

        Return New FeatureCollection(features).ToJson()

    End Function

    Private Shared Function BuildGeoJsonPointJob(ByVal pwxml As PWXML) As String

        '------ Build Feature Collection Object
        Dim headerPosition = New Position(pwxml.PWXMLHeader.MinX + (pwxml.PWXMLHeader.MaxX - pwxml.PWXMLHeader.MinX) / 2, pwxml.PWXMLHeader.MinY + (pwxml.PWXMLHeader.MaxY - pwxml.PWXMLHeader.MinY) / 2)
        Dim features = New List(Of Feature)
        features.Add(New Feature(New Point(headerPosition), BuildHeaderAttributes(pwxml)))

        ' Each sample point with non-zero coordinates becomes a Point feature labelled with its
        ' sample letter.
        For Each point As PWXMLPointType In pwxml.PWXMLPoints
            If point.Longitude <> Nothing And point.Latitude <> Nothing Then
                features.Add(New Feature(New Point(New Position(point.Longitude, point.Latitude)), BuildSamplePointAttributes(point)))
            End If
        Next

        Return New FeatureCollection(features).ToJson()
    End Function

    ''' <summary>
    ''' Copies the boundary points as (lat, lng) PointLatLng values and cleans them. Only if
    ''' something was removed does it replace PWXMLPoints and update PWXMLPointCount.
    ''' </summary>
    Private Shared Sub FixSelfIntersectingPointsBoundary(ByRef pwxml As PWXML)
        Dim points As List(Of PointLatLng) = New List(Of PointLatLng)
        Dim correctedPoints As List(Of PointLatLng)
        For Each point In pwxml.PWXMLPoints
            points.Add(New PointLatLng(point.Latitude, point.Longitude))
        Next

        Dim result = CheckForSelfIntersectingPoints(points)
        correctedPoints = result.Item1

        If result.Item2 Then
            pwxml.PWXMLPointCount = correctedPoints.Count
            ' ReDim without Preserve allocates an array of the corrected size, and the loop below
            ' fills every slot from correctedPoints.
            ReDim pwxml.PWXMLPoints(CInt(pwxml.PWXMLPointCount - 1))
            For idx As Long = 0 To pwxml.PWXMLPointCount - 1
                pwxml.PWXMLPoints(idx).Longitude = correctedPoints(idx).Lng
                pwxml.PWXMLPoints(idx).Latitude = correctedPoints(idx).Lat
            Next
        End If

    End Sub
    Private Shared Sub FixSelfIntersectingPointsContourMap(ByRef pwxml As PWXML)
        ' Each contour polygon is cleaned on its own, and its arrays are rewritten only when the
        ' cleanup reports a change.
        For polygonIndex As Integer = pwxml.PWXMLContourMap.PolygonCount - 1 To 0 Step -1
            Dim points As List(Of PointLatLng) = New List(Of PointLatLng)
            Dim correctedPoints As List(Of PointLatLng)
            With pwxml.PWXMLContourMap.Polygons(polygonIndex)
                For Each point In .Points
                    points.Add(New PointLatLng(point.Latitude, point.Longitude))
                Next
            End With
            Dim result = CheckForSelfIntersectingPoints(points)
            correctedPoints = result.Item1
            If result.Item2 Then
                pwxml.PWXMLContourMap.Polygons(polygonIndex).PointCount = correctedPoints.Count
                ReDim pwxml.PWXMLContourMap.Polygons(polygonIndex).Points(CInt(pwxml.PWXMLContourMap.Polygons(polygonIndex).PointCount - 1))
                For idx As Long = 0 To pwxml.PWXMLContourMap.Polygons(polygonIndex).PointCount - 1
                    pwxml.PWXMLContourMap.Polygons(polygonIndex).Points(idx).Longitude = correctedPoints(idx).Lng
                    pwxml.PWXMLContourMap.Polygons(polygonIndex).Points(idx).Latitude = correctedPoints(idx).Lat
                Next
            End If
        Next
    End Sub
    Private Shared Sub FixSelfIntersectingPointsZone(ByRef pwxml As PWXML)
        ' Each zone polyline is checked and rewritten on its own.
        For zoneIndex As Integer = CInt(pwxml.PWXMLPolyLineCount) - 1 To 0 Step -1
            Dim points As List(Of PointLatLng) = New List(Of PointLatLng)
            ' Reads exactly NumPoints entries rather than the array's length, so NumPoints must
            ' not exceed the array size.
            For idx As Long = 0 To pwxml.PWXMLPolyLine(zoneIndex).NumPoints - 1
                points.Add(New PointLatLng(pwxml.PWXMLPolyLine(zoneIndex).Points(idx).Latitude, pwxml.PWXMLPolyLine(zoneIndex).Points(idx).Longitude))
            Next
            Dim result = CheckForSelfIntersectingPoints(points)
            Dim correctedPoints As List(Of PointLatLng) = result.Item1
            If result.Item2 Then
                ' NumPoints is kept in step with the new array, so later reads of NumPoints match
                ' the rewritten points.
                pwxml.PWXMLPolyLine(zoneIndex).NumPoints = correctedPoints.Count
                ReDim pwxml.PWXMLPolyLine(zoneIndex).Points(correctedPoints.Count - 1)
                For idx As Integer = 0 To correctedPoints.Count - 1
                    pwxml.PWXMLPolyLine(zoneIndex).Points(idx).Longitude = correctedPoints(idx).Lng
                    pwxml.PWXMLPolyLine(zoneIndex).Points(idx).Latitude = correctedPoints(idx).Lat
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Removes repeated vertices rather than testing for crossing edges, and returns the same list,
    ''' mutated, with a flag that is True if anything was removed. It makes three passes: duplicates
    ''' among the interior points, a first point equal to the second or a last point equal to the
    ''' one before it, and points at exactly (0,0).
    ''' </summary>
    Private Shared Function CheckForSelfIntersectingPoints(ByVal points As List(Of PointLatLng)) As (List(Of PointLatLng), Boolean)
        Dim needToSavePolygon As Boolean = False

        ' Indexes 0 and Count-1 are left out, so a closing point equal to the first is not treated
        ' as a duplicate. For example, [A,B,C,B,A] becomes [A,C,B,A]: idx1 = 3 (B) finds B at idx2
        ' = 1 and removes it.
        For idx1 As Integer = points.Count - 2 To 1 Step -1
            ' Removals shrink the list while the outer loop's range was fixed at its start, so
            ' idx1 is pulled back into range.
            If idx1 > points.Count - 2 Then idx1 = points.Count - 2
            Dim idx1Point As PointLatLng = points(idx1)
            For idx2 As Integer = points.Count - 2 To 1 Step -1
                Dim idx2Point As PointLatLng = points(idx2)
                If idx1 <> idx2 Then
                    If idx1Point.Lng = idx2Point.Lng And
                       idx1Point.Lat = idx2Point.Lat Then
                        ' The copy at idx2 is removed and the one at idx1 is kept. Removing while
                        ' idx2 counts down leaves the indexes still to be visited unchanged.
                        points.RemoveAt(idx2)
                        needToSavePolygon = True
                    End If
                End If
            Next
        Next
        ' Assumes at least two points remain at this stage.
        If (points(0).Lng = points(1).Lng And points(0).Lat = points(1).Lat) Then
            ' the first point is the same as the second point - delete the second point
            points.RemoveAt(1)
            needToSavePolygon = True
        End If
        ' For example, with [A,B,C,C] the count is 4, so points 2 and 3 are compared, and the last
        ' C is removed, leaving [A,B,C].
        Dim cornerPoint As Integer = points.Count
        If (points(cornerPoint - 2).Lng = points(cornerPoint - 1).Lng And
            points(cornerPoint - 2).Lat = points(cornerPoint - 1).Lat) Then
            ' the last point is the same as the second to last point - delete the last point
            points.RemoveAt(cornerPoint - 1)
            needToSavePolygon = True
        End If
        ' Walks backwards so that RemoveAt does not shift entries not yet visited.
        For idx2 As Integer = points.Count - 1 To 0 Step -1
            Dim idx2Point As PointLatLng = points(idx2)
            If idx2Point.Lng = 0 And idx2Point.Lat = 0 Then
                points.RemoveAt(idx2)
                needToSavePolygon = True
            End If
        Next
        Return (points, needToSavePolygon)
    End Function

    ''' <summary>
    ''' For each contour polygon, builds a NetTopologySuite polygon from its non-zero points. If
    ''' that polygon is invalid, it replaces the points with the repaired geometry.
    ''' </summary>
    Private Shared Sub FixPolygons(ByRef pwxml As PWXML)
        Dim factory = New NetTopologySuite.Geometries.GeometryFactory
        ' The loop range is fixed when the loop starts. Polygons appended by AddContourMapPolygon
        ' during the loop are therefore never revisited.
        For idx As Integer = pwxml.PWXMLContourMap.PolygonCount - 1 To 0 Step -1
            With pwxml.PWXMLContourMap.Polygons(idx)
                If .PointCount <> 0 Then
                    Dim rings As List(Of NetTopologySuite.Geometries.Coordinate) = New List(Of NetTopologySuite.Geometries.Coordinate)
                    For pt As Long = 0 To .PointCount - 1
                        With .Points(pt)
                            GPSHelper.ConvertGPSToMap(.Longitude, .Latitude, .MapX, .MapY)
                            ' The same zero test as elsewhere, so a point with either coordinate
                            ' at 0 is left out of the ring.
                            If .Longitude <> Nothing And .Latitude <> Nothing Then
                                rings.Add(New NetTopologySuite.Geometries.Coordinate(.Longitude, .Latitude))
                            End If
                        End With
                    Next

                    Dim polyGeometry As NetTopologySuite.Geometries.Polygon = factory.CreatePolygon(New NetTopologySuite.Geometries.LinearRing(rings.ToArray))

                    If Not polyGeometry.IsValid Then
                        ' Buffer(0) rebuilds the shape as valid geometry. A Polygon result
                        ' replaces the points directly, a MultiPolygon result is split, and any
                        ' other result type leaves the polygon's original points unchanged.
                        Dim fixedGeometry = polyGeometry.Buffer(0)
                        If fixedGeometry.OgcGeometryType = NetTopologySuite.Geometries.OgcGeometryType.Polygon Then
                            polyGeometry = DirectCast(fixedGeometry, NetTopologySuite.Geometries.Polygon)
                            pwxml.PWXMLContourMap.Polygons(idx).PointCount = polyGeometry.Coordinates.Count
                            ReDim pwxml.PWXMLContourMap.Polygons(idx).Points(CInt(pwxml.PWXMLContourMap.Polygons(idx).PointCount - 1))
                            For pt As Long = 0 To pwxml.PWXMLContourMap.Polygons(idx).PointCount - 1
                                pwxml.PWXMLContourMap.Polygons(idx).Points(pt).Longitude = polyGeometry.Coordinates(pt).X
                                pwxml.PWXMLContourMap.Polygons(idx).Points(pt).Latitude = polyGeometry.Coordinates(pt).Y
                            Next
                        ElseIf fixedGeometry.OgcGeometryType = NetTopologySuite.Geometries.OgcGeometryType.MultiPolygon Then
                            Dim multipoly As NetTopologySuite.Geometries.MultiPolygon = DirectCast(fixedGeometry, NetTopologySuite.Geometries.MultiPolygon)
                            Dim firstPass As Boolean = True
                            ' The first part overwrites the original polygon. Each further part is
                            ' appended as a new polygon that copies the original's colour and
                            ' first value, so it keeps the same fill and polygon_value.
                            For Each p As NetTopologySuite.Geometries.Polygon In multipoly
                                If firstPass Then
                                    pwxml.PWXMLContourMap.Polygons(idx).PointCount = p.Coordinates.Count
                                    ReDim pwxml.PWXMLContourMap.Polygons(idx).Points(CInt(pwxml.PWXMLContourMap.Polygons(idx).PointCount - 1))
                                    For pt As Long = 0 To pwxml.PWXMLContourMap.Polygons(idx).PointCount - 1
                                        pwxml.PWXMLContourMap.Polygons(idx).Points(pt).Longitude = p.Coordinates(pt).X
                                        pwxml.PWXMLContourMap.Polygons(idx).Points(pt).Latitude = p.Coordinates(pt).Y
                                    Next
                                    firstPass = False
                                Else
                                    ' The returned value is used as the index of the newly added
                                    ' polygon.
                                    Dim newPolygon = pwxml.AddContourMapPolygon()
                                    pwxml.PWXMLContourMap.Polygons(newPolygon).Colour = pwxml.PWXMLContourMap.Polygons(idx).Colour
                                    pwxml.PWXMLContourMap.Polygons(newPolygon).Values(0) = pwxml.PWXMLContourMap.Polygons(idx).Values(0)
                                    pwxml.PWXMLContourMap.Polygons(newPolygon).PointCount = p.Coordinates.Count
                                    ReDim pwxml.PWXMLContourMap.Polygons(newPolygon).Points(CInt(pwxml.PWXMLContourMap.Polygons(newPolygon).PointCount - 1))
                                    For pt As Long = 0 To pwxml.PWXMLContourMap.Polygons(newPolygon).PointCount - 1
                                        pwxml.PWXMLContourMap.Polygons(newPolygon).Points(pt).Longitude = p.Coordinates(pt).X
                                        pwxml.PWXMLContourMap.Polygons(newPolygon).Points(pt).Latitude = p.Coordinates(pt).Y
                                    Next
                                End If
                            Next
                        End If
                    End If

                End If
            End With
        Next
    End Sub

    Private Shared Function BuildGeoJsonContourMap(ByVal pwxml As PWXML, ByVal pwxmlFilename As String) As String

        ' Duplicate cleanup runs before validity repair. Both modify the contour arrays that the
        ' feature loop below reads.
        FixSelfIntersectingPointsContourMap(pwxml)
        FixPolygons(pwxml)
        '------ Build Feature Collection Object
        Dim headerPosition = New Position(pwxml.PWXMLHeader.MinX + (pwxml.PWXMLHeader.MaxX - pwxml.PWXMLHeader.MinX) / 2, pwxml.PWXMLHeader.MinY + (pwxml.PWXMLHeader.MaxY - pwxml.PWXMLHeader.MinY) / 2)

        Dim features = New List(Of Feature)
        features.Add(New Feature(New Point(headerPosition), BuildHeaderAttributesWithLegend(pwxml, pwxmlFilename)))
        For Each polygon As PWXMLContourMapPolygonType In pwxml.PWXMLContourMap.Polygons
            ' Polygons whose point array is Nothing are skipped rather than emitted as empty
            ' geometry.
            If polygon.Points IsNot Nothing Then
                features.Add(New Feature(BuildGeoContourPolygon(polygon), BuildContourPolygonAttributes(polygon)))
            End If
        Next

        Return New FeatureCollection(features).ToJson()

    End Function

    Private Shared Function BuildGeoJsonECData(ByVal pwxml As PWXML) As String

        '------ Build Feature Collection Object
        pwxml.PWXMLHeader.OpTypeName = "PointValues"
        ' The job type was set just above so that BuildHeaderAttributes writes "PointValues" as
        ' job_type.
        Dim headerPosition = New Position(pwxml.PWXMLHeader.MinX + (pwxml.PWXMLHeader.MaxX - pwxml.PWXMLHeader.MinX) / 2, pwxml.PWXMLHeader.MinY + (pwxml.PWXMLHeader.MaxY - pwxml.PWXMLHeader.MinY) / 2)
        Dim features = New List(Of Feature)
        features.Add(New Feature(New Point(headerPosition), BuildHeaderAttributes(pwxml)))

        For Each point As PWXMLPointValueType In pwxml.PWXMLPointValues.PointValues
            ' Point values with a zero latitude or longitude are skipped, as with sample points.
            If point.Point.Longitude <> Nothing And point.Point.Latitude <> Nothing Then
                features.Add(New Feature(New Point(New Position(point.Point.Longitude, point.Point.Latitude)), BuildECDataAttributes(point)))
            End If
        Next

        Return New FeatureCollection(features).ToJson()
    End Function

    ''' <summary>
    ''' new StreamWriter opens the file for writing and overwrites any existing one. If it cannot be
    ''' opened, the method returns False with no message, while a failed write shows a message box,
    ''' closes the writer and returns False.
    ''' </summary>
    Private Shared Function SaveGeoJsonFile(ByVal geoJsonFilename As String, ByVal geoJson As String) As String
        Dim xmlOut As IO.StreamWriter = Nothing
        Try
            xmlOut = New System.IO.StreamWriter(geoJsonFilename)
        Catch e1 As Exception
            Return False
        End Try

        Try
            xmlOut.Write(geoJson)
        Catch e2 As Exception
            MsgBox("Problem writing GeoJSON file: " & geoJsonFilename)
            xmlOut.Close()
            Return False
        End Try
        ' The writer is closed only after a successful write, which flushes the JSON text to disk
        ' before True is returned.
        xmlOut.Close()
        Return True
    End Function
End Class
