' Draws one field boundary from a PWXML file onto the base map for a report. Init only forwards to
' MapBase.Init. AddBoundaryMapForReport loads the file, reads the header and then the whole job,
' and computes the area. It builds a styled polygon from the file's points on a new "Boundary"
' overlay, then takes the extents from the header and a centre from the polygon. It returns these
' with the field name as a FarmMapBuilderFieldNames.
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports System.Drawing
Imports Alriria.BlackBoxAPI.Client.Model.FarmDTO
Imports Alriria.Libraries.PWXML.Win32
Imports NetTopologySuite.Geometries
Imports Alriria.BlackBoxAPI.Client.Model
Imports NetTopologySuite.Mathematics
Imports System.Security.Policy
Imports NetTopologySuite.Index
Imports Microsoft

Public Class MapFarmReport
    Inherits MapBase

    Public Overrides Sub Init(ByVal width As Integer, ByVal height As Integer, Optional mapType As MapType = MapType.Satellite, Optional canDrag As Boolean = True)

        MyBase.Init(width, height, mapType, canDrag)

    End Sub

    Public Function AddBoundaryMapForReport(ByVal fieldname As String, ByVal filename As String, ByVal mapType As Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum, ByVal areaUnit As Alriria.BlackBoxAPI.Client.Model.FarmDTO.DefaultAreaUnitEnum, Optional tag As Object = Nothing) As FarmMapBuilderFieldNames
        Dim extents As New MapExtents
        Dim boundaryOverlay As New GMapOverlay("Boundary")

        'create a new pwxml object
        Dim pwXml As New PWXML

        Dim size As Single
        ' Declared as Object, so centre.X and centre.Y below are resolved late, at run time.
        Dim centre As Object = Nothing
        ' On a failed load nothing is drawn, and the result carries size 0, default extents and a
        ' Nothing centre.
        If pwXml.LoadXMLFile(filename) Then
            pwXml.ReadXMLHeaderRecord()
            pwXml.ReadWholeJob()

            'calc area
            size = pwXml.CalcAreaOfPolygon
            ' For example, 10 becomes 24.7105, which then rounds to 24.711.
            If areaUnit = DefaultAreaUnitEnum.Acres Then
                size = size * 2.47105
            End If
            size = Math.Round(size, 3)

            'Extract all points
            Dim boundaryPoints As New List(Of PointLatLng)
            For i = 0 To pwXml.PWXMLPointCount - 1

                boundaryPoints.Add(New GMap.NET.PointLatLng(pwXml.PWXMLPoints(i).Latitude, pwXml.PWXMLPoints(i).Longitude))

            Next i

            Dim boundary As New GMapPolygon(boundaryPoints, "Boundary")

            Dim stroke As Pen
            Dim fill As SolidBrush

            ' Satellite imagery gets a white outline with a half-transparent white fill; other map
            ' types get black with a half-transparent grey fill.
            If mapType = MapDTO.MapTypeEnum.Satellite Then
                stroke = New Pen(Color.White, 2)
                fill = New SolidBrush(Color.FromArgb(128, 255, 255, 255))
            Else
                stroke = New Pen(Color.Black, 2)
                fill = New SolidBrush(Color.FromArgb(128, 128, 128, 128))
            End If

            boundary.Tag = tag
            boundary.Fill = fill
            boundary.Stroke = stroke
            ' The boundary ignores mouse hit testing.
            boundary.IsHitTestVisible = False

            'add the polygon to the overlay
            boundaryOverlay.Polygons.Add(boundary)

            'add the polygon to the map
            Map.Overlays.Add(boundaryOverlay)

            ' Extents come from the header's bounds, not from the points gathered above.
            extents = New MapExtents(pwXml.PWXMLHeader.MinX, pwXml.PWXMLHeader.MinY, pwXml.PWXMLHeader.MaxX, pwXml.PWXMLHeader.MaxY)
            extentsCheck(extents)

            ' The polygon centre is kept apart from CenterOfExtentsX/Y, which give the box
            ' midpoint.
            centre = FindCenterOfMapPolygon(boundary)
            extents.CentreX = centre.X
            extents.CentreY = centre.Y
        End If

        Return New FarmMapBuilderFieldNames(fieldname, size, extents, centre, "")

    End Function

End Class
