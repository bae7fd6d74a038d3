' Fetches farm PK report records for a list of field GUIDs from the reporting web service inside
' ConnectionErrorUtil.withConnection. It returns the service's FarmPKReportDTO array with no
' mapping.
Imports Boxed.Mapping
Imports SolriNo.ReportingWS

Public Class PKReportWS

    Private Shared reportingWS As SolriNo.ReportingWS.Reporting = EndPoints.GetReportingService()

    Public Shared Function GetFarmPKReportRecordsByFieldGUIDs(fieldGuids As List(Of String)) As FarmPKReportDTO()
        Return ConnectionErrorUtil.withConnection(Function()
                                                      Dim UserGuid As Object = BBCoreWSHelper.UserGuidCheck
                                                      ' The field GUID list is turned into an array for
                                                      ' the service call, and the checked response's data
                                                      ' array is returned unchanged.
                                                      Dim farmPKListResponse As FarmPKReportListResponse = reportingWS.GetFarmPKReportRecords(BBCoreWSHelper.APIKey, UserGuid.ToString, fieldGuids.ToArray)
                                                      checkResponse(farmPKListResponse, False)
                                                      Return farmPKListResponse.data
                                                  End Function)
    End Function

End Class
