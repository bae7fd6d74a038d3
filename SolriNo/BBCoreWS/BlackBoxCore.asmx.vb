' Forwards calls to a remote SOAP web service, using document/literal wrapped messages that the
' SoapHttpClientProtocol base class builds and parses. Each operation has three parts. A blocking
' function packs its arguments into an object array, calls Invoke and casts the first returned
' value. A pair of Async subs hands the same array to InvokeAsync. When an async call finishes,
' the result passes through a SendOrPostCallback field that is created on first use, into a
' private On...OperationCompleted handler, which wraps the base class's InvokeCompletedEventArgs
' in an operation-specific args object and raises the matching Completed event. Attach the
' Completed handler before starting an async call, because a result that arrives with no handler
' attached is discarded.
Namespace BBCoreWS
Partial Public Class BlackBoxCore
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

    ''' <summary>
    ''' Runs when an async DeletepHSummaryRecord call finishes. The argument is typed Object because
    ''' a SendOrPostCallback can only take Object, even though the base class always passes
    ''' completion data here.
    ''' </summary>
    Private Sub OnDeletepHSummaryRecordOperationCompleted(ByVal arg As Object)
        ' DeletepHSummaryRecordCompletedEvent is the hidden delegate field that Visual Basic
        ' creates for the DeletepHSummaryRecordCompleted event. It is Nothing while no handler is
        ' attached, and in that case the outcome, including any error, is dropped without notice.
        If (Not (Me.DeletepHSummaryRecordCompletedEvent) Is Nothing) Then
            ' For calls started through InvokeAsync this cast succeeds, since
            ' InvokeCompletedEventArgs is what the base class supplies. Any other object would
            ' throw InvalidCastException here.
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' All four values are copied across. Results holds the deserialized return values,
            ' Error holds a transport exception or SOAP fault, Cancelled reports a call stopped
            ' with CancelAsync, and UserState is the caller's token, so the handler can tell which
            ' call ended and how.
            RaiseEvent DeletepHSummaryRecordCompleted(Me, New DeletepHSummaryRecordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>
	<System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPHSummaryRecordsForThisUserAndFarm", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
	Public Function GetPHSummaryRecordsForThisUserAndFarm(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGUID As String) As String
		' Invoke finds this method's SOAP metadata through the name string, so the string must
		' match the function name exactly. The array must follow the parameter order, because the
		' serializer pairs each element with the parameter at the same position. The calling
		' thread blocks until the response arrives, and a SOAP fault or HTTP failure surfaces as
		' an exception.
		Dim results() As Object = Me.Invoke("GetPHSummaryRecordsForThisUserAndFarm", New Object() {APIKey, UserGuid, FarmGUID})
		' The wrapped response has one return value, so it sits in slot 0. If that slot is
		' Nothing, CType yields a Nothing String rather than an empty one, so callers should check
		' for both.
		Return CType(results(0), String)
	End Function

	'''<remarks/>
	Public Overloads Sub GetPHSummaryRecordsForThisUserAndFarmAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGUID As String)
		' Passes Nothing as the user state. Callers that run overlapping calls and need to match
		' each result to its request should use the overload that takes userState.
		Me.GetPHSummaryRecordsForThisUserAndFarmAsync(APIKey, UserGuid, FarmGUID, Nothing)
	End Sub

	'''<remarks/>
	Public Overloads Sub GetPHSummaryRecordsForThisUserAndFarmAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGUID As String, ByVal userState As Object)
		' The callback delegate is created on the first async call of this operation and reused by
		' every later call on the same proxy instance.
		If (Me.GetPHSummaryRecordsForThisUserAndFarmOperationCompleted Is Nothing) Then
			' AddressOf binds to this instance, so completions return to the same proxy whose
			' event the caller subscribed to.
			Me.GetPHSummaryRecordsForThisUserAndFarmOperationCompleted = AddressOf Me.OnGetPHSummaryRecordsForThisUserAndFarmOperationCompleted
		End If
		' InvokeAsync returns immediately. The callback later runs on the synchronization context
		' captured when the call began, such as a UI thread, so Completed handlers can update
		' controls without marshalling.
		Me.InvokeAsync("GetPHSummaryRecordsForThisUserAndFarm", New Object() {APIKey, UserGuid, FarmGUID}, Me.GetPHSummaryRecordsForThisUserAndFarmOperationCompleted, userState)
	End Sub

	''' <summary>
	''' The completion handler for the user-and-farm pH query. It follows the same sequence as the
	''' other handlers: check for subscribers, cast, then raise.
	''' </summary>
	Private Sub OnGetPHSummaryRecordsForThisUserAndFarmOperationCompleted(ByVal arg As Object)
		' With no subscriber to GetPHSummaryRecordsForThisUserAndFarmCompleted, nothing happens,
		' and a failed call goes unreported.
		If (Not (Me.GetPHSummaryRecordsForThisUserAndFarmCompletedEvent) Is Nothing) Then
			Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
			' The proxy is passed as sender, so one handler attached to several proxies can tell
			' which one completed.
			RaiseEvent GetPHSummaryRecordsForThisUserAndFarmCompleted(Me, New GetPHSummaryRecordsForThisUserAndFarmCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
		End If
	End Sub

	'''<remarks/>
	<System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPHSummaryRecordsForThisUser", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
	Public Function GetPHSummaryRecordsForThisUser(ByVal APIKey As String, ByVal UserGuid As String) As String
		' Sends only the API key and user identifier, as a two-element array, unlike the
		' farm-scoped variant above, which also sends FarmGUID.
		Dim results() As Object = Me.Invoke("GetPHSummaryRecordsForThisUser", New Object() {APIKey, UserGuid})
		' The returned string is handed back unchanged; any parsing of its contents is left to the
		' caller.
		Return CType(results(0), String)
	End Function

	'''<remarks/>
	Public Overloads Sub GetPHSummaryRecordsForThisUserAsync(ByVal APIKey As String, ByVal UserGuid As String)
		' Starts the user-wide pH query with Nothing as the user state token.
		Me.GetPHSummaryRecordsForThisUserAsync(APIKey, UserGuid, Nothing)
	End Sub

	'''<remarks/>
	Public Overloads Sub GetPHSummaryRecordsForThisUserAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
		' The delegate for this operation is kept separate from the farm-scoped one, so each
		' operation raises only its own Completed event.
		If (Me.GetPHSummaryRecordsForThisUserOperationCompleted Is Nothing) Then
			Me.GetPHSummaryRecordsForThisUserOperationCompleted = AddressOf Me.OnGetPHSummaryRecordsForThisUserOperationCompleted
		End If
		' The array here has two elements. It must stay in step with the synchronous version's
		' array, or the async and blocking calls would send different requests.
		Me.InvokeAsync("GetPHSummaryRecordsForThisUser", New Object() {APIKey, UserGuid}, Me.GetPHSummaryRecordsForThisUserOperationCompleted, userState)
	End Sub

	''' <summary>
	''' Completion path for GetPHSummaryRecordsForThisUserAsync, reached only through the callback
	''' stored by the four-argument overload.
	''' </summary>
	Private Sub OnGetPHSummaryRecordsForThisUserOperationCompleted(ByVal arg As Object)
		' Reads the hidden event field directly rather than simply raising the event, so the args
		' object is created only when a listener exists.
		If (Not (Me.GetPHSummaryRecordsForThisUserCompletedEvent) Is Nothing) Then
			Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
			' Error and Cancelled are forwarded rather than thrown, so handlers must inspect them
			' before reading any result.
			RaiseEvent GetPHSummaryRecordsForThisUserCompleted(Me, New GetPHSummaryRecordsForThisUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
		End If
	End Sub

	'''<remarks/>
	<System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddPKMgSummaryRecord", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
	Public Function AddPKMgSummaryRecord(ByVal APIKey As String, ByVal UserGuid As String, ByVal SampleJobIndex As Long, ByVal NutrientFilename As String, ByVal VRT1Filename As String, ByVal VRT2Filename As String, ByVal VRT3Filename As String, ByVal VRT4Filename As String, ByVal FieldSize As Double, ByVal SamplePlanDate As Date, ByVal ProductName As String, ByVal MinNutrient As Double, ByVal MaxNutrient As Double, ByVal AvNutrient As Double, ByVal TotalProduct1 As Double, ByVal TotalProduct2 As Double, ByVal TotalProduct3 As Double, ByVal TotalProduct4 As Double, ByVal ZoneMapFilename As String, ByVal NutrientName As String) As Boolean
		' The twenty values go in the exact parameter order. For example, SampleJobIndex is
		' element 2, SamplePlanDate element 9 and NutrientName element 19. Swapping MinNutrient
		' and MaxNutrient in the array would still compile and serialize, but the server would
		' receive each value under the other's name. Long, Double and Date values are boxed into
		' the Object array, and the serializer writes them as XML values.
		Dim results() As Object = Me.Invoke("AddPKMgSummaryRecord", New Object() {APIKey, UserGuid, SampleJobIndex, NutrientFilename, VRT1Filename, VRT2Filename, VRT3Filename, VRT4Filename, FieldSize, SamplePlanDate, ProductName, MinNutrient, MaxNutrient, AvNutrient, TotalProduct1, TotalProduct2, TotalProduct3, TotalProduct4, ZoneMapFilename, NutrientName})
		' The Boolean reply is unboxed from slot 0. CType turns a Nothing slot into False, so a
		' missing value looks the same as a false reply.
		Return CType(results(0), Boolean)
	End Function

	'''<remarks/>
	Public Overloads Sub AddPKMgSummaryRecordAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal SampleJobIndex As Long, ByVal NutrientFilename As String, ByVal VRT1Filename As String, ByVal VRT2Filename As String, ByVal VRT3Filename As String, ByVal VRT4Filename As String, ByVal FieldSize As Double, ByVal SamplePlanDate As Date, ByVal ProductName As String, ByVal MinNutrient As Double, ByVal MaxNutrient As Double, ByVal AvNutrient As Double, ByVal TotalProduct1 As Double, ByVal TotalProduct2 As Double, ByVal TotalProduct3 As Double, ByVal TotalProduct4 As Double, ByVal ZoneMapFilename As String, ByVal NutrientName As String)
		' Forwards all twenty arguments unchanged and adds Nothing as the user state. Any new
		' parameter must be added to this call, to the array in the full overload and to the
		' synchronous array.
		Me.AddPKMgSummaryRecordAsync(APIKey, UserGuid, SampleJobIndex, NutrientFilename, VRT1Filename, VRT2Filename, VRT3Filename, VRT4Filename, FieldSize, SamplePlanDate, ProductName, MinNutrient, MaxNutrient, AvNutrient, TotalProduct1, TotalProduct2, TotalProduct3, TotalProduct4, ZoneMapFilename, NutrientName, Nothing)
	End Sub

	'''<remarks/>
	Public Overloads Sub AddPKMgSummaryRecordAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal SampleJobIndex As Long, ByVal NutrientFilename As String, ByVal VRT1Filename As String, ByVal VRT2Filename As String, ByVal VRT3Filename As String, ByVal VRT4Filename As String, ByVal FieldSize As Double, ByVal SamplePlanDate As Date, ByVal ProductName As String, ByVal MinNutrient As Double, ByVal MaxNutrient As Double, ByVal AvNutrient As Double, ByVal TotalProduct1 As Double, ByVal TotalProduct2 As Double, ByVal TotalProduct3 As Double, ByVal TotalProduct4 As Double, ByVal ZoneMapFilename As String, ByVal NutrientName As String, ByVal userState As Object)
		' Created on first use. Subsequent AddPKMgSummaryRecordAsync calls on this proxy reuse the
		' same delegate.
		If (Me.AddPKMgSummaryRecordOperationCompleted Is Nothing) Then
			Me.AddPKMgSummaryRecordOperationCompleted = AddressOf Me.OnAddPKMgSummaryRecordOperationCompleted
		End If
		' This array must contain the same twenty values in the same order as the blocking call.
		' Only the userState argument and the callback differ.
		Me.InvokeAsync("AddPKMgSummaryRecord", New Object() {APIKey, UserGuid, SampleJobIndex, NutrientFilename, VRT1Filename, VRT2Filename, VRT3Filename, VRT4Filename, FieldSize, SamplePlanDate, ProductName, MinNutrient, MaxNutrient, AvNutrient, TotalProduct1, TotalProduct2, TotalProduct3, TotalProduct4, ZoneMapFilename, NutrientName}, Me.AddPKMgSummaryRecordOperationCompleted, userState)
	End Sub

	''' <summary>
	''' Receives the outcome of an AddPKMgSummaryRecord async call after the base class has parsed
	''' the response or caught its failure.
	''' </summary>
	Private Sub OnAddPKMgSummaryRecordOperationCompleted(ByVal arg As Object)
		' Skips the event entirely when AddPKMgSummaryRecordCompleted has no handlers attached.
		If (Not (Me.AddPKMgSummaryRecordCompletedEvent) Is Nothing) Then
			Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
			' UserState is passed through as given, so a caller that queued several record
			' additions can match each result to its request.
			RaiseEvent AddPKMgSummaryRecordCompleted(Me, New AddPKMgSummaryRecordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
		End If
	End Sub

	'''<remarks/>
	<System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPKMgSummaryRecordsForThisUserAndFarm", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
	Public Function GetPKMgSummaryRecordsForThisUserAndFarm(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGUID As String) As String
		' Mirrors the pH farm query but targets the PKMg operation. It sends the same three
		' strings in the same order.
		Dim results() As Object = Me.Invoke("GetPKMgSummaryRecordsForThisUserAndFarm", New Object() {APIKey, UserGuid, FarmGUID})
		' Returns the single string from slot 0, or Nothing if the slot is empty.
		Return CType(results(0), String)
	End Function

	'''<remarks/>
	Public Overloads Sub GetPKMgSummaryRecordsForThisUserAndFarmAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGUID As String)
		' Convenience overload with no user state for the PKMg farm query.
		Me.GetPKMgSummaryRecordsForThisUserAndFarmAsync(APIKey, UserGuid, FarmGUID, Nothing)
	End Sub

	'''<remarks/>
	Public Overloads Sub GetPKMgSummaryRecordsForThisUserAndFarmAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGUID As String, ByVal userState As Object)
		' A separate callback field keeps this operation's completions apart from the pH query,
		' which has the same argument list.
		If (Me.GetPKMgSummaryRecordsForThisUserAndFarmOperationCompleted Is Nothing) Then
			Me.GetPKMgSummaryRecordsForThisUserAndFarmOperationCompleted = AddressOf Me.OnGetPKMgSummaryRecordsForThisUserAndFarmOperationCompleted
		End If
		' The operation name string selects the server method. Copying this line for a new
		' operation without changing the string would call the wrong service method.
		Me.InvokeAsync("GetPKMgSummaryRecordsForThisUserAndFarm", New Object() {APIKey, UserGuid, FarmGUID}, Me.GetPKMgSummaryRecordsForThisUserAndFarmOperationCompleted, userState)
	End Sub

	''' <summary>
	''' Completion handler for the PKMg farm query, run on the captured synchronization context.
	''' </summary>
	Private Sub OnGetPKMgSummaryRecordsForThisUserAndFarmOperationCompleted(ByVal arg As Object)
		' Raises nothing when GetPKMgSummaryRecordsForThisUserAndFarmCompleted has no handlers
		' attached.
		If (Not (Me.GetPKMgSummaryRecordsForThisUserAndFarmCompletedEvent) Is Nothing) Then
			Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
			' Wraps the four completion values in the PKMg-specific args type expected by
			' subscribers of this event.
			RaiseEvent GetPKMgSummaryRecordsForThisUserAndFarmCompleted(Me, New GetPKMgSummaryRecordsForThisUserAndFarmCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
		End If
	End Sub

	'''<remarks/>
	<System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/FixBadData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
	Public Function FixBadData(ByVal APIKey As String) As String
		' Sends a one-element array holding only the API key, so the server receives no user or
		' device identifier for this operation.
		Dim results() As Object = Me.Invoke("FixBadData", New Object() {APIKey})
		' Returns the service's string reply unchanged.
		Return CType(results(0), String)
	End Function

	'''<remarks/>
	Public Overloads Sub FixBadDataAsync(ByVal APIKey As String)
		' Starts FixBadData asynchronously without a user state token.
		Me.FixBadDataAsync(APIKey, Nothing)
	End Sub

	'''<remarks/>
	Public Overloads Sub FixBadDataAsync(ByVal APIKey As String, ByVal userState As Object)
		' The delegate is assigned once and then reused for this operation.
		If (Me.FixBadDataOperationCompleted Is Nothing) Then
			Me.FixBadDataOperationCompleted = AddressOf Me.OnFixBadDataOperationCompleted
		End If
		' The single-element array must match the synchronous call above.
		Me.InvokeAsync("FixBadData", New Object() {APIKey}, Me.FixBadDataOperationCompleted, userState)
	End Sub

	''' <summary>
	''' Delivers the outcome of FixBadDataAsync to its subscribers.
	''' </summary>
	Private Sub OnFixBadDataOperationCompleted(ByVal arg As Object)
		If (Not (Me.FixBadDataCompletedEvent) Is Nothing) Then
			Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
			' Any fault from the call arrives in invokeArgs.Error and is passed on to the handler
			' rather than thrown here.
			RaiseEvent FixBadDataCompleted(Me, New FixBadDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
		End If
	End Sub

	'''<remarks/>
	<System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SaveScoutSettings", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
	Public Function SaveScoutSettings(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal ScoutDeviceSettings As ScoutSettings) As String
		' ScoutDeviceSettings is the only non-primitive argument. The base class's XML serializer
		' writes it into the request after the three identifier strings, so its element must stay
		' fourth in the array.
		Dim results() As Object = Me.Invoke("SaveScoutSettings", New Object() {APIKey, UserGuid, DeviceGuid, ScoutDeviceSettings})
		' The string reply is taken from slot 0. A Nothing slot gives a Nothing String.
		Return CType(results(0), String)
	End Function

	'''<remarks/>
	Public Overloads Sub SaveScoutSettingsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal ScoutDeviceSettings As ScoutSettings)
		' Forwards the settings object as given and adds Nothing as the user state.
		Me.SaveScoutSettingsAsync(APIKey, UserGuid, DeviceGuid, ScoutDeviceSettings, Nothing)
	End Sub

	'''<remarks/>
	Public Overloads Sub SaveScoutSettingsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal ScoutDeviceSettings As ScoutSettings, ByVal userState As Object)
		' Reused callback for SaveScoutSettings completions, created on the first async save.
		If (Me.SaveScoutSettingsOperationCompleted Is Nothing) Then
			Me.SaveScoutSettingsOperationCompleted = AddressOf Me.OnSaveScoutSettingsOperationCompleted
		End If
		' Sends the same four-element array as the blocking save, with the settings object last.
		Me.InvokeAsync("SaveScoutSettings", New Object() {APIKey, UserGuid, DeviceGuid, ScoutDeviceSettings}, Me.SaveScoutSettingsOperationCompleted, userState)
	End Sub

	''' <summary>
	''' Runs when an async save of scout settings finishes.
	''' </summary>
	Private Sub OnSaveScoutSettingsOperationCompleted(ByVal arg As Object)
		If (Not (Me.SaveScoutSettingsCompletedEvent) Is Nothing) Then
			Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
			' Subscribers get the proxy as sender and the completion values wrapped in
			' SaveScoutSettingsCompletedEventArgs.
			RaiseEvent SaveScoutSettingsCompleted(Me, New SaveScoutSettingsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
		End If
	End Sub

	'''<remarks/>
	<System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ReadScoutSettings", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
	Public Function ReadScoutSettings(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String) As ScoutSettings
		' The counterpart of SaveScoutSettings. It sends only the three identifiers, and the
		' serializer rebuilds a ScoutSettings object from the response XML.
		Dim results() As Object = Me.Invoke("ReadScoutSettings", New Object() {APIKey, UserGuid, DeviceGuid})
		' Casts slot 0 to ScoutSettings. If the slot is Nothing, the cast returns Nothing, so
		' callers should check before using the settings.
		Return CType(results(0), ScoutSettings)
	End Function

	'''<remarks/>
	Public Overloads Sub ReadScoutSettingsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String)
		' Starts the settings read with Nothing as the user state.
		Me.ReadScoutSettingsAsync(APIKey, UserGuid, DeviceGuid, Nothing)
	End Sub

	'''<remarks/>
	Public Overloads Sub ReadScoutSettingsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal userState As Object)
		' Lazily assigned. After the first async read, the stored delegate is used for every later
		' read on this proxy.
		If (Me.ReadScoutSettingsOperationCompleted Is Nothing) Then
			Me.ReadScoutSettingsOperationCompleted = AddressOf Me.OnReadScoutSettingsOperationCompleted
		End If
		' Same three-element array as the blocking read. The result object arrives later through
		' ReadScoutSettingsCompleted.
		Me.InvokeAsync("ReadScoutSettings", New Object() {APIKey, UserGuid, DeviceGuid}, Me.ReadScoutSettingsOperationCompleted, userState)
	End Sub

	''' <summary>
	''' Completion handler for ReadScoutSettingsAsync.
	''' </summary>
	Private Sub OnReadScoutSettingsOperationCompleted(ByVal arg As Object)
		If (Not (Me.ReadScoutSettingsCompletedEvent) Is Nothing) Then
			Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
			' The rebuilt ScoutSettings object travels inside invokeArgs.Results to the specific
			' args type.
			RaiseEvent ReadScoutSettingsCompleted(Me, New ReadScoutSettingsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
		End If
	End Sub

	'''<remarks/>
	<System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RequestLogStatus", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
	Public Function RequestLogStatus(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String) As Boolean
		' Sends the API key, user and device identifiers, and waits for a Boolean reply.
		Dim results() As Object = Me.Invoke("RequestLogStatus", New Object() {APIKey, UserGuid, DeviceGuid})
		' A Nothing slot becomes False through CType.
		Return CType(results(0), Boolean)
	End Function

	'''<remarks/>
	Public Overloads Sub RequestLogStatusAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String)
		' Overload without a user state for RequestLogStatus.
		Me.RequestLogStatusAsync(APIKey, UserGuid, DeviceGuid, Nothing)
	End Sub

	'''<remarks/>
	Public Overloads Sub RequestLogStatusAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal userState As Object)
		' One delegate per operation. This one routes only RequestLogStatus completions.
		If (Me.RequestLogStatusOperationCompleted Is Nothing) Then
			Me.RequestLogStatusOperationCompleted = AddressOf Me.OnRequestLogStatusOperationCompleted
		End If
		' The three-element array matches the blocking version.
		Me.InvokeAsync("RequestLogStatus", New Object() {APIKey, UserGuid, DeviceGuid}, Me.RequestLogStatusOperationCompleted, userState)
	End Sub

	''' <summary>
	''' Handles the outcome of RequestLogStatusAsync.
	''' </summary>
	Private Sub OnRequestLogStatusOperationCompleted(ByVal arg As Object)
		If (Not (Me.RequestLogStatusCompletedEvent) Is Nothing) Then
			Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
			' Raised only when a handler is attached, with any error left in the args for the
			' handler to check.
			RaiseEvent RequestLogStatusCompleted(Me, New RequestLogStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
		End If
	End Sub

	'''<remarks/>
	<System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ProcessAllScoutDevices", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
	Public Function ProcessAllScoutDevices(ByVal APIKey As String, ByVal UserGuid As String) As Boolean
		' Sends no device identifier, only the API key and user identifier, unlike the
		' single-device operation below.
		Dim results() As Object = Me.Invoke("ProcessAllScoutDevices", New Object() {APIKey, UserGuid})
		' The Boolean reply is unboxed from slot 0.
		Return CType(results(0), Boolean)
	End Function

	'''<remarks/>
	Public Overloads Sub ProcessAllScoutDevicesAsync(ByVal APIKey As String, ByVal UserGuid As String)
		' Starts ProcessAllScoutDevices asynchronously without a user state token.
		Me.ProcessAllScoutDevicesAsync(APIKey, UserGuid, Nothing)
	End Sub

	'''<remarks/>
	Public Overloads Sub ProcessAllScoutDevicesAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
		' Callback field assigned once and reused for later ProcessAllScoutDevices calls.
		If (Me.ProcessAllScoutDevicesOperationCompleted Is Nothing) Then
			Me.ProcessAllScoutDevicesOperationCompleted = AddressOf Me.OnProcessAllScoutDevicesOperationCompleted
		End If
		' The two-element array must stay aligned with the blocking call above.
		Me.InvokeAsync("ProcessAllScoutDevices", New Object() {APIKey, UserGuid}, Me.ProcessAllScoutDevicesOperationCompleted, userState)
	End Sub

	''' <summary>
	''' Completion handler for ProcessAllScoutDevicesAsync.
	''' </summary>
	Private Sub OnProcessAllScoutDevicesOperationCompleted(ByVal arg As Object)
		If (Not (Me.ProcessAllScoutDevicesCompletedEvent) Is Nothing) Then
			Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
			' Hands Results, Error, Cancelled and UserState to
			' ProcessAllScoutDevicesCompletedEventArgs.
			RaiseEvent ProcessAllScoutDevicesCompleted(Me, New ProcessAllScoutDevicesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
		End If
	End Sub

	'''<remarks/>
	<System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ProcessDeviceCompletedScoutData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
	Public Function ProcessDeviceCompletedScoutData(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String) As Boolean
		' Targets one device by DeviceGuid, the third element, and returns the service's Boolean
		' reply.
		Dim results() As Object = Me.Invoke("ProcessDeviceCompletedScoutData", New Object() {APIKey, UserGuid, DeviceGuid})
		' False is returned both for a false reply and for an empty result slot.
		Return CType(results(0), Boolean)
	End Function

	'''<remarks/>
	Public Overloads Sub ProcessDeviceCompletedScoutDataAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String)
		' Forwards with Nothing as the user state.
		Me.ProcessDeviceCompletedScoutDataAsync(APIKey, UserGuid, DeviceGuid, Nothing)
	End Sub

	'''<remarks/>
	Public Overloads Sub ProcessDeviceCompletedScoutDataAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal userState As Object)
		' Lazily creates the callback used by every ProcessDeviceCompletedScoutData async call on
		' this proxy.
		If (Me.ProcessDeviceCompletedScoutDataOperationCompleted Is Nothing) Then
			Me.ProcessDeviceCompletedScoutDataOperationCompleted = AddressOf Me.OnProcessDeviceCompletedScoutDataOperationCompleted
		End If
		' Sends the same three identifiers in the same order as the blocking call.
		Me.InvokeAsync("ProcessDeviceCompletedScoutData", New Object() {APIKey, UserGuid, DeviceGuid}, Me.ProcessDeviceCompletedScoutDataOperationCompleted, userState)
	End Sub

	''' <summary>
	''' Runs when ProcessDeviceCompletedScoutDataAsync finishes.
	''' </summary>
	Private Sub OnProcessDeviceCompletedScoutDataOperationCompleted(ByVal arg As Object)
		If (Not (Me.ProcessDeviceCompletedScoutDataCompletedEvent) Is Nothing) Then
			Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
			' Subscribers receive the outcome through
			' ProcessDeviceCompletedScoutDataCompletedEventArgs, with the proxy as sender.
			RaiseEvent ProcessDeviceCompletedScoutDataCompleted(Me, New ProcessDeviceCompletedScoutDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
		End If
	End Sub

	'''<remarks/>
	<System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ReadLastLog", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
	Public Function ReadLastLog(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String) As String
		' Sends three identifiers and returns the service's string reply.
		Dim results() As Object = Me.Invoke("ReadLastLog", New Object() {APIKey, UserGuid, DeviceGuid})
		' Slot 0 holds the only return value.
		Return CType(results(0), String)
	End Function

	'''<remarks/>
	Public Overloads Sub ReadLastLogAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String)
		' Starts ReadLastLog without a user state token.
		Me.ReadLastLogAsync(APIKey, UserGuid, DeviceGuid, Nothing)
	End Sub

	'''<remarks/>
	Public Overloads Sub ReadLastLogAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal userState As Object)
		' The delegate is reused after the first async call.
		If (Me.ReadLastLogOperationCompleted Is Nothing) Then
			Me.ReadLastLogOperationCompleted = AddressOf Me.OnReadLastLogOperationCompleted
		End If
		' Same three-element array as the synchronous call.
		Me.InvokeAsync("ReadLastLog", New Object() {APIKey, UserGuid, DeviceGuid}, Me.ReadLastLogOperationCompleted, userState)
	End Sub

	''' <summary>
	''' Completion handler for ReadLastLogAsync.
	''' </summary>
	Private Sub OnReadLastLogOperationCompleted(ByVal arg As Object)
		If (Not (Me.ReadLastLogCompletedEvent) Is Nothing) Then
			Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
			' Passes the outcome to ReadLastLogCompleted handlers.
			RaiseEvent ReadLastLogCompleted(Me, New ReadLastLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
		End If
	End Sub

	'''<remarks/>
	<System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ReadStealthLogFile", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
	Public Function ReadStealthLogFile(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal Filename As String) As String
		' Filename is the fourth element, after the three identifiers, and is sent as given.
		Dim results() As Object = Me.Invoke("ReadStealthLogFile", New Object() {APIKey, UserGuid, DeviceGuid, Filename})
		' The string reply is taken from slot 0 and may be Nothing.
		Return CType(results(0), String)
	End Function

	'''<remarks/>
	Public Overloads Sub ReadStealthLogFileAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal Filename As String)
		' Forwards the four arguments with Nothing as the user state.
		Me.ReadStealthLogFileAsync(APIKey, UserGuid, DeviceGuid, Filename, Nothing)
	End Sub

	'''<remarks/>
	Public Overloads Sub ReadStealthLogFileAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal Filename As String, ByVal userState As Object)
		' Created once. Later ReadStealthLogFile async calls reuse this callback.
		If (Me.ReadStealthLogFileOperationCompleted Is Nothing) Then
			Me.ReadStealthLogFileOperationCompleted = AddressOf Me.OnReadStealthLogFileOperationCompleted
		End If
		' Keeps Filename last, matching the blocking call.
		Me.InvokeAsync("ReadStealthLogFile", New Object() {APIKey, UserGuid, DeviceGuid, Filename}, Me.ReadStealthLogFileOperationCompleted, userState)
	End Sub

	''' <summary>
	''' Handles completion of ReadStealthLogFileAsync.
	''' </summary>
	Private Sub OnReadStealthLogFileOperationCompleted(ByVal arg As Object)
		If (Not (Me.ReadStealthLogFileCompletedEvent) Is Nothing) Then
			Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
			' The returned string arrives inside Results, and any failure arrives in Error.
			RaiseEvent ReadStealthLogFileCompleted(Me, New ReadStealthLogFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
		End If
	End Sub

	'''<remarks/>
	<System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetNumOfJobsForField", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
	Public Function GetNumOfJobsForField(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String) As Integer
		' Identifies the field by FieldGuid, the third element, and waits for an Integer reply.
		Dim results() As Object = Me.Invoke("GetNumOfJobsForField", New Object() {APIKey, UserGuid, FieldGuid})
		' CType turns a Nothing slot into 0, the same value as a reply of zero jobs.
		Return CType(results(0), Integer)
	End Function

	'''<remarks/>
	Public Overloads Sub GetNumOfJobsForFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String)
		' Starts GetNumOfJobsForField with no user state.
		Me.GetNumOfJobsForFieldAsync(APIKey, UserGuid, FieldGuid, Nothing)
	End Sub

	'''<remarks/>
	Public Overloads Sub GetNumOfJobsForFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal userState As Object)
		' Assigns the callback on first use only.
		If (Me.GetNumOfJobsForFieldOperationCompleted Is Nothing) Then
			Me.GetNumOfJobsForFieldOperationCompleted = AddressOf Me.OnGetNumOfJobsForFieldOperationCompleted
		End If
		' The three-element array matches the blocking call.
		Me.InvokeAsync("GetNumOfJobsForField", New Object() {APIKey, UserGuid, FieldGuid}, Me.GetNumOfJobsForFieldOperationCompleted, userState)
	End Sub

	''' <summary>
	''' Completion handler for GetNumOfJobsForFieldAsync.
	''' </summary>
	Private Sub OnGetNumOfJobsForFieldOperationCompleted(ByVal arg As Object)
		If (Not (Me.GetNumOfJobsForFieldCompletedEvent) Is Nothing) Then
			Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
			' Wraps the completion values for GetNumOfJobsForFieldCompleted subscribers.
			RaiseEvent GetNumOfJobsForFieldCompleted(Me, New GetNumOfJobsForFieldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
		End If
	End Sub

	'''<remarks/>
	<System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeleteField", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
	Public Function DeleteField(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String) As Boolean
		' Sends the same three identifiers as GetNumOfJobsForField, so the two calls can be paired
		' in either order.
		Dim results() As Object = Me.Invoke("DeleteField", New Object() {APIKey, UserGuid, FieldGuid})
		' A Nothing slot yields False through CType.
		Return CType(results(0), Boolean)
	End Function

	'''<remarks/>
	Public Overloads Sub DeleteFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String)
		' Forwards to the four-argument DeleteField overload with Nothing as the user state.
		Me.DeleteFieldAsync(APIKey, UserGuid, FieldGuid, Nothing)
	End Sub

End Class
End Namespace
