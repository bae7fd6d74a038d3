' Reads and changes crop seasons through the shared Recording proxy, turning CropSeason_RecordDef
' records into CropSeason objects with one shared mapper. Loading happens in two steps.
' GetCropSeasonFromUserGuid only starts the async request. The caller's completed-event handler
' must then pass the event args to GetCropSeasonFromUserGuidCompleted. Add and delete are
' synchronous, run inside withConnection, and return the mapped record, or Nothing after a
' connection error that is not retried.
Imports Boxed.Mapping
Imports SolriNo.RecordingWS

Public Class CropSeasonWS
    Public Shared recordingWS As RecordingWS.Recording = EndPoints.GetRecordingService()

    Private Shared ReadOnly cropSeasonMapper As IMapper(Of RecordingWS.CropSeason_RecordDef, CropSeason) = New CropSeasonMapper()


    ''' <summary>
    ''' userState is handed to the async call as its user state, so it comes back on the completed
    ''' event args and lets the caller match the completion to this request.
    ''' </summary>
    Public Shared Sub GetCropSeasonFromUserGuid(userState As Guid)
        Dim userGuid = BBCoreWSHelper.UserGuidCheck
        recordingWS.GetCropSeasonByUserGUIDAsync(BBCoreWSHelper.APIKey, userGuid.ToString, userState)
    End Sub

    ''' <summary>
    ''' response.Result is read inside the wrapper because reading Result on failed async event args
    ''' throws TargetInvocationException, which the wrapper handles. The Boolean is True when that
    ''' happened. reRender is the action run when the user chooses retry.
    ''' </summary>
    Public Shared Function GetCropSeasonFromUserGuidCompleted(response As GetCropSeasonByUserGUIDCompletedEventArgs, reRender As Action) As (List(Of CropSeason), Boolean)
        Return ConnectionErrorUtil.withAsyncConnection(Of List(Of CropSeason))(
        Function()

            WebService.checkResponse(response.Result)
            Return cropSeasonMapper.MapList(response.Result.data)

        End Function, reRender)
    End Function


    Public Shared Function AddCropSeason(Name As String, FromDate As Date, ToDate As Date) As CropSeason
        Dim returnValue As CropSeason
        returnValue = ConnectionErrorUtil.withConnection(Of CropSeason)(
        Function()

            Dim userGuid = BBCoreWSHelper.UserGuidCheck.ToString()
            Dim newCropSeasonResponse = recordingWS.AddCropSeasonForCompany(BBCoreWSHelper.APIKey, userGuid, Name, FromDate, ToDate)
            WebService.checkResponse(newCropSeasonResponse)
            Return cropSeasonMapper.Map(newCropSeasonResponse.data)

        End Function)

        Return returnValue
    End Function

    ''' <summary>
    ''' The mapped record returned here is whatever the service sends back as data for the deleted
    ''' season.
    ''' </summary>
    Public Shared Function DeleteCropSeason(cropSeasonGuid As Guid) As CropSeason
        Dim returnValue As CropSeason
        returnValue = ConnectionErrorUtil.withConnection(Of CropSeason)(
        Function()

            Dim userGuid = BBCoreWSHelper.UserGuidCheck.ToString()
            Dim deleteCropSeasonResponse = recordingWS.DeleteCropSeasonByCropSeasonGUID(BBCoreWSHelper.APIKey, userGuid, cropSeasonGuid.ToString)
            WebService.checkResponse(deleteCropSeasonResponse)
            Return cropSeasonMapper.Map(deleteCropSeasonResponse.data)

        End Function)

        Return returnValue
    End Function

End Class
