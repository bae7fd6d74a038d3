Imports System.Net

''' <summary>
''' Checks the replies of the SOAP services (RecordingWS, ReportingWS, DataExchangeImportExportWS).
''' Each reply carries err, the service's WebServiceHelperEnum status, where 0 (SUCCESS) means the
''' request was done. The three services each have their own reply and enum types, so the reply is
''' read late-bound.
''' </summary>
Public Module WebService

    ''' <summary>
    ''' Returns the reply's status (its WebServiceHelperEnum value). SUCCESS and
    ''' RECORD_ALREADY_EXISTS (the record is there, which is what an add asked for) are answers;
    ''' NOT_FOUND is an answer when notFoundIsAnAnswer is True. A missing reply throws a
    ''' WebException, so ConnectionErrorUtil offers a retry; any other status throws an
    ''' InvalidOperationException naming it.
    ''' </summary>
    Public Function checkResponse(response As Object, Optional notFoundIsAnAnswer As Boolean = False) As Object
        If response Is Nothing Then
            Throw New WebException("The web service sent no reply.")
        End If
        Dim status As Object = response.err
        Select Case StatusName(status)
            Case "SUCCESS", "RECORD_ALREADY_EXISTS"
                Return status
            Case "NOT_FOUND"
                If notFoundIsAnAnswer Then Return status
        End Select
        Throw New InvalidOperationException("The web service could not complete the request: " & StatusName(status))
    End Function

    ''' <summary>
    ''' As checkResponse, for the reply to a delete: a record that is not found is already gone, so
    ''' NOT_FOUND counts as done.
    ''' </summary>
    Public Function checkResponseForDelete(response As Object) As Object
        Return checkResponse(response, True)
    End Function

    ''' <summary>
    ''' The member name of the status; a status of 0 is SUCCESS in every service.
    ''' </summary>
    Private Function StatusName(status As Object) As String
        If status Is Nothing OrElse CInt(status) = 0 Then Return "SUCCESS"
        Return status.ToString()
    End Function
End Module
