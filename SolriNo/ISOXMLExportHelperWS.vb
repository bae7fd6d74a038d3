''' <summary>
''' Fetches ISO-XML export records for the given field GUIDs from the shared data-exchange proxy,
''' with the API key and current user GUID. withConnection wraps the request, so a connection error
''' can repeat it, and the result is Nothing when the user is not asked again.
''' </summary>
Public Class ISOXMLExportHelperWS

    Private Shared exportWS As DataExchangeImportExportWS.DataExchangeImportExport = EndPoints.GetDataExchangeService()

    Public Shared Function GetListOfJobsToExport(fieldGuids As List(Of String)) As DataExchangeImportExportWS.ISOXMLExportDTO()
        Dim returnValue As DataExchangeImportExportWS.ISOXMLExportDTO()
        returnValue = ConnectionErrorUtil.withConnection(Of DataExchangeImportExportWS.ISOXMLExportDTO())(
        Function()
            Dim userGuid = BBCoreWSHelper.UserGuidCheck
            Dim exportDtoArray As DataExchangeImportExportWS.ISOXMLExportListResponse = exportWS.GetISOXMLExportRecords(BBCoreWSHelper.APIKey, userGuid.ToString, fieldGuids.ToArray)

            WebService.checkResponse(exportDtoArray)

            Return exportDtoArray.data
        End Function)
        Return returnValue
    End Function

End Class
