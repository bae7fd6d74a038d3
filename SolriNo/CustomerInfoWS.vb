Imports Boxed.Mapping
Imports SolriNo.RecordingWS

Public Class CustomerInfoWS
    ''' <summary>
    ''' Created once when the class is first used; all three methods call the service through this
    ''' shared proxy.
    ''' </summary>
    Public Shared recordingWS As RecordingWS.Recording = EndPoints.GetRecordingService()

    ''' <summary>
    ''' Shared mapper that turns the service's ViewCustomerDTO into the app's CustomerInfo, used by
    ''' the lookup and update methods.
    ''' </summary>
    Private Shared ReadOnly customerInfoMapper As IMapper(Of RecordingWS.ViewCustomerDTO, CustomerInfo) = New CustomerInfoMapper()

    ''' <summary>
    ''' Returns Nothing if the retry dialog was already open.
    ''' </summary>
    Public Shared Function GetCustomerInfoByGUID(customerGuid As Guid) As CustomerInfo
        Dim returnValue As CustomerInfo
        ' If the lambda throws a WebException or TargetInvocationException, the user is asked to
        ' retry and the whole lambda runs again, including the user check. Any other exception
        ' reaches the caller.
        returnValue = ConnectionErrorUtil.withConnection(Of CustomerInfo)(
        Function()

            Dim userGuid = BBCoreWSHelper.UserGuidCheck

            Dim customerResponse As RecordingWS.CustomerResponse = recordingWS.GetCustomerByGUID(BBCoreWSHelper.APIKey, userGuid.ToString, customerGuid.ToString)
            ' The response is checked before its data is read or mapped, so a failure raised here
            ' goes through the same retry prompt as a network failure.
            WebService.checkResponse(customerResponse)

            Return customerInfoMapper.Map(customerResponse.data)
        End Function)
        Return returnValue

    End Function

    ''' <summary>
    ''' The result is mapped from the server's response, not from editCustomerDto.
    ''' </summary>
    Public Shared Function UpdateCustomerInfo(editCustomerDto As EditCustomerDTO) As CustomerInfo
        Dim returnValue As CustomerInfo
        returnValue = ConnectionErrorUtil.withConnection(Of CustomerInfo)(
        Function()

            Dim userGuid = BBCoreWSHelper.UserGuidCheck

            ' The DTO is sent as given and is not checked or changed here.
            Dim customerResponse As RecordingWS.CustomerResponse = recordingWS.EditCustomer(BBCoreWSHelper.APIKey, userGuid.ToString, editCustomerDto)
            WebService.checkResponse(customerResponse)

            Return customerInfoMapper.Map(customerResponse.data)
        End Function)
        Return returnValue

    End Function

    ''' <summary>
    ''' Unlike the other methods, this returns the unmapped CustomerResponse.
    ''' </summary>
    Public Shared Function AddCustomerWithExternalId(customerName As String, externalId As String) As RecordingWS.CustomerResponse
        Dim returnValue As RecordingWS.CustomerResponse
        returnValue = ConnectionErrorUtil.withConnection(Of CustomerResponse)(
        Function()

            Dim userGuid = BBCoreWSHelper.UserGuidCheck

            Dim customerResponse As RecordingWS.CustomerResponse = recordingWS.AddCustomerUsingExternalId(BBCoreWSHelper.APIKey, BBCoreWSHelper.UserGuid, customerName, externalId)
            WebService.checkResponse(customerResponse)

            Return customerResponse
        End Function)
        ' Nothing comes back when the retry dialog was already open, so callers must allow for a
        ' null response.
        Return returnValue

    End Function

End Class
