' RPARequest builds a WFS GetFeature request for one SBI and asks for GeoJSON in EPSG:4326. It
' reads the whole response as text, parses it into a FeatureCollection, and passes that to
' MapRPABoundary. Any exception during the request, parsing or mapping returns Nothing, and no
' connection-error dialog is shown. MapRPABoundary builds one RPABoundary per feature, can filter
' them by land-cover code, and can name the kept parcels after their map reference so they are
' marked for import.
Imports System.IO
Imports System.Net
Imports BAMCIS.GeoJSON
Imports GMap.NET

''' <summary>
''' Fetches land-cover parcels for one SBI as GeoJSON from the WFS service at My.Settings.RPAWSBaseURL
''' (by default the stand-in server on this machine). It turns them into RPABoundary objects.
''' </summary>
Public Class RPAWSHelper

    Public Shared Function RPARequest(SBI As String, Optional chosenParcelCodes As List(Of Integer) = Nothing, Optional UseRPAAsFieldName As Boolean = False) As List(Of RPABoundary)

        Dim rpaBoundaries As New List(Of RPABoundary)

        ' The SBI becomes the value in the cql_filter SBI= clause. EPSG:4326 asks for plain
        ' latitude and longitude in degrees, which matches the PointLatLng values built later.
        Dim httpReq As HttpWebRequest = WebRequest.Create(My.Settings.RPAWSBaseURL & "/RPA/LandCovers/wfs?version=2.0.0&request=GetFeature&typeNames=RPA:LandCovers&cql_filter=SBI=" & SBI & "&srsname=EPSG:4326&outputFormat=application/json")

        Try
            Using webResponse As WebResponse = httpReq.GetResponse()

                ' GetResponse already throws for error statuses, and the Catch turns those into
                ' Nothing. Any other non-OK status skips parsing and returns the empty list
                ' created above.
                If CType(webResponse, HttpWebResponse).StatusCode = HttpStatusCode.OK Then
                    Dim recstream As Stream = webResponse.GetResponseStream()
                    Using streamReader As New StreamReader(recstream)

                        Dim geoJson As String = streamReader.ReadToEnd()

                        rpaBoundaries = MapRPABoundary(BAMCIS.GeoJSON.FeatureCollection.FromJson(geoJson), chosenParcelCodes, UseRPAAsFieldName)
                    End Using

                End If
            End Using
        Catch ex As Exception
            Return Nothing
        End Try

        Return rpaBoundaries

    End Function

    ''' <summary>
    ''' Every boundary starts with currentFieldWorkingArea set to existingFieldWorkingArea.
    ''' RPARequest does not pass it, so it is 0 on that path.
    ''' </summary>
    Private Shared Function MapRPABoundary(rpaGeoJson As FeatureCollection, Optional chosenParcelCodes As List(Of Integer) = Nothing, Optional UseRPAAsFieldName As Boolean = False, Optional existingFieldWorkingArea As Double = (0)) As List(Of RPABoundary)

        Dim boundaries As New List(Of RPABoundary)

        For Each feature As Feature In rpaGeoJson.Features
            Dim landCoverCode As Integer = 0
            Dim boundary As New RPABoundary
            Dim sheet As String = ""
            Dim parcel As String = ""
            Dim mapRef As String = ""
            ' The field name starts as the localized select-a-field text and is replaced only when
            ' UseRPAAsFieldName is set.
            boundary.bbFieldName = My.Resources.UISelectAField
            boundary.currentFieldWorkingArea = existingFieldWorkingArea

            ' A feature that is not a Polygon keeps an empty outline and land-cover code 0 but
            ' still reaches the filter below. With a code list, it is dropped unless that list
            ' contains 0.
            If feature.Type = GeoJsonType.Feature Then
                If feature.Geometry.Type = GeoJsonType.Polygon Then
                    Dim geometry As BAMCIS.GeoJSON.Polygon = feature.Geometry
                    ' Only the first ring is read, which GeoJSON defines as the outer edge. Exit
                    ' For leaves after it, so any holes in the polygon are ignored.
                    For Each coordinateGroup In geometry.Coordinates
                        For Each coordinate In coordinateGroup.Coordinates
                            ' GeoJSON stores longitude before latitude, so the named properties
                            ' are used to put the values in the order that PointLatLng expects.
                            Dim newPoint As New PointLatLng(coordinate.Latitude, coordinate.Longitude)
                            boundary.boundary.Add(newPoint)
                        Next
                        Exit For
                    Next
                    ' A property that is missing leaves its default: empty sheet and parcel, code
                    ' 0, and the default area. A value that cannot be converted to the field's
                    ' type throws, and RPARequest turns that into Nothing.
                    For Each prop In feature.Properties
                        If prop.Key = "AREA_HA" Then
                            boundary.fieldArea = prop.Value
                        End If
                        If prop.Key = "SHEET_ID" Then
                            sheet = prop.Value
                        End If
                        If prop.Key = "PARCEL_ID" Then
                            parcel = prop.Value
                        End If
                        If prop.Key = "LAND_COVER_CLASS_CODE" Then
                            landCoverCode = prop.Value
                        End If
                        If prop.Key = "DESCRIPTION" Then
                            mapRef = prop.Value
                        End If
                    Next
                End If
            End If

            If chosenParcelCodes IsNot Nothing Then
                ' Features whose code is not in the list are skipped. Example with codes
                ' {110, 130}: feature 140 is skipped; feature 130 is kept.
                If Not chosenParcelCodes.Contains(landCoverCode) Then
                    Continue For
                End If
            End If

            ' Extents are computed only for features that passed the filter, after their outline
            ' is complete.
            boundary.CalculateBoundaryExtents()
            ' The sheet and parcel are joined by one space, so sheet "A" and parcel "1" give "A
            ' 1". When both are missing, the result is a single space, so all such parcels share
            ' one map reference.
            boundary.mapReference = sheet & " " & parcel
            boundary.OSReference = boundary.BuildMapReference(sheet, parcel)
            boundary.parcelCode = landCoverCode
            boundary.parcelDescription = mapRef

            ' Every kept parcel is first marked as a new field to import under its map reference.
            ' The pass below then unmarks the duplicates.
            If UseRPAAsFieldName Then
                boundary.bbFieldName = boundary.mapReference
                boundary.newField = True
                boundary.import = True
            End If

            boundaries.Add(boundary)
        Next

        ' Parcels sharing a map reference are compared pairwise in both orders. The larger area
        ' keeps the name; the others are cleared but stay in the list. Example: areas 5, 3 and 2
        ' keep only 5. With equal areas the earlier parcel in the list keeps the name.
        If UseRPAAsFieldName Then
            ' Each pair is visited in both orders, and both visits clear the same parcel, so the
            ' result does not depend on the visit order. When UseRPAAsFieldName is off, no names
            ' are cleared.
            For b1 As Integer = 0 To boundaries.Count - 1
                For b2 As Integer = 0 To boundaries.Count - 1
                    If Not (b1 = b2) And boundaries(b1).mapReference = boundaries(b2).mapReference Then
                        'Select field with the most amount of area
                        If boundaries(b1).fieldArea > boundaries(b2).fieldArea OrElse (boundaries(b1).fieldArea = boundaries(b2).fieldArea AndAlso b1 < b2) Then
                            boundaries(b2).bbFieldName = ""
                            boundaries(b2).newField = False
                            boundaries(b2).import = False
                        Else
                            boundaries(b1).bbFieldName = ""
                            boundaries(b1).newField = False
                            boundaries(b1).import = False
                        End If
                    End If
                Next
            Next
        End If

        Return boundaries
    End Function


End Class
