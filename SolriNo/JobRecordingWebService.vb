' Wraps the recording web service for job records and for the soil lookup lists, turning the
' service's DTO responses into application types through Boxed.Mapping mappers. Every method
' follows one path inside ConnectionErrorUtil.withConnection. It reads the user GUID from
' BBCoreWSHelper.UserGuidCheck and calls the service with BBCoreWSHelper.APIKey and that GUID as
' text. It then passes the response to a check routine, and only after that maps or returns the
' payload. JobRecordingWS and SoilWS each hold their own Shared recording client from
' EndPoints.GetRecordingService, and their ReadOnly mappers are shared by all calls.
Imports SolriNo.RecordingWS
Imports Boxed.Mapping

Public Class JobRecordingWS

    ' Initialize the Job Recording Web Service
    Public Shared recordingWS As SolriNo.RecordingWS.Recording = EndPoints.GetRecordingService()

    ''' <summary>
    ''' There are three mappers because two DTO shapes come back: JobInfoDTO feeds both the plain
    ''' mapper and the with-products mapper, while JobByFarmDTO has its own.
    ''' </summary>
    Private Shared ReadOnly jobRecordMapper As IMapper(Of JobInfoDTO, JobInfo) = New JobInfoMapper()
    Private Shared ReadOnly jobRecordWithProductsMapper As IMapper(Of JobInfoDTO, JobInfoWithProducts) = New JobInfoWithProductsMapper()
    Private Shared ReadOnly jobRecordForFarmMapper As IMapper(Of JobByFarmDTO, JobInfoForFarm) = New JobInfoForFarmMapper

    ''' <summary>
    ''' Lists the jobs recorded for one cropping field; the Guid is sent in its string form to
    ''' GetJobListByUserGUID.
    ''' </summary>
    Public Shared Function GetJobRecordingsByCroppingField(ByVal croppingFieldGuid As Guid) As List(Of JobInfo)
        Return ConnectionErrorUtil.withConnection(Function()

                                                      Dim UserGuid As Object = BBCoreWSHelper.UserGuidCheck
                                                      Dim jobRecordingsResponse As JobListResponse = recordingWS.GetJobListByUserGUID(BBCoreWSHelper.APIKey, UserGuid.ToString, croppingFieldGuid.ToString)
                                                      checkResponse(jobRecordingsResponse, False)
                                                      ' An empty data array yields Nothing rather than an
                                                      ' empty list, so callers must test for Nothing
                                                      ' before looping over the result.
                                                      If jobRecordingsResponse.data.Length > 0 Then
                                                          Return jobRecordMapper.MapList(jobRecordingsResponse.data)
                                                      End If
                                                      Return Nothing
                                                  End Function)
    End Function


    ''' <summary>
    ''' There is no As clause, so the result is typed Object; it holds a JobInfo mapped from the
    ''' created job that the service sends back.
    ''' </summary>
    Public Shared Function AddJobRecord(ByVal croppingFieldGuid As Guid, jobInfoDTO As NewJobInfoDTO)
        Return ConnectionErrorUtil.withConnection(Function()

                                                      Dim UserGuid As Object = BBCoreWSHelper.UserGuidCheck

                                                      Dim jobRecordResponse As JobRecordResponse = recordingWS.AddJob(BBCoreWSHelper.APIKey, UserGuid.ToString, croppingFieldGuid.ToString, jobInfoDTO)
                                                      checkResponse(jobRecordResponse, False)
                                                      ' jobRecordResponse returns the newly created JobInfo
                                                      ' jobRecordResponse.data returns the JobInfoDTO to be mapped to the JobInfo format
                                                      Return jobRecordMapper.Map(jobRecordResponse.data)
                                                  End Function)

    End Function

    ''' <summary>
    ''' Removes the job identified by both the job list id and the job info id, and returns the id
    ''' carried in the delete response.
    ''' </summary>
    Public Shared Function DeleteJobRecord(ByVal jobListId As Long, ByVal jobInfoId As Long) As Long
        Return ConnectionErrorUtil.withConnection(Function()

                                                      Dim UserGuid As Object = BBCoreWSHelper.UserGuidCheck
                                                      Dim deleteResponse As DeleteJobRecordResponse = recordingWS.DeleteJob(BBCoreWSHelper.APIKey, UserGuid.ToString, jobListId, jobInfoId)
                                                      ' Delete responses go through checkResponseForDelete
                                                      ' rather than the checkResponse used by every other
                                                      ' call in these files.
                                                      checkResponseForDelete(deleteResponse)

                                                      Return deleteResponse.id
                                                  End Function)
    End Function

    ''' <summary>
    ''' Sends the edited DTO to EditJob and returns, typed as Object, the JobInfo mapped from the
    ''' job the service sends back.
    ''' </summary>
    Public Shared Function UpdateJobRecord(ByVal croppingFieldGuid As Guid, jobInfoDTO As UpdateJobInfoDTO) ' make sure jobInfo is of type Web Service DTO
        Return ConnectionErrorUtil.withConnection(Function()

                                                      Dim UserGuid As Object = BBCoreWSHelper.UserGuidCheck
                                                      Dim editJobInfoResponse As JobRecordResponse = recordingWS.EditJob(BBCoreWSHelper.APIKey, UserGuid.ToString, jobInfoDTO)
                                                      checkResponse(editJobInfoResponse, False)

                                                      Return jobRecordMapper.Map(editJobInfoResponse.data)

                                                  End Function)
    End Function

    ''' <summary>
    ''' Fetches one job by its job list id. Unlike the list methods it maps with
    ''' JobInfoWithProductsMapper, and the result is handed back through the JobInfo return type.
    ''' </summary>
    Public Shared Function GetJobRecordingById(ByVal jobId As Long) As JobInfo
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim UserGuid As Object = BBCoreWSHelper.UserGuidCheck
                                                      Dim jobListResponse As JobRecordResponse = recordingWS.GetJobByJobListId(BBCoreWSHelper.APIKey, UserGuid.ToString, jobId)
                                                      checkResponse(jobListResponse, False)
                                                      Return jobRecordWithProductsMapper.Map(jobListResponse.data)
                                                  End Function)
    End Function

    ''' <summary>
    ''' Lists jobs across a whole farm for one crop season, mapping each JobByFarmDTO to a
    ''' JobInfoForFarm; farmGuid is already a string, so ToString passes it on as is.
    ''' </summary>
    Public Shared Function GetJobsForFarm(farmGuid As String, cropSeasonId As Long) As List(Of JobInfoForFarm)
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim UserGuid As Object = BBCoreWSHelper.UserGuidCheck
                                                      Dim farmJobListResponse As JobByFarmListResponse = recordingWS.GetJobByFarmListByUserGUID(BBCoreWSHelper.APIKey, UserGuid.ToString, farmGuid.ToString, cropSeasonId)
                                                      checkResponse(farmJobListResponse, False)
                                                      Return jobRecordForFarmMapper.MapList(farmJobListResponse.data)
                                                  End Function)
    End Function


