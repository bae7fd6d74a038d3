' Client-side proxy operations that send SOAP requests to a remote web service to archive or
' restore completed jobs, empty a device's folders, remove jobs from devices, record and read pH
' summary records, and look up job filenames. An operation comes in up to three forms: a blocking
' function that calls Invoke and converts the first reply element to its return type, an Async
' overload without userState that forwards Nothing, and an Async overload that starts the request
' with InvokeAsync. The Async path lazily caches a per-operation callback delegate in a field of
' the class. When the reply arrives, that delegate wraps the outcome in an operation-specific
' event-args object and raises the matching Completed event. Every value array starts with APIKey
' and UserGuid, and its order must match the wrapped SOAP parameters, because values are matched
' to parameters by position.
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
        Public Overloads Sub ArchiveCompletedJobForDeviceAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, ByVal DeviceGuid As String, ByVal userState As Object)
            ' The callback delegate is built only on the first asynchronous call and kept in this
            ' field, so repeated calls reuse one delegate instead of creating a new one each time.
            If (Me.ArchiveCompletedJobForDeviceOperationCompleted Is Nothing) Then
                Me.ArchiveCompletedJobForDeviceOperationCompleted = AddressOf Me.OnArchiveCompletedJobForDeviceOperationCompleted
            End If
            ' InvokeAsync returns at once. It finds the SOAP metadata for the operation by the
            ' name given here, sends the four values in this order as the wrapped request, and
            ' later passes an InvokeCompletedEventArgs to the cached delegate. userState comes
            ' back unchanged in that result, so a caller with several requests in flight can tell
            ' the replies apart.
            Me.InvokeAsync("ArchiveCompletedJobForDevice", New Object() {APIKey, UserGuid, Filename, DeviceGuid}, Me.ArchiveCompletedJobForDeviceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per asynchronous request when it finishes, whether it succeeded, failed or was
        ''' cancelled. The base class posts it through the synchronization context captured when
        ''' InvokeAsync was called, so a UI caller receives the event on its own thread.
        ''' </summary>
        Private Sub OnArchiveCompletedJobForDeviceOperationCompleted(ByVal arg As Object)
            ' ArchiveCompletedJobForDeviceCompletedEvent is the backing field Visual Basic creates
            ' for the event. If no handler is attached, the reply is discarded, and so is any
            ' error it carries, without notice.
            If (Not (Me.ArchiveCompletedJobForDeviceCompletedEvent) Is Nothing) Then
                ' This cast holds because InvokeAsync always completes its callback with an
                ' InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into the typed event args. A
                ' handler should check Error and Cancelled before it relies on the reply value.
                RaiseEvent ArchiveCompletedJobForDeviceCompleted(Me, New ArchiveCompletedJobForDeviceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UnArchiveCompletedJobForDevice", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UnArchiveCompletedJobForDevice(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, ByVal DeviceGuid As String) As Boolean
            ' Invoke blocks the calling thread until the reply arrives. It returns the output
            ' values as an array whose element 0 is the operation's return value. A SOAP fault
            ' from the server is thrown here as an exception, not returned as False.
            Dim results() As Object = Me.Invoke("UnArchiveCompletedJobForDevice", New Object() {APIKey, UserGuid, Filename, DeviceGuid})
            ' CType converts the deserialized first element to Boolean. The True or False the
            ' caller sees is whatever the service reported.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UnArchiveCompletedJobForDeviceAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, ByVal DeviceGuid As String)
            ' Passes Nothing as userState, so callers using this overload cannot match replies by
            ' state when several requests overlap.
            Me.UnArchiveCompletedJobForDeviceAsync(APIKey, UserGuid, Filename, DeviceGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UnArchiveCompletedJobForDeviceAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, ByVal DeviceGuid As String, ByVal userState As Object)
            ' Same lazy caching as the archive operation: the handler delegate is created only on
            ' first use and then reused.
            If (Me.UnArchiveCompletedJobForDeviceOperationCompleted Is Nothing) Then
                Me.UnArchiveCompletedJobForDeviceOperationCompleted = AddressOf Me.OnUnArchiveCompletedJobForDeviceOperationCompleted
            End If
            ' The request shape matches the blocking UnArchiveCompletedJobForDevice call: the same
            ' four values in the same order, under the same operation name.
            Me.InvokeAsync("UnArchiveCompletedJobForDevice", New Object() {APIKey, UserGuid, Filename, DeviceGuid}, Me.UnArchiveCompletedJobForDeviceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the restore request. It turns the raw InvokeCompletedEventArgs
        ''' into the typed UnArchiveCompletedJobForDevice event.
        ''' </summary>
        Private Sub OnUnArchiveCompletedJobForDeviceOperationCompleted(ByVal arg As Object)
            ' With no subscribers, the outcome is dropped, including a server fault or a
            ' cancellation.
            If (Not (Me.UnArchiveCompletedJobForDeviceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The reply value stays inside Results until the typed args expose it. Error and
                ' Cancelled pass through unchanged.
                RaiseEvent UnArchiveCompletedJobForDeviceCompleted(Me, New UnArchiveCompletedJobForDeviceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/EmptyDeviceCompletedFolder", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EmptyDeviceCompletedFolder(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String) As Boolean
            ' Only APIKey, UserGuid and DeviceGuid are sent, with no filename, so the user and
            ' device alone identify which folder's contents the service empties.
            Dim results() As Object = Me.Invoke("EmptyDeviceCompletedFolder", New Object() {APIKey, UserGuid, DeviceGuid})
            ' A fault raises an exception from Invoke. Otherwise the first reply element becomes
            ' the Boolean the caller receives.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EmptyDeviceCompletedFolderAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String)
            ' Convenience overload that passes Nothing as userState.
            Me.EmptyDeviceCompletedFolderAsync(APIKey, UserGuid, DeviceGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EmptyDeviceCompletedFolderAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal userState As Object)
            ' The handler delegate is cached on first use, so it is built once per proxy instance.
            If (Me.EmptyDeviceCompletedFolderOperationCompleted Is Nothing) Then
                Me.EmptyDeviceCompletedFolderOperationCompleted = AddressOf Me.OnEmptyDeviceCompletedFolderOperationCompleted
            End If
            ' Three values, in the same order as the blocking call, start the request without
            ' waiting for the reply.
            Me.InvokeAsync("EmptyDeviceCompletedFolder", New Object() {APIKey, UserGuid, DeviceGuid}, Me.EmptyDeviceCompletedFolderOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the completion for the completed-folder request and raises
        ''' EmptyDeviceCompletedFolderCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnEmptyDeviceCompletedFolderOperationCompleted(ByVal arg As Object)
            If (Not (Me.EmptyDeviceCompletedFolderCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Every completion, whether success, error or cancellation, goes through this
                ' single RaiseEvent. Handlers should inspect Error before using the reply.
                RaiseEvent EmptyDeviceCompletedFolderCompleted(Me, New EmptyDeviceCompletedFolderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/EmptyDevicePlannedFolder", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EmptyDevicePlannedFolder(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String) As Boolean
            ' Same three-value shape as EmptyDeviceCompletedFolder. Only the operation name sent
            ' to the service selects the planned folder instead of the completed one.
            Dim results() As Object = Me.Invoke("EmptyDevicePlannedFolder", New Object() {APIKey, UserGuid, DeviceGuid})
            ' Converts element 0 of the reply to Boolean. Faults surface as exceptions from
            ' Invoke.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EmptyDevicePlannedFolderAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String)
            ' Forwards to the userState overload with Nothing.
            Me.EmptyDevicePlannedFolderAsync(APIKey, UserGuid, DeviceGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EmptyDevicePlannedFolderAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal userState As Object)
            ' Delegate created once and kept for later planned-folder requests.
            If (Me.EmptyDevicePlannedFolderOperationCompleted Is Nothing) Then
                Me.EmptyDevicePlannedFolderOperationCompleted = AddressOf Me.OnEmptyDevicePlannedFolderOperationCompleted
            End If
            ' The operation name passed here must match the blocking method's name, because
            ' InvokeAsync finds the SOAP settings by that name.
            Me.InvokeAsync("EmptyDevicePlannedFolder", New Object() {APIKey, UserGuid, DeviceGuid}, Me.EmptyDevicePlannedFolderOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the planned-folder request.
        ''' </summary>
        Private Sub OnEmptyDevicePlannedFolderOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the result is silently ignored.
            If (Not (Me.EmptyDevicePlannedFolderCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the raw completion data into the planned-folder event args and raises the
                ' event with this proxy as sender.
                RaiseEvent EmptyDevicePlannedFolderCompleted(Me, New EmptyDevicePlannedFolderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RemoveBBAVRTJobFromDevice", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RemoveBBAVRTJobFromDevice(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobFilename As String, ByVal DeviceGuid As String) As Boolean
            ' JobFilename goes third and DeviceGuid fourth. Swapping the two would send each value
            ' under the other's parameter name.
            Dim results() As Object = Me.Invoke("RemoveBBAVRTJobFromDevice", New Object() {APIKey, UserGuid, JobFilename, DeviceGuid})
            ' The Boolean is whatever the service reports for the removal. A fault is thrown
            ' instead of returned.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RemoveBBAVRTJobFromDeviceAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobFilename As String, ByVal DeviceGuid As String)
            ' Overload without userState. It forwards Nothing.
            Me.RemoveBBAVRTJobFromDeviceAsync(APIKey, UserGuid, JobFilename, DeviceGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RemoveBBAVRTJobFromDeviceAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobFilename As String, ByVal DeviceGuid As String, ByVal userState As Object)
            ' Lazily caches the completion delegate for this removal operation.
            If (Me.RemoveBBAVRTJobFromDeviceOperationCompleted Is Nothing) Then
                Me.RemoveBBAVRTJobFromDeviceOperationCompleted = AddressOf Me.OnRemoveBBAVRTJobFromDeviceOperationCompleted
            End If
            ' Starts the removal asynchronously with the same four values in the same order as the
            ' blocking call.
            Me.InvokeAsync("RemoveBBAVRTJobFromDevice", New Object() {APIKey, UserGuid, JobFilename, DeviceGuid}, Me.RemoveBBAVRTJobFromDeviceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the removal request.
        ''' </summary>
        Private Sub OnRemoveBBAVRTJobFromDeviceOperationCompleted(ByVal arg As Object)
            ' Skips the event when nobody is listening, so errors from this call then go unseen.
            If (Not (Me.RemoveBBAVRTJobFromDeviceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the typed completion event carrying the result, the error, the cancelled
                ' flag and the caller's userState.
                RaiseEvent RemoveBBAVRTJobFromDeviceCompleted(Me, New RemoveBBAVRTJobFromDeviceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RemoveShapeVRTJobFromDevice", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RemoveShapeVRTJobFromDevice(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobFilename As String, ByVal DeviceGuid As String) As Boolean
            ' Takes exactly the same parameters as RemoveBBAVRTJobFromDevice. The operation name
            ' sent here is the only thing that tells the service which kind of job to remove.
            Dim results() As Object = Me.Invoke("RemoveShapeVRTJobFromDevice", New Object() {APIKey, UserGuid, JobFilename, DeviceGuid})
            ' Element 0 of the reply, converted to Boolean.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RemoveShapeVRTJobFromDeviceAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobFilename As String, ByVal DeviceGuid As String)
            ' Passes Nothing as userState.
            Me.RemoveShapeVRTJobFromDeviceAsync(APIKey, UserGuid, JobFilename, DeviceGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RemoveShapeVRTJobFromDeviceAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobFilename As String, ByVal DeviceGuid As String, ByVal userState As Object)
            ' Delegate created on the first asynchronous shape-job removal and reused afterwards.
            If (Me.RemoveShapeVRTJobFromDeviceOperationCompleted Is Nothing) Then
                Me.RemoveShapeVRTJobFromDeviceOperationCompleted = AddressOf Me.OnRemoveShapeVRTJobFromDeviceOperationCompleted
            End If
            ' Sends JobFilename before DeviceGuid, matching the blocking call.
            Me.InvokeAsync("RemoveShapeVRTJobFromDevice", New Object() {APIKey, UserGuid, JobFilename, DeviceGuid}, Me.RemoveShapeVRTJobFromDeviceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the shape-job removal.
        ''' </summary>
        Private Sub OnRemoveShapeVRTJobFromDeviceOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the completion and any error it carries are discarded.
            If (Not (Me.RemoveShapeVRTJobFromDeviceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds the typed args from the base-class completion data and raises the event.
                RaiseEvent RemoveShapeVRTJobFromDeviceCompleted(Me, New RemoveShapeVRTJobFromDeviceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddPHSummaryRecord", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddPHSummaryRecord(ByVal APIKey As String, ByVal UserGuid As String, ByVal SampleJobIndex As Long, ByVal PHFilename As String, ByVal LimeFilename As String, ByVal FieldSize As Double, ByVal SamplePlanDate As Date, ByVal LimeProductName As String, ByVal TargetPh As Double, ByVal MinPH As Double, ByVal MaxPH As Double, ByVal AvPH As Double, ByVal TotalLime As Double, ByVal LimeFilename2 As String, ByVal TotalLime2 As Double) As Boolean
            ' Sends fifteen values in declaration order. SampleJobIndex travels as a 64-bit Long,
            ' SamplePlanDate as an XML dateTime, and the pH and lime figures as Doubles. The
            ' service receives them exactly as given; there is no range or consistency check in
            ' this method, for example MinPH ≤ AvPH ≤ MaxPH.
            Dim results() As Object = Me.Invoke("AddPHSummaryRecord", New Object() {APIKey, UserGuid, SampleJobIndex, PHFilename, LimeFilename, FieldSize, SamplePlanDate, LimeProductName, TargetPh, MinPH, MaxPH, AvPH, TotalLime, LimeFilename2, TotalLime2})
            ' Converts the first reply element to Boolean. Server faults are thrown by Invoke.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddPHSummaryRecordAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal SampleJobIndex As Long, ByVal PHFilename As String, ByVal LimeFilename As String, ByVal FieldSize As Double, ByVal SamplePlanDate As Date, ByVal LimeProductName As String, ByVal TargetPh As Double, ByVal MinPH As Double, ByVal MaxPH As Double, ByVal AvPH As Double, ByVal TotalLime As Double)
            ' Calls the userState overload with the same thirteen values it received and Nothing
            ' as userState.
            Me.AddPHSummaryRecordAsync(APIKey, UserGuid, SampleJobIndex, PHFilename, LimeFilename, FieldSize, SamplePlanDate, LimeProductName, TargetPh, MinPH, MaxPH, AvPH, TotalLime, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddPHSummaryRecordAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal SampleJobIndex As Long, ByVal PHFilename As String, ByVal LimeFilename As String, ByVal FieldSize As Double, ByVal SamplePlanDate As Date, ByVal LimeProductName As String, ByVal TargetPh As Double, ByVal MinPH As Double, ByVal MaxPH As Double, ByVal AvPH As Double, ByVal TotalLime As Double, ByVal userState As Object)
            ' Caches the completion delegate on the first asynchronous add.
            If (Me.AddPHSummaryRecordOperationCompleted Is Nothing) Then
                Me.AddPHSummaryRecordOperationCompleted = AddressOf Me.OnAddPHSummaryRecordOperationCompleted
            End If
            ' The asynchronous request carries thirteen values, ending with TotalLime, under the
            ' operation name AddPHSummaryRecord.
            Me.InvokeAsync("AddPHSummaryRecord", New Object() {APIKey, UserGuid, SampleJobIndex, PHFilename, LimeFilename, FieldSize, SamplePlanDate, LimeProductName, TargetPh, MinPH, MaxPH, AvPH, TotalLime}, Me.AddPHSummaryRecordOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the asynchronous add.
        ''' </summary>
        Private Sub OnAddPHSummaryRecordOperationCompleted(ByVal arg As Object)
            ' When no handler is attached, the add's outcome, including a failure, is not reported
            ' anywhere.
            If (Not (Me.AddPHSummaryRecordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises AddPHSummaryRecordCompleted with the result, error, cancelled flag and
                ' userState taken from the base-class completion.
                RaiseEvent AddPHSummaryRecordCompleted(Me, New AddPHSummaryRecordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddPHSummaryRecordNew", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddPHSummaryRecordNew(ByVal APIKey As String, ByVal UserGuid As String, ByVal SampleJobIndex As Long, ByVal PHFilename As String, ByVal LimeFilename As String, ByVal FieldSize As Double, ByVal SamplePlanDate As Date, ByVal LimeProductName As String, ByVal TargetPh As Double, ByVal MinPH As Double, ByVal MaxPH As Double, ByVal AvPH As Double, ByVal TotalLime As Double, ByVal LimeFilename2 As String, ByVal TotalLime2 As Double) As Boolean
            ' Same fifteen values, in the same order, as AddPHSummaryRecord. Only the operation
            ' name differs, so the two names reach different service methods.
            Dim results() As Object = Me.Invoke("AddPHSummaryRecordNew", New Object() {APIKey, UserGuid, SampleJobIndex, PHFilename, LimeFilename, FieldSize, SamplePlanDate, LimeProductName, TargetPh, MinPH, MaxPH, AvPH, TotalLime, LimeFilename2, TotalLime2})
            ' Boolean reply from element 0. Faults come back as exceptions.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddPHSummaryRecordNewAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal SampleJobIndex As Long, ByVal PHFilename As String, ByVal LimeFilename As String, ByVal FieldSize As Double, ByVal SamplePlanDate As Date, ByVal LimeProductName As String, ByVal TargetPh As Double, ByVal MinPH As Double, ByVal MaxPH As Double, ByVal AvPH As Double, ByVal TotalLime As Double, ByVal LimeFilename2 As String, ByVal TotalLime2 As Double)
            ' Forwards all fifteen values plus Nothing for userState.
            Me.AddPHSummaryRecordNewAsync(APIKey, UserGuid, SampleJobIndex, PHFilename, LimeFilename, FieldSize, SamplePlanDate, LimeProductName, TargetPh, MinPH, MaxPH, AvPH, TotalLime, LimeFilename2, TotalLime2, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddPHSummaryRecordNewAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal SampleJobIndex As Long, ByVal PHFilename As String, ByVal LimeFilename As String, ByVal FieldSize As Double, ByVal SamplePlanDate As Date, ByVal LimeProductName As String, ByVal TargetPh As Double, ByVal MinPH As Double, ByVal MaxPH As Double, ByVal AvPH As Double, ByVal TotalLime As Double, ByVal LimeFilename2 As String, ByVal TotalLime2 As Double, ByVal userState As Object)
            ' The delegate is built once for this operation and reused.
            If (Me.AddPHSummaryRecordNewOperationCompleted Is Nothing) Then
                Me.AddPHSummaryRecordNewOperationCompleted = AddressOf Me.OnAddPHSummaryRecordNewOperationCompleted
            End If
            ' Sends all fifteen values, including LimeFilename2 and TotalLime2, in the same order
            ' as the blocking call.
            Me.InvokeAsync("AddPHSummaryRecordNew", New Object() {APIKey, UserGuid, SampleJobIndex, PHFilename, LimeFilename, FieldSize, SamplePlanDate, LimeProductName, TargetPh, MinPH, MaxPH, AvPH, TotalLime, LimeFilename2, TotalLime2}, Me.AddPHSummaryRecordNewOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for AddPHSummaryRecordNew requests.
        ''' </summary>
        Private Sub OnAddPHSummaryRecordNewOperationCompleted(ByVal arg As Object)
            ' No subscriber means the completion is ignored.
            If (Not (Me.AddPHSummaryRecordNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the completion into AddPHSummaryRecordNewCompletedEventArgs and raises the
                ' event.
                RaiseEvent AddPHSummaryRecordNewCompleted(Me, New AddPHSummaryRecordNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddPHSummaryRecordFeb2021", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddPHSummaryRecordFeb2021(ByVal APIKey As String, ByVal UserGuid As String, ByVal SampleJobIndex As Long, ByVal PHFilename As String, ByVal LimeFilename As String, ByVal FieldSize As Double, ByVal SamplePlanDate As Date, ByVal LimeProductName As String, ByVal TargetPh As Double, ByVal MinPH As Double, ByVal MaxPH As Double, ByVal AvPH As Double, ByVal TotalLime As Double, ByVal LimeFilename2 As String, ByVal TotalLime2 As Double, ByVal ZoneMapFilename As Integer) As Boolean
            ' Sixteen values: the fifteen of AddPHSummaryRecordNew followed by ZoneMapFilename,
            ' which is declared and sent as an Integer.
            Dim results() As Object = Me.Invoke("AddPHSummaryRecordFeb2021", New Object() {APIKey, UserGuid, SampleJobIndex, PHFilename, LimeFilename, FieldSize, SamplePlanDate, LimeProductName, TargetPh, MinPH, MaxPH, AvPH, TotalLime, LimeFilename2, TotalLime2, ZoneMapFilename})
            ' Converts the first reply element to Boolean.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddPHSummaryRecordFeb2021Async(ByVal APIKey As String, ByVal UserGuid As String, ByVal SampleJobIndex As Long, ByVal PHFilename As String, ByVal LimeFilename As String, ByVal FieldSize As Double, ByVal SamplePlanDate As Date, ByVal LimeProductName As String, ByVal TargetPh As Double, ByVal MinPH As Double, ByVal MaxPH As Double, ByVal AvPH As Double, ByVal TotalLime As Double, ByVal LimeFilename2 As String, ByVal TotalLime2 As Double, ByVal ZoneMapFilename As Integer)
            ' Passes all sixteen values on and supplies Nothing as userState.
            Me.AddPHSummaryRecordFeb2021Async(APIKey, UserGuid, SampleJobIndex, PHFilename, LimeFilename, FieldSize, SamplePlanDate, LimeProductName, TargetPh, MinPH, MaxPH, AvPH, TotalLime, LimeFilename2, TotalLime2, ZoneMapFilename, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddPHSummaryRecordFeb2021Async(ByVal APIKey As String, ByVal UserGuid As String, ByVal SampleJobIndex As Long, ByVal PHFilename As String, ByVal LimeFilename As String, ByVal FieldSize As Double, ByVal SamplePlanDate As Date, ByVal LimeProductName As String, ByVal TargetPh As Double, ByVal MinPH As Double, ByVal MaxPH As Double, ByVal AvPH As Double, ByVal TotalLime As Double, ByVal LimeFilename2 As String, ByVal TotalLime2 As Double, ByVal ZoneMapFilename As Integer, ByVal userState As Object)
            ' Creates the completion delegate on first use only.
            If (Me.AddPHSummaryRecordFeb2021OperationCompleted Is Nothing) Then
                Me.AddPHSummaryRecordFeb2021OperationCompleted = AddressOf Me.OnAddPHSummaryRecordFeb2021OperationCompleted
            End If
            ' Same sixteen values, in the same order as the blocking call, under the operation
            ' name AddPHSummaryRecordFeb2021.
            Me.InvokeAsync("AddPHSummaryRecordFeb2021", New Object() {APIKey, UserGuid, SampleJobIndex, PHFilename, LimeFilename, FieldSize, SamplePlanDate, LimeProductName, TargetPh, MinPH, MaxPH, AvPH, TotalLime, LimeFilename2, TotalLime2, ZoneMapFilename}, Me.AddPHSummaryRecordFeb2021OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the sixteen-value add.
        ''' </summary>
        Private Sub OnAddPHSummaryRecordFeb2021OperationCompleted(ByVal arg As Object)
            ' Completions with no listener are discarded, errors included.
            If (Not (Me.AddPHSummaryRecordFeb2021CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the typed completion event for this add.
                RaiseEvent AddPHSummaryRecordFeb2021Completed(Me, New AddPHSummaryRecordFeb2021CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFilenameFromJobId", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFilenameFromJobId(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobId As Long) As String
            ' JobId is sent as a 64-bit Long. The reply's first element is a String.
            Dim results() As Object = Me.Invoke("GetFilenameFromJobId", New Object() {APIKey, UserGuid, JobId})
            ' CType of Nothing to String yields Nothing, so callers should be ready for Nothing as
            ' well as an empty string.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetFilenameFromJobIdAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobId As Long)
            ' Overload without userState. It forwards Nothing.
            Me.GetFilenameFromJobIdAsync(APIKey, UserGuid, JobId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetFilenameFromJobIdAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobId As Long, ByVal userState As Object)
            ' Lazily caches the delegate for filename lookups by numeric id.
            If (Me.GetFilenameFromJobIdOperationCompleted Is Nothing) Then
                Me.GetFilenameFromJobIdOperationCompleted = AddressOf Me.OnGetFilenameFromJobIdOperationCompleted
            End If
            ' Starts the lookup without blocking. The filename arrives later in the completion
            ' event's args.
            Me.InvokeAsync("GetFilenameFromJobId", New Object() {APIKey, UserGuid, JobId}, Me.GetFilenameFromJobIdOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the lookup by numeric id.
        ''' </summary>
        Private Sub OnGetFilenameFromJobIdOperationCompleted(ByVal arg As Object)
            ' Lookups finishing with no subscriber are dropped.
            If (Not (Me.GetFilenameFromJobIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the typed event. The filename is still inside Results at this point.
                RaiseEvent GetFilenameFromJobIdCompleted(Me, New GetFilenameFromJobIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFilenameFromJobGUID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFilenameFromJobGUID(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobGUID As String) As String
            ' JobGUID travels as a plain String, so this method does not check its format; any
            ' format check happens in the service.
            Dim results() As Object = Me.Invoke("GetFilenameFromJobGUID", New Object() {APIKey, UserGuid, JobGUID})
            ' The same String conversion as GetFilenameFromJobId, so Nothing can reach the caller.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetFilenameFromJobGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobGUID As String)
            ' Forwards Nothing as userState.
            Me.GetFilenameFromJobGUIDAsync(APIKey, UserGuid, JobGUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetFilenameFromJobGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobGUID As String, ByVal userState As Object)
            ' Delegate cached after the first GUID lookup.
            If (Me.GetFilenameFromJobGUIDOperationCompleted Is Nothing) Then
                Me.GetFilenameFromJobGUIDOperationCompleted = AddressOf Me.OnGetFilenameFromJobGUIDOperationCompleted
            End If
            ' Three values, matching the blocking call's order.
            Me.InvokeAsync("GetFilenameFromJobGUID", New Object() {APIKey, UserGuid, JobGUID}, Me.GetFilenameFromJobGUIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the lookup by GUID.
        ''' </summary>
        Private Sub OnGetFilenameFromJobGUIDOperationCompleted(ByVal arg As Object)
            ' No listener, no notification.
            If (Not (Me.GetFilenameFromJobGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetFilenameFromJobGUIDCompleted with the raw completion data wrapped in
                ' typed args.
                RaiseEvent GetFilenameFromJobGUIDCompleted(Me, New GetFilenameFromJobGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPHSummaryRecordsForThisUserAndField", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPHSummaryRecordsForThisUserAndField(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGUID As String) As String
            ' All matching summary records come back as one String rather than as a typed list, so
            ' any structure inside it is left to the caller to parse.
            Dim results() As Object = Me.Invoke("GetPHSummaryRecordsForThisUserAndField", New Object() {APIKey, UserGuid, FieldGUID})
            ' Element 0 converted to String. If it is Nothing, the caller receives Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetPHSummaryRecordsForThisUserAndFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGUID As String)
            ' Overload without userState.
            Me.GetPHSummaryRecordsForThisUserAndFieldAsync(APIKey, UserGuid, FieldGUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetPHSummaryRecordsForThisUserAndFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGUID As String, ByVal userState As Object)
            ' Builds and caches the completion delegate on first use.
            If (Me.GetPHSummaryRecordsForThisUserAndFieldOperationCompleted Is Nothing) Then
                Me.GetPHSummaryRecordsForThisUserAndFieldOperationCompleted = AddressOf Me.OnGetPHSummaryRecordsForThisUserAndFieldOperationCompleted
            End If
            ' Sends APIKey, UserGuid and FieldGUID in that order, without waiting for the reply.
            Me.InvokeAsync("GetPHSummaryRecordsForThisUserAndField", New Object() {APIKey, UserGuid, FieldGUID}, Me.GetPHSummaryRecordsForThisUserAndFieldOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the summary-record query.
        ''' </summary>
        Private Sub OnGetPHSummaryRecordsForThisUserAndFieldOperationCompleted(ByVal arg As Object)
            ' The query result is discarded when no handler is attached.
            If (Not (Me.GetPHSummaryRecordsForThisUserAndFieldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the typed event carrying the returned string inside Results.
                RaiseEvent GetPHSummaryRecordsForThisUserAndFieldCompleted(Me, New GetPHSummaryRecordsForThisUserAndFieldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeletepHSummaryRecord", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeletepHSummaryRecord(ByVal APIKey As String, ByVal UserGuid As String, ByVal SummaryId As Long) As Boolean
            ' SummaryId is sent as a 64-bit Long and identifies the record to delete. The Boolean
            ' reply is the service's own report of the outcome.
            Dim results() As Object = Me.Invoke("DeletepHSummaryRecord", New Object() {APIKey, UserGuid, SummaryId})
            ' Converts the first reply element to Boolean. Faults surface as exceptions from
            ' Invoke.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DeletepHSummaryRecordAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal SummaryId As Long)
            ' Passes Nothing as userState.
            Me.DeletepHSummaryRecordAsync(APIKey, UserGuid, SummaryId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DeletepHSummaryRecordAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal SummaryId As Long, ByVal userState As Object)
            ' Caches the completion delegate the first time a delete is started asynchronously.
            If (Me.DeletepHSummaryRecordOperationCompleted Is Nothing) Then
                Me.DeletepHSummaryRecordOperationCompleted = AddressOf Me.OnDeletepHSummaryRecordOperationCompleted
            End If
            ' Starts the delete with the same three values, in the same order, as the blocking
            ' call.
            Me.InvokeAsync("DeletepHSummaryRecord", New Object() {APIKey, UserGuid, SummaryId}, Me.DeletepHSummaryRecordOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
