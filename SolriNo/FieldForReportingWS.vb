' Fetches the fields of one farm from the reporting web service and maps each returned FieldDTO to
' a FieldBasic. The call runs inside ConnectionErrorUtil.withConnection. It takes the API key and
' current user GUID from BBCoreWSHelper, and the response is checked before its data is mapped.
Imports Boxed.Mapping
Imports SolriNo.ReportingWS

Public Class FieldForReportingWS

    ''' <summary>
    ''' One Shared reporting client is created when the class is first used, and every call reuses
    ''' it.
    ''' </summary>
    Private Shared reportingWS As SolriNo.ReportingWS.Reporting = EndPoints.GetReportingService()
    Private Shared ReadOnly fieldMapper As IMapper(Of FieldDTO, FieldBasic) = New FieldBasicMapper

    Public Shared Function GetFieldsByFarmGUID(farmGuid As String) As List(Of FieldBasic)
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim UserGuid As Object = BBCoreWSHelper.UserGuidCheck
                                                      Dim fieldListResponse As FieldListResponse = reportingWS.GetFieldsByFarmGuid(BBCoreWSHelper.APIKey, UserGuid.ToString, farmGuid)
                                                      checkResponse(fieldListResponse, False)
                                                      Return fieldMapper.MapList(fieldListResponse.data)

                                                  End Function)

    End Function

End Class
