' Wraps a remote SOAP web service as ordinary .NET calls for device, account-expiry and
' field-boundary operations, using the base SoapHttpClientProtocol to do the network work. Each
' operation follows one pattern. A blocking function passes the operation name and an argument
' array to Invoke, then casts the first returned value. A short Async overload forwards with a
' Nothing user state. The full Async overload lazily stores a completion callback in a field and
' starts InvokeAsync. That private callback later unpacks the base class's completion data and
' raises a typed Completed event, but only if anyone is subscribed.
Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace BBCoreWS
    
    Partial Public Class BlackBoxCore
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for the device-model list request; InvokeAsync hands it the finished
        ''' operation's data as a plain Object once the response, error or cancellation arrives.
        ''' </summary>
        Private Sub OnGetListOfDeviceModelsOperationCompleted(ByVal arg As Object)
            ' For each event, VB declares a hidden field named after the event plus "Event". It is
            ' Nothing when no handler is attached, and in that case the response is dropped
            ' without being raised.
            If (Not (Me.GetListOfDeviceModelsCompletedEvent) Is Nothing) Then
                ' The base class boxes an InvokeCompletedEventArgs into the Object parameter, so
                ' this cast gives access to the results array, any exception, the cancelled flag
                ' and the caller's state object.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw results array, error, cancelled flag and state are handed unchanged to
                ' the operation-specific event-args type; any typed unpacking of the result
                ' happens there, not here.
                RaiseEvent GetListOfDeviceModelsCompleted(Me, New GetListOfDeviceModelsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfDevices", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfDevices(ByVal APIKey As String, ByVal UserGuid As String) As String
            ' Invoke finds the method in this class whose name matches the string and uses its
            ' SoapDocumentMethod attribute and parameter list to build a wrapped, literal request.
            ' The array must list values in parameter order. The call blocks until the reply
            ' arrives, and a server fault is raised as a SoapException.
            Dim results() As Object = Me.Invoke("GetListOfDevices", New Object() {APIKey, UserGuid})
            ' results holds the deserialized return value at index 0. The cast to String passes
            ' Nothing through unchanged, so callers must handle a Nothing list as well as an empty
            ' one.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfDevicesAsync(ByVal APIKey As String, ByVal UserGuid As String)
            ' Convenience overload: it supplies Nothing as the user state, so the Completed
            ' event's UserState is Nothing and the caller cannot tell concurrent calls apart by
            ' state.
            Me.GetListOfDevicesAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfDevicesAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            ' The callback delegate is created on first use and kept in a field, so later calls on
            ' the same proxy instance reuse one delegate instead of allocating a new one each
            ' time.
            If (Me.GetListOfDevicesOperationCompleted Is Nothing) Then
                Me.GetListOfDevicesOperationCompleted = AddressOf Me.OnGetListOfDevicesOperationCompleted
            End If
            ' The same operation name as the blocking method is passed, so the async path reuses
            ' that method's SOAP attribute and parameter metadata. The call returns at once. The
            ' callback runs later through the synchronization context captured here, and the
            ' userState object comes back as UserState and can also be given to CancelAsync.
            Me.InvokeAsync("GetListOfDevices", New Object() {APIKey, UserGuid}, Me.GetListOfDevicesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetListOfDevicesOperationCompleted(ByVal arg As Object)
            ' With no subscriber, a finished device-list call leaves no trace. The result or error
            ' is lost, so attach the handler before calling GetListOfDevicesAsync.
            If (Not (Me.GetListOfDevicesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' For example, GetListOfDevicesAsync(key, user) forwards with Nothing and then
                ' builds the callback once. When the reply arrives, this line raises
                ' GetListOfDevicesCompleted with Results(0) holding the returned string and
                ' UserState set to Nothing.
                RaiseEvent GetListOfDevicesCompleted(Me, New GetListOfDevicesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfDevicesFieldNote", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfDevicesFieldNote(ByVal APIKey As String, ByVal UserGuid As String) As String
            ' Same request shape as GetListOfDevices, two strings in the same order, but sent
            ' under a different operation name, so the server decides what differs in the returned
            ' string.
            Dim results() As Object = Me.Invoke("GetListOfDevicesFieldNote", New Object() {APIKey, UserGuid})
            ' Returned unparsed; any structure inside the string must be decoded by the caller.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfDevicesFieldNoteAsync(ByVal APIKey As String, ByVal UserGuid As String)
            ' Forwards with a Nothing state object, like the other short async overloads.
            Me.GetListOfDevicesFieldNoteAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfDevicesFieldNoteAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            If (Me.GetListOfDevicesFieldNoteOperationCompleted Is Nothing) Then
                ' Lazily cached like the other operation callbacks; clearing this field only
                ' causes it to be rebuilt on the next call.
                Me.GetListOfDevicesFieldNoteOperationCompleted = AddressOf Me.OnGetListOfDevicesFieldNoteOperationCompleted
            End If
            ' The operation-name string must match the blocking method's name exactly, or
            ' InvokeAsync cannot find the SOAP metadata to serialize the two arguments.
            Me.InvokeAsync("GetListOfDevicesFieldNote", New Object() {APIKey, UserGuid}, Me.GetListOfDevicesFieldNoteOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetListOfDevicesFieldNoteOperationCompleted(ByVal arg As Object)
            ' Skips raising GetListOfDevicesFieldNoteCompleted when there are no subscribers.
            If (Not (Me.GetListOfDevicesFieldNoteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListOfDevicesFieldNoteCompleted(Me, New GetListOfDevicesFieldNoteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdateDeviceUUID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateDeviceUUID(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGUID As String, ByVal DeviceUUID As String) As Boolean
            ' The array carries four strings in the order APIKey, UserGuid, DeviceGUID,
            ' DeviceUUID. Because all four are strings, swapping the two device values at a call
            ' site still compiles but sends them under each other's element names.
            Dim results() As Object = Me.Invoke("UpdateDeviceUUID", New Object() {APIKey, UserGuid, DeviceGUID, DeviceUUID})
            ' CType on an Object that is Nothing yields False for Boolean instead of throwing, so
            ' a missing value would read the same as an explicit failure result.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateDeviceUUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGUID As String, ByVal DeviceUUID As String)
            ' Forwards to the five-argument overload with Nothing as state.
            Me.UpdateDeviceUUIDAsync(APIKey, UserGuid, DeviceGUID, DeviceUUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateDeviceUUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGUID As String, ByVal DeviceUUID As String, ByVal userState As Object)
            ' The callback field is set once per proxy instance and then reused by every
            ' UpdateDeviceUUID async call.
            If (Me.UpdateDeviceUUIDOperationCompleted Is Nothing) Then
                Me.UpdateDeviceUUIDOperationCompleted = AddressOf Me.OnUpdateDeviceUUIDOperationCompleted
            End If
            ' The same four values in the same order as the blocking call; the boolean outcome
            ' arrives later through UpdateDeviceUUIDCompleted.
            Me.InvokeAsync("UpdateDeviceUUID", New Object() {APIKey, UserGuid, DeviceGUID, DeviceUUID}, Me.UpdateDeviceUUIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateDeviceUUIDOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the update's success flag and any error are discarded.
            If (Not (Me.UpdateDeviceUUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateDeviceUUIDCompleted(Me, New UpdateDeviceUUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAccountExpiryDate", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAccountExpiryDate(ByVal APIKey As String, ByVal UserGuid As String) As String
            ' The expiry date travels as a string. No date parsing happens here, so its format is
            ' whatever the server sends.
            Dim results() As Object = Me.Invoke("GetAccountExpiryDate", New Object() {APIKey, UserGuid})
            ' A Nothing result stays Nothing after this String cast.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAccountExpiryDateAsync(ByVal APIKey As String, ByVal UserGuid As String)
            ' Forwards with Nothing as state.
            Me.GetAccountExpiryDateAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAccountExpiryDateAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            If (Me.GetAccountExpiryDateOperationCompleted Is Nothing) Then
                Me.GetAccountExpiryDateOperationCompleted = AddressOf Me.OnGetAccountExpiryDateOperationCompleted
            End If
            ' Starts the expiry-date request without blocking; the string result later appears in
            ' the Completed event's results.
            Me.InvokeAsync("GetAccountExpiryDate", New Object() {APIKey, UserGuid}, Me.GetAccountExpiryDateOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAccountExpiryDateOperationCompleted(ByVal arg As Object)
            ' Raises GetAccountExpiryDateCompleted only when at least one handler is attached.
            If (Not (Me.GetAccountExpiryDateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAccountExpiryDateCompleted(Me, New GetAccountExpiryDateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddDevice", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddDevice(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceName As String, ByVal DeviceType As Short, ByVal DeviceTrack As Short, ByVal DeviceModel As Short) As String
            ' Six values are boxed in parameter order. The last three stay typed as Short, so they
            ' serialize as short integers, and a caller's wider value must be narrowed to Short
            ' before the call. For example, ("k", "u", "Tractor", 1, 0, 3) yields a six-element
            ' array, and the reply's first element is cast to String.
            Dim results() As Object = Me.Invoke("AddDevice", New Object() {APIKey, UserGuid, DeviceName, DeviceType, DeviceTrack, DeviceModel})
            ' The string returned by the add operation is passed back uncast beyond String;
            ' whatever it identifies must be interpreted by the caller.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddDeviceAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceName As String, ByVal DeviceType As Short, ByVal DeviceTrack As Short, ByVal DeviceModel As Short)
            ' Adds Nothing as the seventh, state argument and delegates to the full overload.
            Me.AddDeviceAsync(APIKey, UserGuid, DeviceName, DeviceType, DeviceTrack, DeviceModel, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddDeviceAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceName As String, ByVal DeviceType As Short, ByVal DeviceTrack As Short, ByVal DeviceModel As Short, ByVal userState As Object)
            If (Me.AddDeviceOperationCompleted Is Nothing) Then
                ' Cached callback for add-device completions.
                Me.AddDeviceOperationCompleted = AddressOf Me.OnAddDeviceOperationCompleted
            End If
            ' The argument array must list the same six values in the same order as the blocking
            ' AddDevice method, since that method's parameter list drives serialization.
            Me.InvokeAsync("AddDevice", New Object() {APIKey, UserGuid, DeviceName, DeviceType, DeviceTrack, DeviceModel}, Me.AddDeviceOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddDeviceOperationCompleted(ByVal arg As Object)
            ' When nobody listens to AddDeviceCompleted, the returned string and any fault are
            ' dropped.
            If (Not (Me.AddDeviceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddDeviceCompleted(Me, New AddDeviceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/EditDevice", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EditDevice(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal DeviceName As String, ByVal DeviceTypeId As Short, ByVal DeviceTrack As Short, ByVal DeviceModel As Short) As String
            ' Seven values, with the device GUID third, between the user GUID and the name. The
            ' Short fields follow in the order type id, track, model, and reordering them still
            ' compiles because they share a type.
            Dim results() As Object = Me.Invoke("EditDevice", New Object() {APIKey, UserGuid, DeviceGuid, DeviceName, DeviceTypeId, DeviceTrack, DeviceModel})
            ' The edit result comes back as a string rather than a Boolean, unlike DeleteDevice
            ' and UpdateDeviceUUID.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EditDeviceAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal DeviceName As String, ByVal DeviceTypeId As Short, ByVal DeviceTrack As Short, ByVal DeviceModel As Short)
            ' Forwards with Nothing state.
            Me.EditDeviceAsync(APIKey, UserGuid, DeviceGuid, DeviceName, DeviceTypeId, DeviceTrack, DeviceModel, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EditDeviceAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal DeviceName As String, ByVal DeviceTypeId As Short, ByVal DeviceTrack As Short, ByVal DeviceModel As Short, ByVal userState As Object)
            If (Me.EditDeviceOperationCompleted Is Nothing) Then
                ' Lazily binds the edit completion handler once per instance.
                Me.EditDeviceOperationCompleted = AddressOf Me.OnEditDeviceOperationCompleted
            End If
            ' Non-blocking form of EditDevice with the identical seven-element argument order.
            Me.InvokeAsync("EditDevice", New Object() {APIKey, UserGuid, DeviceGuid, DeviceName, DeviceTypeId, DeviceTrack, DeviceModel}, Me.EditDeviceOperationCompleted, userState)
        End Sub
        
        Private Sub OnEditDeviceOperationCompleted(ByVal arg As Object)
            ' Skips the event when EditDeviceCompleted has no handlers.
            If (Not (Me.EditDeviceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EditDeviceCompleted(Me, New EditDeviceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeleteDevice", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteDevice(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String) As Boolean
            ' Three strings identify the key, the user and the device to remove.
            Dim results() As Object = Me.Invoke("DeleteDevice", New Object() {APIKey, UserGuid, DeviceGuid})
            ' A Nothing result would convert to False rather than raise an exception.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DeleteDeviceAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String)
            ' Forwards with Nothing as the state object.
            Me.DeleteDeviceAsync(APIKey, UserGuid, DeviceGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DeleteDeviceAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal userState As Object)
            If (Me.DeleteDeviceOperationCompleted Is Nothing) Then
                Me.DeleteDeviceOperationCompleted = AddressOf Me.OnDeleteDeviceOperationCompleted
            End If
            ' The deletion's Boolean outcome is delivered later through DeleteDeviceCompleted.
            Me.InvokeAsync("DeleteDevice", New Object() {APIKey, UserGuid, DeviceGuid}, Me.DeleteDeviceOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteDeviceOperationCompleted(ByVal arg As Object)
            ' No handler means the deletion result is silently discarded.
            If (Not (Me.DeleteDeviceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteDeviceCompleted(Me, New DeleteDeviceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetDeviceLocation", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDeviceLocation(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String) As String
            ' The location is returned as one string for a single device; any coordinate format
            ' inside it is not interpreted here.
            Dim results() As Object = Me.Invoke("GetDeviceLocation", New Object() {APIKey, UserGuid, DeviceGuid})
            ' Passes the string through, including Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetDeviceLocationAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String)
            ' Forwards with Nothing state.
            Me.GetDeviceLocationAsync(APIKey, UserGuid, DeviceGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetDeviceLocationAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal userState As Object)
            If (Me.GetDeviceLocationOperationCompleted Is Nothing) Then
                Me.GetDeviceLocationOperationCompleted = AddressOf Me.OnGetDeviceLocationOperationCompleted
            End If
            ' Asynchronous location lookup with the same three-string argument order.
            Me.InvokeAsync("GetDeviceLocation", New Object() {APIKey, UserGuid, DeviceGuid}, Me.GetDeviceLocationOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDeviceLocationOperationCompleted(ByVal arg As Object)
            ' Raises GetDeviceLocationCompleted only for subscribed listeners.
            If (Not (Me.GetDeviceLocationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDeviceLocationCompleted(Me, New GetDeviceLocationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfDeviceLocations", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfDeviceLocations(ByVal APIKey As String, ByVal UserGuid As String) As String
            ' Takes no device GUID, unlike GetDeviceLocation, so the server returns locations for
            ' the user as a whole in one string.
            Dim results() As Object = Me.Invoke("GetListOfDeviceLocations", New Object() {APIKey, UserGuid})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfDeviceLocationsAsync(ByVal APIKey As String, ByVal UserGuid As String)
            ' Forwards with Nothing state.
            Me.GetListOfDeviceLocationsAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfDeviceLocationsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            If (Me.GetListOfDeviceLocationsOperationCompleted Is Nothing) Then
                Me.GetListOfDeviceLocationsOperationCompleted = AddressOf Me.OnGetListOfDeviceLocationsOperationCompleted
            End If
            ' Starts the all-locations request; completion goes through the cached callback below.
            Me.InvokeAsync("GetListOfDeviceLocations", New Object() {APIKey, UserGuid}, Me.GetListOfDeviceLocationsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetListOfDeviceLocationsOperationCompleted(ByVal arg As Object)
            ' Discards the result when there are no subscribers.
            If (Not (Me.GetListOfDeviceLocationsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListOfDeviceLocationsCompleted(Me, New GetListOfDeviceLocationsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetDeviceInfo", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDeviceInfo(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String) As String
            ' Same three-string signature as GetDeviceLocation; only the operation name differs,
            ' and that alone selects what the server returns.
            Dim results() As Object = Me.Invoke("GetDeviceInfo", New Object() {APIKey, UserGuid, DeviceGuid})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetDeviceInfoAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String)
            ' Forwards with Nothing state.
            Me.GetDeviceInfoAsync(APIKey, UserGuid, DeviceGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetDeviceInfoAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal userState As Object)
            If (Me.GetDeviceInfoOperationCompleted Is Nothing) Then
                Me.GetDeviceInfoOperationCompleted = AddressOf Me.OnGetDeviceInfoOperationCompleted
            End If
            ' Asynchronous device-info request keyed by the device GUID.
            Me.InvokeAsync("GetDeviceInfo", New Object() {APIKey, UserGuid, DeviceGuid}, Me.GetDeviceInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDeviceInfoOperationCompleted(ByVal arg As Object)
            ' No event is raised when GetDeviceInfoCompleted has no handlers.
            If (Not (Me.GetDeviceInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDeviceInfoCompleted(Me, New GetDeviceInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfBoundariesForField", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfBoundariesForField(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String) As String
            ' Takes a field GUID instead of a device GUID and returns every boundary for that
            ' field in a single string.
            Dim results() As Object = Me.Invoke("GetListOfBoundariesForField", New Object() {APIKey, UserGuid, FieldGuid})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfBoundariesForFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String)
            ' Forwards with Nothing state.
            Me.GetListOfBoundariesForFieldAsync(APIKey, UserGuid, FieldGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfBoundariesForFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal userState As Object)
            If (Me.GetListOfBoundariesForFieldOperationCompleted Is Nothing) Then
                Me.GetListOfBoundariesForFieldOperationCompleted = AddressOf Me.OnGetListOfBoundariesForFieldOperationCompleted
            End If
            ' Starts the boundary-list request without blocking.
            Me.InvokeAsync("GetListOfBoundariesForField", New Object() {APIKey, UserGuid, FieldGuid}, Me.GetListOfBoundariesForFieldOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetListOfBoundariesForFieldOperationCompleted(ByVal arg As Object)
            ' Skips raising the event with no listeners.
            If (Not (Me.GetListOfBoundariesForFieldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListOfBoundariesForFieldCompleted(Me, New GetListOfBoundariesForFieldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetBoundaryForField", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetBoundaryForField(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String) As String
            ' Arguments identical to GetListOfBoundariesForField; the distinct operation name
            ' makes the server return one boundary rather than a list.
            Dim results() As Object = Me.Invoke("GetBoundaryForField", New Object() {APIKey, UserGuid, FieldGuid})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetBoundaryForFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String)
            ' Forwards with Nothing state.
            Me.GetBoundaryForFieldAsync(APIKey, UserGuid, FieldGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetBoundaryForFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal userState As Object)
            If (Me.GetBoundaryForFieldOperationCompleted Is Nothing) Then
                Me.GetBoundaryForFieldOperationCompleted = AddressOf Me.OnGetBoundaryForFieldOperationCompleted
            End If
            ' Asynchronous single-boundary request; the result string arrives in
            ' GetBoundaryForFieldCompleted.
            Me.InvokeAsync("GetBoundaryForField", New Object() {APIKey, UserGuid, FieldGuid}, Me.GetBoundaryForFieldOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetBoundaryForFieldOperationCompleted(ByVal arg As Object)
            ' Result dropped when there are no subscribers.
            If (Not (Me.GetBoundaryForFieldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetBoundaryForFieldCompleted(Me, New GetBoundaryForFieldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdateBoundaryPositions", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateBoundaryPositions(ByVal APIKey As String, ByVal UserGuid As String, ByVal XMLFilename As String, ByVal PositionString As String) As Boolean
            ' The boundary is addressed by an XML file name rather than a GUID, and the positions
            ' travel as one string. The outcome is a Boolean that becomes False if the value is
            ' Nothing.
            Dim results() As Object = Me.Invoke("UpdateBoundaryPositions", New Object() {APIKey, UserGuid, XMLFilename, PositionString})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateBoundaryPositionsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal XMLFilename As String, ByVal PositionString As String)
            ' Forwards with Nothing state.
            Me.UpdateBoundaryPositionsAsync(APIKey, UserGuid, XMLFilename, PositionString, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateBoundaryPositionsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal XMLFilename As String, ByVal PositionString As String, ByVal userState As Object)
            If (Me.UpdateBoundaryPositionsOperationCompleted Is Nothing) Then
                Me.UpdateBoundaryPositionsOperationCompleted = AddressOf Me.OnUpdateBoundaryPositionsOperationCompleted
            End If
            ' Asynchronous position update with the same four-string order as the blocking call.
            Me.InvokeAsync("UpdateBoundaryPositions", New Object() {APIKey, UserGuid, XMLFilename, PositionString}, Me.UpdateBoundaryPositionsOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateBoundaryPositionsOperationCompleted(ByVal arg As Object)
            ' Without handlers, the update's Boolean result is not reported.
            If (Not (Me.UpdateBoundaryPositionsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateBoundaryPositionsCompleted(Me, New UpdateBoundaryPositionsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdateBoundaryPositionsWithNewFilename", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateBoundaryPositionsWithNewFilename(ByVal APIKey As String, ByVal UserGuid As String, ByVal oldXMLFilename As String, ByVal newXMLFilename As String, ByVal PositionString As String) As Boolean
            ' The old and new file names sit side by side as strings, so swapping them at a call
            ' site compiles unnoticed. The five values must keep this order to match the method's
            ' parameters.
            Dim results() As Object = Me.Invoke("UpdateBoundaryPositionsWithNewFilename", New Object() {APIKey, UserGuid, oldXMLFilename, newXMLFilename, PositionString})
            ' The Boolean conversion gives False for a Nothing value.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateBoundaryPositionsWithNewFilenameAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal oldXMLFilename As String, ByVal newXMLFilename As String, ByVal PositionString As String)
            ' Forwards with Nothing state.
            Me.UpdateBoundaryPositionsWithNewFilenameAsync(APIKey, UserGuid, oldXMLFilename, newXMLFilename, PositionString, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateBoundaryPositionsWithNewFilenameAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal oldXMLFilename As String, ByVal newXMLFilename As String, ByVal PositionString As String, ByVal userState As Object)
            If (Me.UpdateBoundaryPositionsWithNewFilenameOperationCompleted Is Nothing) Then
                Me.UpdateBoundaryPositionsWithNewFilenameOperationCompleted = AddressOf Me.OnUpdateBoundaryPositionsWithNewFilenameOperationCompleted
            End If
            ' Non-blocking rename-and-update call using the same five-element array.
            Me.InvokeAsync("UpdateBoundaryPositionsWithNewFilename", New Object() {APIKey, UserGuid, oldXMLFilename, newXMLFilename, PositionString}, Me.UpdateBoundaryPositionsWithNewFilenameOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateBoundaryPositionsWithNewFilenameOperationCompleted(ByVal arg As Object)
            ' Reports completion only to attached handlers.
            If (Not (Me.UpdateBoundaryPositionsWithNewFilenameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateBoundaryPositionsWithNewFilenameCompleted(Me, New UpdateBoundaryPositionsWithNewFilenameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetJobIdFromSoilSampleId", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetJobIdFromSoilSampleId(ByVal APIKey As String, ByVal UserGuid As String, ByVal SoilSampleId As Long) As Long
            ' SoilSampleId is boxed as a Long and serialized as a 64-bit integer. The returned job
            ' id is also a Long.
            Dim results() As Object = Me.Invoke("GetJobIdFromSoilSampleId", New Object() {APIKey, UserGuid, SoilSampleId})
            ' CType of Nothing to Long yields 0, so a missing value reads as job id 0.
            Return CType(results(0),Long)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetJobIdFromSoilSampleIdAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal SoilSampleId As Long)
            ' Forwards with Nothing as the state object, matching the other short async overloads.
            Me.GetJobIdFromSoilSampleIdAsync(APIKey, UserGuid, SoilSampleId, Nothing)
        End Sub
        
    End Class
    
End Namespace
