' Exposes SOAP operations of a remote service inside a proxy class derived from
' SoapHttpClientProtocol: editing and deleting vehicles, listing, adding, editing and deleting
' implements, operators and job types, and listing device types and models. Most operations come
' as a blocking method that calls Invoke and casts the first result, an Async pair that starts
' InvokeAsync with an optional user state, and a private handler that turns the library's
' InvokeCompletedEventArgs into a typed Completed event. The Async overload stores that handler
' lazily in a per-operation delegate field and reuses it on later calls. Every request sends an
' API key and a user GUID before the operation's own arguments.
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
        ''' Runs when an AddVehicle call started through InvokeAsync ends. The library passes the
        ''' completion data as Object because the callback has the SendOrPostCallback shape, so it
        ''' has to be cast back. A failed or cancelled request does not throw here; the error and
        ''' the cancel flag travel inside the event args to the subscribers.
        ''' </summary>
        Private Sub OnAddVehicleOperationCompleted(ByVal arg As Object)
            ' AddVehicleCompletedEvent is the hidden delegate field Visual Basic creates for the
            ' AddVehicleCompleted event, and it is Nothing while no handler is attached.
            ' RaiseEvent would do nothing in that case anyway, so the check only skips the cast
            ' and the allocation of event args that no one would read.
            If (Not (Me.AddVehicleCompletedEvent) Is Nothing) Then
                ' The cast holds as long as this method is reached only through the delegate
                ' handed to InvokeAsync, which always supplies InvokeCompletedEventArgs; any other
                ' caller passing a different object would get an InvalidCastException.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is the same kind of object array that the blocking methods index at 0,
                ' and UserState is the object given to the Async overload, so one shared handler
                ' can tell overlapping calls apart.
                RaiseEvent AddVehicleCompleted(Me, New AddVehicleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/EditVehicle", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EditVehicle(ByVal APIKey As String, ByVal UserGuid As String, ByVal VehicleGuid As String, ByVal VehicleName As String, ByVal RegNumber As String) As String
            ' Invoke serialises the arguments into a wrapped, literal SOAP body under the
            ' namespace named in the attribute, posts it to the proxy's Url and blocks until the
            ' reply is parsed. Values are matched to parameters by position, so the array order
            ' must follow the parameter list, and the element names come from the parameter names,
            ' so renaming a parameter changes the message the server receives.
            Dim results() As Object = Me.Invoke("EditVehicle", New Object() {APIKey, UserGuid, VehicleGuid, VehicleName, RegNumber})
            ' Index 0 holds the operation's return value. A SOAP fault from the server is raised
            ' by Invoke as a SoapException, so this line runs only when a normal response arrived.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EditVehicleAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal VehicleGuid As String, ByVal VehicleName As String, ByVal RegNumber As String)
            ' Passing Nothing as the user state means completion events for this call carry no
            ' marker; use the longer overload when several EditVehicle calls may be in flight at
            ' once.
            Me.EditVehicleAsync(APIKey, UserGuid, VehicleGuid, VehicleName, RegNumber, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EditVehicleAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal VehicleGuid As String, ByVal VehicleName As String, ByVal RegNumber As String, ByVal userState As Object)
            ' The delegate is built on the first async EditVehicle call and kept in the field, so
            ' later calls reuse one instance. The check is not locked, but two threads racing here
            ' would each assign a delegate bound to the same method on the same proxy, so either
            ' result behaves the same.
            If (Me.EditVehicleOperationCompleted Is Nothing) Then
                Me.EditVehicleOperationCompleted = AddressOf Me.OnEditVehicleOperationCompleted
            End If
            ' InvokeAsync returns at once; the request runs in the background and the stored
            ' delegate is called when it finishes. The library captures the synchronisation
            ' context current at this call, so a call started on a UI thread has its completion
            ' handler run back on that thread.
            Me.InvokeAsync("EditVehicle", New Object() {APIKey, UserGuid, VehicleGuid, VehicleName, RegNumber}, Me.EditVehicleOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The sender passed to subscribers is this proxy instance, which lets a handler attached
        ''' to several proxies know which one finished.
        ''' </summary>
        Private Sub OnEditVehicleOperationCompleted(ByVal arg As Object)
            If (Not (Me.EditVehicleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The same four values are forwarded unchanged; nothing is inspected or filtered
                ' before subscribers receive them.
                RaiseEvent EditVehicleCompleted(Me, New EditVehicleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeleteVehicle", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteVehicle(ByVal APIKey As String, ByVal UserGuid As String, ByVal VehicleGuid As String) As String
            ' Only the key, the user GUID and the vehicle GUID are sent, all as plain strings;
            ' this side does no format check on the GUIDs before they go on the wire.
            Dim results() As Object = Me.Invoke("DeleteVehicle", New Object() {APIKey, UserGuid, VehicleGuid})
            ' The returned string is handed back as is; what its content means is left to the
            ' caller.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DeleteVehicleAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal VehicleGuid As String)
            ' Forwards to the four-argument overload with no user state.
            Me.DeleteVehicleAsync(APIKey, UserGuid, VehicleGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DeleteVehicleAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal VehicleGuid As String, ByVal userState As Object)
            ' First-use set-up of the DeleteVehicle completion delegate; nothing in this code
            ' clears the field again, so the handler stays bound for the life of the proxy.
            If (Me.DeleteVehicleOperationCompleted Is Nothing) Then
                Me.DeleteVehicleOperationCompleted = AddressOf Me.OnDeleteVehicleOperationCompleted
            End If
            ' The argument array is filled before the request is queued, so reassigning the
            ' caller's variables afterwards does not change a request already started.
            Me.InvokeAsync("DeleteVehicle", New Object() {APIKey, UserGuid, VehicleGuid}, Me.DeleteVehicleOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for DeleteVehicle. A call stopped through the proxy's CancelAsync
        ''' with the same user state still ends here, with Cancelled set in the args rather than an
        ''' exception thrown.
        ''' </summary>
        Private Sub OnDeleteVehicleOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteVehicleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteVehicleCompleted(Me, New DeleteVehicleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfImplements", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfImplements(ByVal APIKey As String, ByVal UserGuid As String) As String
            ' The list comes back as one string rather than a typed collection, so any splitting
            ' or parsing of its entries happens in the caller.
            Dim results() As Object = Me.Invoke("GetListOfImplements", New Object() {APIKey, UserGuid})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfImplementsAsync(ByVal APIKey As String, ByVal UserGuid As String)
            ' Convenience overload; completions started here report Nothing as their user state.
            Me.GetListOfImplementsAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfImplementsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            ' Lazily binds OnGetListOfImplementsOperationCompleted, so the field is non-null for
            ' every InvokeAsync call made below.
            If (Me.GetListOfImplementsOperationCompleted Is Nothing) Then
                Me.GetListOfImplementsOperationCompleted = AddressOf Me.OnGetListOfImplementsOperationCompleted
            End If
            ' Two values, matching the two parameters declared by the blocking method of the same
            ' operation name.
            Me.InvokeAsync("GetListOfImplements", New Object() {APIKey, UserGuid}, Me.GetListOfImplementsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for GetListOfImplements, reached only through the delegate stored
        ''' above.
        ''' </summary>
        Private Sub OnGetListOfImplementsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListOfImplementsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListOfImplementsCompleted(Me, New GetListOfImplementsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddImplement", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddImplement(ByVal APIKey As String, ByVal UserGuid As String, ByVal ImplementName As String, ByVal ImplementWidth As Single, ByVal ImplementSwitchType As Short) As String
            ' ImplementWidth is a Single and ImplementSwitchType a Short, so they are written as
            ' xs:float and xs:short. Because Option Strict is off, a caller may pass an Integer
            ' for the Short; a value such as 40000 is outside the Short range of -32768 to 32767
            ' and throws OverflowException at the call, before any request is built.
            Dim results() As Object = Me.Invoke("AddImplement", New Object() {APIKey, UserGuid, ImplementName, ImplementWidth, ImplementSwitchType})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddImplementAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal ImplementName As String, ByVal ImplementWidth As Single, ByVal ImplementSwitchType As Short)
            ' Forwards to the overload with a user state, passing Nothing.
            Me.AddImplementAsync(APIKey, UserGuid, ImplementName, ImplementWidth, ImplementSwitchType, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddImplementAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal ImplementName As String, ByVal ImplementWidth As Single, ByVal ImplementSwitchType As Short, ByVal userState As Object)
            ' Binds the AddImplement completion handler once per proxy instance.
            If (Me.AddImplementOperationCompleted Is Nothing) Then
                Me.AddImplementOperationCompleted = AddressOf Me.OnAddImplementOperationCompleted
            End If
            ' The Single and Short are boxed into the Object array but keep their runtime types,
            ' so the serialiser still writes them with their numeric schema types.
            Me.InvokeAsync("AddImplement", New Object() {APIKey, UserGuid, ImplementName, ImplementWidth, ImplementSwitchType}, Me.AddImplementOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handler for AddImplement; it runs whether the request succeeded, failed or was
        ''' cancelled, and only the args tell which.
        ''' </summary>
        Private Sub OnAddImplementOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddImplementCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddImplementCompleted(Me, New AddImplementCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/EditImplement", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EditImplement(ByVal APIKey As String, ByVal UserGuid As String, ByVal ImplementGuid As String, ByVal ImplementName As String, ByVal ImplementWidth As Single, ByVal ImplementSwitchType As Short) As String
            ' After the implement GUID every field that AddImplement takes is sent again, so an
            ' edit always transmits name, width and switch type together; the array has six
            ' entries in declared order.
            Dim results() As Object = Me.Invoke("EditImplement", New Object() {APIKey, UserGuid, ImplementGuid, ImplementName, ImplementWidth, ImplementSwitchType})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EditImplementAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal ImplementGuid As String, ByVal ImplementName As String, ByVal ImplementWidth As Single, ByVal ImplementSwitchType As Short)
            ' Delegates with a Nothing user state.
            Me.EditImplementAsync(APIKey, UserGuid, ImplementGuid, ImplementName, ImplementWidth, ImplementSwitchType, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EditImplementAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal ImplementGuid As String, ByVal ImplementName As String, ByVal ImplementWidth As Single, ByVal ImplementSwitchType As Short, ByVal userState As Object)
            ' Same lazy binding pattern, keyed to the EditImplement field so each operation keeps
            ' its own handler.
            If (Me.EditImplementOperationCompleted Is Nothing) Then
                Me.EditImplementOperationCompleted = AddressOf Me.OnEditImplementOperationCompleted
            End If
            ' The six values must stay in the same order as in the blocking EditImplement, since
            ' both feed the same wrapped request.
            Me.InvokeAsync("EditImplement", New Object() {APIKey, UserGuid, ImplementGuid, ImplementName, ImplementWidth, ImplementSwitchType}, Me.EditImplementOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for EditImplement.
        ''' </summary>
        Private Sub OnEditImplementOperationCompleted(ByVal arg As Object)
            If (Not (Me.EditImplementCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EditImplementCompleted(Me, New EditImplementCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeleteImplement", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteImplement(ByVal APIKey As String, ByVal UserGuid As String, ByVal ImplementGuid As String) As String
            ' Deletion needs only the implement GUID besides the key and user GUID; no other
            ' implement field is sent.
            Dim results() As Object = Me.Invoke("DeleteImplement", New Object() {APIKey, UserGuid, ImplementGuid})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DeleteImplementAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal ImplementGuid As String)
            ' Forwards with no user state.
            Me.DeleteImplementAsync(APIKey, UserGuid, ImplementGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DeleteImplementAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal ImplementGuid As String, ByVal userState As Object)
            If (Me.DeleteImplementOperationCompleted Is Nothing) Then
                Me.DeleteImplementOperationCompleted = AddressOf Me.OnDeleteImplementOperationCompleted
            End If
            ' Starts the delete in the background and returns without waiting for the server.
            Me.InvokeAsync("DeleteImplement", New Object() {APIKey, UserGuid, ImplementGuid}, Me.DeleteImplementOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises DeleteImplementCompleted when at least one handler is attached.
        ''' </summary>
        Private Sub OnDeleteImplementOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteImplementCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteImplementCompleted(Me, New DeleteImplementCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfOperators", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfOperators(ByVal APIKey As String, ByVal UserGuid As String) As String
            ' Like the other list operations here, only the key and the user GUID go out, and the
            ' answer is a single string.
            Dim results() As Object = Me.Invoke("GetListOfOperators", New Object() {APIKey, UserGuid})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfOperatorsAsync(ByVal APIKey As String, ByVal UserGuid As String)
            ' Overload without a user state.
            Me.GetListOfOperatorsAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfOperatorsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            If (Me.GetListOfOperatorsOperationCompleted Is Nothing) Then
                Me.GetListOfOperatorsOperationCompleted = AddressOf Me.OnGetListOfOperatorsOperationCompleted
            End If
            ' Background version of GetListOfOperators; the result reaches callers only through
            ' GetListOfOperatorsCompleted.
            Me.InvokeAsync("GetListOfOperators", New Object() {APIKey, UserGuid}, Me.GetListOfOperatorsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for GetListOfOperators.
        ''' </summary>
        Private Sub OnGetListOfOperatorsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListOfOperatorsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListOfOperatorsCompleted(Me, New GetListOfOperatorsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddOperator", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddOperator(ByVal APIKey As String, ByVal UserGuid As String, ByVal OperatorName As String) As String
            ' An operator is created from its name alone; nothing besides the key and user GUID
            ' goes with it.
            Dim results() As Object = Me.Invoke("AddOperator", New Object() {APIKey, UserGuid, OperatorName})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddOperatorAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal OperatorName As String)
            ' Forwards with Nothing as user state.
            Me.AddOperatorAsync(APIKey, UserGuid, OperatorName, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddOperatorAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal OperatorName As String, ByVal userState As Object)
            If (Me.AddOperatorOperationCompleted Is Nothing) Then
                Me.AddOperatorOperationCompleted = AddressOf Me.OnAddOperatorOperationCompleted
            End If
            ' Three values, in the same order as the blocking AddOperator.
            Me.InvokeAsync("AddOperator", New Object() {APIKey, UserGuid, OperatorName}, Me.AddOperatorOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handler for AddOperator completions.
        ''' </summary>
        Private Sub OnAddOperatorOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddOperatorCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddOperatorCompleted(Me, New AddOperatorCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/EditOperator", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EditOperator(ByVal APIKey As String, ByVal UserGuid As String, ByVal OperatorGuid As String, ByVal OperatorName As String) As String
            ' The operator GUID comes before the new name; swapping the two strings would still
            ' compile and send, since both parameters are String.
            Dim results() As Object = Me.Invoke("EditOperator", New Object() {APIKey, UserGuid, OperatorGuid, OperatorName})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EditOperatorAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal OperatorGuid As String, ByVal OperatorName As String)
            ' Delegates with no user state.
            Me.EditOperatorAsync(APIKey, UserGuid, OperatorGuid, OperatorName, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EditOperatorAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal OperatorGuid As String, ByVal OperatorName As String, ByVal userState As Object)
            If (Me.EditOperatorOperationCompleted Is Nothing) Then
                Me.EditOperatorOperationCompleted = AddressOf Me.OnEditOperatorOperationCompleted
            End If
            ' Queues EditOperator and returns immediately.
            Me.InvokeAsync("EditOperator", New Object() {APIKey, UserGuid, OperatorGuid, OperatorName}, Me.EditOperatorOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for EditOperator.
        ''' </summary>
        Private Sub OnEditOperatorOperationCompleted(ByVal arg As Object)
            If (Not (Me.EditOperatorCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EditOperatorCompleted(Me, New EditOperatorCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeleteOperator", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteOperator(ByVal APIKey As String, ByVal UserGuid As String, ByVal OperatorGuid As String) As String
            ' Deletes by operator GUID, sent as a string like the other GUIDs in this class.
            Dim results() As Object = Me.Invoke("DeleteOperator", New Object() {APIKey, UserGuid, OperatorGuid})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DeleteOperatorAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal OperatorGuid As String)
            ' Forwards with Nothing as user state.
            Me.DeleteOperatorAsync(APIKey, UserGuid, OperatorGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DeleteOperatorAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal OperatorGuid As String, ByVal userState As Object)
            If (Me.DeleteOperatorOperationCompleted Is Nothing) Then
                Me.DeleteOperatorOperationCompleted = AddressOf Me.OnDeleteOperatorOperationCompleted
            End If
            ' Background form of DeleteOperator.
            Me.InvokeAsync("DeleteOperator", New Object() {APIKey, UserGuid, OperatorGuid}, Me.DeleteOperatorOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises DeleteOperatorCompleted if anyone listens.
        ''' </summary>
        Private Sub OnDeleteOperatorOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteOperatorCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteOperatorCompleted(Me, New DeleteOperatorCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfJobTypes", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfJobTypes(ByVal APIKey As String, ByVal UserGuid As String) As String
            ' Returns the job type list as one string, in the same way as the other list
            ' operations.
            Dim results() As Object = Me.Invoke("GetListOfJobTypes", New Object() {APIKey, UserGuid})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfJobTypesAsync(ByVal APIKey As String, ByVal UserGuid As String)
            ' Overload without a user state.
            Me.GetListOfJobTypesAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfJobTypesAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            If (Me.GetListOfJobTypesOperationCompleted Is Nothing) Then
                Me.GetListOfJobTypesOperationCompleted = AddressOf Me.OnGetListOfJobTypesOperationCompleted
            End If
            ' Background form of GetListOfJobTypes.
            Me.InvokeAsync("GetListOfJobTypes", New Object() {APIKey, UserGuid}, Me.GetListOfJobTypesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for GetListOfJobTypes.
        ''' </summary>
        Private Sub OnGetListOfJobTypesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListOfJobTypesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListOfJobTypesCompleted(Me, New GetListOfJobTypesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddJobType", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddJobType(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobType As String) As Integer
            ' AddJobType returns an Integer, unlike AddImplement and AddOperator, which return
            ' strings.
            Dim results() As Object = Me.Invoke("AddJobType", New Object() {APIKey, UserGuid, JobType})
            ' With Option Strict off, CType turns a Nothing result into 0 instead of throwing, so
            ' a reply without a value reads as 0 here.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddJobTypeAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobType As String)
            ' Forwards with no user state.
            Me.AddJobTypeAsync(APIKey, UserGuid, JobType, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddJobTypeAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobType As String, ByVal userState As Object)
            If (Me.AddJobTypeOperationCompleted Is Nothing) Then
                Me.AddJobTypeOperationCompleted = AddressOf Me.OnAddJobTypeOperationCompleted
            End If
            ' The job type name is the only item-specific value sent.
            Me.InvokeAsync("AddJobType", New Object() {APIKey, UserGuid, JobType}, Me.AddJobTypeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handler for AddJobType completions; the integer result reaches subscribers inside
        ''' Results, not through a return value.
        ''' </summary>
        Private Sub OnAddJobTypeOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddJobTypeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddJobTypeCompleted(Me, New AddJobTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/EditJobType", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EditJobType(ByVal APIKey As String, ByVal UserGuid As String, ByVal Id As Integer, ByVal JobType As String) As String
            ' Job types are identified by an Integer Id, serialised as xs:int, instead of the GUID
            ' strings used for vehicles, implements and operators.
            Dim results() As Object = Me.Invoke("EditJobType", New Object() {APIKey, UserGuid, Id, JobType})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EditJobTypeAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Id As Integer, ByVal JobType As String)
            ' Delegates with Nothing as user state.
            Me.EditJobTypeAsync(APIKey, UserGuid, Id, JobType, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EditJobTypeAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Id As Integer, ByVal JobType As String, ByVal userState As Object)
            If (Me.EditJobTypeOperationCompleted Is Nothing) Then
                Me.EditJobTypeOperationCompleted = AddressOf Me.OnEditJobTypeOperationCompleted
            End If
            ' The Id is boxed into the array as an Integer and keeps that type for serialisation.
            Me.InvokeAsync("EditJobType", New Object() {APIKey, UserGuid, Id, JobType}, Me.EditJobTypeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for EditJobType.
        ''' </summary>
        Private Sub OnEditJobTypeOperationCompleted(ByVal arg As Object)
            If (Not (Me.EditJobTypeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EditJobTypeCompleted(Me, New EditJobTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeleteJobType", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteJobType(ByVal APIKey As String, ByVal UserGuid As String, ByVal Id As Integer) As String
            ' Deletes by the integer Id; no GUID is involved for job types.
            Dim results() As Object = Me.Invoke("DeleteJobType", New Object() {APIKey, UserGuid, Id})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DeleteJobTypeAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Id As Integer)
            ' Forwards with no user state.
            Me.DeleteJobTypeAsync(APIKey, UserGuid, Id, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DeleteJobTypeAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Id As Integer, ByVal userState As Object)
            If (Me.DeleteJobTypeOperationCompleted Is Nothing) Then
                Me.DeleteJobTypeOperationCompleted = AddressOf Me.OnDeleteJobTypeOperationCompleted
            End If
            ' Background form of DeleteJobType.
            Me.InvokeAsync("DeleteJobType", New Object() {APIKey, UserGuid, Id}, Me.DeleteJobTypeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises DeleteJobTypeCompleted when a handler is attached.
        ''' </summary>
        Private Sub OnDeleteJobTypeOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteJobTypeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteJobTypeCompleted(Me, New DeleteJobTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfDeviceTypes", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfDeviceTypes(ByVal APIKey As String, ByVal UserGuid As String) As String
            ' Device types are only listed here; the only values sent are the key and the user
            ' GUID.
            Dim results() As Object = Me.Invoke("GetListOfDeviceTypes", New Object() {APIKey, UserGuid})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfDeviceTypesAsync(ByVal APIKey As String, ByVal UserGuid As String)
            ' Overload without a user state.
            Me.GetListOfDeviceTypesAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfDeviceTypesAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            If (Me.GetListOfDeviceTypesOperationCompleted Is Nothing) Then
                Me.GetListOfDeviceTypesOperationCompleted = AddressOf Me.OnGetListOfDeviceTypesOperationCompleted
            End If
            ' Background form of GetListOfDeviceTypes.
            Me.InvokeAsync("GetListOfDeviceTypes", New Object() {APIKey, UserGuid}, Me.GetListOfDeviceTypesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for GetListOfDeviceTypes.
        ''' </summary>
        Private Sub OnGetListOfDeviceTypesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListOfDeviceTypesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListOfDeviceTypesCompleted(Me, New GetListOfDeviceTypesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfDeviceModels", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfDeviceModels(ByVal APIKey As String, ByVal UserGuid As String) As String
            ' Same request shape as GetListOfDeviceTypes, under the GetListOfDeviceModels action.
            Dim results() As Object = Me.Invoke("GetListOfDeviceModels", New Object() {APIKey, UserGuid})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfDeviceModelsAsync(ByVal APIKey As String, ByVal UserGuid As String)
            ' Forwards with Nothing as user state.
            Me.GetListOfDeviceModelsAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfDeviceModelsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            ' Binds OnGetListOfDeviceModelsOperationCompleted the first time the async form is
            ' used.
            If (Me.GetListOfDeviceModelsOperationCompleted Is Nothing) Then
                Me.GetListOfDeviceModelsOperationCompleted = AddressOf Me.OnGetListOfDeviceModelsOperationCompleted
            End If
            ' Queues GetListOfDeviceModels; its result arrives only through the stored completion
            ' delegate.
            Me.InvokeAsync("GetListOfDeviceModels", New Object() {APIKey, UserGuid}, Me.GetListOfDeviceModelsOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
