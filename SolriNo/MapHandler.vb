' Retrieves boundary, working-boundary and zone maps for a customer's field or farm from the
' BlackBoxAPI map controller, and keeps local copies of their files. It also updates, clears and
' deletes maps on the server. Every server call goes through ExceptionHandling.HandleRequest,
' which returns a payload whose isSuccessful flag decides the path taken. Local files are reached
' through APIFileIO and FileHelper.LocalStorage. The field boundary lookups build on
' GetLatestBoundaryMapFilesForField, so callers get maps whose missing files have already been
' requested for download.
Imports System.IO
Imports Alriria.BlackBoxAPI.Client
Imports Alriria.BlackBoxAPI.Client.Client
Imports Alriria.BlackBoxAPI.Client.Model

Public Class MapHandler

#Region "CRUD"

    ''' <summary>
    ''' Requests both FieldBoundary and WorkingBoundary maps in one call by passing their enum names
    ''' as strings. It returns Nothing only when customer or field is Nothing. A failed request
    ''' yields an empty list, so callers can use Find on the result without a null check.
    ''' </summary>
    Public Shared Function GetLatestBoundaryMapFilesForField(customer As CustomerDTO, field As FieldDTO) As List(Of MapDTO)

        If customer Is Nothing Or field Is Nothing Then Return Nothing

        Dim mapTypes = New List(Of String) From {
            EnumUtils.getEnumName(Of MapDTO.MapTypeEnum)(MapDTO.MapTypeEnum.FieldBoundary),
            EnumUtils.getEnumName(Of MapDTO.MapTypeEnum)(MapDTO.MapTypeEnum.WorkingBoundary)
        }

        Dim maps As List(Of MapDTO)
        Dim apiResponse As APIResponsePayload(Of List(Of MapDTO)) = ExceptionHandling.HandleRequest(Of List(Of MapDTO))(Function() BlackBoxAPI.MapControllerApi.GetMapsByFieldId(customer.Team.Id, field.Id, mapTypes), Nothing, True, True)

        If apiResponse.isSuccessful = False Then
            maps = New List(Of MapDTO)
        Else
            maps = apiResponse.getData

            ' Retrieve all maps with missing files
            Dim missingMapsWithFiles As List(Of MapDTO) = APIFileIO.GetMissingMaps(maps)
            If missingMapsWithFiles.Count > 0 Then
                ' Each missing map is downloaded on its own here, while the farm variant fetches
                ' all missing maps in one zip request.
                missingMapsWithFiles.ForEach(Sub(map) APIFileIO.DownloadMapFiles(customer, map))
            End If
        End If

        Return maps

    End Function

    ''' <summary>
    ''' Builds the local path of the boundary XML for the requested type, or returns Nothing when no
    ''' map of that type exists or it has no XML file.
    ''' </summary>
    Public Shared Function GetLatestBoundaryFilenameWithPathForField(customer As CustomerDTO, field As FieldDTO, boundaryType As MapDTO.MapTypeEnum) As String

        Dim maps = GetLatestBoundaryMapFilesForField(customer, field)
        ' Find returns the first map whose MapType equals boundaryType, so other types in the list
        ' are ignored.
        Dim map = maps.Find(Function(fieldMap) fieldMap.MapType = boundaryType)

        If map Is Nothing Then Return Nothing

        ' Contains matches "xml" anywhere in the name, case-sensitively, and the first such file
        ' wins. So "North.xml" matches and "North.XML" does not.
        Dim filename = map.MapFiles.Find(Function(thisBoundary) thisBoundary.FileName.Contains("xml"))?.FileName

        If filename Is Nothing Then Return Nothing

        ' The path is LocalStorage, then the map's Name folder, then the file. For example, a map
        ' named "North" with "North.xml" resolves to LocalStorage\North\North.xml.
        Return IO.Path.Combine(FileHelper.LocalStorage, map.Name, filename)

    End Function

    ''' <summary>
    ''' Delegates to GetAllMapFilesForField, so a failed request gives an empty list here rather
    ''' than Nothing. No missing files are downloaded.
    ''' </summary>
    Public Shared Function GetAllWorkingBoundariesForField(customer As CustomerDTO, field As FieldDTO) As List(Of MapDTO)

        Dim mapTypes = New List(Of String) From
        {
            EnumUtils.getEnumName(Of MapDTO.MapTypeEnum)(MapDTO.MapTypeEnum.WorkingBoundary)
        }

        Return GetAllMapFilesForField(customer, field, mapTypes)

    End Function

    ''' <summary>
    ''' The farm lookups return Nothing on failure, unlike the field lookups, which return an empty
    ''' list. Callers must check for Nothing.
    ''' </summary>
    Public Shared Function GetWorkingBoundariesForFarm(customer As CustomerDTO, farm As FarmDTO) As List(Of MapDTO)

        Dim mapTypes = New List(Of String) From
        {
            EnumUtils.getEnumName(Of MapDTO.MapTypeEnum)(MapDTO.MapTypeEnum.WorkingBoundary)
        }

        Dim apiResponse As APIResponsePayload(Of List(Of MapDTO)) = ExceptionHandling.HandleRequest(Of List(Of MapDTO))(Function() BlackBoxAPI.MapControllerApi.GetMapsByFarmId(customer.Team.Id, farm.Id, mapTypes), Nothing, True, True)

        If apiResponse.isSuccessful = False Then
            Return Nothing
        Else
            Return apiResponse.getData
        End If

    End Function

    Public Shared Function GetFieldBoundariesForFarm(customer As CustomerDTO, farm As FarmDTO) As List(Of MapDTO)

        Dim mapTypes = New List(Of String) From
        {
            EnumUtils.getEnumName(Of MapDTO.MapTypeEnum)(MapDTO.MapTypeEnum.FieldBoundary)
        }

        Dim apiResponse As APIResponsePayload(Of List(Of MapDTO)) = ExceptionHandling.HandleRequest(Of List(Of MapDTO))(Function() BlackBoxAPI.MapControllerApi.GetMapsByFarmId(customer.Team.Id, farm.Id, mapTypes), Nothing, True, True)

        If apiResponse.isSuccessful = False Then
            Return Nothing
        Else
            Return apiResponse.getData
        End If

    End Function

    Public Shared Function GetZoneMapsForFarm(customer As CustomerDTO, farm As FarmDTO) As List(Of MapDTO)

        Dim mapTypes = New List(Of String) From
        {
            EnumUtils.getEnumName(Of MapDTO.MapTypeEnum)(MapDTO.MapTypeEnum.ZoneMap)
        }

        Dim apiResponse As APIResponsePayload(Of List(Of MapDTO)) = ExceptionHandling.HandleRequest(Of List(Of MapDTO))(Function() BlackBoxAPI.MapControllerApi.GetMapsByFarmId(customer.Team.Id, farm.Id, mapTypes), Nothing, True, True)

        If apiResponse.isSuccessful = False Then
            Return Nothing
        Else
            Return apiResponse.getData
        End If

    End Function

    ''' <summary>
    ''' mapTypeList is passed unchanged to GetMapsByFieldId. The result is never Nothing, because a
    ''' failed request becomes a new empty list.
    ''' </summary>
    Public Shared Function GetAllMapFilesForField(customer As CustomerDTO, field As FieldDTO, Optional mapTypeList As List(Of String) = Nothing) As List(Of MapDTO)

        Dim apiResponse As APIResponsePayload(Of List(Of MapDTO)) = ExceptionHandling.HandleRequest(Of List(Of MapDTO))(Function() BlackBoxAPI.MapControllerApi.GetMapsByFieldId(customer.Team.Id, field.Id, mapTypeList), Nothing, True, True)

        If apiResponse.isSuccessful = False Then
            Return New List(Of MapDTO)
        Else
            Return apiResponse.getData
        End If

    End Function

    Public Shared Function GetLatestBoundaryMapFilesForFarm(customer As CustomerDTO, farm As FarmDTO) As List(Of MapDTO)

        Dim mapTypes = New List(Of String) From {
            EnumUtils.getEnumName(Of MapDTO.MapTypeEnum)(MapDTO.MapTypeEnum.FieldBoundary),
            EnumUtils.getEnumName(Of MapDTO.MapTypeEnum)(MapDTO.MapTypeEnum.WorkingBoundary)
        }

        Dim maps As List(Of MapDTO)
        Dim apiResponse As APIResponsePayload(Of List(Of MapDTO)) = ExceptionHandling.HandleRequest(Of List(Of MapDTO))(Function() BlackBoxAPI.MapControllerApi.GetMapsByFarmId(customer.Team.Id, farm.Id, mapTypes), Nothing, True, True)

        If apiResponse.isSuccessful = False Then
            maps = New List(Of MapDTO)
        Else
            maps = apiResponse.getData

            ' Retrieve all maps with missing files
            Dim missingMapsWithFiles As List(Of MapDTO) = APIFileIO.GetMissingMaps(maps)
            ' Called even when the missing list is empty. All missing maps for the farm go in one
            ' zip download instead of one download per map.
            APIFileIO.DownloadZipFileForMaps(customer, missingMapsWithFiles)
        End If

        Return maps

    End Function

    ''' <summary>
    ''' Maps each MapTypeEnum value to a display label. Any value not tested here falls through to
    ''' "Unknown Map Type". No return type is declared, so the result is typed Object.
    ''' </summary>
    Public Shared Function GetMapTypeAsString(mapType As MapDTO.MapTypeEnum)

        If mapType = MapDTO.MapTypeEnum.FieldBoundary Then
            Return "Field Boundary"
        ElseIf mapType = MapDTO.MapTypeEnum.WorkingBoundary Then
            Return "Working Boundary"
        ElseIf mapType = MapDTO.MapTypeEnum.OtherBoundary Then
            Return "Other Boundary"
        ElseIf mapType = MapDTO.MapTypeEnum.ZoneMap Then
            Return "Zone Map"
        ElseIf mapType = MapDTO.MapTypeEnum.ExclusionZoneMap Then
            Return "Exclusion Zone"
        ElseIf mapType = MapDTO.MapTypeEnum.VectorLayerMap Then
            Return "Feature"
        ElseIf mapType = MapDTO.MapTypeEnum.ContourMap Then
            Return "Contour"
        Else
            Return "Unknown Map Type"
        End If

    End Function

    Public Shared Function GetMapByMapId(customer As CustomerDTO, mapId As Long) As MapDTO

        Dim apiResponse As APIResponsePayload(Of MapDTO) = ExceptionHandling.HandleRequest(Of MapDTO)(Function() BlackBoxAPI.MapControllerApi.GetMapById(customer.Team.Id, mapId), Nothing, True, True)

        If apiResponse.isSuccessful = False Then
            Return Nothing
        Else
            Return apiResponse.getData
        End If

    End Function

    Public Shared Sub DeleteMap(customer As CustomerDTO, map As MapDTO)

        If map Is Nothing Then Return

        ' The request carries the _Version held by the passed map, so a stale map object sends an
        ' out-of-date version.
        Dim deletePayload As New DeleteMapDTO(Nothing, Nothing, map._Version)
        Dim apiResponseRemoveMap = ExceptionHandling.HandleRequest(Of Long)(Function() BlackBoxAPI.MapControllerApi.DeleteMap(customer.Team.Id, map.Id, deletePayload), Nothing, True, True)

        ' The local map directory is removed only after the server reports a successful delete. A
        ' failed delete therefore leaves the local files in place.
        If apiResponseRemoveMap.isSuccessful Then APIFileIO.DeleteMapDirectory(map)

    End Sub

    Public Shared Sub UpdateWorkingBoundary(customer As CustomerDTO, workingBoundary As MapDTO)
        If workingBoundary Is Nothing Then Return

        ' Resends the map's own CreationDate, Name and _Version but sets the type to
        ' OtherBoundary, reclassifying the working boundary. The response is discarded, so callers
        ' cannot tell whether it succeeded.
        Dim updateMap As UpdateMapDTO = New UpdateMapDTO(Nothing, Nothing, workingBoundary.CreationDate, Nothing, 0, 0, UpdateMapDTO.MapTypeEnum.OtherBoundary, workingBoundary.Name, Nothing, workingBoundary._Version)
        ExceptionHandling.HandleRequest(Of MapDTO)(Function() BlackBoxAPI.MapControllerApi.UpdateMap(customer.Team.Id, workingBoundary.Id, updateMap), Nothing, True, True)

    End Sub

    Public Shared Sub GetMissingMapFiles(customer As CustomerDTO, Map As MapDTO)

        ' Wraps the single map in a list so GetMissingMaps can be reused. At most the first
        ' returned map is downloaded.
        Dim missingMapsWithFiles As List(Of MapDTO) = APIFileIO.GetMissingMaps(New List(Of MapDTO) From {Map})

        If missingMapsWithFiles.Count > 0 Then APIFileIO.DownloadMapFiles(customer, missingMapsWithFiles.First)

    End Sub

    ''' <summary>
    ''' Returns the working boundary's Id when one exists, otherwise the field boundary's Id,
    ''' otherwise Nothing. For example, a field with only a FieldBoundary map yields that map's Id.
    ''' </summary>
    Public Shared Function FindMapIdBoundaryForField(customer As CustomerDTO, field As FieldDTO) As Long?
        If customer Is Nothing Or field Is Nothing Then Return Nothing
        Dim fieldMaps As List(Of MapDTO) = GetLatestBoundaryMapFilesForField(customer, field)

        ' Find Working Boundary, and if no Working Boundary is found use the Field Boundary
        Dim workingBoundary As MapDTO = fieldMaps.Find(Function(map) map.MapType = MapDTO.MapTypeEnum.WorkingBoundary)
        Dim fieldBoundary As MapDTO = fieldMaps.Find(Function(map) map.MapType = MapDTO.MapTypeEnum.FieldBoundary)

        ' Checked before the field boundary, so the working boundary wins when both are present.
        If workingBoundary IsNot Nothing Then Return workingBoundary.Id
        If fieldBoundary IsNot Nothing Then Return fieldBoundary.Id
        Return Nothing

    End Function

    Public Shared Sub ClearMapFiles(customer As CustomerDTO, map As MapDTO)
        ' Server-side map data is deleted using the map's current _Version.
        Dim deleteMapData As New DeleteMapDataDTO(Nothing, Nothing, map._Version)
        ExceptionHandling.HandleRequest(Of MapDTO)(Function() BlackBoxAPI.MapControllerApi.DeleteMapData(customer.Team.Id, map.Id, deleteMapData), Nothing, True, True)
        ' The local directory is removed whatever the result of the server request.
        APIFileIO.DeleteMapDirectory(map)
    End Sub

    ''' <summary>
    ''' Updates the map's metadata first and uploads the files second. If the upload fails, the
    ''' metadata change has already been sent, yet the function returns Nothing.
    ''' </summary>
    Public Shared Function UpdateMapAndFiles(customer As CustomerDTO, map As MapDTO, filenames As List(Of String), description As String, Optional associatedMaps As List(Of NewAssociationDTO) = Nothing, Optional associatedJobs As List(Of NewAssociationDTO) = Nothing) As MapDTO
        If map Is Nothing Then Return Nothing

        ' filenames must hold at least one entry, because First throws on an empty list. The map
        ' is renamed after the first file, so "C:\data\North.xml" gives the name "North".
        Dim boundaryFilenameOnly = IO.Path.GetFileNameWithoutExtension(filenames.First)
        ' The creation date is reset to the current local time and filenames.Count is passed as
        ' the file count. The map keeps its existing type.
        Dim updateMapRequest = New UpdateMapDTO(associatedJobs, associatedMaps, Now(), description, filenames.Count, 0, map.MapType, boundaryFilenameOnly, Nothing, map._Version)
        Dim apiResponseMap = ExceptionHandling.HandleRequest(Of MapDTO)(Function() BlackBoxAPI.MapControllerApi.UpdateMap(customer.Team.Id, map.Id, updateMapRequest), Nothing, True, True)
        If apiResponseMap.isSuccessful = False Then Return Nothing

        If APIFileIO.UploadMapFiles(filenames, customer, map.Id) = False Then Return Nothing

        Return apiResponseMap.getData
    End Function


    ''' <summary>
    ''' Builds the boundary grid from the XML file and uploads the resulting .bgf file unless the
    ''' server already lists it. Returns Nothing when either server request fails.
    ''' </summary>
    Public Shared Function BuildAndUploadBoundaryGrid(customer As CustomerDTO, boundaryMap As MapDTO, boundaryXMLFilename As String) As BoundaryGridHelper
        ' Re-fetches the map so the file list and _Version used below are current rather than
        ' taken from the caller's copy.
        Dim apiResponseMap As APIResponsePayload(Of MapDTO) = ExceptionHandling.HandleRequest(Of MapDTO)(Function() BlackBoxAPI.MapControllerApi.GetMapById(customer.Team.Id, boundaryMap.Id), Nothing, True, True)
        If apiResponseMap.isSuccessful = False Then Return Nothing

        Dim boundaryMapDTO As MapDTO = apiResponseMap.getData
        Dim lBoundaryGridHlp As BoundaryGridHelper = New BoundaryGridHelper

        ' Every "xml" in the string is replaced, not only the extension. For example, "North.xml"
        ' becomes "North.bgf".
        Dim lBoundaryGridFileName As String = boundaryXMLFilename.Replace("xml", "bgf")

        ' Any existing file at the grid path is removed before LoadBoundaryGrid runs, so an old
        ' grid file is not left on disk.
        FileHelper.DeleteFile(lBoundaryGridFileName)

        lBoundaryGridHlp.LoadBoundaryGrid(boundaryXMLFilename)

        ' When the server already has a file named like the grid file, the helper is returned
        ' without updating or uploading.
        If boundaryMapDTO.MapFiles.FirstOrDefault(Function(mapFile As MapFileDTO) mapFile.FileName.Equals(IO.Path.GetFileName(lBoundaryGridFileName))) IsNot Nothing Then Return lBoundaryGridHlp

        ' The file count is the current count plus one to include the grid file about to be
        ' uploaded. The type is set to WorkingBoundary.
        Dim updateMapRequest = New UpdateMapDTO(Nothing, Nothing, boundaryMapDTO.CreationDate, Nothing, boundaryMapDTO.MapFiles.Count() + 1, 0, MapDTO.MapTypeEnum.WorkingBoundary, boundaryMapDTO.Name, Nothing, boundaryMapDTO._Version)
        Dim apiResponseMapUpdate = ExceptionHandling.HandleRequest(Of MapDTO)(Function() BlackBoxAPI.MapControllerApi.UpdateMap(customer.Team.Id, boundaryMapDTO.Id, updateMapRequest), Nothing, True, True)
        If apiResponseMapUpdate.isSuccessful = False Then Return Nothing

        ' The upload result is not checked, so the helper is returned even if this upload fails.
        APIFileIO.UploadMapFile(customer.Team.Id, boundaryMapDTO.Id, lBoundaryGridFileName)

        Return lBoundaryGridHlp
    End Function

#End Region

End Class
