' Wraps farm calls to the recording web service. Each shared function runs its request inside
' ConnectionErrorUtil.withConnection, gets the user GUID from BBCoreWSHelper.UserGuidCheck and
' sends it with the API key. It then passes the reply to WebService.checkResponse and either maps
' the reply's data to a FarmInfo or hands back the raw response. All calls share one service proxy
' and one mapper, both held in shared fields.
Imports System.Runtime.CompilerServices
Imports Boxed.Mapping

Public Class FarmInfoWS
    ''' <summary>
    ''' Created once when the class is first used and shared by every call. Because it is public and
    ''' writable, code elsewhere can swap in another proxy for all of them.
    ''' </summary>
    Public Shared recordingWS As RecordingWS.Recording = EndPoints.GetRecordingService()
    Private Shared ReadOnly farmInfoMapper As IMapper(Of RecordingWS.ViewFarmDTO, FarmInfo) = New FarmInfoMapper()

    ''' <summary>
    ''' Only response.data reaches the caller, converted from ViewFarmDTO to FarmInfo. The farm GUID
    ''' goes over the wire in its string form.
    ''' </summary>
    Public Shared Function GetFarmInfoByGUID(ByVal farmGuid As Guid) As FarmInfo
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim userguid = BBCoreWSHelper.UserGuidCheck

                                                      Dim response = recordingWS.GetFarmByGUID(BBCoreWSHelper.APIKey, userguid.ToString, farmGuid.ToString)
                                                      WebService.checkResponse(response)

                                                      Return farmInfoMapper.Map(response.data)
                                                  End Function)
    End Function

    Public Shared Function UpdateFarmInfo(editFarmInfoDTO As RecordingWS.EditFarmDTO) As FarmInfo
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim userguid = BBCoreWSHelper.UserGuidCheck
                                                      Dim response = recordingWS.EditFarm(BBCoreWSHelper.APIKey, userguid.ToString, editFarmInfoDTO)
                                                      WebService.checkResponse(response)

                                                      Return farmInfoMapper.Map(response.data)
                                                  End Function)
    End Function

    ''' <summary>
    ''' Returns the whole FarmResponse, unmapped, after checkResponse has run on it, so callers read
    ''' the outcome and data themselves.
    ''' </summary>
    Public Shared Function AddFarmWithExternalId(customerGuid As String, farmName As String, externalId As String) As RecordingWS.FarmResponse
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim userguid = BBCoreWSHelper.UserGuidCheck
                                                      Dim response = recordingWS.AddFarmUsingExternalId(BBCoreWSHelper.APIKey, BBCoreWSHelper.UserGuid, customerGuid, farmName, externalId)
                                                      WebService.checkResponse(response)

                                                      Return response
                                                  End Function)
    End Function

    ''' <summary>
    ''' Same pattern for the lookup: the external id is sent as given, and the raw FarmGuidResponse
    ''' comes back.
    ''' </summary>
    Public Shared Function GetFarmGuidsByExternalId(ExternalId As String) As RecordingWS.FarmGuidResponse
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim userguid = BBCoreWSHelper.UserGuidCheck
                                                      Dim response = recordingWS.GetFarmGuidUsingExternalId(BBCoreWSHelper.APIKey, userguid.ToString, ExternalId)
                                                      WebService.checkResponse(response)

                                                      Return response
                                                  End Function)
    End Function

End Class
