' Exposes remote SOAP operations for listing jobs, dates and files per field or date range, adding
' sampling jobs, processing master records, processing an inbox and counting master-record files,
' as methods of a SoapHttpClientProtocol proxy. Most operations come as a synchronous function
' plus two Async subs. The function packs its arguments into an object array, calls Invoke and
' casts the first result. The short Async overload forwards with a Nothing userState to the full
' one, which caches a completion delegate in a per-operation field on first use and calls
' InvokeAsync. When a call finishes, a private On…OperationCompleted handler wraps the base-class
' result in an operation-specific args object and raises the Completed event if anyone has
' subscribed.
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
        Public Overloads Sub GetNumberOfJobsForDayAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal StartDate As Date, ByVal EndDate As Date)
            ' Passes Nothing as userState, so every completion started through this overload looks
            ' the same to the handler; callers running several of these calls at once need the
            ' userState overload to tell them apart.
            Me.GetNumberOfJobsForDayAsync(APIKey, UserGuid, StartDate, EndDate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetNumberOfJobsForDayAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal StartDate As Date, ByVal EndDate As Date, ByVal userState As Object)
            ' The delegate is created once per proxy instance and kept in the field, so later
            ' async calls reuse the same callback instead of allocating a new one each time.
            If (Me.GetNumberOfJobsForDayOperationCompleted Is Nothing) Then
                Me.GetNumberOfJobsForDayOperationCompleted = AddressOf Me.OnGetNumberOfJobsForDayOperationCompleted
            End If
            ' Arguments are placed in the array in the operation's parameter order, because the
            ' protocol maps them by position onto the request elements; InvokeAsync returns at
            ' once and the outcome arrives later through the cached callback.
            Me.InvokeAsync("GetNumberOfJobsForDay", New Object() {APIKey, UserGuid, StartDate, EndDate}, Me.GetNumberOfJobsForDayOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the InvokeCompletedEventArgs the base class builds when the asynchronous call
        ''' ends, carrying the raw results array, any error, the cancelled flag and the caller's
        ''' userState.
        ''' </summary>
        Private Sub OnGetNumberOfJobsForDayOperationCompleted(ByVal arg As Object)
            ' GetNumberOfJobsForDayCompletedEvent is the hidden backing field VB creates for the
            ' event; when no handler is attached the check fails and the completion is dropped
            ' without building any args.
            If (Not (Me.GetNumberOfJobsForDayCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are handed over unchanged, so a
                ' subscriber must check Error and Cancelled itself before trusting what the args
                ' object reports as the result.
                RaiseEvent GetNumberOfJobsForDayCompleted(Me, New GetNumberOfJobsForDayCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfJobsForDay", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfJobsForDay(ByVal APIKey As String, ByVal UserGuid As String, ByVal StartDate As Date, ByVal EndDate As Date, ByVal PageSize As Long, ByVal ThisPage As Long) As String
            ' Invoke blocks the calling thread until the response arrives; a SOAP fault or a
            ' transport failure surfaces here as an exception rather than as a return value.
            Dim results() As Object = Me.Invoke("GetListOfJobsForDay", New Object() {APIKey, UserGuid, StartDate, EndDate, PageSize, ThisPage})
            ' results(0) holds the operation's single return value; a Nothing value comes back as
            ' Nothing rather than raising an error.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfJobsForDayAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal StartDate As Date, ByVal EndDate As Date, ByVal PageSize As Long, ByVal ThisPage As Long)
            ' Forwards with userState Nothing; PageSize and ThisPage pass through unchanged, so
            ' any paging rules are applied by the server.
            Me.GetListOfJobsForDayAsync(APIKey, UserGuid, StartDate, EndDate, PageSize, ThisPage, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfJobsForDayAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal StartDate As Date, ByVal EndDate As Date, ByVal PageSize As Long, ByVal ThisPage As Long, ByVal userState As Object)
            ' Lazily wires the list operation's own callback field, which is separate from the
            ' count operation's field, so the two can run side by side on the same proxy.
            If (Me.GetListOfJobsForDayOperationCompleted Is Nothing) Then
                Me.GetListOfJobsForDayOperationCompleted = AddressOf Me.OnGetListOfJobsForDayOperationCompleted
            End If
            ' The six values go in the same order as in the synchronous call, so a caller
            ' switching between the two styles gets the same request.
            Me.InvokeAsync("GetListOfJobsForDay", New Object() {APIKey, UserGuid, StartDate, EndDate, PageSize, ThisPage}, Me.GetListOfJobsForDayOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetListOfJobsForDayOperationCompleted(ByVal arg As Object)
            ' Skips all work when nobody listens for GetListOfJobsForDayCompleted.
            If (Not (Me.GetListOfJobsForDayCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A failed call still raises the event, with Error set and Cancelled reporting
                ' whether the call was cancelled, so subscribers see both success and failure
                ' here.
                RaiseEvent GetListOfJobsForDayCompleted(Me, New GetListOfJobsForDayCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfJobsForDayByZip", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfJobsForDayByZip(ByVal APIKey As String, ByVal UserGuid As String, ByVal StartDate As Date, ByVal EndDate As Date) As Boolean
            ' Sends the same four values as the job-count operation but expects a Boolean back.
            Dim results() As Object = Me.Invoke("GetListOfJobsForDayByZip", New Object() {APIKey, UserGuid, StartDate, EndDate})
            ' With Option Strict Off the conversion is done at run time; a Nothing value in
            ' results(0) converts to False, so an empty result reads the same as a negative
            ' answer.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfJobsForDayByZipAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal StartDate As Date, ByVal EndDate As Date)
            ' Short form; the result arrives only through GetListOfJobsForDayByZipCompleted.
            Me.GetListOfJobsForDayByZipAsync(APIKey, UserGuid, StartDate, EndDate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfJobsForDayByZipAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal StartDate As Date, ByVal EndDate As Date, ByVal userState As Object)
            ' The callback field is filled on the first async call and reused on each later one.
            If (Me.GetListOfJobsForDayByZipOperationCompleted Is Nothing) Then
                Me.GetListOfJobsForDayByZipOperationCompleted = AddressOf Me.OnGetListOfJobsForDayByZipOperationCompleted
            End If
            Me.InvokeAsync("GetListOfJobsForDayByZip", New Object() {APIKey, UserGuid, StartDate, EndDate}, Me.GetListOfJobsForDayByZipOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetListOfJobsForDayByZipOperationCompleted(ByVal arg As Object)
            ' No subscriber means the finished call is ignored.
            If (Not (Me.GetListOfJobsForDayByZipCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Boolean outcome travels inside the raw results array wrapped in the event
                ' args.
                RaiseEvent GetListOfJobsForDayByZipCompleted(Me, New GetListOfJobsForDayByZipCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfDatesFromFieldId", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfDatesFromFieldId(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String) As String
            ' Three string arguments; FieldGuid is passed as text, so its format is whatever the
            ' server accepts.
            Dim results() As Object = Me.Invoke("GetListOfDatesFromFieldId", New Object() {APIKey, UserGuid, FieldGuid})
            ' Returns the first result as a String; Nothing stays Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfDatesFromFieldIdAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String)
            ' Delegates to the full overload with no userState.
            Me.GetListOfDatesFromFieldIdAsync(APIKey, UserGuid, FieldGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfDatesFromFieldIdAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal userState As Object)
            ' Same lazy callback set-up as the other operations, keyed to this operation's own
            ' field.
            If (Me.GetListOfDatesFromFieldIdOperationCompleted Is Nothing) Then
                Me.GetListOfDatesFromFieldIdOperationCompleted = AddressOf Me.OnGetListOfDatesFromFieldIdOperationCompleted
            End If
            ' The operation name given to InvokeAsync must match a method on this proxy, because
            ' the protocol uses that method's SOAP attribute to build the request.
            Me.InvokeAsync("GetListOfDatesFromFieldId", New Object() {APIKey, UserGuid, FieldGuid}, Me.GetListOfDatesFromFieldIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetListOfDatesFromFieldIdOperationCompleted(ByVal arg As Object)
            ' Only raises the event when a handler exists.
            If (Not (Me.GetListOfDatesFromFieldIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the base-class result so subscribers get an args type specific to this
                ' operation.
                RaiseEvent GetListOfDatesFromFieldIdCompleted(Me, New GetListOfDatesFromFieldIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfJobsForFieldAfterDate", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfJobsForFieldAfterDate(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal FromDate As Date, ByVal ToDate As Date) As String
            ' FromDate and ToDate are both sent as given; nothing here checks that FromDate comes
            ' before ToDate, so the server's handling decides what a reversed range returns.
            Dim results() As Object = Me.Invoke("GetListOfJobsForFieldAfterDate", New Object() {APIKey, UserGuid, FieldGuid, FromDate, ToDate})
            ' Casts the single result to String.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfJobsForFieldAfterDateAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal FromDate As Date, ByVal ToDate As Date)
            ' Forwards to the userState overload with Nothing.
            Me.GetListOfJobsForFieldAfterDateAsync(APIKey, UserGuid, FieldGuid, FromDate, ToDate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfJobsForFieldAfterDateAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal userState As Object)
            ' The cached delegate lets repeated async calls avoid re-creating the callback.
            If (Me.GetListOfJobsForFieldAfterDateOperationCompleted Is Nothing) Then
                Me.GetListOfJobsForFieldAfterDateOperationCompleted = AddressOf Me.OnGetListOfJobsForFieldAfterDateOperationCompleted
            End If
            ' Date values go in the same positions as in the synchronous call.
            Me.InvokeAsync("GetListOfJobsForFieldAfterDate", New Object() {APIKey, UserGuid, FieldGuid, FromDate, ToDate}, Me.GetListOfJobsForFieldAfterDateOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetListOfJobsForFieldAfterDateOperationCompleted(ByVal arg As Object)
            ' Uses the event's backing field to detect subscribers.
            If (Not (Me.GetListOfJobsForFieldAfterDateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the outcome and the caller's userState through unchanged.
                RaiseEvent GetListOfJobsForFieldAfterDateCompleted(Me, New GetListOfJobsForFieldAfterDateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfFilesForField", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfFilesForField(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String) As String
            ' Same argument shape as the date-list operation; only the operation name differs, so
            ' the two are easy to confuse when editing.
            Dim results() As Object = Me.Invoke("GetListOfFilesForField", New Object() {APIKey, UserGuid, FieldGuid})
            ' First result cast to String.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfFilesForFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String)
            ' Short async form with no userState.
            Me.GetListOfFilesForFieldAsync(APIKey, UserGuid, FieldGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfFilesForFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal userState As Object)
            ' Lazily stores this operation's completion delegate.
            If (Me.GetListOfFilesForFieldOperationCompleted Is Nothing) Then
                Me.GetListOfFilesForFieldOperationCompleted = AddressOf Me.OnGetListOfFilesForFieldOperationCompleted
            End If
            ' Starts the call without blocking; the result comes through
            ' GetListOfFilesForFieldCompleted.
            Me.InvokeAsync("GetListOfFilesForField", New Object() {APIKey, UserGuid, FieldGuid}, Me.GetListOfFilesForFieldOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetListOfFilesForFieldOperationCompleted(ByVal arg As Object)
            ' Drops the completion when nothing is attached.
            If (Not (Me.GetListOfFilesForFieldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds the typed args from the raw completion data.
                RaiseEvent GetListOfFilesForFieldCompleted(Me, New GetListOfFilesForFieldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfJobsForField", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfJobsForField(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String) As String
            ' Blocking call with the key, user and field identifiers in that order.
            Dim results() As Object = Me.Invoke("GetListOfJobsForField", New Object() {APIKey, UserGuid, FieldGuid})
            ' Casts the first result to String.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfJobsForFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String)
            ' Forwards with Nothing as userState.
            Me.GetListOfJobsForFieldAsync(APIKey, UserGuid, FieldGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfJobsForFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal userState As Object)
            ' First async call for this operation assigns the field; later calls find it already
            ' set.
            If (Me.GetListOfJobsForFieldOperationCompleted Is Nothing) Then
                Me.GetListOfJobsForFieldOperationCompleted = AddressOf Me.OnGetListOfJobsForFieldOperationCompleted
            End If
            ' Non-blocking counterpart of the synchronous call above.
            Me.InvokeAsync("GetListOfJobsForField", New Object() {APIKey, UserGuid, FieldGuid}, Me.GetListOfJobsForFieldOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetListOfJobsForFieldOperationCompleted(ByVal arg As Object)
            ' Raises only for attached handlers.
            If (Not (Me.GetListOfJobsForFieldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps results, error, cancel flag and userState.
                RaiseEvent GetListOfJobsForFieldCompleted(Me, New GetListOfJobsForFieldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfJobsForFieldWithBoundaries", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfJobsForFieldWithBoundaries(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String) As String
            ' Same three arguments as GetListOfJobsForField; only the operation name selects the
            ' variant.
            Dim results() As Object = Me.Invoke("GetListOfJobsForFieldWithBoundaries", New Object() {APIKey, UserGuid, FieldGuid})
            ' Returns the first result as a String.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfJobsForFieldWithBoundariesAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String)
            ' Passes through to the full overload with no userState.
            Me.GetListOfJobsForFieldWithBoundariesAsync(APIKey, UserGuid, FieldGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfJobsForFieldWithBoundariesAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal userState As Object)
            ' Sets the cached callback on first use.
            If (Me.GetListOfJobsForFieldWithBoundariesOperationCompleted Is Nothing) Then
                Me.GetListOfJobsForFieldWithBoundariesOperationCompleted = AddressOf Me.OnGetListOfJobsForFieldWithBoundariesOperationCompleted
            End If
            ' Sends the request asynchronously with the same three values.
            Me.InvokeAsync("GetListOfJobsForFieldWithBoundaries", New Object() {APIKey, UserGuid, FieldGuid}, Me.GetListOfJobsForFieldWithBoundariesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetListOfJobsForFieldWithBoundariesOperationCompleted(ByVal arg As Object)
            ' Checks the hidden event field before doing any work.
            If (Not (Me.GetListOfJobsForFieldWithBoundariesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands the completion to subscribers through the typed args.
                RaiseEvent GetListOfJobsForFieldWithBoundariesCompleted(Me, New GetListOfJobsForFieldWithBoundariesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddNewSamplingJob", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddNewSamplingJob(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmGuid As String, ByVal FieldGuid As String, ByVal BoundaryJobGuid As String, ByVal SamplePlanJobGuid As String, ByVal SampleResultsJobGuid As String) As Long
            ' Eight string arguments go in a fixed order: key, user, customer, farm, field, then
            ' the boundary, sample-plan and sample-results job identifiers; swapping two of the
            ' GUID strings still compiles but sends them to the wrong parameters.
            Dim results() As Object = Me.Invoke("AddNewSamplingJob", New Object() {APIKey, UserGuid, CustomerGuid, FarmGuid, FieldGuid, BoundaryJobGuid, SamplePlanJobGuid, SampleResultsJobGuid})
            ' The Long result is converted at run time; a Nothing value becomes 0.
            Return CType(results(0),Long)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddNewSamplingJobAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmGuid As String, ByVal FieldGuid As String, ByVal BoundaryJobGuid As String, ByVal SamplePlanJobGuid As String, ByVal SampleResultsJobGuid As String)
            ' Forwards all eight values plus a Nothing userState.
            Me.AddNewSamplingJobAsync(APIKey, UserGuid, CustomerGuid, FarmGuid, FieldGuid, BoundaryJobGuid, SamplePlanJobGuid, SampleResultsJobGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddNewSamplingJobAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmGuid As String, ByVal FieldGuid As String, ByVal BoundaryJobGuid As String, ByVal SamplePlanJobGuid As String, ByVal SampleResultsJobGuid As String, ByVal userState As Object)
            ' Lazily wires this operation's completion delegate.
            If (Me.AddNewSamplingJobOperationCompleted Is Nothing) Then
                Me.AddNewSamplingJobOperationCompleted = AddressOf Me.OnAddNewSamplingJobOperationCompleted
            End If
            ' Keeps the eight values in the same order as the synchronous call.
            Me.InvokeAsync("AddNewSamplingJob", New Object() {APIKey, UserGuid, CustomerGuid, FarmGuid, FieldGuid, BoundaryJobGuid, SamplePlanJobGuid, SampleResultsJobGuid}, Me.AddNewSamplingJobOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddNewSamplingJobOperationCompleted(ByVal arg As Object)
            ' Returns quietly when no handler is attached.
            If (Not (Me.AddNewSamplingJobCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Long result stays inside the raw results array in the args.
                RaiseEvent AddNewSamplingJobCompleted(Me, New AddNewSamplingJobCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddMzaXbqgitciKupVrr2313", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddNewSamplingJobFeb2021(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmGuid As String, ByVal FieldGuid As String, ByVal BoundaryJobGuid As String, ByVal SamplePlanJobGuid As String, ByVal SampleResultsJobGuid As String, ByVal ZoneMapJobGuid As String) As Long
            ' Invoke is given this method's own name, which the protocol resolves to this method
            ' and its attribute above, so the SOAP action sent is the one in the attribute, not
            ' the name string; the nine values add ZoneMapJobGuid after the eight of
            ' AddNewSamplingJob.
            Dim results() As Object = Me.Invoke("AddMzaXbqgitciKupVrr2313", New Object() {APIKey, UserGuid, CustomerGuid, FarmGuid, FieldGuid, BoundaryJobGuid, SamplePlanJobGuid, SampleResultsJobGuid, ZoneMapJobGuid})
            ' A Nothing result converts to 0 under the run-time conversion.
            Return CType(results(0),Long)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddNewSamplingJobFeb2021Async(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmGuid As String, ByVal FieldGuid As String, ByVal BoundaryJobGuid As String, ByVal SamplePlanJobGuid As String, ByVal SampleResultsJobGuid As String, ByVal ZoneMapJobGuid As String)
            ' Passes the nine values on with userState Nothing.
            Me.AddNewSamplingJobFeb2021Async(APIKey, UserGuid, CustomerGuid, FarmGuid, FieldGuid, BoundaryJobGuid, SamplePlanJobGuid, SampleResultsJobGuid, ZoneMapJobGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddNewSamplingJobFeb2021Async(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmGuid As String, ByVal FieldGuid As String, ByVal BoundaryJobGuid As String, ByVal SamplePlanJobGuid As String, ByVal SampleResultsJobGuid As String, ByVal ZoneMapJobGuid As String, ByVal userState As Object)
            ' Both async overloads share one cached delegate for this operation, created on the
            ' first call.
            If (Me.AddNewSamplingJobFeb2021OperationCompleted Is Nothing) Then
                Me.AddNewSamplingJobFeb2021OperationCompleted = AddressOf Me.OnAddNewSamplingJobFeb2021OperationCompleted
            End If
            ' Keeps ZoneMapJobGuid as the last element so the order matches the synchronous
            ' AddMzaXbqgitciKupVrr2313.
            Me.InvokeAsync("AddMzaXbqgitciKupVrr2313", New Object() {APIKey, UserGuid, CustomerGuid, FarmGuid, FieldGuid, BoundaryJobGuid, SamplePlanJobGuid, SampleResultsJobGuid, ZoneMapJobGuid}, Me.AddNewSamplingJobFeb2021OperationCompleted, userState)
        End Sub
        
        Private Sub OnAddNewSamplingJobFeb2021OperationCompleted(ByVal arg As Object)
            ' Skips raising when the event has no subscribers.
            If (Not (Me.AddNewSamplingJobFeb2021CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Delivers the outcome through this operation's own args type.
                RaiseEvent AddNewSamplingJobFeb2021Completed(Me, New AddNewSamplingJobFeb2021CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ProcessMasterRecordsZip", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProcessMasterRecordsZip(ByVal APIKey As String, ByVal UserGuid As String) As String
            ' Only the key and user identifier are sent; the response is returned as a string.
            Dim results() As Object = Me.Invoke("ProcessMasterRecordsZip", New Object() {APIKey, UserGuid})
            ' First result cast to String.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProcessMasterRecordsZipAsync(ByVal APIKey As String, ByVal UserGuid As String)
            ' Forwards with no userState.
            Me.ProcessMasterRecordsZipAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProcessMasterRecordsZipAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            ' Lazily stores the delegate for the zip processing call.
            If (Me.ProcessMasterRecordsZipOperationCompleted Is Nothing) Then
                Me.ProcessMasterRecordsZipOperationCompleted = AddressOf Me.OnProcessMasterRecordsZipOperationCompleted
            End If
            ' Starts the processing call without blocking the caller.
            Me.InvokeAsync("ProcessMasterRecordsZip", New Object() {APIKey, UserGuid}, Me.ProcessMasterRecordsZipOperationCompleted, userState)
        End Sub
        
        Private Sub OnProcessMasterRecordsZipOperationCompleted(ByVal arg As Object)
            ' Ignores the completion when nobody listens.
            If (Not (Me.ProcessMasterRecordsZipCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes raw completion data into the typed args.
                RaiseEvent ProcessMasterRecordsZipCompleted(Me, New ProcessMasterRecordsZipCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ProcessMasterRecordsTxt", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProcessMasterRecordsTxt(ByVal APIKey As String, ByVal UserGuid As String) As String
            ' Same shape as ProcessMasterRecordsZip; only the operation name differs.
            Dim results() As Object = Me.Invoke("ProcessMasterRecordsTxt", New Object() {APIKey, UserGuid})
            ' Casts the first result to String.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProcessMasterRecordsTxtAsync(ByVal APIKey As String, ByVal UserGuid As String)
            ' Forwards with userState Nothing.
            Me.ProcessMasterRecordsTxtAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProcessMasterRecordsTxtAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            ' Creates the completion delegate once per proxy instance.
            If (Me.ProcessMasterRecordsTxtOperationCompleted Is Nothing) Then
                Me.ProcessMasterRecordsTxtOperationCompleted = AddressOf Me.OnProcessMasterRecordsTxtOperationCompleted
            End If
            ' Asynchronous counterpart of the text processing call.
            Me.InvokeAsync("ProcessMasterRecordsTxt", New Object() {APIKey, UserGuid}, Me.ProcessMasterRecordsTxtOperationCompleted, userState)
        End Sub
        
        Private Sub OnProcessMasterRecordsTxtOperationCompleted(ByVal arg As Object)
            ' Raises only when a handler is attached.
            If (Not (Me.ProcessMasterRecordsTxtCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the base-class completion data for subscribers.
                RaiseEvent ProcessMasterRecordsTxtCompleted(Me, New ProcessMasterRecordsTxtCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ProcessInbox", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProcessInbox(ByVal APIKey As String, ByVal UserGuid As String, ByRef ErrNo As Short, ByRef Message As String) As Object
            ' ErrNo and Message go out with their current values, because they are in/out
            ' parameters and the request includes them along with the key and user.
            Dim results() As Object = Me.Invoke("ProcessInbox", New Object() {APIKey, UserGuid, ErrNo, Message})
            ' Out values follow the return value in the results array, so index 1 is ErrNo and
            ' index 2 is Message, matching their parameter order.
            ErrNo = CType(results(1),Short)
            ' Overwrites the caller's Message variable through ByRef with the server's value.
            Message = CType(results(2),String)
            ' The return value stays untyped as Object, so the caller decides how to read it.
            Return results(0)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProcessInboxAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal ErrNo As Short, ByVal Message As String)
            ' These parameters are ByVal, so any updated ErrNo and Message never flow back into
            ' the caller's variables; they reach the caller only through the completion event.
            Me.ProcessInboxAsync(APIKey, UserGuid, ErrNo, Message, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProcessInboxAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal ErrNo As Short, ByVal Message As String, ByVal userState As Object)
            ' Lazily wires the inbox completion delegate.
            If (Me.ProcessInboxOperationCompleted Is Nothing) Then
                Me.ProcessInboxOperationCompleted = AddressOf Me.OnProcessInboxOperationCompleted
            End If
            ' Sends the current ErrNo and Message values as the request's in/out parameters.
            Me.InvokeAsync("ProcessInbox", New Object() {APIKey, UserGuid, ErrNo, Message}, Me.ProcessInboxOperationCompleted, userState)
        End Sub
        
        Private Sub OnProcessInboxOperationCompleted(ByVal arg As Object)
            ' Skips work when ProcessInboxCompleted has no handlers.
            If (Not (Me.ProcessInboxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The results array passed on holds the return value followed by the out values,
                ' in the order read by the synchronous call.
                RaiseEvent ProcessInboxCompleted(Me, New ProcessInboxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetNoOfFilesInMasterRecordFolderZip", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNoOfFilesInMasterRecordFolderZip(ByVal APIKey As String, ByVal UserGuid As String) As Long
            ' Sends only the key and user identifier and expects a count back.
            Dim results() As Object = Me.Invoke("GetNoOfFilesInMasterRecordFolderZip", New Object() {APIKey, UserGuid})
            ' A Nothing result converts to 0, which reads the same as an empty folder.
            Return CType(results(0),Long)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetNoOfFilesInMasterRecordFolderZipAsync(ByVal APIKey As String, ByVal UserGuid As String)
            ' Forwards with Nothing as userState.
            Me.GetNoOfFilesInMasterRecordFolderZipAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetNoOfFilesInMasterRecordFolderZipAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            ' The delegate stored here is what the protocol calls when the asynchronous count
            ' finishes.
            If (Me.GetNoOfFilesInMasterRecordFolderZipOperationCompleted Is Nothing) Then
                Me.GetNoOfFilesInMasterRecordFolderZipOperationCompleted = AddressOf Me.OnGetNoOfFilesInMasterRecordFolderZipOperationCompleted
            End If
            ' Starts the count request without blocking; the outcome is delivered through the
            ' delegate cached above.
            Me.InvokeAsync("GetNoOfFilesInMasterRecordFolderZip", New Object() {APIKey, UserGuid}, Me.GetNoOfFilesInMasterRecordFolderZipOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
