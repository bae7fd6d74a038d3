' Builds PWXML job files in the temp folder from field boundaries or zone polygons and uploads
' them as maps or jobs through APIFileIO. Each Build function fills the header with customer, farm
' and field, adds the geometry and writes the XML. It then renders a 600x600 snapshot beside it
' and returns the XML, .ext and .png names. The Upload functions call a Build function, derive the
' job name from the XML name and pass the list on. UploadBoundary then also updates field sizes,
' replaces the previous boundary and refreshes the customer tree and store.
Imports Alriria.BlackBoxAPI.Client.Model
Imports Alriria.Libraries.PWXML.Win32
Imports GMap.NET
Public Class MapBuilder

    ''' <summary>
    ''' Points are added as longitude then latitude, with every other point attribute zero. Start
    ''' and end of job are both the current time.
    ''' </summary>
    Public Shared Function BuildBoundaryPWXML(ByVal Customer As CustomerDTO, ByVal Farm As FarmDTO, ByVal Field As FieldDTO, ByVal points As List(Of PointLatLng), Optional ByVal fieldArea As Single? = Nothing) As List(Of String)
        Dim PWXMLData = New Alriria.Libraries.PWXML.Win32.PWXML()

        PWXMLData.PWXMLHeader.CustomerId = Customer.Id
        PWXMLData.PWXMLHeader.CustomerName = Customer.Name
        PWXMLData.PWXMLHeader.FarmId = Farm.Id
        PWXMLData.PWXMLHeader.FarmName = Farm.Name
        PWXMLData.PWXMLHeader.FieldId = Field.Id
        PWXMLData.PWXMLHeader.FieldName = Field.Name
        PWXMLData.PWXMLHeader.OptypeId = 0
        PWXMLData.PWXMLHeader.OpTypeName = "Boundary"
        PWXMLData.PWXMLHeader.StartOfJob = PWXMLData.ConvertDateToISODateandTime(Now)
        PWXMLData.PWXMLHeader.EndOfJob = PWXMLData.ConvertDateToISODateandTime(Now)
        PWXMLData.PWXMLHeader.Units = 1

        For Each p In points
            PWXMLData.AddPointToJob(p.Lng, p.Lat, 0, 0, 0, 0, 0, 0, "")
        Next p

        ' When fieldArea is not given, the polygon area is rounded to one decimal, e.g. 12.347
        ' becomes 12.3; a supplied value is used unrounded.
        PWXMLData.PWXMLHeader.JobSizeHa = If(fieldArea Is Nothing, Math.Round(PWXMLData.CalcAreaOfPolygon(), 1), fieldArea)

        PWXMLData.PWXMLHeader.JobLengthM = Math.Round(PWXMLData.CalcDistanceOfPolyline())
        ' Only the bare name is returned to callers, so the listed files are expected in
        ' FileHelper.TempFolder.
        Dim filename As String = PWXMLData.CreateXMLFileNameOnly()

        Dim fullPathFilename As String = FileHelper.TempFolder & filename

        PWXMLData.WriteXMLDataToDisk(fullPathFilename, "BBCore", True, "WT3")

        '    ' Build the .ext file
        Snapshot.CreateSnapshotFromPWXMLUsingMercator(fullPathFilename, "", 600, 600, True, "", Color.White, "", Nothing)

        ' Each occurrence of lowercase "xml" in the name is replaced, so the derived names differ
        ' only in extension just when "xml" appears solely there.
        Return New List(Of String) From {filename, filename.Replace("xml", "ext"), filename.Replace("xml", "png")}
    End Function

    Public Shared Sub UploadBoundary(customer As CustomerDTO, farm As FarmDTO, field As FieldDTO, boundary As List(Of PointLatLng), mapType As MapDTO.MapTypeEnum)

        ' Existing boundaries are looked up before the upload, so the new map is not among them;
        ' Find gives Nothing when no map of that type exists.
        Dim maps As List(Of MapDTO) = MapHandler.GetLatestBoundaryMapFilesForField(customer, field)
        Dim existingBoundary As MapDTO = maps.Find(Function(map) map.MapType = MapDTO.MapTypeEnum.FieldBoundary)
        Dim existingWorkingBoundary As MapDTO = maps.Find(Function(map) map.MapType = MapDTO.MapTypeEnum.WorkingBoundary)

        ' This area goes to the API and both size updates; BuildBoundaryPWXML is called without
        ' fieldArea and computes its own header size.
        Dim area As Double = MapHelper.CalcSizeOfPolygon(boundary)
        Dim files As List(Of String) = BuildBoundaryPWXML(customer, farm, field, boundary)
        Dim jobUniqueName As String = IO.Path.GetFileNameWithoutExtension(files.First)

        Dim newMap As MapDTO = APIFileIO.AddMapJobAndFiles(customer, field, files, mapType, area, jobUniqueName, Nothing, Nothing)

        ' A Nothing result leaves field sizes, old boundaries and the UI untouched.
        If newMap IsNot Nothing Then
            Dim fieldResponse As APIResponsePayload(Of FieldDTO)
            ' Only a field boundary changes the field size. The returned field replaces the local
            ' one so the working-size update below starts from the updated field.
            If mapType = MapDTO.MapTypeEnum.FieldBoundary Then
                fieldResponse = FieldHandler.UpdateFieldSize(area, customer, field, Nothing, Nothing)
                If fieldResponse.isSuccessful Then field = fieldResponse.getData
            End If
            ' Both boundary types update the working size, and only this response drives the UI
            ' refresh below.
            fieldResponse = FieldHandler.UpdateWorkingFieldSize(area, customer, field)

            ' The old field boundary is deleted only when a new field boundary was uploaded. An
            ' old working boundary is passed to UpdateWorkingBoundary only when the upload was a
            ' working boundary.
            If existingBoundary IsNot Nothing And mapType = MapDTO.MapTypeEnum.FieldBoundary Then
                MapHandler.DeleteMap(customer, existingBoundary)
            End If
            If existingWorkingBoundary IsNot Nothing And mapType = MapDTO.MapTypeEnum.WorkingBoundary Then
                MapHandler.UpdateWorkingBoundary(customer, existingWorkingBoundary)
            End If

            If fieldResponse.isSuccessful Then
                frmMain.MainLayout1.mainView.CustomerView.updateFieldNode(customer, farm, fieldResponse.getData)
                CustomerStoreAPI.SetState(New CustomerAPIAction(CustomerActionAPIType.UPDATE_SELECTED_FIELD, New CustomerAPIPayload(customer, farm, fieldResponse.getData)))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Zone points arrive in map coordinates and are converted to GPS with
    ''' GPSHelper.ConvertMapToGPS. Each zone becomes its own zone polygon, closed by repeating its
    ''' first point.
    ''' </summary>
    Public Shared Function BuildZonePWXML(ByVal Customer As CustomerDTO, ByVal Farm As FarmDTO, ByVal Field As FieldDTO, ByVal zones As List(Of ZonePolygon)) As List(Of String)

        Dim PWXMLData = New Alriria.Libraries.PWXML.Win32.PWXML()

        PWXMLData.PWXMLHeader.CustomerId = Customer.Id
        PWXMLData.PWXMLHeader.CustomerName = Customer.Name
        PWXMLData.PWXMLHeader.FarmId = Farm.Id
        PWXMLData.PWXMLHeader.FarmName = Farm.Name
        PWXMLData.PWXMLHeader.FieldId = Field.Id
        PWXMLData.PWXMLHeader.FieldName = Field.Name
        PWXMLData.PWXMLHeader.OptypeId = 6
        PWXMLData.PWXMLHeader.OpTypeName = "ZoneMap"
        PWXMLData.PWXMLHeader.StartOfJob = PWXMLData.ConvertDateToISODateandTime(Now)
        PWXMLData.PWXMLHeader.EndOfJob = PWXMLData.ConvertDateToISODateandTime(Now)
        PWXMLData.PWXMLHeader.Units = 1

        ' Resets the point list, so the file holds zone polygons only.
        PWXMLData.PWXMLPointCount = 0
        ReDim PWXMLData.PWXMLPoints(0)

        ' One PointLatLng is reused as the holder for every converted coordinate.
        Dim newPoint As New PointLatLng

        For Each z In zones
            Dim polyIndex As Long = PWXMLData.AddNewZonePolygon()

            For Each p As DoublePoint In z.points
                GPSHelper.ConvertMapToGPS(p.X, p.Y, newPoint.Lng, newPoint.Lat)
                PWXMLData.AddPointToZonePolygonAsLatLng(polyIndex, newPoint.Lng, newPoint.Lat)
            Next p
            ' First point again
            With z.points.First()
                GPSHelper.ConvertMapToGPS(.X, .Y, newPoint.Lng, newPoint.Lat)
                PWXMLData.AddPointToZonePolygonAsLatLng(polyIndex, newPoint.Lng, newPoint.Lat)
            End With

        Next z

        Dim filename As String = PWXMLData.CreateXMLFileNameOnly()
        Dim fullPathFilename As String = FileHelper.TempFolder & filename
        PWXMLData.WriteXMLDataToDisk(fullPathFilename, "BBCore", True, "WT3")

        '    ' Build the .ext file
        Snapshot.CreateSnapshotFromPWXMLUsingMercator(fullPathFilename, "", 600, 600, True, "", Color.White, "", Nothing)

        Return New List(Of String) From {filename, filename.Replace("xml", "ext"), filename.Replace("xml", "png")}

    End Function

    ''' <summary>
    ''' The area is sent as 0 for zone maps; mapDescription is passed through unchanged.
    ''' </summary>
    Public Shared Function UploadZoneMap(customer As CustomerDTO, farm As FarmDTO, field As FieldDTO, zones As List(Of ZonePolygon), Optional mapDescription As String = Nothing) As MapDTO

        Dim files As List(Of String) = BuildZonePWXML(customer, farm, field, zones)
        Dim jobUniqueName As String = IO.Path.GetFileNameWithoutExtension(files.First)

        Return APIFileIO.AddMapJobAndFiles(customer, field, files, MapDTO.MapTypeEnum.ZoneMap, 0, jobUniqueName, mapDescription, Nothing)
    End Function

    ''' <summary>
    ''' Island polygons are written after all non-island polygons, whatever their order in zones.
    ''' Polygons with PolyPointCount 0 are skipped. No closing point is added here, unlike the
    ''' ZonePolygon overload.
    ''' </summary>
    Public Shared Function BuildZonePWXML(ByVal Customer As CustomerDTO, ByVal Farm As FarmDTO, ByVal Field As FieldDTO, ByVal zones As List(Of Polygon)) As List(Of String)

        Dim PWXMLData = New Alriria.Libraries.PWXML.Win32.PWXML()

        PWXMLData.PWXMLHeader.CustomerId = Customer.Id
        PWXMLData.PWXMLHeader.CustomerName = Customer.Name
        PWXMLData.PWXMLHeader.FarmId = Farm.Id
        PWXMLData.PWXMLHeader.FarmName = Farm.Name
        PWXMLData.PWXMLHeader.FieldId = Field.Id
        PWXMLData.PWXMLHeader.FieldName = Field.Name
        PWXMLData.PWXMLHeader.OptypeId = 6
        PWXMLData.PWXMLHeader.OpTypeName = "ZoneMap"
        PWXMLData.PWXMLHeader.StartOfJob = PWXMLData.ConvertDateToISODateandTime(Now)
        PWXMLData.PWXMLHeader.EndOfJob = PWXMLData.ConvertDateToISODateandTime(Now)
        PWXMLData.PWXMLHeader.Units = 1

        PWXMLData.PWXMLPointCount = 0
        ReDim PWXMLData.PWXMLPoints(0)

        For Each z As Polygon In zones
            If z.Island = False Then
                If z.PolyPointCount > 0 Then
                    Dim PolyPointIndex As Long = PWXMLData.AddNewZonePolygon()
                    PWXMLData.PWXMLPolyLine(PolyPointIndex).Island = "False"

                    For Each zp In z.PolyPoints

                        ' A point is dropped if either coordinate is zero, e.g. (0, 52.1) is
                        ' skipped; gpsx is passed as longitude and gpsy as latitude.
                        If zp.gpsx <> 0 And zp.gpsy <> 0 Then
                            PWXMLData.AddPointToZonePolygonAsLatLng(PolyPointIndex, zp.gpsx, zp.gpsy)
                        End If

                    Next zp
                End If
            End If
        Next z

        For Each z As Polygon In zones
            If z.Island = True Then

                If z.PolyPointCount > 0 Then
                    Dim PolyPointIndex As Long = PWXMLData.AddNewZonePolygon()
                    ' Island is stored as the text "True" or "False", not as a Boolean.
                    PWXMLData.PWXMLPolyLine(PolyPointIndex).Island = "True"

                    For Each zp In z.PolyPoints

                        If zp.gpsx <> 0 And zp.gpsy <> 0 Then
                            PWXMLData.AddPointToZonePolygonAsLatLng(PolyPointIndex, zp.gpsx, zp.gpsy)
                        End If

                    Next zp
                End If

            End If
        Next z

        Dim filename As String = PWXMLData.CreateXMLFileNameOnly()
        Dim fullPathFilename As String = FileHelper.TempFolder & filename
        PWXMLData.WriteXMLDataToDisk(fullPathFilename, "BBCore", True, "WT3")


        '    ' Build the .ext file
        Snapshot.CreateSnapshotFromPWXMLUsingMercator(fullPathFilename, "", 600, 600, True, "", Color.White, "", Nothing)

        Return New List(Of String) From {filename, filename.Replace("xml", "ext"), filename.Replace("xml", "png")}
    End Function

    ''' <summary>
    ''' The files are built by the caller; the job name comes from the first file name without
    ''' extension. The job is recorded as complete under the logged-in user.
    ''' </summary>
    Public Shared Function UploadVRTMap(customer As CustomerDTO, farm As FarmDTO, field As FieldDTO, filenames As List(Of String), layername As String) As JobDTO
        Dim jobUniqueName As String = IO.Path.GetFileNameWithoutExtension(filenames.First)

        Return APIFileIO.AddJobAndFiles(customer, field, filenames, JobDTO.JobTypeEnum.VRTMap, JobDTO.StatusEnum.Complete, jobUniqueName, layername, 7, CoreSecurity.LoggedInUserContext.Id, Nothing, Nothing)
    End Function

End Class
