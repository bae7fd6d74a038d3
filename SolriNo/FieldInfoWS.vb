' Wraps field, field-info, crop and cropping-field calls to the recording web service. Blocking
' functions run inside ConnectionErrorUtil.withConnection: get the user GUID from
' BBCoreWSHelper.UserGuidCheck, send it with the API key, pass the reply to
' WebService.checkResponse, then map response.data or return the raw response. Asynchronous reads
' come in pairs: a Sub starts the proxy's Async method with a userState GUID, and a Validate
' function later takes the completed event args and a reRender action through withAsyncConnection,
' yielding a (result, Boolean) tuple. Two field-info methods also copy the area into
' CustomerStore's selected field.
Imports System.Runtime.CompilerServices
Imports Boxed.Mapping

Public Class FieldInfoWS
    ''' <summary>
    ''' This proxy is separate from the one in FarmInfoWS. It is built once on first use of this
    ''' class and shared by every method here. Handlers for the Completed events of the asynchronous
    ''' starters below must therefore be attached to this instance.
    ''' </summary>
    Public Shared recordingWS As RecordingWS.Recording = EndPoints.GetRecordingService()
    ''' <summary>
    ''' One mapper per wire type, created once and reused. Map converts a single DTO and MapList
    ''' converts a whole data list, as used below.
    ''' </summary>
    Private Shared ReadOnly fieldInfoMapper As IMapper(Of RecordingWS.FieldInfo_RecordDef, FieldInfo) = New FieldInfoMapper()
    Private Shared ReadOnly croppingFieldMapper As IMapper(Of RecordingWS.CroppingFieldWithCrop, CroppingField) = New CroppingFieldMapper()
    Private Shared ReadOnly cropMapper As IMapper(Of RecordingWS.Crop_RecordDef, CropWithVariety) = New CropMapper()
    Private Shared ReadOnly fieldsForMapMapper As IMapper(Of RecordingWS.FieldsForFarmMapDTO, FieldForFarmMap) = New FieldForFarmMapMapper()

    ''' <summary>
    ''' Unlike most getters here, this one hands back the service's ViewFieldDTO unmapped, taken
    ''' from response.data after the check.
    ''' </summary>
    Public Shared Function GetFieldByGUID(ByVal fieldGuid As Guid) As RecordingWS.ViewFieldDTO
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim userguid = BBCoreWSHelper.UserGuidCheck

                                                      Dim response = recordingWS.GetFieldByGUID(BBCoreWSHelper.APIKey, userguid.ToString, fieldGuid.ToString)
                                                      WebService.checkResponse(response)

                                                      Return response.data
                                                  End Function)
    End Function

    ''' <summary>
    ''' Sends the request but keeps no result and runs no checkResponse. It is not wrapped in
    ''' withConnection, so any exception from the proxy call propagates straight to the caller.
    ''' </summary>
    Public Shared Sub GetFieldGuid(ByVal fieldGuid As String)


        Dim userguid = BBCoreWSHelper.UserGuidCheck

        recordingWS.GetFieldByGUID(BBCoreWSHelper.APIKey, userguid.ToString, fieldGuid)

    End Sub

    ''' <summary>
    ''' Starts the event-based request and returns at once. The reply arrives on the proxy's
    ''' GetFieldInfoByFieldGUIDCompleted event, whose args carry userState back so a handler can
    ''' match the reply to this call. Those args are the type ValidateGetFieldInfoByFieldGuid takes.
    ''' </summary>
    Public Shared Sub GetFieldInfoByFieldGuid(fieldGuid As String, userState As Guid)
        Dim userguid = BBCoreWSHelper.UserGuidCheck

        recordingWS.GetFieldInfoByFieldGUIDAsync(BBCoreWSHelper.APIKey, userguid.ToString, fieldGuid, userState)
    End Sub

    ''' <summary>
    ''' Blocking overload of the call above. checkResponse gets True as its second argument, the
    ''' same flag the async validator passes before testing for NOT_FOUND, and the raw
    ''' FieldInfoRecordResponse is returned unmapped.
    ''' </summary>
    Public Shared Function GetFieldInfoByFieldGuid(fieldGuid As String) As RecordingWS.FieldInfoRecordResponse
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim userguid = BBCoreWSHelper.UserGuidCheck

                                                      Dim response = recordingWS.GetFieldInfoByFieldGUID(BBCoreWSHelper.APIKey, userguid.ToString, fieldGuid)
                                                      WebService.checkResponse(response, True)

                                                      Return response
                                                  End Function)
    End Function

    ''' <summary>
    ''' Reading fieldInfo.Result rethrows any error or cancellation recorded by the async call.
    ''' Because that read happens inside the lambda, the exception is raised within
    ''' withAsyncConnection, which also receives reRender.
    ''' </summary>
    Public Shared Function ValidateGetFieldInfoByFieldGuid(fieldInfo As RecordingWS.GetFieldInfoByFieldGUIDCompletedEventArgs, reRender As Action) As (FieldInfo, Boolean)
        Return ConnectionErrorUtil.withAsyncConnection(Function()
                                                           Dim result = WebService.checkResponse(fieldInfo.Result, True)
                                                           ' A NOT_FOUND outcome is not mapped: the lambda
                                                           ' yields Nothing, so no FieldInfo is built for a
                                                           ' field that has no info.
                                                           If result.Equals(Global.SolriNo.RecordingWS.WebServiceHelperEnum.NOT_FOUND) Then
                                                               Return Nothing
                                                           End If
                                                           Return fieldInfoMapper.Map(fieldInfo.Result.data)
                                                       End Function, reRender)
    End Function

    ''' <summary>
    ''' Declared with no return type, so the mapped FieldInfo reaches callers typed as Object.
    ''' Besides the service call, this variant writes the area into the store's selected field.
    ''' </summary>
    Public Shared Function AddFieldInfo(field As Field, fieldInfoReference As FieldInfoReference, area As Double, soilType As SoilType, soilTexture As SoilTexture)
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim userguid = BBCoreWSHelper.UserGuidCheck()
                                                      Dim response = recordingWS.AddFieldInfoForField(BBCoreWSHelper.APIKey, userguid.ToString, field.Guid, soilType.guid.ToString, soilTexture.guid.ToString, fieldInfoReference.Reference, area, fieldInfoReference.Latitude, fieldInfoReference.Longitude)
                                                      WebService.checkResponse(response)
                                                      ' The store is written only after checkResponse has
                                                      ' returned, so if the check raises, nothing local
                                                      ' changes. For example, sending area 12.5 leaves
                                                      ' selectedField.sizeCustomer at 12.5. If
                                                      ' selectedField is Nothing, the assignment below
                                                      ' throws.
                                                      Dim state = CustomerStore.GetState()
                                                      state.selectedField.sizeCustomer = area

                                                      Return fieldInfoMapper.Map(response.data)
                                                  End Function)
    End Function
    ''' <summary>
    ''' Same request and mapping as AddFieldInfo, but CustomerStore is left untouched, so the
    ''' selected field's size does not change.
    ''' </summary>
    Public Shared Function AddFieldInfoWithoutCurrentFieldUpdate(field As Field, fieldInfoReference As FieldInfoReference, area As Double, soilType As SoilType, soilTexture As SoilTexture)
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim userguid = BBCoreWSHelper.UserGuidCheck()
                                                      Dim response = recordingWS.AddFieldInfoForField(BBCoreWSHelper.APIKey, userguid.ToString, field.Guid, soilType.guid.ToString, soilTexture.guid.ToString, fieldInfoReference.Reference, area, fieldInfoReference.Latitude, fieldInfoReference.Longitude)
                                                      WebService.checkResponse(response)
                                                      Return fieldInfoMapper.Map(response.data)
                                                  End Function)
    End Function


    ''' <summary>
    ''' Body is identical to AddFieldInfoWithoutCurrentFieldUpdate. The area is still sent to the
    ''' service; only the local store is left alone.
    ''' </summary>
    Public Shared Function AddFieldInfoWithoutAreaUpdate(field As Field, fieldInfoReference As FieldInfoReference, area As Double, soilType As SoilType, soilTexture As SoilTexture)
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim userguid = BBCoreWSHelper.UserGuidCheck()
                                                      Dim response = recordingWS.AddFieldInfoForField(BBCoreWSHelper.APIKey, userguid.ToString, field.Guid, soilType.guid.ToString, soilTexture.guid.ToString, fieldInfoReference.Reference, area, fieldInfoReference.Latitude, fieldInfoReference.Longitude)
                                                      WebService.checkResponse(response)
                                                      Return fieldInfoMapper.Map(response.data)
                                                  End Function)
    End Function

    ''' <summary>
    ''' Uses the same argument order as the add call: field GUID, soil type and texture GUIDs as
    ''' strings, reference, area, latitude and longitude. After the check it mirrors area into the
    ''' selected field, as AddFieldInfo does.
    ''' </summary>
    Public Shared Function EditFieldInfo(field As Field, fieldInfoReference As FieldInfoReference, area As Double, soilType As SoilType, soilTexture As SoilTexture)
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim userguid = BBCoreWSHelper.UserGuidCheck()
                                                      Dim response = recordingWS.EditFieldInfo(BBCoreWSHelper.APIKey, userguid.ToString, field.Guid, soilType.guid.ToString, soilTexture.guid.ToString, fieldInfoReference.Reference, area, fieldInfoReference.Latitude, fieldInfoReference.Longitude)
                                                      WebService.checkResponse(response)
                                                      Dim state = CustomerStore.GetState()
                                                      state.selectedField.sizeCustomer = area

                                                      Return fieldInfoMapper.Map(response.data)
                                                  End Function)
    End Function

    ''' <summary>
    ''' Edit without the store write, so the selected field keeps its previous sizeCustomer.
    ''' </summary>
    Public Shared Function EditFieldInfoWithoutCurrentFieldUpdate(field As Field, fieldInfoReference As FieldInfoReference, area As Double, soilType As SoilType, soilTexture As SoilTexture)
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim userguid = BBCoreWSHelper.UserGuidCheck()
                                                      Dim response = recordingWS.EditFieldInfo(BBCoreWSHelper.APIKey, userguid.ToString, field.Guid, soilType.guid.ToString, soilTexture.guid.ToString, fieldInfoReference.Reference, area, fieldInfoReference.Latitude, fieldInfoReference.Longitude)
                                                      WebService.checkResponse(response)
                                                      Return fieldInfoMapper.Map(response.data)
                                                  End Function)
    End Function

    ''' <summary>
    ''' cropSeasonGuid is sent in the hyphenated 36-character form that Guid.ToString produces. The
    ''' CroppingFieldWithCrop records that come back are mapped to a list of CroppingField.
    ''' </summary>
    Public Shared Function GetCroppingFieldsByCropSeason(fieldGuid As String, cropSeasonGuid As Guid) As List(Of CroppingField)
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim userguid = BBCoreWSHelper.UserGuidCheck()

                                                      Dim response = recordingWS.GetCroppingFieldListByUserGUID(BBCoreWSHelper.APIKey, userguid.ToString, fieldGuid, cropSeasonGuid.ToString)
                                                      WebService.checkResponse(response)

                                                      Return croppingFieldMapper.MapList(response.data)
                                                  End Function)
    End Function

    ''' <summary>
    ''' Async starter paired with ValidateGetCroppingFieldsByCropSeason. userState comes back on the
    ''' completed event args, so concurrent replies can be told apart.
    ''' </summary>
    Public Shared Sub GetCroppingFieldsByCropSeasonAsync(fieldGuid As String, cropSeasonGuid As Guid, userState As Guid)
        Dim userguid = BBCoreWSHelper.UserGuidCheck()

        recordingWS.GetCroppingFieldListByUserGUIDAsync(BBCoreWSHelper.APIKey, userguid.ToString, fieldGuid, cropSeasonGuid.ToString, userState)
    End Sub

    ''' <summary>
    ''' Unlike the field-info validator, this check passes no second argument and has no NOT_FOUND
    ''' branch, so every reply that passes the check is mapped with MapList.
    ''' </summary>
    Public Shared Function ValidateGetCroppingFieldsByCropSeason(response As RecordingWS.GetCroppingFieldListByUserGUIDCompletedEventArgs, reRender As Action) As (List(Of CroppingField), Boolean)
        Return ConnectionErrorUtil.withAsyncConnection(Function()
                                                           WebService.checkResponse(response.Result)

                                                           Return croppingFieldMapper.MapList(response.Result.data)
                                                       End Function, reRender)
    End Function

    ''' <summary>
    ''' Fetches the user's crop list, with each entry mapped from Crop_RecordDef to CropWithVariety.
    ''' </summary>
    Public Shared Function GetCrops() As List(Of CropWithVariety)
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim userguid = BBCoreWSHelper.UserGuidCheck()

                                                      Dim response = recordingWS.GetCropListByUserGUID(BBCoreWSHelper.APIKey, userguid.ToString)
                                                      WebService.checkResponse(response)

                                                      Return cropMapper.MapList(response.data)
                                                  End Function)
    End Function

    ''' <summary>
    ''' Arguments pass straight through in the service's order. plannedDate and actualDate are
    ''' non-nullable Date values, so a caller without a date still sends one; Nothing becomes
    ''' Date.MinValue.
    ''' </summary>
    Public Shared Function AddCroppingField(fieldGuid As String, cropGuid As String, cropSize As Double, cropSeasonGuid As String, wholeFiled As Boolean, plannedDate As Date, actualDate As Date, suffix As String) As CroppingField
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim userguid = BBCoreWSHelper.UserGuidCheck()

                                                      Dim response = recordingWS.AddCroppingField(BBCoreWSHelper.APIKey, userguid.ToString, fieldGuid, cropGuid, cropSize, cropSeasonGuid, wholeFiled, plannedDate, actualDate, suffix)
                                                      WebService.checkResponse(response)

                                                      Return croppingFieldMapper.Map(response.data)
                                                  End Function)
    End Function

    ''' <summary>
    ''' Identifies the cropping field by its own GUID. Field and season are not sent, so only crop,
    ''' size, dates and suffix travel with this call.
    ''' </summary>
    Public Shared Function EditCroppingField(croppingFieldGuid As String, CropGuid As String, CropSize As Double, PlannedDate As Date, ActualDate As Date, Suffix As String) As CroppingField
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim userguid = BBCoreWSHelper.UserGuidCheck()
                                                      Dim response = recordingWS.EditCroppingField(BBCoreWSHelper.APIKey, userguid.ToString, croppingFieldGuid, CropGuid, CropSize, PlannedDate, ActualDate, Suffix)
                                                      WebService.checkResponse(response)

                                                      Return croppingFieldMapper.Map(response.data)
                                                  End Function)
    End Function

    ''' <summary>
    ''' Takes the season as a numeric id rather than a GUID string. farmGuid is already a String, so
    ''' its ToString returns it unchanged.
    ''' </summary>
    Public Shared Sub GetAllCroppingFieldsForFarmMapAsync(farmGuid As String, cropSeasonId As Long, userState As Guid)
        Dim userguid = BBCoreWSHelper.UserGuidCheck()

        recordingWS.GetCroppingFieldsForFarmMapAsync(BBCoreWSHelper.APIKey, userguid.ToString, farmGuid.ToString, cropSeasonId, userState)
    End Sub

    ''' <summary>
    ''' Completes GetAllCroppingFieldsForFarmMapAsync: the checked reply's FieldsForFarmMapDTO
    ''' records are mapped with MapList to FieldForFarmMap items.
    ''' </summary>
    Public Shared Function ValidateGetAllCroppingFieldsForFarmMap(response As RecordingWS.GetCroppingFieldsForFarmMapCompletedEventArgs, reRender As Action) As (List(Of FieldForFarmMap), Boolean)
        Return ConnectionErrorUtil.withAsyncConnection(Function()
                                                           WebService.checkResponse(response.Result)

                                                           Return fieldsForMapMapper.MapList(response.Result.data)
                                                       End Function, reRender)
    End Function
    ''' <summary>
    ''' Returns the whole FieldResponse unmapped after checkResponse, leaving callers to read its
    ''' data.
    ''' </summary>
    Public Shared Function AddFieldWithExternalId(farmGuid As String, fieldName As String, externalId As String) As RecordingWS.FieldResponse
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim userguid = BBCoreWSHelper.UserGuidCheck
                                                      Dim response = recordingWS.AddFieldUsingExternalId(BBCoreWSHelper.APIKey, BBCoreWSHelper.UserGuid, farmGuid, fieldName, externalId)
                                                      WebService.checkResponse(response)

                                                      Return response
                                                  End Function)
    End Function

    ''' <summary>
    ''' Looks up field GUIDs by external id and returns the raw FieldGuidResponse.
    ''' </summary>
    Public Shared Function GetFieldGuidsByExternalId(ExternalId As String) As RecordingWS.FieldGuidResponse
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim userguid = BBCoreWSHelper.UserGuidCheck
                                                      Dim response = recordingWS.GetFieldGuidUsingExternalId(BBCoreWSHelper.APIKey, userguid.ToString, ExternalId)
                                                      WebService.checkResponse(response)

                                                      Return response
                                                  End Function)
    End Function

    ''' <summary>
    ''' Both the size read and the size write return the raw FieldSizeResponse, so callers read its
    ''' data themselves.
    ''' </summary>
    Public Shared Function GetFieldSizeByGuid(FieldGuid As String) As RecordingWS.FieldSizeResponse
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim userguid = BBCoreWSHelper.UserGuidCheck
                                                      Dim response = recordingWS.GetFieldSizeByGuid(BBCoreWSHelper.APIKey, userguid.ToString, FieldGuid)
                                                      WebService.checkResponse(response)

                                                      Return response
                                                  End Function)
    End Function

    ''' <summary>
    ''' Sends a FieldSizeDTO for the field. Unlike EditFieldInfo, it does not touch CustomerStore,
    ''' so this call does not refresh the selected field's sizeCustomer.
    ''' </summary>
    Public Shared Function EditFieldSizeByGuid(FieldGuid As String, FieldSize As RecordingWS.FieldSizeDTO) As RecordingWS.FieldSizeResponse
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim userguid = BBCoreWSHelper.UserGuidCheck
                                                      Dim response = recordingWS.EditFieldSizeByGuid(BBCoreWSHelper.APIKey, userguid.ToString, FieldGuid, FieldSize)
                                                      WebService.checkResponse(response)

                                                      Return response
                                                  End Function)
    End Function

End Class
