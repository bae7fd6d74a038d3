' Wraps a set of remote SOAP operations so that callers can run each one either blocking or in the
' background. The operations cover editing fields and jobs, moving jobs, counting and deleting
' customers and farms, and listing and deleting log files. Every operation follows the same path:
' a public function packs its arguments into an object array for Invoke, which sends the request
' and hands back the reply values; an Async overload sends the same operation through InvokeAsync;
' and a private handler turns the finished call into the matching Completed event. Each operation
' keeps its own lazily created completion callback in a field, and every later async call on this
' instance reuses it. Option Strict Off lets implicit conversions compile, but every reply value
' here is still converted explicitly with CType.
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
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/EditField", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EditField(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal FieldName As String) As Boolean
            ' Invoke serializes this array as the wrapped, literal request body of the operation
            ' named here, so the elements must stay in the same order as this function's
            ' parameters. The reply comes back as an object array whose first element holds the
            ' return value. A SOAP fault or a transport failure surfaces as an exception thrown
            ' from Invoke, not as a False result.
            Dim results() As Object = Me.Invoke("EditField", New Object() {APIKey, UserGuid, FieldGuid, FieldName})
            ' CType converts the first reply element to Boolean. If that element is Nothing, the
            ' VB conversion yields False, so a False result alone cannot tell a refusal from an
            ' empty reply.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EditFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal FieldName As String)
            ' Forwards to the full overload with Nothing as the user state. Handlers then receive
            ' Nothing in UserState and cannot use it to tell overlapping EditField calls apart.
            Me.EditFieldAsync(APIKey, UserGuid, FieldGuid, FieldName, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EditFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal FieldName As String, ByVal userState As Object)
            ' The callback delegate is built only on the first async call and is then reused.
            ' Every EditFieldAsync on this instance therefore finishes through
            ' OnEditFieldOperationCompleted.
            If (Me.EditFieldOperationCompleted Is Nothing) Then
                ' AddressOf binds the private handler to this instance, so the completion event is
                ' raised by the same proxy object that started the call.
                Me.EditFieldOperationCompleted = AddressOf Me.OnEditFieldOperationCompleted
            End If
            ' InvokeAsync returns at once and the request runs in the background. When it
            ' finishes, the event-based async machinery posts the callback through the
            ' synchronization context that was current when the call started, such as a UI thread.
            ' userState travels unchanged to the Completed event.
            Me.InvokeAsync("EditField", New Object() {APIKey, UserGuid, FieldGuid, FieldName}, Me.EditFieldOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the framework's completion object for an EditField call and republishes it as
        ''' the typed EditFieldCompleted event.
        ''' </summary>
        Private Sub OnEditFieldOperationCompleted(ByVal arg As Object)
            ' EditFieldCompletedEvent is the backing delegate that VB keeps for the
            ' EditFieldCompleted event. When nobody has subscribed, the reply is dropped without
            ' notice, including any error it carries.
            If (Not (Me.EditFieldCompletedEvent) Is Nothing) Then
                ' InvokeAsync passes its callback an InvokeCompletedEventArgs, so this cast holds
                ' for calls started by EditFieldAsync. Its Results array mirrors the one Invoke
                ' would have returned.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState are passed through as they arrived. A failed call
                ' therefore reaches subscribers as a populated Error rather than as a thrown
                ' exception.
                RaiseEvent EditFieldCompleted(Me, New EditFieldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetNumOfJobsForFarm", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNumOfJobsForFarm(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmGuid As String) As Integer
            ' Four values go out in this order: key, user, customer identifier, farm identifier.
            ' The reply's first element is the integer the server returns for that pair.
            Dim results() As Object = Me.Invoke("GetNumOfJobsForFarm", New Object() {APIKey, UserGuid, CustomerGuid, FarmGuid})
            ' A Nothing reply element converts to 0 under CType, so a zero result may also mean
            ' the server sent no value.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetNumOfJobsForFarmAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmGuid As String)
            ' Forwards with Nothing as the user state. Overlapping calls then cannot be matched to
            ' their results through UserState.
            Me.GetNumOfJobsForFarmAsync(APIKey, UserGuid, CustomerGuid, FarmGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetNumOfJobsForFarmAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmGuid As String, ByVal userState As Object)
            ' Lazily creates the callback the first time, as the other async overloads do, and
            ' reuses it for every later call on this instance.
            If (Me.GetNumOfJobsForFarmOperationCompleted Is Nothing) Then
                Me.GetNumOfJobsForFarmOperationCompleted = AddressOf Me.OnGetNumOfJobsForFarmOperationCompleted
            End If
            ' The array must match GetNumOfJobsForFarm's parameter list in order and count.
            ' InvokeAsync looks the operation up by this name string and serializes through that
            ' function's SOAP metadata, so renaming either one breaks both the blocking call and
            ' the async call.
            Me.InvokeAsync("GetNumOfJobsForFarm", New Object() {APIKey, UserGuid, CustomerGuid, FarmGuid}, Me.GetNumOfJobsForFarmOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns a finished GetNumOfJobsForFarm call into the typed GetNumOfJobsForFarmCompleted
        ''' event, carrying the reply array unchanged.
        ''' </summary>
        Private Sub OnGetNumOfJobsForFarmOperationCompleted(ByVal arg As Object)
            ' Without subscribers the integer result and any error are discarded. Nothing is
            ' cached for later retrieval.
            If (Not (Me.GetNumOfJobsForFarmCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNumOfJobsForFarmCompleted(Me, New GetNumOfJobsForFarmCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeleteFarm", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteFarm(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGuid As String) As Boolean
            ' Only three values go out here: the farm is identified by its identifier alone, with
            ' no customer identifier alongside it as GetNumOfJobsForFarm takes.
            Dim results() As Object = Me.Invoke("DeleteFarm", New Object() {APIKey, UserGuid, FarmGuid})
            ' As with the other Boolean replies, a Nothing element becomes False, and a server
            ' fault has already been thrown by Invoke before this line runs.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DeleteFarmAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGuid As String)
            ' Forwards with Nothing as the user state.
            Me.DeleteFarmAsync(APIKey, UserGuid, FarmGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DeleteFarmAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGuid As String, ByVal userState As Object)
            ' Lazily builds the DeleteFarm callback on first use; later calls share it.
            If (Me.DeleteFarmOperationCompleted Is Nothing) Then
                Me.DeleteFarmOperationCompleted = AddressOf Me.OnDeleteFarmOperationCompleted
            End If
            ' Starts the background request with the same three values as DeleteFarm, in the same
            ' order.
            Me.InvokeAsync("DeleteFarm", New Object() {APIKey, UserGuid, FarmGuid}, Me.DeleteFarmOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for DeleteFarmAsync; it raises DeleteFarmCompleted only when at least
        ''' one handler is attached.
        ''' </summary>
        Private Sub OnDeleteFarmOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteFarmCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteFarmCompleted(Me, New DeleteFarmCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetNumOfJobsForCustomer", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNumOfJobsForCustomer(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String) As Integer
            ' Three values go out: key, user and customer identifier. The server's integer reply
            ' is the first element of the result array.
            Dim results() As Object = Me.Invoke("GetNumOfJobsForCustomer", New Object() {APIKey, UserGuid, CustomerGuid})
            ' A missing reply element converts to 0, which is indistinguishable from a genuine
            ' zero count.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetNumOfJobsForCustomerAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String)
            ' Forwards with Nothing as the user state.
            Me.GetNumOfJobsForCustomerAsync(APIKey, UserGuid, CustomerGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetNumOfJobsForCustomerAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal userState As Object)
            ' The callback is created once per proxy instance and shared by every
            ' GetNumOfJobsForCustomerAsync call.
            If (Me.GetNumOfJobsForCustomerOperationCompleted Is Nothing) Then
                Me.GetNumOfJobsForCustomerOperationCompleted = AddressOf Me.OnGetNumOfJobsForCustomerOperationCompleted
            End If
            ' The operation name string must stay identical to the blocking function's name,
            ' because InvokeAsync resolves the SOAP metadata through it.
            Me.InvokeAsync("GetNumOfJobsForCustomer", New Object() {APIKey, UserGuid, CustomerGuid}, Me.GetNumOfJobsForCustomerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Republishes the finished GetNumOfJobsForCustomer call as its typed Completed event,
        ''' keeping the Error, Cancelled and UserState values.
        ''' </summary>
        Private Sub OnGetNumOfJobsForCustomerOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetNumOfJobsForCustomerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNumOfJobsForCustomerCompleted(Me, New GetNumOfJobsForCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeleteCustomer", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteCustomer(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String) As Boolean
            ' Sends the same three values as GetNumOfJobsForCustomer but to the DeleteCustomer
            ' operation. The reply is read back as a Boolean.
            Dim results() As Object = Me.Invoke("DeleteCustomer", New Object() {APIKey, UserGuid, CustomerGuid})
            ' False may come from the server or from a Nothing reply element. Faults arrive as
            ' exceptions from Invoke instead.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DeleteCustomerAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String)
            ' Forwards with Nothing as the user state.
            Me.DeleteCustomerAsync(APIKey, UserGuid, CustomerGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DeleteCustomerAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal userState As Object)
            ' Lazily creates the DeleteCustomer callback on the first async call.
            If (Me.DeleteCustomerOperationCompleted Is Nothing) Then
                Me.DeleteCustomerOperationCompleted = AddressOf Me.OnDeleteCustomerOperationCompleted
            End If
            ' Runs in the background; the outcome reaches callers only through
            ' DeleteCustomerCompleted.
            Me.InvokeAsync("DeleteCustomer", New Object() {APIKey, UserGuid, CustomerGuid}, Me.DeleteCustomerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for DeleteCustomerAsync; with no subscribers the result is silently
        ''' dropped.
        ''' </summary>
        Private Sub OnDeleteCustomerOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteCustomerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteCustomerCompleted(Me, New DeleteCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MoveSingleJobToNewField", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MoveSingleJobToNewField(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobGuid As String, ByVal NewCustomerGuid As String, ByVal NewFarmGuid As String, ByVal NewFieldGuid As String) As Boolean
            ' Sends one job identifier followed by the destination customer, farm and field
            ' identifiers, so the caller must pass all three destination values on every call.
            ' Order matters, because all six are plain strings and a swap would not be caught at
            ' compile time.
            Dim results() As Object = Me.Invoke("MoveSingleJobToNewField", New Object() {APIKey, UserGuid, JobGuid, NewCustomerGuid, NewFarmGuid, NewFieldGuid})
            ' The Boolean reply is taken from the first result element. A Nothing element reads as
            ' False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub MoveSingleJobToNewFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobGuid As String, ByVal NewCustomerGuid As String, ByVal NewFarmGuid As String, ByVal NewFieldGuid As String)
            ' Forwards with Nothing as the user state.
            Me.MoveSingleJobToNewFieldAsync(APIKey, UserGuid, JobGuid, NewCustomerGuid, NewFarmGuid, NewFieldGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub MoveSingleJobToNewFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobGuid As String, ByVal NewCustomerGuid As String, ByVal NewFarmGuid As String, ByVal NewFieldGuid As String, ByVal userState As Object)
            ' The callback is built once and then reused by every MoveSingleJobToNewFieldAsync on
            ' this instance.
            If (Me.MoveSingleJobToNewFieldOperationCompleted Is Nothing) Then
                Me.MoveSingleJobToNewFieldOperationCompleted = AddressOf Me.OnMoveSingleJobToNewFieldOperationCompleted
            End If
            ' The six values keep the same order as the blocking call, since InvokeAsync
            ' serializes them through MoveSingleJobToNewField's parameter list.
            Me.InvokeAsync("MoveSingleJobToNewField", New Object() {APIKey, UserGuid, JobGuid, NewCustomerGuid, NewFarmGuid, NewFieldGuid}, Me.MoveSingleJobToNewFieldOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises MoveSingleJobToNewFieldCompleted from the framework's completion data, passing
        ''' any error through instead of throwing it.
        ''' </summary>
        Private Sub OnMoveSingleJobToNewFieldOperationCompleted(ByVal arg As Object)
            If (Not (Me.MoveSingleJobToNewFieldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MoveSingleJobToNewFieldCompleted(Me, New MoveSingleJobToNewFieldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MoveJobsToNewField", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MoveJobsToNewField(ByVal APIKey As String, ByVal UserGuid As String, ByVal OldCustomerGuid As String, ByVal OldFarmGuid As String, ByVal OldFieldGuid As String, ByVal NewCustomerGuid As String, ByVal NewFarmGuid As String, ByVal NewFieldGuid As String) As Boolean
            ' Eight values go out in a fixed order: key and user, then the old customer, farm and
            ' field identifiers, then the new ones. Swapping the two triples would send the source
            ' as the destination, and because all are strings the compiler cannot detect it.
            Dim results() As Object = Me.Invoke("MoveJobsToNewField", New Object() {APIKey, UserGuid, OldCustomerGuid, OldFarmGuid, OldFieldGuid, NewCustomerGuid, NewFarmGuid, NewFieldGuid})
            ' A Nothing reply element converts to False, the same result as an explicit server
            ' refusal.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub MoveJobsToNewFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal OldCustomerGuid As String, ByVal OldFarmGuid As String, ByVal OldFieldGuid As String, ByVal NewCustomerGuid As String, ByVal NewFarmGuid As String, ByVal NewFieldGuid As String)
            ' Forwards with Nothing as the user state.
            Me.MoveJobsToNewFieldAsync(APIKey, UserGuid, OldCustomerGuid, OldFarmGuid, OldFieldGuid, NewCustomerGuid, NewFarmGuid, NewFieldGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub MoveJobsToNewFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal OldCustomerGuid As String, ByVal OldFarmGuid As String, ByVal OldFieldGuid As String, ByVal NewCustomerGuid As String, ByVal NewFarmGuid As String, ByVal NewFieldGuid As String, ByVal userState As Object)
            ' Lazily creates the MoveJobsToNewField callback and keeps it for later calls.
            If (Me.MoveJobsToNewFieldOperationCompleted Is Nothing) Then
                Me.MoveJobsToNewFieldOperationCompleted = AddressOf Me.OnMoveJobsToNewFieldOperationCompleted
            End If
            ' The array repeats the blocking call's order of old triple then new triple. Changing
            ' it here without changing MoveJobsToNewField would send values under the wrong
            ' element names.
            Me.InvokeAsync("MoveJobsToNewField", New Object() {APIKey, UserGuid, OldCustomerGuid, OldFarmGuid, OldFieldGuid, NewCustomerGuid, NewFarmGuid, NewFieldGuid}, Me.MoveJobsToNewFieldOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for MoveJobsToNewFieldAsync; the event fires only when a handler is
        ''' attached.
        ''' </summary>
        Private Sub OnMoveJobsToNewFieldOperationCompleted(ByVal arg As Object)
            If (Not (Me.MoveJobsToNewFieldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MoveJobsToNewFieldCompleted(Me, New MoveJobsToNewFieldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MoveJobToField", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MoveJobToField(ByVal APIKEY As String, ByVal UserGuid As String, ByVal JobGuid As String, ByVal CustomerName As String, ByVal FarmName As String, ByVal FieldName As String) As Boolean
            ' Unlike MoveSingleJobToNewField, the destination is passed as three name strings
            ' rather than identifiers, after the job identifier. The parameter spelled APIKEY
            ' still goes first, in the same position as the APIKey of the other operations.
            Dim results() As Object = Me.Invoke("MoveJobToField", New Object() {APIKEY, UserGuid, JobGuid, CustomerName, FarmName, FieldName})
            ' The Boolean comes from the first reply element, and Nothing converts to False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub MoveJobToFieldAsync(ByVal APIKEY As String, ByVal UserGuid As String, ByVal JobGuid As String, ByVal CustomerName As String, ByVal FarmName As String, ByVal FieldName As String)
            ' Forwards with Nothing as the user state.
            Me.MoveJobToFieldAsync(APIKEY, UserGuid, JobGuid, CustomerName, FarmName, FieldName, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub MoveJobToFieldAsync(ByVal APIKEY As String, ByVal UserGuid As String, ByVal JobGuid As String, ByVal CustomerName As String, ByVal FarmName As String, ByVal FieldName As String, ByVal userState As Object)
            ' Builds the MoveJobToField callback only once per proxy instance.
            If (Me.MoveJobToFieldOperationCompleted Is Nothing) Then
                Me.MoveJobToFieldOperationCompleted = AddressOf Me.OnMoveJobToFieldOperationCompleted
            End If
            ' Sends the six values in the same order as MoveJobToField; completion goes to
            ' OnMoveJobToFieldOperationCompleted.
            Me.InvokeAsync("MoveJobToField", New Object() {APIKEY, UserGuid, JobGuid, CustomerName, FarmName, FieldName}, Me.MoveJobToFieldOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Republishes a finished MoveJobToField call as MoveJobToFieldCompleted.
        ''' </summary>
        Private Sub OnMoveJobToFieldOperationCompleted(ByVal arg As Object)
            If (Not (Me.MoveJobToFieldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MoveJobToFieldCompleted(Me, New MoveJobToFieldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfLogFiles", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfLogFiles(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String) As String()
            ' Sends key, user and device identifier. The first reply element is expected to hold
            ' an array of strings.
            Dim results() As Object = Me.Invoke("GetListOfLogFiles", New Object() {APIKey, UserGuid, DeviceGuid})
            ' CType on an array type is a reference conversion. If the reply element is Nothing
            ' the function returns Nothing rather than an empty array, so callers should check
            ' before iterating.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfLogFilesAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String)
            ' Forwards with Nothing as the user state.
            Me.GetListOfLogFilesAsync(APIKey, UserGuid, DeviceGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfLogFilesAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal userState As Object)
            ' Lazily creates the GetListOfLogFiles callback, shared by all later async calls.
            If (Me.GetListOfLogFilesOperationCompleted Is Nothing) Then
                Me.GetListOfLogFilesOperationCompleted = AddressOf Me.OnGetListOfLogFilesOperationCompleted
            End If
            ' Starts the background request; the string array arrives later in the Completed
            ' event's Results.
            Me.InvokeAsync("GetListOfLogFiles", New Object() {APIKey, UserGuid, DeviceGuid}, Me.GetListOfLogFilesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the finished GetListOfLogFiles call into its typed event, so subscribers must also
        ''' handle an array that may be Nothing.
        ''' </summary>
        Private Sub OnGetListOfLogFilesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListOfLogFilesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListOfLogFilesCompleted(Me, New GetListOfLogFilesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeleteLogFile", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteLogFile(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal LogFilename As String) As String
            ' Four values go out, ending with the log file name as given. Unlike the other delete
            ' operations, this one returns text rather than a Boolean.
            Dim results() As Object = Me.Invoke("DeleteLogFile", New Object() {APIKey, UserGuid, DeviceGuid, LogFilename})
            ' The returned string is passed through as the server sent it. It can be Nothing when
            ' the reply element is empty.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DeleteLogFileAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal LogFilename As String)
            ' Forwards with Nothing as the user state.
            Me.DeleteLogFileAsync(APIKey, UserGuid, DeviceGuid, LogFilename, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DeleteLogFileAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal LogFilename As String, ByVal userState As Object)
            ' Builds the DeleteLogFile callback on the first async call only.
            If (Me.DeleteLogFileOperationCompleted Is Nothing) Then
                Me.DeleteLogFileOperationCompleted = AddressOf Me.OnDeleteLogFileOperationCompleted
            End If
            ' Sends the same four values as DeleteLogFile, in the same order, in the background.
            Me.InvokeAsync("DeleteLogFile", New Object() {APIKey, UserGuid, DeviceGuid, LogFilename}, Me.DeleteLogFileOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for DeleteLogFileAsync; the text reply and any error reach
        ''' subscribers through DeleteLogFileCompleted.
        ''' </summary>
        Private Sub OnDeleteLogFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteLogFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteLogFileCompleted(Me, New DeleteLogFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/EditJobDetails", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EditJobDetails(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobGuid As String, ByVal VehicleName As String, ByVal OperatorName As String, ByVal ImplementName As String, ByVal JobType As String, ByVal Width As Double, ByVal LayerName As String, ByVal FillColour As String) As Boolean
            ' Ten values go out: key, user and job identifier, four descriptive strings, Width as
            ' a Double, then the layer name and the fill colour. The XML serializer writes the
            ' Double in culture-invariant form, so the width is not affected by the local decimal
            ' separator.
            Dim results() As Object = Me.Invoke("EditJobDetails", New Object() {APIKey, UserGuid, JobGuid, VehicleName, OperatorName, ImplementName, JobType, Width, LayerName, FillColour})
            ' A Nothing reply element converts to False; server faults have already surfaced as
            ' exceptions from Invoke.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EditJobDetailsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobGuid As String, ByVal VehicleName As String, ByVal OperatorName As String, ByVal ImplementName As String, ByVal JobType As String, ByVal Width As Double)
            ' Forwards with Nothing as the user state.
            Me.EditJobDetailsAsync(APIKey, UserGuid, JobGuid, VehicleName, OperatorName, ImplementName, JobType, Width, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EditJobDetailsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobGuid As String, ByVal VehicleName As String, ByVal OperatorName As String, ByVal ImplementName As String, ByVal JobType As String, ByVal Width As Double, ByVal userState As Object)
            ' Lazily creates the EditJobDetails callback, as the other async overloads do.
            If (Me.EditJobDetailsOperationCompleted Is Nothing) Then
                Me.EditJobDetailsOperationCompleted = AddressOf Me.OnEditJobDetailsOperationCompleted
            End If
            ' Starts the background call; its completion is routed through
            ' OnEditJobDetailsOperationCompleted.
            Me.InvokeAsync("EditJobDetails", New Object() {APIKey, UserGuid, JobGuid, VehicleName, OperatorName, ImplementName, JobType, Width}, Me.EditJobDetailsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Republishes a finished EditJobDetails call as EditJobDetailsCompleted, passing Error and
        ''' Cancelled through unchanged.
        ''' </summary>
        Private Sub OnEditJobDetailsOperationCompleted(ByVal arg As Object)
            If (Not (Me.EditJobDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EditJobDetailsCompleted(Me, New EditJobDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/EditJobDetailsNew", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EditJobDetailsNew(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobGuid As String, ByVal VehicleName As String, ByVal OperatorName As String, ByVal ImplementName As String, ByVal JobType As String, ByVal Width As Double, ByVal OperationSubType As String, ByVal FillColour As String) As Boolean
            ' Same shape as EditJobDetails, except that the ninth value is an operation sub-type
            ' string where EditJobDetails sends a layer name. The fill colour stays in tenth
            ' position.
            Dim results() As Object = Me.Invoke("EditJobDetailsNew", New Object() {APIKey, UserGuid, JobGuid, VehicleName, OperatorName, ImplementName, JobType, Width, OperationSubType, FillColour})
            ' The Boolean result comes from the first reply element, and Nothing reads as False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EditJobDetailsNewAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobGuid As String, ByVal VehicleName As String, ByVal OperatorName As String, ByVal ImplementName As String, ByVal JobType As String, ByVal Width As Double, ByVal OperationSubType As String, ByVal FillColour As String)
            ' Forwards all ten values with Nothing as the user state.
            Me.EditJobDetailsNewAsync(APIKey, UserGuid, JobGuid, VehicleName, OperatorName, ImplementName, JobType, Width, OperationSubType, FillColour, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EditJobDetailsNewAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobGuid As String, ByVal VehicleName As String, ByVal OperatorName As String, ByVal ImplementName As String, ByVal JobType As String, ByVal Width As Double, ByVal OperationSubType As String, ByVal FillColour As String, ByVal userState As Object)
            ' The callback is created only on the first EditJobDetailsNewAsync call and then
            ' reused.
            If (Me.EditJobDetailsNewOperationCompleted Is Nothing) Then
                Me.EditJobDetailsNewOperationCompleted = AddressOf Me.OnEditJobDetailsNewOperationCompleted
            End If
            ' The ten values keep EditJobDetailsNew's order, which InvokeAsync relies on when it
            ' serializes them under that operation's element names.
            Me.InvokeAsync("EditJobDetailsNew", New Object() {APIKey, UserGuid, JobGuid, VehicleName, OperatorName, ImplementName, JobType, Width, OperationSubType, FillColour}, Me.EditJobDetailsNewOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Final completion handler. Like the others, it raises its event only when subscribers
        ''' exist, and it wraps the framework's results in the operation's typed event arguments.
        ''' </summary>
        Private Sub OnEditJobDetailsNewOperationCompleted(ByVal arg As Object)
            If (Not (Me.EditJobDetailsNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EditJobDetailsNewCompleted(Me, New EditJobDetailsNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
