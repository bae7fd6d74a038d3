Imports System.Globalization
Imports Alriria.Libraries.PWXML.Win32
Imports Clipper2Lib

''' <summary>
''' Polygon work for variable-rate maps and boundaries on Clipper2: clipping grid cells to the
''' field boundary, merging cells of the same rate and offsetting a boundary by a distance.
''' Longitude/latitude paths are clipped to 8 decimal places (about a millimetre).
''' </summary>
Public Class ClipperHelper

    Private Const LatLngPrecision As Integer = 8

    ''' <summary>
    ''' The part of a grid cell (longitude as X, latitude as Y) that lies inside the boundary
    ''' outline (the boundary job's points), as a closed ring whose last point repeats the first.
    ''' Where the boundary cuts the cell into several pieces the largest is kept. Nothing when the
    ''' cell and the boundary do not overlap or the boundary has fewer than three points.
    ''' </summary>
    Public Shared Function ClipVRTSquareToBoundary(ByVal boundaryXml As PWXML, ByVal cellCoords() As BoundaryCellCoord) As BoundaryCellCoord()
        If boundaryXml Is Nothing OrElse cellCoords Is Nothing OrElse boundaryXml.PWXMLPointCount < 3 Then Return Nothing

        Dim cell As New PathD
        For Each coord As BoundaryCellCoord In cellCoords
            cell.Add(New PointD(coord.X, coord.Y))
        Next
        Dim boundary As New PathD
        For i As Integer = 0 To CInt(boundaryXml.PWXMLPointCount) - 1
            boundary.Add(New PointD(boundaryXml.PWXMLPoints(i).Longitude, boundaryXml.PWXMLPoints(i).Latitude))
        Next

        Dim pieces As PathsD = Clipper.Intersect(New PathsD From {cell}, New PathsD From {boundary}, FillRule.NonZero, LatLngPrecision)
        Dim largest As PathD = LargestPath(pieces)
        If largest Is Nothing Then Return Nothing

        Dim result(largest.Count) As BoundaryCellCoord
        For i As Integer = 0 To largest.Count - 1
            result(i).X = largest(i).x
            result(i).Y = largest(i).y
        Next
        result(largest.Count) = result(0)
        Return result
    End Function

    ''' <summary>
    ''' Joins the VRT polygons that carry the same rates and colour into as few polygons as their
    ''' union allows, keeping the rate column names. A group whose union would leave a hole (a
    ''' ring of cells around another rate) keeps its cells as they were, since a VRT polygon holds
    ''' one outline only. Returns the same object, rewritten.
    ''' </summary>
    Public Shared Function MergeVRTCells(ByVal vrtXml As PWXML) As PWXML
        Dim original() As PWXMLPolyVRTPoly = vrtXml.PWXMLPolyVRTPolygons
        Dim originalCount As Integer = CInt(vrtXml.PWXMLPolyVRTPolygonsCount)
        Dim rateColumnNames() As String = vrtXml.PWXMLPolyVRTRateColumnNames

        ' Groups in the order their first polygon appears.
        Dim groups As New Dictionary(Of String, List(Of Integer))
        Dim order As New List(Of String)
        For i As Integer = 0 To originalCount - 1
            Dim key As String = GroupKey(original(i))
            If Not groups.ContainsKey(key) Then
                groups.Add(key, New List(Of Integer))
                order.Add(key)
            End If
            groups(key).Add(i)
        Next

        vrtXml.ClearShapeVRTPolygons()
        vrtXml.PWXMLPolyVRTRateColumnNames = rateColumnNames

        For Each key As String In order
            Dim members As List(Of Integer) = groups(key)
            Dim cells As New PathsD
            For Each i As Integer In members
                Dim cell As New PathD
                For p As Integer = 0 To CInt(original(i).PointsCount) - 1
                    cell.Add(New PointD(original(i).Points(p).Longitude, original(i).Points(p).Latitude))
                Next
                cells.Add(cell)
            Next

            Dim merged As PathsD = Clipper.Union(cells, New PathsD, FillRule.NonZero, LatLngPrecision)
            Dim outer As PathD = LargestPath(merged)
            Dim hasHole As Boolean = outer IsNot Nothing AndAlso merged.Any(Function(path) Clipper.IsPositive(path) <> Clipper.IsPositive(outer))

            If outer Is Nothing OrElse hasHole Then
                For Each i As Integer In members
                    Dim index As Integer = vrtXml.AddShapeVRTPolygon()
                    vrtXml.PWXMLPolyVRTPolygons(index) = original(i)
                Next
            Else
                Dim template As PWXMLPolyVRTPoly = original(members(0))
                For Each path As PathD In merged
                    Dim index As Integer = vrtXml.AddShapeVRTPolygon()
                    For Each point As PointD In path
                        vrtXml.AddShapeVRTPoint(index, point.x, point.y)
                    Next
                    vrtXml.AddShapeVRTPoint(index, path(0).x, path(0).y)
                    If template.Rates IsNot Nothing Then vrtXml.PWXMLPolyVRTPolygons(index).Rates = CType(template.Rates.Clone(), Double())
                    vrtXml.SetShapeVRTPolygonColour(index, template.Colour)
                    vrtXml.PWXMLPolyVRTPolygons(index).PolygonSize = vrtXml.CalcVRTPolySize(index)
                Next
            End If
        Next

        Return vrtXml
    End Function

    ''' <summary>
    ''' Makes a new boundary job for the field from a boundary job file in local storage, moved
    ''' out by distanceM metres (in where negative), and adds it to the selected field as another
    ''' boundary map. Where an inward offset splits the field the largest part is kept; where
    ''' nothing is left, nothing is sent.
    ''' </summary>
    Public Shared Sub BuildOffsetBoundary(ByVal xmlFilename As String, ByVal distanceM As Double, ByVal busGuid As String, ByVal farmGuid As String, ByVal fieldGuid As String)
        If Not WebSync.CheckLocalFileAndDownload(xmlFilename, False) Then Exit Sub
        Dim boundaryXml As New PWXML
        If Not boundaryXml.LoadXMLFile(FileHelper.LocalStorage & xmlFilename) Then Exit Sub
        boundaryXml.ReadBoundaryJob()
        Dim pointCount As Integer = CInt(boundaryXml.PWXMLPointCount)
        If pointCount < 3 Then Exit Sub

        ' Offsetting is done in metres, in the UTM zone of the first point.
        Dim utm As New UTMConvert
        utm.Lon = boundaryXml.PWXMLPoints(0).Longitude
        utm.Lat = boundaryXml.PWXMLPoints(0).Latitude
        utm.CalcUTMZone()
        Dim outline As New PathD
        For i As Integer = 0 To pointCount - 1
            utm.Lon = boundaryXml.PWXMLPoints(i).Longitude
            utm.Lat = boundaryXml.PWXMLPoints(i).Latitude
            utm.LLtoUTM()
            outline.Add(New PointD(utm.UTMEasting, utm.UTMNorthing))
        Next

        Dim offset As PathsD = Clipper.InflatePaths(New PathsD From {outline}, distanceM, JoinType.Miter, EndType.Polygon, 2.0, 2)
        Dim largest As PathD = LargestPath(offset)
        If largest Is Nothing Then
            MsgBox("The offset leaves no boundary")
            Exit Sub
        End If

        Dim offsetXml As New PWXML
        offsetXml.PWXMLHeader = boundaryXml.PWXMLHeader
        offsetXml.PWXMLHeader.CustomerId = busGuid
        offsetXml.PWXMLHeader.FarmId = farmGuid
        offsetXml.PWXMLHeader.FieldId = fieldGuid
        offsetXml.PWXMLHeader.StartOfJob = offsetXml.ConvertNowToISODateandTime
        offsetXml.PWXMLHeader.EndOfJob = offsetXml.ConvertNowToISODateandTime
        For Each point As PointD In largest
            utm.UTMEasting = point.x
            utm.UTMNorthing = point.y
            utm.UTMtoLL()
            offsetXml.AddPointToJob(utm.Lon, utm.Lat)
        Next
        ' A closed source outline gives a closed new one.
        Dim first As PWXMLPointType = boundaryXml.PWXMLPoints(0)
        Dim last As PWXMLPointType = boundaryXml.PWXMLPoints(pointCount - 1)
        If first.Longitude = last.Longitude AndAlso first.Latitude = last.Latitude Then
            offsetXml.AddPointToJob(offsetXml.PWXMLPoints(0).Longitude, offsetXml.PWXMLPoints(0).Latitude)
        End If

        Dim newFilename As String = offsetXml.CreateXMLFileNameOnly()
        Dim newPath As String = FileHelper.TempFolder & newFilename
        offsetXml.WriteXMLDataToDisk(newPath, "BBCore", True, "WT3")
        APIFileIO.AddMapJobAndFiles(CustomerStoreAPI.GetState().selectedCustomer, CustomerStoreAPI.GetState().selectedField, New List(Of String) From {newFilename},
                                    Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum.OtherBoundary, CSng(offsetXml.CalcAreaOfPolygon()), IO.Path.GetFileNameWithoutExtension(newFilename))
    End Sub

    Private Shared Function GroupKey(ByVal polygon As PWXMLPolyVRTPoly) As String
        Dim rates As String = ""
        If polygon.Rates IsNot Nothing Then
            rates = String.Join(";", polygon.Rates.Select(Function(rate) rate.ToString("R", CultureInfo.InvariantCulture)))
        End If
        Return rates & "|" & polygon.Colour
    End Function

    ''' <summary>
    ''' The path of greatest area, or Nothing when there is none.
    ''' </summary>
    Private Shared Function LargestPath(ByVal paths As PathsD) As PathD
        Dim largest As PathD = Nothing
        Dim largestArea As Double = 0
        If paths Is Nothing Then Return Nothing
        For Each path As PathD In paths
            Dim area As Double = Math.Abs(Clipper.Area(path))
            If path.Count >= 3 AndAlso area > largestArea Then
                largest = path
                largestArea = area
            End If
        Next
        Return largest
    End Function
End Class
