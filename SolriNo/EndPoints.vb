' Lazily creates one instance of each generated web-service proxy and returns that same instance
' on every later call. The helper classes that cache a proxy in a shared field therefore all work
' through one proxy per service. Each getter creates its proxy only when its field is still
' Nothing.
Imports SolriNo.BBCoreWS
Imports SolriNo.BlackBoxWS
Imports SolriNo.DataExchangeImportExportWS
Imports SolriNo.RecordingWS
Imports SolriNo.ReportingWS

Public Class EndPoints
    Private Shared BlackBoxService As BlackBox
    Private Shared BlackBoxCoreService As BlackBoxCore
    Private Shared RecordingService As Recording
    Private Shared ReportingService As Reporting
    Private Shared DataExchangeService As DataExchangeImportExport

    ''' <summary>
    ''' For example, the first call creates a BlackBox proxy, and every later call returns that same
    ''' object. The other four getters follow the same pattern.
    ''' </summary>
    Public Shared Function GetBlackBoxService() As BlackBox
        If BlackBoxService Is Nothing Then
            BlackBoxService = New BlackBox
        End If
        Return BlackBoxService
    End Function


    Public Shared Function GetBlackBoxCoreService() As BlackBoxCore
        If BlackBoxCoreService Is Nothing Then
            BlackBoxCoreService = New BlackBoxCore
        End If
        Return BlackBoxCoreService
    End Function

    Public Shared Function GetRecordingService() As Recording
        If RecordingService Is Nothing Then
            RecordingService = New Recording
        End If
        Return RecordingService
    End Function

    Public Shared Function GetReportingService() As Reporting
        If ReportingService Is Nothing Then
            ReportingService = New Reporting
        End If
        Return ReportingService
    End Function

    Public Shared Function GetDataExchangeService() As DataExchangeImportExport
        If DataExchangeService Is Nothing Then
            DataExchangeService = New DataExchangeImportExport
        End If
        Return DataExchangeService
    End Function
End Class
