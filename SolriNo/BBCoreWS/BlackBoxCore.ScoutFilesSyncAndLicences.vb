' Exposes a set of remote SOAP operations as methods on a SoapHttpClientProtocol subclass, each
' offered both as a blocking call and as an event-based asynchronous call. A blocking method packs
' its arguments, in declared order, into an Object array, passes it to Invoke under the
' operation's name, and converts the first result element to the declared return type. Each pair
' of asynchronous overloads funnels into one overload that lazily caches a completion delegate and
' starts InvokeAsync with an optional userState. When the call finishes, a private handler
' repackages the InvokeCompletedEventArgs into that operation's own Completed event. The cached
' delegate and the event belong to the instance, so every call to the same operation on one proxy
' shares them.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace BBCoreWS
    
    Partial Public Class BlackBoxCore
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Binds the method to document/literal wrapped SOAP: the request body is a single element
        ''' named after the operation, in the given request namespace, holding one child element per
        ''' parameter. The action string and both namespaces must match what the service publishes,
        ''' or the server will not route the request to the operation or read its arguments.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfMasterRecordFiles", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfMasterRecordFiles(ByVal APIKey As String, ByVal UserGuid As String) As String
            ' Invoke finds this method by the name string, reflects its parameters and serializes
            ' the array against them by position, so the string must equal the method's own name
            ' and the array order must equal the parameter order. The call blocks until the
            ' response arrives; a SOAP fault from the server surfaces as a SoapException and a
            ' transport failure as a WebException, both thrown straight to the caller.
            Dim results() As Object = Me.Invoke("GetListOfMasterRecordFiles", New Object() {APIKey, UserGuid})
            ' Element 0 of the results array holds the deserialized return value. With Option
            ' Strict Off, CType performs the narrowing from Object at run time, and a Nothing
            ' element simply comes back as a Nothing string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload that supplies Nothing as userState, so callers cannot tell
        ''' overlapping completions of this operation apart by state.
        ''' </summary>
        Public Overloads Sub GetListOfMasterRecordFilesAsync(ByVal APIKey As String, ByVal UserGuid As String)
            Me.GetListOfMasterRecordFilesAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        ''' <summary>
        ''' Carries the real work for both asynchronous overloads; userState travels untouched to
        ''' the Completed event and can also be passed to CancelAsync to target this particular
        ''' call.
        ''' </summary>
        Public Overloads Sub GetListOfMasterRecordFilesAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            ' Creates the callback delegate only on first use and keeps it on the instance, so
            ' later calls reuse one delegate instead of allocating a new one each time.
            If (Me.GetListOfMasterRecordFilesOperationCompleted Is Nothing) Then
                Me.GetListOfMasterRecordFilesOperationCompleted = AddressOf Me.OnGetListOfMasterRecordFilesOperationCompleted
            End If
            ' Returns at once without waiting for the server. InvokeAsync creates an async
            ' operation for userState, and the callback is posted back through it, so in a UI
            ' application the completion runs on the context that started the call.
            Me.InvokeAsync("GetListOfMasterRecordFiles", New Object() {APIKey, UserGuid}, Me.GetListOfMasterRecordFilesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the outcome of every asynchronous GetListOfMasterRecordFiles call made on this
        ''' instance.
        ''' </summary>
        Private Sub OnGetListOfMasterRecordFilesOperationCompleted(ByVal arg As Object)
            ' The Event-suffixed name is the backing field Visual Basic creates for the event; it
            ' is Nothing while no handler is attached, and in that case the outcome, including any
            ' error, is silently dropped.
            If (Not (Me.GetListOfMasterRecordFilesCompletedEvent) Is Nothing) Then
                ' The cast holds because InvokeAsync always passes InvokeCompletedEventArgs to its
                ' callback; Results, Error, Cancelled and UserState all come from it.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands the raw Results array over unchanged. On a failed or cancelled call, Error
                ' or Cancelled is set and the array carries no usable return value, so handlers
                ' must check those flags before reading it.
                RaiseEvent GetListOfMasterRecordFilesCompleted(Me, New GetListOfMasterRecordFilesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same wrapped literal binding as the other operations; this request element carries three
        ''' children.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfScoutFiles", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfScoutFiles(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String) As String
            ' Because the array is typed Object, swapping UserGuid and DeviceGuid here would still
            ' compile. Both would be sent as strings under the wrong element names, for example
            ' the device value arriving as UserGuid.
            Dim results() As Object = Me.Invoke("GetListOfScoutFiles", New Object() {APIKey, UserGuid, DeviceGuid})
            ' Returns whatever text the response carries; no parsing or validation happens on the
            ' client side.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState to the full overload below.
        ''' </summary>
        Public Overloads Sub GetListOfScoutFilesAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String)
            Me.GetListOfScoutFilesAsync(APIKey, UserGuid, DeviceGuid, Nothing)
        End Sub
        
        ''' <summary>
        ''' Keeps the same three-argument order as the blocking GetListOfScoutFiles, so both paths
        ''' send identical request bodies.
        ''' </summary>
        Public Overloads Sub GetListOfScoutFilesAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal userState As Object)
            ' Lazy, one-time creation of the completion delegate for this operation.
            If (Me.GetListOfScoutFilesOperationCompleted Is Nothing) Then
                Me.GetListOfScoutFilesOperationCompleted = AddressOf Me.OnGetListOfScoutFilesOperationCompleted
            End If
            ' The argument array is built fresh on every call, so later changes to caller
            ' variables cannot affect a request that is already in flight.
            Me.InvokeAsync("GetListOfScoutFiles", New Object() {APIKey, UserGuid, DeviceGuid}, Me.GetListOfScoutFilesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Translates the generic completion into the GetListOfScoutFiles-specific event.
        ''' </summary>
        Private Sub OnGetListOfScoutFilesOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the completion is discarded and no error is raised anywhere.
            If (Not (Me.GetListOfScoutFilesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler runs on the context captured at the start of the call, so
                ' subscribers may touch UI elements bound to that context.
                RaiseEvent GetListOfScoutFilesCompleted(Me, New GetListOfScoutFilesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The action and namespaces here must stay in step with the service's description of
        ''' GetMasterRecordFile.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetMasterRecordFile", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMasterRecordFile(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String) As String
            ' Three children are sent in order: APIKey, UserGuid, Filename. The file name goes
            ' over as plain text, and no path checking is done here.
            Dim results() As Object = Me.Invoke("GetMasterRecordFile", New Object() {APIKey, UserGuid, Filename})
            ' The file arrives as a single String, so its content must be representable as text in
            ' the SOAP body.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Overload without state; completions from it carry a Nothing UserState.
        ''' </summary>
        Public Overloads Sub GetMasterRecordFileAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String)
            Me.GetMasterRecordFileAsync(APIKey, UserGuid, Filename, Nothing)
        End Sub
        
        ''' <summary>
        ''' Several of these calls may run at once; distinct userState values let the Completed
        ''' handler match each result to its request.
        ''' </summary>
        Public Overloads Sub GetMasterRecordFileAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, ByVal userState As Object)
            ' The delegate is shared by every concurrent GetMasterRecordFile call on this
            ' instance.
            If (Me.GetMasterRecordFileOperationCompleted Is Nothing) Then
                Me.GetMasterRecordFileOperationCompleted = AddressOf Me.OnGetMasterRecordFileOperationCompleted
            End If
            ' Sends the same three-element array as the blocking form, but through the event-based
            ' asynchronous pattern.
            Me.InvokeAsync("GetMasterRecordFile", New Object() {APIKey, UserGuid, Filename}, Me.GetMasterRecordFileOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Fires GetMasterRecordFileCompleted once per finished asynchronous call.
        ''' </summary>
        Private Sub OnGetMasterRecordFileOperationCompleted(ByVal arg As Object)
            ' Subscribing after a call starts but before it completes is enough, because this
            ' check happens only at completion time.
            If (Not (Me.GetMasterRecordFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps Results, Error, Cancelled and UserState into the operation's own event
                ' argument type.
                RaiseEvent GetMasterRecordFileCompleted(Me, New GetMasterRecordFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Wrapped binding with four child elements in the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetScoutFile", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetScoutFile(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal Filename As String) As String
            ' Order matters by position: APIKey, UserGuid, DeviceGuid, Filename.
            ' GetMasterRecordFile sends the same data minus DeviceGuid, so the two cannot be
            ' swapped for each other.
            Dim results() As Object = Me.Invoke("GetScoutFile", New Object() {APIKey, UserGuid, DeviceGuid, Filename})
            ' Converts the returned Object to String; a missing value yields Nothing, not an empty
            ' string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Supplies Nothing for userState and delegates onward.
        ''' </summary>
        Public Overloads Sub GetScoutFileAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal Filename As String)
            Me.GetScoutFileAsync(APIKey, UserGuid, DeviceGuid, Filename, Nothing)
        End Sub
        
        ''' <summary>
        ''' Full asynchronous form of GetScoutFile, taking all four arguments plus the caller's
        ''' state.
        ''' </summary>
        Public Overloads Sub GetScoutFileAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal Filename As String, ByVal userState As Object)
            ' Only the first call creates the delegate; after that the cached one is reused.
            If (Me.GetScoutFileOperationCompleted Is Nothing) Then
                Me.GetScoutFileOperationCompleted = AddressOf Me.OnGetScoutFileOperationCompleted
            End If
            ' Any exception from the request is captured in the completion arguments instead of
            ' being thrown to this caller.
            Me.InvokeAsync("GetScoutFile", New Object() {APIKey, UserGuid, DeviceGuid, Filename}, Me.GetScoutFileOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for GetScoutFile calls.
        ''' </summary>
        Private Sub OnGetScoutFileOperationCompleted(ByVal arg As Object)
            ' Skips event construction entirely when nothing is listening.
            If (Not (Me.GetScoutFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Reads the fields from the cast InvokeCompletedEventArgs and raises the typed
                ' event to subscribers.
                RaiseEvent GetScoutFileCompleted(Me, New GetScoutFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binding for CheckForCorruptZipFiles; the request holds two children.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckForCorruptZipFiles", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckForCorruptZipFiles(ByVal APIKey As String, ByVal UserGuid As String) As String
            ' Only the key and user identifiers are sent; the check itself happens entirely on the
            ' server.
            Dim results() As Object = Me.Invoke("CheckForCorruptZipFiles", New Object() {APIKey, UserGuid})
            ' The textual server response is returned as is.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Stateless overload; completions report a Nothing UserState.
        ''' </summary>
        Public Overloads Sub CheckForCorruptZipFilesAsync(ByVal APIKey As String, ByVal UserGuid As String)
            Me.CheckForCorruptZipFilesAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same two-argument order as the blocking form.
        ''' </summary>
        Public Overloads Sub CheckForCorruptZipFilesAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            ' One delegate per instance, created on demand.
            If (Me.CheckForCorruptZipFilesOperationCompleted Is Nothing) Then
                Me.CheckForCorruptZipFilesOperationCompleted = AddressOf Me.OnCheckForCorruptZipFilesOperationCompleted
            End If
            ' Starts the request and returns; the result arrives through
            ' CheckForCorruptZipFilesCompleted.
            Me.InvokeAsync("CheckForCorruptZipFiles", New Object() {APIKey, UserGuid}, Me.CheckForCorruptZipFilesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Dispatches the finished CheckForCorruptZipFiles call to its subscribers.
        ''' </summary>
        Private Sub OnCheckForCorruptZipFilesOperationCompleted(ByVal arg As Object)
            ' No subscriber means the result is lost.
            If (Not (Me.CheckForCorruptZipFilesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error is non-Nothing when the call failed, and handlers should test it first.
                RaiseEvent CheckForCorruptZipFilesCompleted(Me, New CheckForCorruptZipFilesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The operation name ChecLastLogFile is used exactly as spelled in the action string, the
        ''' Invoke name and the method name. Changing any one of them alone would break the mapping
        ''' between client and service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ChecLastLogFile", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ChecLastLogFile(ByVal APIKey As String, ByVal UserGuid As String) As String
            ' Invoke relies on the method name ChecLastLogFile matching this string exactly.
            Dim results() As Object = Me.Invoke("ChecLastLogFile", New Object() {APIKey, UserGuid})
            ' String result passed straight through.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Supplies Nothing as userState.
        ''' </summary>
        Public Overloads Sub ChecLastLogFileAsync(ByVal APIKey As String, ByVal UserGuid As String)
            Me.ChecLastLogFileAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        ''' <summary>
        ''' The spelling must match in the InvokeAsync name as well.
        ''' </summary>
        Public Overloads Sub ChecLastLogFileAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            ' Cached delegate, created on first use.
            If (Me.ChecLastLogFileOperationCompleted Is Nothing) Then
                Me.ChecLastLogFileOperationCompleted = AddressOf Me.OnChecLastLogFileOperationCompleted
            End If
            ' Asynchronous start, with the same two arguments as the blocking call.
            Me.InvokeAsync("ChecLastLogFile", New Object() {APIKey, UserGuid}, Me.ChecLastLogFileOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raised once per finished ChecLastLogFile call.
        ''' </summary>
        Private Sub OnChecLastLogFileOperationCompleted(ByVal arg As Object)
            ' Nothing attached to the event means no notification is sent.
            If (Not (Me.ChecLastLogFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds the typed arguments from the generic completion data.
                RaiseEvent ChecLastLogFileCompleted(Me, New ChecLastLogFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binding for SetCustomerSync; one of its four children is a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SetCustomerSync", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetCustomerSync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal NewSyncStatus As Boolean) As Boolean
            ' NewSyncStatus is boxed as a Boolean and serialized as the text true or false inside
            ' its element.
            Dim results() As Object = Me.Invoke("SetCustomerSync", New Object() {APIKey, UserGuid, CustomerGuid, NewSyncStatus})
            ' A Boolean return; if results(0) were Nothing, CType would give False, which looks
            ' the same as a real False reply.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Delegates with a Nothing userState.
        ''' </summary>
        Public Overloads Sub SetCustomerSyncAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal NewSyncStatus As Boolean)
            Me.SetCustomerSyncAsync(APIKey, UserGuid, CustomerGuid, NewSyncStatus, Nothing)
        End Sub
        
        ''' <summary>
        ''' Four-argument asynchronous form, matching the blocking method's order.
        ''' </summary>
        Public Overloads Sub SetCustomerSyncAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal NewSyncStatus As Boolean, ByVal userState As Object)
            ' Lazily caches the callback for SetCustomerSync.
            If (Me.SetCustomerSyncOperationCompleted Is Nothing) Then
                Me.SetCustomerSyncOperationCompleted = AddressOf Me.OnSetCustomerSyncOperationCompleted
            End If
            ' The Boolean is boxed into the Object array just as in the blocking call.
            Me.InvokeAsync("SetCustomerSync", New Object() {APIKey, UserGuid, CustomerGuid, NewSyncStatus}, Me.SetCustomerSyncOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for SetCustomerSync.
        ''' </summary>
        Private Sub OnSetCustomerSyncOperationCompleted(ByVal arg As Object)
            ' Returns quietly when no handler exists.
            If (Not (Me.SetCustomerSyncCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the Boolean reply inside the Results array.
                RaiseEvent SetCustomerSyncCompleted(Me, New SetCustomerSyncCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as SetCustomerSync, but the third element is named FarmGuid.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SetFarmSync", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetFarmSync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGuid As String, ByVal NewSyncStatus As Boolean) As Boolean
            ' Element names come from the parameter names, so this request differs from
            ' SetCustomerSync only by FarmGuid and the operation name.
            Dim results() As Object = Me.Invoke("SetFarmSync", New Object() {APIKey, UserGuid, FarmGuid, NewSyncStatus})
            ' A Nothing element would convert to False.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' No-state overload.
        ''' </summary>
        Public Overloads Sub SetFarmSyncAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGuid As String, ByVal NewSyncStatus As Boolean)
            Me.SetFarmSyncAsync(APIKey, UserGuid, FarmGuid, NewSyncStatus, Nothing)
        End Sub
        
        ''' <summary>
        ''' Full overload; userState is passed back through the Completed event.
        ''' </summary>
        Public Overloads Sub SetFarmSyncAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGuid As String, ByVal NewSyncStatus As Boolean, ByVal userState As Object)
            ' Creates the delegate once and keeps it on the instance.
            If (Me.SetFarmSyncOperationCompleted Is Nothing) Then
                Me.SetFarmSyncOperationCompleted = AddressOf Me.OnSetFarmSyncOperationCompleted
            End If
            ' Sends APIKey, UserGuid, FarmGuid and NewSyncStatus in that order.
            Me.InvokeAsync("SetFarmSync", New Object() {APIKey, UserGuid, FarmGuid, NewSyncStatus}, Me.SetFarmSyncOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises SetFarmSyncCompleted when the call finishes.
        ''' </summary>
        Private Sub OnSetFarmSyncOperationCompleted(ByVal arg As Object)
            ' Without subscribers, the Boolean result and any error are discarded.
            If (Not (Me.SetFarmSyncCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes Results, Error, Cancelled and UserState to the typed event arguments.
                RaiseEvent SetFarmSyncCompleted(Me, New SetFarmSyncCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Third of the sync setters; the identifying element here is FieldGuid.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SetFieldSync", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetFieldSync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal NewSyncStatus As Boolean) As Boolean
            ' Array order must match the parameter list, or FieldGuid and NewSyncStatus would be
            ' serialized under the wrong element names.
            Dim results() As Object = Me.Invoke("SetFieldSync", New Object() {APIKey, UserGuid, FieldGuid, NewSyncStatus})
            ' Boolean conversion of the first result element.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub SetFieldSyncAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal NewSyncStatus As Boolean)
            Me.SetFieldSyncAsync(APIKey, UserGuid, FieldGuid, NewSyncStatus, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of SetFieldSync.
        ''' </summary>
        Public Overloads Sub SetFieldSyncAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal NewSyncStatus As Boolean, ByVal userState As Object)
            ' Lazy, one-time delegate assignment.
            If (Me.SetFieldSyncOperationCompleted Is Nothing) Then
                Me.SetFieldSyncOperationCompleted = AddressOf Me.OnSetFieldSyncOperationCompleted
            End If
            ' Returns before the server replies.
            Me.InvokeAsync("SetFieldSync", New Object() {APIKey, UserGuid, FieldGuid, NewSyncStatus}, Me.SetFieldSyncOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for SetFieldSync.
        ''' </summary>
        Private Sub OnSetFieldSyncOperationCompleted(ByVal arg As Object)
            ' Checks the Visual Basic event backing field before doing any work.
            If (Not (Me.SetFieldSyncCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the typed event with the captured outcome.
                RaiseEvent SetFieldSyncCompleted(Me, New SetFieldSyncCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binding for SetBoundaryAsPrimary, with four string children.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SetBoundaryAsPrimary", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetBoundaryAsPrimary(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal BoundaryJobGuid As String) As String
            ' Both FieldGuid and BoundaryJobGuid are strings, so mixing up their positions would
            ' compile and be sent without complaint.
            Dim results() As Object = Me.Invoke("SetBoundaryAsPrimary", New Object() {APIKey, UserGuid, FieldGuid, BoundaryJobGuid})
            ' Returns the server's reply text unchanged.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Stateless overload.
        ''' </summary>
        Public Overloads Sub SetBoundaryAsPrimaryAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal BoundaryJobGuid As String)
            Me.SetBoundaryAsPrimaryAsync(APIKey, UserGuid, FieldGuid, BoundaryJobGuid, Nothing)
        End Sub
        
        ''' <summary>
        ''' Full asynchronous form; argument order matches the blocking call.
        ''' </summary>
        Public Overloads Sub SetBoundaryAsPrimaryAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal BoundaryJobGuid As String, ByVal userState As Object)
            ' The delegate is cached after first use.
            If (Me.SetBoundaryAsPrimaryOperationCompleted Is Nothing) Then
                Me.SetBoundaryAsPrimaryOperationCompleted = AddressOf Me.OnSetBoundaryAsPrimaryOperationCompleted
            End If
            ' The request is started on the protocol's asynchronous path.
            Me.InvokeAsync("SetBoundaryAsPrimary", New Object() {APIKey, UserGuid, FieldGuid, BoundaryJobGuid}, Me.SetBoundaryAsPrimaryOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for SetBoundaryAsPrimary.
        ''' </summary>
        Private Sub OnSetBoundaryAsPrimaryOperationCompleted(ByVal arg As Object)
            ' Drops the result if there is no subscriber.
            If (Not (Me.SetBoundaryAsPrimaryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the completion data to the typed event.
                RaiseEvent SetBoundaryAsPrimaryCompleted(Me, New SetBoundaryAsPrimaryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binding for GetMaxNumberOfFieldNoteLicenses; the reply is an integer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetMaxNumberOfFieldNoteLicenses", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMaxNumberOfFieldNoteLicenses(ByVal APIKey As String, ByVal UserGuid As String) As Integer
            ' Sends only the key and user identifiers.
            Dim results() As Object = Me.Invoke("GetMaxNumberOfFieldNoteLicenses", New Object() {APIKey, UserGuid})
            ' Converts to Integer; a Nothing element would become 0, which looks the same as a
            ' real zero limit.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Supplies Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetMaxNumberOfFieldNoteLicensesAsync(ByVal APIKey As String, ByVal UserGuid As String)
            Me.GetMaxNumberOfFieldNoteLicensesAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form with the caller's state.
        ''' </summary>
        Public Overloads Sub GetMaxNumberOfFieldNoteLicensesAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            ' Lazy delegate creation.
            If (Me.GetMaxNumberOfFieldNoteLicensesOperationCompleted Is Nothing) Then
                Me.GetMaxNumberOfFieldNoteLicensesOperationCompleted = AddressOf Me.OnGetMaxNumberOfFieldNoteLicensesOperationCompleted
            End If
            ' Starts the request; the integer arrives through the Completed event.
            Me.InvokeAsync("GetMaxNumberOfFieldNoteLicenses", New Object() {APIKey, UserGuid}, Me.GetMaxNumberOfFieldNoteLicensesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for GetMaxNumberOfFieldNoteLicenses.
        ''' </summary>
        Private Sub OnGetMaxNumberOfFieldNoteLicensesOperationCompleted(ByVal arg As Object)
            ' No handler means no notification.
            If (Not (Me.GetMaxNumberOfFieldNoteLicensesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers find the integer in Results, provided Error is Nothing.
                RaiseEvent GetMaxNumberOfFieldNoteLicensesCompleted(Me, New GetMaxNumberOfFieldNoteLicensesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' TestPath is the only operation here that takes no parameters, so its wrapper element is
        ''' sent empty.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/TestPath", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TestPath() As String
            ' New Object(-1) {} declares an upper bound of -1, which gives a zero-length array, so
            ' no child elements are sent. Passing Nothing instead would not match the reflected
            ' empty parameter list in the same way.
            Dim results() As Object = Me.Invoke("TestPath", New Object(-1) {})
            ' String result from the parameterless call.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards a Nothing userState.
        ''' </summary>
        Public Overloads Sub TestPathAsync()
            Me.TestPathAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Only userState is accepted, because the operation itself takes no arguments.
        ''' </summary>
        Public Overloads Sub TestPathAsync(ByVal userState As Object)
            ' The delegate is created on first use.
            If (Me.TestPathOperationCompleted Is Nothing) Then
                Me.TestPathOperationCompleted = AddressOf Me.OnTestPathOperationCompleted
            End If
            ' Reuses the same empty-array form as the blocking call.
            Me.InvokeAsync("TestPath", New Object(-1) {}, Me.TestPathOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for TestPath.
        ''' </summary>
        Private Sub OnTestPathOperationCompleted(ByVal arg As Object)
            ' Exits early when nothing is subscribed.
            If (Not (Me.TestPathCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises TestPathCompleted with the captured outcome.
                RaiseEvent TestPathCompleted(Me, New TestPathCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binding for AddLicenseLog, with four string children and a Boolean reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddLicenseLog", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddLicenseLog(ByVal APIKey As String, ByVal UserGuid As String, ByVal WebSiteAddress As String, ByVal OtherData As String) As Boolean
            ' WebSiteAddress and OtherData are sent as free text in that order; nothing on this
            ' side checks their content or length.
            Dim results() As Object = Me.Invoke("AddLicenseLog", New Object() {APIKey, UserGuid, WebSiteAddress, OtherData})
            ' Boolean reply; a Nothing element converts to False.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' No-state overload.
        ''' </summary>
        Public Overloads Sub AddLicenseLogAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal WebSiteAddress As String, ByVal OtherData As String)
            Me.AddLicenseLogAsync(APIKey, UserGuid, WebSiteAddress, OtherData, Nothing)
        End Sub
        
        ''' <summary>
        ''' Full asynchronous form of AddLicenseLog.
        ''' </summary>
        Public Overloads Sub AddLicenseLogAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal WebSiteAddress As String, ByVal OtherData As String, ByVal userState As Object)
            ' Lazy delegate assignment.
            If (Me.AddLicenseLogOperationCompleted Is Nothing) Then
                Me.AddLicenseLogOperationCompleted = AddressOf Me.OnAddLicenseLogOperationCompleted
            End If
            ' Sends the same four-element array as the blocking method.
            Me.InvokeAsync("AddLicenseLog", New Object() {APIKey, UserGuid, WebSiteAddress, OtherData}, Me.AddLicenseLogOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for AddLicenseLog.
        ''' </summary>
        Private Sub OnAddLicenseLogOperationCompleted(ByVal arg As Object)
            ' Result discarded if there is no subscriber.
            If (Not (Me.AddLicenseLogCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed event raised with the captured completion data.
                RaiseEvent AddLicenseLogCompleted(Me, New AddLicenseLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binding for ClearSyncFlagForAllCustomers; only the key and user identifiers are sent,
        ''' and no customer identifier is passed.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ClearSyncFlagForAllCustomers", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ClearSyncFlagForAllCustomers(ByVal APIKey As String, ByVal UserGuid As String) As Boolean
            ' The request carries only APIKey and UserGuid, so any scoping of the operation is up
            ' to the server.
            Dim results() As Object = Me.Invoke("ClearSyncFlagForAllCustomers", New Object() {APIKey, UserGuid})
            ' A Nothing element converts to False here.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub ClearSyncFlagForAllCustomersAsync(ByVal APIKey As String, ByVal UserGuid As String)
            Me.ClearSyncFlagForAllCustomersAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form with the caller's state.
        ''' </summary>
        Public Overloads Sub ClearSyncFlagForAllCustomersAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            ' The delegate is created once per instance.
            If (Me.ClearSyncFlagForAllCustomersOperationCompleted Is Nothing) Then
                Me.ClearSyncFlagForAllCustomersOperationCompleted = AddressOf Me.OnClearSyncFlagForAllCustomersOperationCompleted
            End If
            ' The request starts, and control returns to the caller right away.
            Me.InvokeAsync("ClearSyncFlagForAllCustomers", New Object() {APIKey, UserGuid}, Me.ClearSyncFlagForAllCustomersOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for ClearSyncFlagForAllCustomers.
        ''' </summary>
        Private Sub OnClearSyncFlagForAllCustomersOperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.ClearSyncFlagForAllCustomersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the typed event for subscribers.
                RaiseEvent ClearSyncFlagForAllCustomersCompleted(Me, New ClearSyncFlagForAllCustomersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binding for GetListOfLimeProductRangeWithColours; its third child is a 64-bit integer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfLimeProductRangeWithColours", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfLimeProductRangeWithColours(ByVal APIKey As String, ByVal UserGuid As String, ByVal LimeProductId As Long) As String
            ' LimeProductId is boxed as a Long and serialized as a long element. An Integer
            ' argument from the caller widens to Long before boxing, so for example 42 goes out as
            ' the long value 42.
            Dim results() As Object = Me.Invoke("GetListOfLimeProductRangeWithColours", New Object() {APIKey, UserGuid, LimeProductId})
            ' The list is returned as one String; any structure inside it is left to the caller to
            ' parse.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Supplies Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetListOfLimeProductRangeWithColoursAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal LimeProductId As Long)
            Me.GetListOfLimeProductRangeWithColoursAsync(APIKey, UserGuid, LimeProductId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Full asynchronous overload; LimeProductId keeps its Long type into the array.
        ''' </summary>
        Public Overloads Sub GetListOfLimeProductRangeWithColoursAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal LimeProductId As Long, ByVal userState As Object)
            ' Lazy creation of the completion delegate.
            If (Me.GetListOfLimeProductRangeWithColoursOperationCompleted Is Nothing) Then
                Me.GetListOfLimeProductRangeWithColoursOperationCompleted = AddressOf Me.OnGetListOfLimeProductRangeWithColoursOperationCompleted
            End If
            ' Sends the same three elements as the blocking call.
            Me.InvokeAsync("GetListOfLimeProductRangeWithColours", New Object() {APIKey, UserGuid, LimeProductId}, Me.GetListOfLimeProductRangeWithColoursOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for GetListOfLimeProductRangeWithColours.
        ''' </summary>
        Private Sub OnGetListOfLimeProductRangeWithColoursOperationCompleted(ByVal arg As Object)
            ' No subscriber means the result is dropped.
            If (Not (Me.GetListOfLimeProductRangeWithColoursCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the outcome on through the operation's typed event.
                RaiseEvent GetListOfLimeProductRangeWithColoursCompleted(Me, New GetListOfLimeProductRangeWithColoursCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