End Class

''' <summary>
''' Reads the soil type and soil texture lookup lists, which are requested with only the API key and
''' user GUID, not with any farm or field.
''' </summary>
Public Class SoilWS

    Private Shared ReadOnly soilTypeMapper As IMapper(Of SoilType_RecordDef, SoilType) = New SoilTypeMapper()
    Private Shared ReadOnly soilTextureMapper As IMapper(Of SoilTexture_RecordDef, SoilTexture) = New SoilTextureMapper()
    ''' <summary>
    ''' This is a separate client instance from JobRecordingWS.recordingWS and is created when
    ''' SoilWS is first used.
    ''' </summary>
    Private Shared recordingWS As SolriNo.RecordingWS.Recording = EndPoints.GetRecordingService()

    Public Shared Function GetSoilTypes() As List(Of SoilType)
        Return ConnectionErrorUtil.withConnection(Function()

                                                      Dim UserGuid As Object = BBCoreWSHelper.UserGuidCheck
                                                      Dim soilTypeResponse As SoilTypeListResponse = recordingWS.GetSoilTypes(BBCoreWSHelper.APIKey, UserGuid.ToString)
                                                      checkResponse(soilTypeResponse, False)

                                                      Return soilTypeMapper.MapList(soilTypeResponse.data)

                                                  End Function)
    End Function


    Public Shared Function GetSoilTextures() As List(Of SoilTexture)
        Return ConnectionErrorUtil.withConnection(Function()

                                                      Dim UserGuid As Object = BBCoreWSHelper.UserGuidCheck
                                                      Dim soilTextureResponse As SoilTextureListResponse = recordingWS.GetSoilTextures(BBCoreWSHelper.APIKey, UserGuid.ToString)
                                                      checkResponse(soilTextureResponse, False)

                                                      Return soilTextureMapper.MapList(soilTextureResponse.data)

                                                  End Function)
    End Function

End Class
