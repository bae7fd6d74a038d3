''' <summary>
''' Fetches shapefile export records for the given field GUIDs from the shared data-exchange proxy,
''' passing the API key and current user GUID. Because withConnection wraps it, a connection error
''' can re-run the request, and Nothing is returned when no retry happens.
''' </summary>
Public Class ShapeExportHelperWS

    Private Shared exportWS As DataExchangeImportExportWS.DataExchangeImportExport = EndPoints.GetDataExchangeService()

    Public Shared Function GetListOfJobsToExport(fieldGuids As List(Of String)) As DataExchangeImportExportWS.ShapeExportDTO()
        Dim returnValue As DataExchangeImportExportWS.ShapeExportDTO()
        returnValue = ConnectionErrorUtil.withConnection(Of DataExchangeImportExportWS.ShapeExportDTO())(
        Function()
            Dim userGuid = BBCoreWSHelper.UserGuidCheck
            Dim exportDtoArray As DataExchangeImportExportWS.ShapeExportListResponse = exportWS.GetShapeExportRecords(BBCoreWSHelper.APIKey, userGuid.ToString, fieldGuids.ToArray)

            WebService.checkResponse(exportDtoArray)

            Return exportDtoArray.data
        End Function)
        Return returnValue
    End Function

End Class
