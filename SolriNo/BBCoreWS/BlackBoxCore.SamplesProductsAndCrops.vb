' Client calls to a SOAP web service for soil sample plans, pH and P/K/Mg sample results, product
' lists, crop details and lime products, added to the BlackBoxCore partial class. Each operation
' has a blocking function that calls Invoke and casts the first reply value, a short async
' overload that forwards with no user state, and a full async overload that calls InvokeAsync. The
' full overload creates its completion delegate once, on first use, and stores it in a field.
' Later calls reuse that delegate, and a private handler turns the finished call into the
' operation's Completed event. Every request sends the API key and user GUID first, then the
' operation's own values in a fixed order.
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
        Public Overloads Sub GetJobIdFromSoilSampleIdAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal SoilSampleId As Long, ByVal userState As Object)
            ' The completion delegate is built only on the first async call of this operation, and
            ' every later call reuses the same instance, so no delegate is allocated per request.
            If (Me.GetJobIdFromSoilSampleIdOperationCompleted Is Nothing) Then
                ' AddressOf binds the private handler below. InvokeAsync calls it once for each
                ' finished request and passes an InvokeCompletedEventArgs typed as Object.
                Me.GetJobIdFromSoilSampleIdOperationCompleted = AddressOf Me.OnGetJobIdFromSoilSampleIdOperationCompleted
            End If
            ' The array is serialised against the named web method by position, so its order must
            ' match the service's parameter list. The call returns at once and the reply arrives
            ' through the callback. userState comes back untouched as UserState, which lets a
            ' caller with several pending requests match each reply to its request.
            Me.InvokeAsync("GetJobIdFromSoilSampleId", New Object() {APIKey, UserGuid, SoilSampleId}, Me.GetJobIdFromSoilSampleIdOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the request ends, whether it succeeded, failed or was cancelled. InvokeAsync
        ''' posts it through the synchronization context captured when the call began, so in a UI
        ''' application it runs on the thread that started the call.
        ''' </summary>
        Private Sub OnGetJobIdFromSoilSampleIdOperationCompleted(ByVal arg As Object)
            ' The event's backing field stays Nothing until a handler subscribes. With no
            ' subscriber, the reply and any error it carries are discarded without notice.
            If (Not (Me.GetJobIdFromSoilSampleIdCompletedEvent) Is Nothing) Then
                ' This cast holds for calls started by this class, because InvokeAsync always
                ' hands its callback an InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the reply values, with the return value first. Error carries a
                ' transport failure or SOAP fault instead of throwing it, and Cancelled marks a
                ' cancelled call. All four are passed on to subscribers in the operation-specific
                ' args.
                RaiseEvent GetJobIdFromSoilSampleIdCompleted(Me, New GetJobIdFromSoilSampleIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfSoiLSamplePlansForpHMappingByStatus", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfSoiLSamplePlansForpHMappingByStatus(ByVal APIKey As String, ByVal UserGuid As String, ByVal Status As Long) As String
            ' Invoke blocks until the reply arrives and writes APIKey, UserGuid and Status, in
            ' that order, as the wrapped request body. A SOAP fault or network failure comes out
            ' of this line as an exception, not as a return value.
            Dim results() As Object = Me.Invoke("GetListOfSoiLSamplePlansForpHMappingByStatus", New Object() {APIKey, UserGuid, Status})
            ' Element 0 is the web method's return value. Converting to String turns a nil reply
            ' into Nothing rather than raising an error, so callers should check for Nothing
            ' before parsing the list.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfSoiLSamplePlansForpHMappingByStatusAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Status As Long)
            ' Forwards with a Nothing user state. Replies from overlapping calls started this way
            ' therefore carry no state that tells them apart.
            Me.GetListOfSoiLSamplePlansForpHMappingByStatusAsync(APIKey, UserGuid, Status, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfSoiLSamplePlansForpHMappingByStatusAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Status As Long, ByVal userState As Object)
            ' Lazy, one-time creation of the shared callback for this operation; concurrent calls
            ' share it.
            If (Me.GetListOfSoiLSamplePlansForpHMappingByStatusOperationCompleted Is Nothing) Then
                Me.GetListOfSoiLSamplePlansForpHMappingByStatusOperationCompleted = AddressOf Me.OnGetListOfSoiLSamplePlansForpHMappingByStatusOperationCompleted
            End If
            ' Status is a Long, which the XML serializer writes as a long element. The reply goes
            ' to the shared callback together with userState.
            Me.InvokeAsync("GetListOfSoiLSamplePlansForpHMappingByStatus", New Object() {APIKey, UserGuid, Status}, Me.GetListOfSoiLSamplePlansForpHMappingByStatusOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called once per finished status query, carrying the result, the error or the
        ''' cancellation.
        ''' </summary>
        Private Sub OnGetListOfSoiLSamplePlansForpHMappingByStatusOperationCompleted(ByVal arg As Object)
            ' If nobody handles GetListOfSoiLSamplePlansForpHMappingByStatusCompleted, the
            ' finished call is dropped here.
            If (Not (Me.GetListOfSoiLSamplePlansForpHMappingByStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The error from a failed call reaches the subscriber through these args rather
                ' than being thrown on this thread.
                RaiseEvent GetListOfSoiLSamplePlansForpHMappingByStatusCompleted(Me, New GetListOfSoiLSamplePlansForpHMappingByStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfSoiLSamplePlansForpHMappingByStatusAndField", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfSoiLSamplePlansForpHMappingByStatusAndField(ByVal APIKey As String, ByVal UserGuid As String, ByVal Status As Long, ByVal FieldGUID As String) As String
            ' Same as the status query, plus FieldGUID as a fourth value sent as a plain string.
            ' Its format is passed through as given, and the four values must stay in this order.
            Dim results() As Object = Me.Invoke("GetListOfSoiLSamplePlansForpHMappingByStatusAndField", New Object() {APIKey, UserGuid, Status, FieldGUID})
            ' A nil reply converts to Nothing. An empty string and Nothing can both reach the
            ' caller, depending on what the service returns.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfSoiLSamplePlansForpHMappingByStatusAndFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Status As Long, ByVal FieldGUID As String)
            ' Forwards all four values and a Nothing state to the full overload below.
            Me.GetListOfSoiLSamplePlansForpHMappingByStatusAndFieldAsync(APIKey, UserGuid, Status, FieldGUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfSoiLSamplePlansForpHMappingByStatusAndFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Status As Long, ByVal FieldGUID As String, ByVal userState As Object)
            ' The delegate field is checked for Nothing so that only the first call assigns it.
            ' Later calls reuse the stored callback.
            If (Me.GetListOfSoiLSamplePlansForpHMappingByStatusAndFieldOperationCompleted Is Nothing) Then
                Me.GetListOfSoiLSamplePlansForpHMappingByStatusAndFieldOperationCompleted = AddressOf Me.OnGetListOfSoiLSamplePlansForpHMappingByStatusAndFieldOperationCompleted
            End If
            ' The array must list the values in the same order as the synchronous version above.
            ' The reply comes back asynchronously with userState attached.
            Me.InvokeAsync("GetListOfSoiLSamplePlansForpHMappingByStatusAndField", New Object() {APIKey, UserGuid, Status, FieldGUID}, Me.GetListOfSoiLSamplePlansForpHMappingByStatusAndFieldOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Invoked after the field-filtered query ends, on the context captured at the call.
        ''' </summary>
        Private Sub OnGetListOfSoiLSamplePlansForpHMappingByStatusAndFieldOperationCompleted(ByVal arg As Object)
            ' Skips raising the event when no handler is attached.
            If (Not (Me.GetListOfSoiLSamplePlansForpHMappingByStatusAndFieldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the reply, any error, the cancelled flag and the caller's state to
                ' subscribers of the field-level completion event.
                RaiseEvent GetListOfSoiLSamplePlansForpHMappingByStatusAndFieldCompleted(Me, New GetListOfSoiLSamplePlansForpHMappingByStatusAndFieldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfSoiLSampleSampleResultsForpH", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfSoiLSampleSampleResultsForpH(ByVal APIKey As String, ByVal UserGuid As String, ByVal SoilSampleJobId As Long) As String
            ' Sends the job id as a Long along with the two credentials. The service's answer
            ' comes back as a single string.
            Dim results() As Object = Me.Invoke("GetListOfSoiLSampleSampleResultsForpH", New Object() {APIKey, UserGuid, SoilSampleJobId})
            ' Returns the first reply element, which is Nothing if the service returned nil.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfSoiLSampleSampleResultsForpHAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal SoilSampleJobId As Long)
            ' Async entry point without a user state, so the completion event reports UserState as
            ' Nothing.
            Me.GetListOfSoiLSampleSampleResultsForpHAsync(APIKey, UserGuid, SoilSampleJobId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfSoiLSampleSampleResultsForpHAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal SoilSampleJobId As Long, ByVal userState As Object)
            ' First async use of this operation creates the callback and stores it; later uses
            ' skip this branch.
            If (Me.GetListOfSoiLSampleSampleResultsForpHOperationCompleted Is Nothing) Then
                Me.GetListOfSoiLSampleSampleResultsForpHOperationCompleted = AddressOf Me.OnGetListOfSoiLSampleSampleResultsForpHOperationCompleted
            End If
            ' Queues the request and returns immediately. Any failure is reported later through
            ' the Error property, not thrown here.
            Me.InvokeAsync("GetListOfSoiLSampleSampleResultsForpH", New Object() {APIKey, UserGuid, SoilSampleJobId}, Me.GetListOfSoiLSampleSampleResultsForpHOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for the pH results query.
        ''' </summary>
        Private Sub OnGetListOfSoiLSampleSampleResultsForpHOperationCompleted(ByVal arg As Object)
            ' Guard that avoids building event args when nobody is listening.
            If (Not (Me.GetListOfSoiLSampleSampleResultsForpHCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the four completion values in the pH-specific args and raises the event.
                RaiseEvent GetListOfSoiLSampleSampleResultsForpHCompleted(Me, New GetListOfSoiLSampleSampleResultsForpHCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfSoiLSampleSampleResultsForPKMgpH", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfSoiLSampleSampleResultsForPKMgpH(ByVal APIKey As String, ByVal UserGuid As String, ByVal SoilSampleJobId As Long) As String
            ' Same three inputs as the pH query, but sent to the P/K/Mg/pH results operation. The
            ' SOAP action in the attribute and this name string must both point to the same
            ' operation.
            Dim results() As Object = Me.Invoke("GetListOfSoiLSampleSampleResultsForPKMgpH", New Object() {APIKey, UserGuid, SoilSampleJobId})
            ' As with the other list queries, a nil reply becomes Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfSoiLSampleSampleResultsForPKMgpHAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal SoilSampleJobId As Long)
            ' Shorthand overload that supplies Nothing for userState.
            Me.GetListOfSoiLSampleSampleResultsForPKMgpHAsync(APIKey, UserGuid, SoilSampleJobId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfSoiLSampleSampleResultsForPKMgpHAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal SoilSampleJobId As Long, ByVal userState As Object)
            ' One-time setup of the callback for the P/K/Mg/pH results operation.
            If (Me.GetListOfSoiLSampleSampleResultsForPKMgpHOperationCompleted Is Nothing) Then
                Me.GetListOfSoiLSampleSampleResultsForPKMgpHOperationCompleted = AddressOf Me.OnGetListOfSoiLSampleSampleResultsForPKMgpHOperationCompleted
            End If
            ' Sends the job id request asynchronously, with the caller's state travelling
            ' alongside.
            Me.InvokeAsync("GetListOfSoiLSampleSampleResultsForPKMgpH", New Object() {APIKey, UserGuid, SoilSampleJobId}, Me.GetListOfSoiLSampleSampleResultsForPKMgpHOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the P/K/Mg/pH results call finishes.
        ''' </summary>
        Private Sub OnGetListOfSoiLSampleSampleResultsForPKMgpHOperationCompleted(ByVal arg As Object)
            ' Nothing is raised when the completion event has no subscribers.
            If (Not (Me.GetListOfSoiLSampleSampleResultsForPKMgpHCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Errors and cancellation reach the subscriber only through these args, so a
                ' handler should check Error and Cancelled before using Results.
                RaiseEvent GetListOfSoiLSampleSampleResultsForPKMgpHCompleted(Me, New GetListOfSoiLSampleSampleResultsForPKMgpHCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SetSampleResultsForpH", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetSampleResultsForpH(ByVal APIKey As String, ByVal UserGuid As String, ByVal SoilSampleJobId As Long, ByVal FieldGuid As String, ByVal SampleRef As String, ByVal pHValue As Single) As Boolean
            ' Six values in signature order. pHValue is a Single and is written as an XML float,
            ' so a value such as 6.5 arrives exactly, while decimals with no exact float form
            ' arrive rounded to single precision.
            Dim results() As Object = Me.Invoke("SetSampleResultsForpH", New Object() {APIKey, UserGuid, SoilSampleJobId, FieldGuid, SampleRef, pHValue})
            ' The Boolean cast turns a nil reply into False. A caller therefore cannot tell an
            ' empty reply from the service explicitly answering False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetSampleResultsForpHAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal SoilSampleJobId As Long, ByVal FieldGuid As String, ByVal SampleRef As String, ByVal pHValue As Single)
            ' Forwards the six result values with no user state.
            Me.SetSampleResultsForpHAsync(APIKey, UserGuid, SoilSampleJobId, FieldGuid, SampleRef, pHValue, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetSampleResultsForpHAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal SoilSampleJobId As Long, ByVal FieldGuid As String, ByVal SampleRef As String, ByVal pHValue As Single, ByVal userState As Object)
            ' Creates the shared callback on the first async save of a pH result.
            If (Me.SetSampleResultsForpHOperationCompleted Is Nothing) Then
                Me.SetSampleResultsForpHOperationCompleted = AddressOf Me.OnSetSampleResultsForpHOperationCompleted
            End If
            ' The value array mirrors the synchronous save in content and order. The Boolean
            ' outcome arrives later in the completion args.
            Me.InvokeAsync("SetSampleResultsForpH", New Object() {APIKey, UserGuid, SoilSampleJobId, FieldGuid, SampleRef, pHValue}, Me.SetSampleResultsForpHOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the async pH save.
        ''' </summary>
        Private Sub OnSetSampleResultsForpHOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the outcome of the save is never observed, including a
            ' failure.
            If (Not (Me.SetSampleResultsForpHCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Boolean outcome sits in Results, and a fault sits in Error.
                RaiseEvent SetSampleResultsForpHCompleted(Me, New SetSampleResultsForpHCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SetSampleResultsForPKMgpH", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetSampleResultsForPKMgpH(ByVal APIKey As String, ByVal UserGuid As String, ByVal SoilSampleJobId As Long, ByVal FieldGuid As String, ByVal SampleRef As String, ByVal PValue As Single, ByVal KValue As Single, ByVal MgValue As Single, ByVal pHValue As Single) As Boolean
            ' Nine values in order. PValue, KValue, MgValue and pHValue are all Single, so
            ' swapping two of them in this array would compile and silently send each value under
            ' the other's parameter name.
            Dim results() As Object = Me.Invoke("SetSampleResultsForPKMgpH", New Object() {APIKey, UserGuid, SoilSampleJobId, FieldGuid, SampleRef, PValue, KValue, MgValue, pHValue})
            ' As in the pH save, a nil reply converts to False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetSampleResultsForPKMgpHAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal SoilSampleJobId As Long, ByVal FieldGuid As String, ByVal SampleRef As String, ByVal PValue As Single, ByVal KValue As Single, ByVal MgValue As Single, ByVal pHValue As Single)
            ' Passes all nine values on with a Nothing state.
            Me.SetSampleResultsForPKMgpHAsync(APIKey, UserGuid, SoilSampleJobId, FieldGuid, SampleRef, PValue, KValue, MgValue, pHValue, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetSampleResultsForPKMgpHAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal SoilSampleJobId As Long, ByVal FieldGuid As String, ByVal SampleRef As String, ByVal PValue As Single, ByVal KValue As Single, ByVal MgValue As Single, ByVal pHValue As Single, ByVal userState As Object)
            ' Lazily creates and stores the callback for this save operation.
            If (Me.SetSampleResultsForPKMgpHOperationCompleted Is Nothing) Then
                Me.SetSampleResultsForPKMgpHOperationCompleted = AddressOf Me.OnSetSampleResultsForPKMgpHOperationCompleted
            End If
            ' The order of the nutrient values must match the synchronous version exactly, because
            ' the serializer maps them by position.
            Me.InvokeAsync("SetSampleResultsForPKMgpH", New Object() {APIKey, UserGuid, SoilSampleJobId, FieldGuid, SampleRef, PValue, KValue, MgValue, pHValue}, Me.SetSampleResultsForPKMgpHOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handler for the finished P/K/Mg/pH save.
        ''' </summary>
        Private Sub OnSetSampleResultsForPKMgpHOperationCompleted(ByVal arg As Object)
            ' Checks for subscribers before building event args.
            If (Not (Me.SetSampleResultsForPKMgpHCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands the outcome, error, cancelled flag and user state to subscribers of the
                ' save event.
                RaiseEvent SetSampleResultsForPKMgpHCompleted(Me, New SetSampleResultsForPKMgpHCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfFertProducts", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfFertProducts(ByVal APIKey As String, ByVal UserGuid As String) As String
            ' Sends only the two credentials, so the product list is determined entirely on the
            ' service side.
            Dim results() As Object = Me.Invoke("GetListOfFertProducts", New Object() {APIKey, UserGuid})
            ' The returned string is passed through unchanged; a nil reply yields Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfFertProductsAsync(ByVal APIKey As String, ByVal UserGuid As String)
            ' No-state overload for the product list request.
            Me.GetListOfFertProductsAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfFertProductsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            ' On first use, stores the callback that later raises GetListOfFertProductsCompleted.
            If (Me.GetListOfFertProductsOperationCompleted Is Nothing) Then
                Me.GetListOfFertProductsOperationCompleted = AddressOf Me.OnGetListOfFertProductsOperationCompleted
            End If
            ' Queues the two-value request. The reply is raised later through the stored callback.
            Me.InvokeAsync("GetListOfFertProducts", New Object() {APIKey, UserGuid}, Me.GetListOfFertProductsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the product list.
        ''' </summary>
        Private Sub OnGetListOfFertProductsOperationCompleted(ByVal arg As Object)
            ' Drops the result when no listener is attached.
            If (Not (Me.GetListOfFertProductsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the list string as its first element when the call succeeded.
                RaiseEvent GetListOfFertProductsCompleted(Me, New GetListOfFertProductsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfOrganicProducts", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfOrganicProducts(ByVal APIKey As String, ByVal UserGuid As String) As String
            ' Same credential-only request shape as the previous product list, sent to a different
            ' operation name.
            Dim results() As Object = Me.Invoke("GetListOfOrganicProducts", New Object() {APIKey, UserGuid})
            ' Nothing comes back if the service returned nil.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfOrganicProductsAsync(ByVal APIKey As String, ByVal UserGuid As String)
            ' Forwards with userState set to Nothing.
            Me.GetListOfOrganicProductsAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfOrganicProductsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            ' First async call of this operation assigns the callback field; later calls reuse it.
            If (Me.GetListOfOrganicProductsOperationCompleted Is Nothing) Then
                Me.GetListOfOrganicProductsOperationCompleted = AddressOf Me.OnGetListOfOrganicProductsOperationCompleted
            End If
            ' Dispatches the request; its outcome is reported later through the completion event.
            Me.InvokeAsync("GetListOfOrganicProducts", New Object() {APIKey, UserGuid}, Me.GetListOfOrganicProductsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs after the organic product list call finishes.
        ''' </summary>
        Private Sub OnGetListOfOrganicProductsOperationCompleted(ByVal arg As Object)
            ' No subscriber means the reply is ignored.
            If (Not (Me.GetListOfOrganicProductsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the organic-product completion event with the four completion values.
                RaiseEvent GetListOfOrganicProductsCompleted(Me, New GetListOfOrganicProductsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfCrops", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfCrops(ByVal APIKey As String, ByVal UserGuid As String) As String
            ' Credentials only; the crop list comes back as one string.
            Dim results() As Object = Me.Invoke("GetListOfCrops", New Object() {APIKey, UserGuid})
            ' A nil reply is returned as Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfCropsAsync(ByVal APIKey As String, ByVal UserGuid As String)
            ' Stateless shorthand for the crop list request.
            Me.GetListOfCropsAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfCropsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            ' Creates the crop list callback once and keeps it for reuse.
            If (Me.GetListOfCropsOperationCompleted Is Nothing) Then
                Me.GetListOfCropsOperationCompleted = AddressOf Me.OnGetListOfCropsOperationCompleted
            End If
            ' Queues the crop list call and returns immediately.
            Me.InvokeAsync("GetListOfCrops", New Object() {APIKey, UserGuid}, Me.GetListOfCropsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handler for the finished crop list call.
        ''' </summary>
        Private Sub OnGetListOfCropsOperationCompleted(ByVal arg As Object)
            ' Skips event raising when nothing is subscribed.
            If (Not (Me.GetListOfCropsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Delivers the crop list result or its error to subscribers.
                RaiseEvent GetListOfCropsCompleted(Me, New GetListOfCropsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetCropsDetail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCropsDetail(ByVal APIKey As String, ByVal UserGuid As String, ByVal CropId As Long) As String
            ' CropId is sent as a Long after the credentials. It is typically an id read from the
            ' crop list, though this code does not check that.
            Dim results() As Object = Me.Invoke("GetCropsDetail", New Object() {APIKey, UserGuid, CropId})
            ' Detail text for one crop, or Nothing on a nil reply.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetCropsDetailAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CropId As Long)
            ' Forwards the crop id with a Nothing state.
            Me.GetCropsDetailAsync(APIKey, UserGuid, CropId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCropsDetailAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CropId As Long, ByVal userState As Object)
            ' Lazily creates the crop detail callback.
            If (Me.GetCropsDetailOperationCompleted Is Nothing) Then
                Me.GetCropsDetailOperationCompleted = AddressOf Me.OnGetCropsDetailOperationCompleted
            End If
            ' The three values go out in the same order as the synchronous version.
            Me.InvokeAsync("GetCropsDetail", New Object() {APIKey, UserGuid, CropId}, Me.GetCropsDetailOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for the crop detail request.
        ''' </summary>
        Private Sub OnGetCropsDetailOperationCompleted(ByVal arg As Object)
            ' Ignores the reply when no handler is attached.
            If (Not (Me.GetCropsDetailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the crop detail reply on with the caller's state.
                RaiseEvent GetCropsDetailCompleted(Me, New GetCropsDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfLimeProducts", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfLimeProducts(ByVal APIKey As String, ByVal UserGuid As String) As String
            ' Credential-only request for the lime product list.
            Dim results() As Object = Me.Invoke("GetListOfLimeProducts", New Object() {APIKey, UserGuid})
            ' The list string, or Nothing if the reply was nil.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfLimeProductsAsync(ByVal APIKey As String, ByVal UserGuid As String)
            ' Stateless overload for the lime product list.
            Me.GetListOfLimeProductsAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfLimeProductsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            ' Stores the lime-list callback on first use.
            If (Me.GetListOfLimeProductsOperationCompleted Is Nothing) Then
                Me.GetListOfLimeProductsOperationCompleted = AddressOf Me.OnGetListOfLimeProductsOperationCompleted
            End If
            ' Sends the request asynchronously; the result arrives through the completion event.
            Me.InvokeAsync("GetListOfLimeProducts", New Object() {APIKey, UserGuid}, Me.GetListOfLimeProductsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handler for the finished lime product list call.
        ''' </summary>
        Private Sub OnGetListOfLimeProductsOperationCompleted(ByVal arg As Object)
            ' Drops the reply when no subscriber is registered.
            If (Not (Me.GetListOfLimeProductsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the lime-list event with the reply or its error.
                RaiseEvent GetListOfLimeProductsCompleted(Me, New GetListOfLimeProductsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddLimeProduct", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddLimeProduct(ByVal APIKey As String, ByVal UserGuid As String, ByVal ProductName As String, ByVal AmountOfProductPerPointChange As Single, ByVal TargetpH As Single, ByVal RangeMethod As Short, ByVal HighestRate As Single) As Integer
            ' Seven values in signature order. RangeMethod goes out as a Short and the three rates
            ' as Single floats. Unlike the Edit call below, no range list is sent here.
            Dim results() As Object = Me.Invoke("AddLimeProduct", New Object() {APIKey, UserGuid, ProductName, AmountOfProductPerPointChange, TargetpH, RangeMethod, HighestRate})
            ' The Integer cast turns a nil reply into 0. A caller reading the result as a new
            ' product id therefore cannot tell a nil reply from a returned 0.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddLimeProductAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal ProductName As String, ByVal AmountOfProductPerPointChange As Single, ByVal TargetpH As Single, ByVal RangeMethod As Short, ByVal HighestRate As Single)
            ' Forwards the seven values with Nothing as the state.
            Me.AddLimeProductAsync(APIKey, UserGuid, ProductName, AmountOfProductPerPointChange, TargetpH, RangeMethod, HighestRate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddLimeProductAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal ProductName As String, ByVal AmountOfProductPerPointChange As Single, ByVal TargetpH As Single, ByVal RangeMethod As Short, ByVal HighestRate As Single, ByVal userState As Object)
            ' Creates the add-product callback on first use.
            If (Me.AddLimeProductOperationCompleted Is Nothing) Then
                Me.AddLimeProductOperationCompleted = AddressOf Me.OnAddLimeProductOperationCompleted
            End If
            ' The values are sent in the same order as the synchronous add.
            Me.InvokeAsync("AddLimeProduct", New Object() {APIKey, UserGuid, ProductName, AmountOfProductPerPointChange, TargetpH, RangeMethod, HighestRate}, Me.AddLimeProductOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the async add.
        ''' </summary>
        Private Sub OnAddLimeProductOperationCompleted(ByVal arg As Object)
            ' If nothing is subscribed, the integer result of the add is lost.
            If (Not (Me.AddLimeProductCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results carries the Integer reply as its first element for subscribers.
                RaiseEvent AddLimeProductCompleted(Me, New AddLimeProductCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/EditLimeProduct", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EditLimeProduct(ByVal APIKey As String, ByVal UserGuid As String, ByVal LimeProductId As Long, ByVal ProductName As String, ByVal AmountOfProductPerPointChange As Single, ByVal TargetpH As Single, ByVal RangeMethod As Short, ByVal HighestRate As Single, ByVal RangeValues As List(Of LimeProductsRange), ByVal CustomColours As Boolean) As Boolean
            ' Ten values in signature order. RangeValues is a List(Of LimeProductsRange),
            ' serialised by XmlSerializer as a sequence of elements, and CustomColours is sent as
            ' a Boolean.
            Dim results() As Object = Me.Invoke("EditLimeProduct", New Object() {APIKey, UserGuid, LimeProductId, ProductName, AmountOfProductPerPointChange, TargetpH, RangeMethod, HighestRate, RangeValues, CustomColours})
            ' A nil reply converts to False, which looks the same as a reported failure.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EditLimeProductAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal LimeProductId As Long, ByVal ProductName As String, ByVal AmountOfProductPerPointChange As Single, ByVal TargetpH As Single, ByVal RangeMethod As Short, ByVal HighestRate As Single)
            ' Forwards the eight values it receives, plus a Nothing state, to the full async
            ' overload.
            Me.EditLimeProductAsync(APIKey, UserGuid, LimeProductId, ProductName, AmountOfProductPerPointChange, TargetpH, RangeMethod, HighestRate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EditLimeProductAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal LimeProductId As Long, ByVal ProductName As String, ByVal AmountOfProductPerPointChange As Single, ByVal TargetpH As Single, ByVal RangeMethod As Short, ByVal HighestRate As Single, ByVal userState As Object)
            ' The edit callback field is assigned only when it is still Nothing.
            If (Me.EditLimeProductOperationCompleted Is Nothing) Then
                ' Binds OnEditLimeProductOperationCompleted as the shared completion callback for
                ' edits.
                Me.EditLimeProductOperationCompleted = AddressOf Me.OnEditLimeProductOperationCompleted
            End If
            ' Sends the eight values given to this overload, in their parameter order. The reply
            ' is delivered to the delegate stored in EditLimeProductOperationCompleted.
            Me.InvokeAsync("EditLimeProduct", New Object() {APIKey, UserGuid, LimeProductId, ProductName, AmountOfProductPerPointChange, TargetpH, RangeMethod, HighestRate}, Me.EditLimeProductOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
