' Fetches farm pH report records for a list of field GUIDs from the reporting web service in three
' forms. Map records and detail records are each mapped to an application type, while plain report
' records come back as the service's DTO array. All three methods follow one pattern inside
' ConnectionErrorUtil.withConnection: they get the user GUID and call the service with the API key
' and the field GUIDs as an array. They then check the response and map or return its data.
Imports Boxed.Mapping
Imports SolriNo.ReportingWS

Public Class pHReportingWS
    ''' <summary>
    ''' This class owns its own Shared client, created when the class is first used, and each of the
    ''' three methods calls through it.
    ''' </summary>
    Private Shared reportingWS As SolriNo.ReportingWS.Reporting = EndPoints.GetReportingService()

    Private Shared ReadOnly farmpHMapReportMapper As IMapper(Of FarmpHMapReportDTO, FarmpHMapReport) = New FarmpHMapReportMapper
    Private Shared ReadOnly farmpHDetailReportMapper As IMapper(Of FarmpHDetailReportDTO, FarmpHDetailReport) = New FarmpHDetailReportMapper

    Public Shared Function GetFarmpHMapReportRecordsByFieldGUIDs(fieldGuids As List(Of String)) As List(Of FarmpHMapReport)
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim UserGuid As Object = BBCoreWSHelper.UserGuidCheck
                                                      Dim farmpHListResponse As FarmpHMapListResponse = reportingWS.GetFarmpHMapReportRecords(BBCoreWSHelper.APIKey, UserGuid.ToString, fieldGuids.ToArray)
                                                      checkResponse(farmpHListResponse, False)
                                                      ' Each map record becomes a FarmpHMapReport through
                                                      ' the shared ReadOnly mapper.
                                                      Return farmpHMapReportMapper.MapList(farmpHListResponse.data)
                                                  End Function)
    End Function


    Public Shared Function GetFarmpHDetailReportRecordsByFieldGUIDs(fieldGuids As List(Of String)) As List(Of FarmpHDetailReport)
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim UserGuid As Object = BBCoreWSHelper.UserGuidCheck
                                                      Dim farmpHDetailListResponse As FarmpHDetailListResponse = reportingWS.GetFarmpHDetailReportRecords(BBCoreWSHelper.APIKey, UserGuid.ToString, fieldGuids.ToArray)
                                                      checkResponse(farmpHDetailListResponse, False)
                                                      ' Each detail record is mapped to a
                                                      ' FarmpHDetailReport in the same way, only after the
                                                      ' response has been checked.
                                                      Return farmpHDetailReportMapper.MapList(farmpHDetailListResponse.data)
                                                  End Function)
    End Function

    ''' <summary>
    ''' Unlike the other two methods, this one returns the raw FarmpHReportDTO array with no mapper,
    ''' so callers work with the service types directly.
    ''' </summary>
    Public Shared Function GetFarmpHReportRecordsByFieldGUIDs(fieldGuids As List(Of String)) As FarmpHReportDTO()
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim UserGuid As Object = BBCoreWSHelper.UserGuidCheck
                                                      Dim farmpHListResponse As FarmpHReportListResponse = reportingWS.GetFarmphReportRecords(BBCoreWSHelper.APIKey, UserGuid.ToString, fieldGuids.ToArray)
                                                      checkResponse(farmpHListResponse, False)
                                                      Return farmpHListResponse.data
                                                  End Function)
    End Function

End Class
