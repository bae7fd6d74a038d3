' Wraps a set of remote SOAP operations as typed methods on a client proxy derived from
' SoapHttpClientProtocol. The operations cover lime product range rows, customers, farms, fields,
' location lookups and job records. Each synchronous function packs its arguments into an object
' array in declaration order, passes it to Invoke under the operation name, and casts the first
' element of the reply to the declared return type. Most operations also have a pair of Async
' subs: the short one forwards with a Nothing user state, and the long one lazily caches a
' completion delegate in a field and starts InvokeAsync. When the remote call ends, the private
' On...OperationCompleted handler turns the framework's InvokeCompletedEventArgs into an
' operation-specific args object and raises the matching Completed event, but only when a handler
' is attached.
Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace BBCoreWS

    Partial Public Class BlackBoxCore
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddLimeProductRangeItem", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function AddLimeProductRangeItem(ByVal APIKey As String, ByVal UserGuid As String, ByVal LimeProductId As Long, ByVal Lower As Single, ByVal Higher As Single, ByVal Rate As Single) As Boolean
            ' Invoke finds the operation by the method name passed here and serialises the array
            ' by position against this method's parameters. The array order must therefore stay
            ' APIKey, UserGuid, LimeProductId, Lower, Higher, Rate, or values go out under the
            ' wrong element names. A SOAP fault from the server is thrown from this line as a
            ' SoapException rather than returned as False.
            Dim results() As Object = Me.Invoke("AddLimeProductRangeItem", New Object() {APIKey, UserGuid, LimeProductId, Lower, Higher, Rate})
            ' The reply array holds the return value at index 0. CType unboxes it to Boolean, and
            ' a Nothing element would convert to False.
            Return CType(results(0), Boolean)
        End Function

        '''<remarks/>
        Public Overloads Sub AddLimeProductRangeItemAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal LimeProductId As Long, ByVal Lower As Single, ByVal Higher As Single, ByVal Rate As Single)
            ' Forwards every argument unchanged and supplies Nothing as the user state, so the
            ' Completed event later reports a UserState of Nothing for this call.
            Me.AddLimeProductRangeItemAsync(APIKey, UserGuid, LimeProductId, Lower, Higher, Rate, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub AddLimeProductRangeItemAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal LimeProductId As Long, ByVal Lower As Single, ByVal Higher As Single, ByVal Rate As Single, ByVal userState As Object)
            ' The SendOrPostCallback is created on first use and kept in this field, so later
            ' calls of this operation on the same proxy reuse one delegate instead of allocating a
            ' new one each time.
            If (Me.AddLimeProductRangeItemOperationCompleted Is Nothing) Then
                Me.AddLimeProductRangeItemOperationCompleted = AddressOf Me.OnAddLimeProductRangeItemOperationCompleted
            End If
            ' InvokeAsync returns at once and the outcome arrives through the cached callback. The
            ' userState travels with the request and comes back in the completion arguments, which
            ' lets a caller tell overlapping calls apart or cancel one with
            ' CancelAsync(userState). The completion is posted through the synchronization context
            ' captured when the call starts, so in a UI application the Completed event runs on
            ' the thread that started it.
            Me.InvokeAsync("AddLimeProductRangeItem", New Object() {APIKey, UserGuid, LimeProductId, Lower, Higher, Rate}, Me.AddLimeProductRangeItemOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Runs when the asynchronous AddLimeProductRangeItem call ends, whether it succeeded,
        ''' faulted or was cancelled. The parameter is typed Object because it arrives through a
        ''' SendOrPostCallback.
        ''' </summary>
        Private Sub OnAddLimeProductRangeItemOperationCompleted(ByVal arg As Object)
            ' AddLimeProductRangeItemCompletedEvent is the backing delegate VB generates for the
            ' Completed event. Testing it for Nothing skips building the args object when nobody
            ' has subscribed.
            If (Not (Me.AddLimeProductRangeItemCompletedEvent) Is Nothing) Then
                ' The cast expects the framework's InvokeCompletedEventArgs. Any other object
                ' passed to this handler would throw InvalidCastException here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies Results, Error, Cancelled and UserState into the operation-specific args
                ' type. Handlers then read the outcome through a type tied to this one operation,
                ' with Error holding any exception the call produced.
                RaiseEvent AddLimeProductRangeItemCompleted(Me, New AddLimeProductRangeItemCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddLimeProductRangeItemWithColour", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function AddLimeProductRangeItemWithColour(ByVal APIKey As String, ByVal UserGuid As String, ByVal LimeProductId As Long, ByVal Lower As Single, ByVal Higher As Single, ByVal Rate As Single, ByVal Colour As String) As Boolean
            ' Uses the same positional packing as AddLimeProductRangeItem with Colour appended as
            ' the seventh element. For example, Lower 0.5, Higher 1.0, Rate 120 and Colour "Red"
            ' become {APIKey, UserGuid, LimeProductId, 0.5F, 1.0F, 120F, "Red"}.
            Dim results() As Object = Me.Invoke("AddLimeProductRangeItemWithColour", New Object() {APIKey, UserGuid, LimeProductId, Lower, Higher, Rate, Colour})
            ' Index 0 of the reply is unboxed to Boolean exactly as in the plain range item call.
            Return CType(results(0), Boolean)
        End Function

        '''<remarks/>
        Public Overloads Sub AddLimeProductRangeItemWithColourAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal LimeProductId As Long, ByVal Lower As Single, ByVal Higher As Single, ByVal Rate As Single, ByVal Colour As String)
            ' Delegates to the full overload with a Nothing user state. All seven operation
            ' values, including Colour, pass through untouched.
            Me.AddLimeProductRangeItemWithColourAsync(APIKey, UserGuid, LimeProductId, Lower, Higher, Rate, Colour, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub AddLimeProductRangeItemWithColourAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal LimeProductId As Long, ByVal Lower As Single, ByVal Higher As Single, ByVal Rate As Single, ByVal Colour As String, ByVal userState As Object)
            ' Lazily caches the colour variant's own callback. It stays separate from the plain
            ' range item's callback so each completion raises the correct event.
            If (Me.AddLimeProductRangeItemWithColourOperationCompleted Is Nothing) Then
                Me.AddLimeProductRangeItemWithColourOperationCompleted = AddressOf Me.OnAddLimeProductRangeItemWithColourOperationCompleted
            End If
            ' The object array here must mirror the one in the synchronous
            ' AddLimeProductRangeItemWithColour, because both are serialised against the same
            ' parameter list.
            Me.InvokeAsync("AddLimeProductRangeItemWithColour", New Object() {APIKey, UserGuid, LimeProductId, Lower, Higher, Rate, Colour}, Me.AddLimeProductRangeItemWithColourOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for the colour variant. It receives the framework's args object as an
        ''' Object.
        ''' </summary>
        Private Sub OnAddLimeProductRangeItemWithColourOperationCompleted(ByVal arg As Object)
            ' Nothing to do unless a handler is attached to
            ' AddLimeProductRangeItemWithColourCompleted.
            If (Not (Me.AddLimeProductRangeItemWithColourCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the untyped completion data in
                ' AddLimeProductRangeItemWithColourCompletedEventArgs before raising, with the
                ' sender set to this proxy.
                RaiseEvent AddLimeProductRangeItemWithColourCompleted(Me, New AddLimeProductRangeItemWithColourCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeleteAllLimeProductRange", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function DeleteAllLimeProductRange(ByVal APIKey As String, ByVal UserGuid As String, ByVal LimeProductId As Long) As Boolean
            ' Sends only the key, the user and the product id. No range bounds are passed, so the
            ' request names the product as a whole rather than a single band.
            Dim results() As Object = Me.Invoke("DeleteAllLimeProductRange", New Object() {APIKey, UserGuid, LimeProductId})
            ' Unboxes the first reply element to Boolean, and a Nothing element would read as
            ' False.
            Return CType(results(0), Boolean)
        End Function

        '''<remarks/>
        Public Overloads Sub DeleteAllLimeProductRangeAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal LimeProductId As Long)
            ' Short overload that fills in Nothing for userState.
            Me.DeleteAllLimeProductRangeAsync(APIKey, UserGuid, LimeProductId, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub DeleteAllLimeProductRangeAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal LimeProductId As Long, ByVal userState As Object)
            ' The delete operation keeps its own cached callback field, built once on the first
            ' asynchronous call.
            If (Me.DeleteAllLimeProductRangeOperationCompleted Is Nothing) Then
                Me.DeleteAllLimeProductRangeOperationCompleted = AddressOf Me.OnDeleteAllLimeProductRangeOperationCompleted
            End If
            ' Starts the delete without blocking. The three-element array has the same order as
            ' the synchronous DeleteAllLimeProductRange.
            Me.InvokeAsync("DeleteAllLimeProductRange", New Object() {APIKey, UserGuid, LimeProductId}, Me.DeleteAllLimeProductRangeOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for DeleteAllLimeProductRange, fed by the callback cached above.
        ''' </summary>
        Private Sub OnDeleteAllLimeProductRangeOperationCompleted(ByVal arg As Object)
            ' Skips the work when no handler is listening to DeleteAllLimeProductRangeCompleted.
            If (Not (Me.DeleteAllLimeProductRangeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the typed event with the results, error, cancel flag and user state of
                ' the finished call.
                RaiseEvent DeleteAllLimeProductRangeCompleted(Me, New DeleteAllLimeProductRangeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeleteAllLimeProductRangeWithColours", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function DeleteAllLimeProductRangeWithColours(ByVal APIKey As String, ByVal UserGuid As String, ByVal LimeProductId As Long) As Boolean
            ' Takes the same three inputs as DeleteAllLimeProductRange but targets the WithColours
            ' operation name. Only the name passed to Invoke and the SOAP action attribute tell
            ' the two requests apart.
            Dim results() As Object = Me.Invoke("DeleteAllLimeProductRangeWithColours", New Object() {APIKey, UserGuid, LimeProductId})
            ' Boolean taken from index 0 of the reply.
            Return CType(results(0), Boolean)
        End Function

        '''<remarks/>
        Public Overloads Sub DeleteAllLimeProductRangeWithColoursAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal LimeProductId As Long)
            ' Forwards with a Nothing user state.
            Me.DeleteAllLimeProductRangeWithColoursAsync(APIKey, UserGuid, LimeProductId, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub DeleteAllLimeProductRangeWithColoursAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal LimeProductId As Long, ByVal userState As Object)
            ' Builds the WithColours callback once and stores it for reuse.
            If (Me.DeleteAllLimeProductRangeWithColoursOperationCompleted Is Nothing) Then
                Me.DeleteAllLimeProductRangeWithColoursOperationCompleted = AddressOf Me.OnDeleteAllLimeProductRangeWithColoursOperationCompleted
            End If
            ' Passes the WithColours operation name. Using the plain delete name here would send
            ' the request to the other operation.
            Me.InvokeAsync("DeleteAllLimeProductRangeWithColours", New Object() {APIKey, UserGuid, LimeProductId}, Me.DeleteAllLimeProductRangeWithColoursOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Handles completion of the WithColours delete.
        ''' </summary>
        Private Sub OnDeleteAllLimeProductRangeWithColoursOperationCompleted(ByVal arg As Object)
            ' Returns without raising when DeleteAllLimeProductRangeWithColoursCompleted has no
            ' subscribers.
            If (Not (Me.DeleteAllLimeProductRangeWithColoursCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the completion data in
                ' DeleteAllLimeProductRangeWithColoursCompletedEventArgs and raises the event.
                RaiseEvent DeleteAllLimeProductRangeWithColoursCompleted(Me, New DeleteAllLimeProductRangeWithColoursCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddCustomer", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function AddCustomer(ByVal APIKey As String, ByVal UserGuid As String, ByVal CompanyName As String, ByVal ContactName As String, ByVal Telephone As String, ByVal Mobile As String, ByVal Email As String, ByVal Address1 As String, ByVal Address2 As String, ByVal City As String, ByVal County As String, ByVal Country As String, ByVal Postcode As String) As Boolean
            ' Packs thirteen values in declaration order. All but none of the customer fields are
            ' Strings, so swapping Address1 and Address2 or City and County at a call site
            ' compiles cleanly and sends each value under the wrong element name.
            Dim results() As Object = Me.Invoke("AddCustomer", New Object() {APIKey, UserGuid, CompanyName, ContactName, Telephone, Mobile, Email, Address1, Address2, City, County, Country, Postcode})
            ' The reply's first element is unboxed to Boolean, so the caller gets no identifier
            ' back for the new customer from this call.
            Return CType(results(0), Boolean)
        End Function

        '''<remarks/>
        Public Overloads Sub AddCustomerAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CompanyName As String, ByVal ContactName As String, ByVal Telephone As String, ByVal Mobile As String, ByVal Email As String, ByVal Address1 As String, ByVal Address2 As String, ByVal City As String, ByVal County As String, ByVal Country As String, ByVal Postcode As String)
            ' Passes all eleven customer fields through and adds Nothing as userState.
            Me.AddCustomerAsync(APIKey, UserGuid, CompanyName, ContactName, Telephone, Mobile, Email, Address1, Address2, City, County, Country, Postcode, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub AddCustomerAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CompanyName As String, ByVal ContactName As String, ByVal Telephone As String, ByVal Mobile As String, ByVal Email As String, ByVal Address1 As String, ByVal Address2 As String, ByVal City As String, ByVal County As String, ByVal Country As String, ByVal Postcode As String, ByVal userState As Object)
            ' Caches the AddCustomer callback on first use.
            If (Me.AddCustomerOperationCompleted Is Nothing) Then
                Me.AddCustomerOperationCompleted = AddressOf Me.OnAddCustomerOperationCompleted
            End If
            ' The array must list the customer fields in the same order as the synchronous
            ' AddCustomer, from CompanyName through Postcode.
            Me.InvokeAsync("AddCustomer", New Object() {APIKey, UserGuid, CompanyName, ContactName, Telephone, Mobile, Email, Address1, Address2, City, County, Country, Postcode}, Me.AddCustomerOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for AddCustomer.
        ''' </summary>
        Private Sub OnAddCustomerOperationCompleted(ByVal arg As Object)
            ' Only builds event args when AddCustomerCompleted has a handler.
            If (Not (Me.AddCustomerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises AddCustomerCompleted with the framework's results, error, cancel flag and
                ' user state.
                RaiseEvent AddCustomerCompleted(Me, New AddCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddFarm", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function AddFarm(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmName As String) As String
            ' Sends the customer identifier and the farm name alongside the key and user.
            Dim results() As Object = Me.Invoke("AddFarm", New Object() {APIKey, UserGuid, CustomerGuid, FarmName})
            ' CType to String leaves a Nothing reply as Nothing, so callers chaining the returned
            ' value into AddField must allow for that case.
            Return CType(results(0), String)
        End Function

        '''<remarks/>
        Public Overloads Sub AddFarmAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmName As String)
            ' Short form with no user state.
            Me.AddFarmAsync(APIKey, UserGuid, CustomerGuid, FarmName, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub AddFarmAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmName As String, ByVal userState As Object)
            ' AddFarm callback is created once and reused.
            If (Me.AddFarmOperationCompleted Is Nothing) Then
                Me.AddFarmOperationCompleted = AddressOf Me.OnAddFarmOperationCompleted
            End If
            ' Starts AddFarm asynchronously. The string result is reached through
            ' AddFarmCompletedEventArgs rather than returned here.
            Me.InvokeAsync("AddFarm", New Object() {APIKey, UserGuid, CustomerGuid, FarmName}, Me.AddFarmOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for AddFarm.
        ''' </summary>
        Private Sub OnAddFarmOperationCompleted(ByVal arg As Object)
            ' Does nothing when AddFarmCompleted is unsubscribed.
            If (Not (Me.AddFarmCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises AddFarmCompleted with the finished call's data.
                RaiseEvent AddFarmCompleted(Me, New AddFarmCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetLatLngFromSearch", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function GetLatLngFromSearch(ByVal APIKey As String, ByVal UserGuid As String, ByVal SearchString As String) As String
            ' SearchString is sent as given, with no trimming or encoding beyond what SOAP
            ' serialisation applies.
            Dim results() As Object = Me.Invoke("GetLatLngFromSearch", New Object() {APIKey, UserGuid, SearchString})
            ' The reply is returned as a raw String. Any parsing into separate coordinates is left
            ' to the caller.
            Return CType(results(0), String)
        End Function

        '''<remarks/>
        Public Overloads Sub GetLatLngFromSearchAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal SearchString As String)
            ' Forwards the search with a Nothing user state.
            Me.GetLatLngFromSearchAsync(APIKey, UserGuid, SearchString, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub GetLatLngFromSearchAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal SearchString As String, ByVal userState As Object)
            ' Caches the lookup's callback on the first asynchronous call.
            If (Me.GetLatLngFromSearchOperationCompleted Is Nothing) Then
                Me.GetLatLngFromSearchOperationCompleted = AddressOf Me.OnGetLatLngFromSearchOperationCompleted
            End If
            ' Starts the search lookup without blocking the caller.
            Me.InvokeAsync("GetLatLngFromSearch", New Object() {APIKey, UserGuid, SearchString}, Me.GetLatLngFromSearchOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for GetLatLngFromSearch.
        ''' </summary>
        Private Sub OnGetLatLngFromSearchOperationCompleted(ByVal arg As Object)
            ' Skips raising when GetLatLngFromSearchCompleted has no handler.
            If (Not (Me.GetLatLngFromSearchCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the typed lookup event with the framework's completion data.
                RaiseEvent GetLatLngFromSearchCompleted(Me, New GetLatLngFromSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFarmLatLngFromCustomerPostcode", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function GetFarmLatLngFromCustomerPostcode(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String) As String
            ' Only the customer identifier is sent. Any postcode used for the lookup comes from
            ' the server's own record, not from this call.
            Dim results() As Object = Me.Invoke("GetFarmLatLngFromCustomerPostcode", New Object() {APIKey, UserGuid, CustomerGuid})
            ' Returns the reply string as is, and a Nothing reply stays Nothing.
            Return CType(results(0), String)
        End Function

        '''<remarks/>
        Public Overloads Sub GetFarmLatLngFromCustomerPostcodeAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String)
            ' Short overload passing Nothing as userState.
            Me.GetFarmLatLngFromCustomerPostcodeAsync(APIKey, UserGuid, CustomerGuid, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub GetFarmLatLngFromCustomerPostcodeAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal userState As Object)
            ' The postcode lookup keeps its own cached callback field.
            If (Me.GetFarmLatLngFromCustomerPostcodeOperationCompleted Is Nothing) Then
                Me.GetFarmLatLngFromCustomerPostcodeOperationCompleted = AddressOf Me.OnGetFarmLatLngFromCustomerPostcodeOperationCompleted
            End If
            ' Starts the postcode lookup asynchronously with the three-element array.
            Me.InvokeAsync("GetFarmLatLngFromCustomerPostcode", New Object() {APIKey, UserGuid, CustomerGuid}, Me.GetFarmLatLngFromCustomerPostcodeOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for GetFarmLatLngFromCustomerPostcode.
        ''' </summary>
        Private Sub OnGetFarmLatLngFromCustomerPostcodeOperationCompleted(ByVal arg As Object)
            ' Only proceeds when GetFarmLatLngFromCustomerPostcodeCompleted has a handler
            ' attached.
            If (Not (Me.GetFarmLatLngFromCustomerPostcodeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps and raises the postcode lookup's result.
                RaiseEvent GetFarmLatLngFromCustomerPostcodeCompleted(Me, New GetFarmLatLngFromCustomerPostcodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddField", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function AddField(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGuid As String, ByVal FieldName As String) As String
            ' Follows the same shape as AddFarm one level down. FarmGuid identifies the parent,
            ' and FieldName is the only new data.
            Dim results() As Object = Me.Invoke("AddField", New Object() {APIKey, UserGuid, FarmGuid, FieldName})
            ' The returned String is passed back unchanged. It is Nothing when the reply element
            ' is Nothing.
            Return CType(results(0), String)
        End Function

        '''<remarks/>
        Public Overloads Sub AddFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGuid As String, ByVal FieldName As String)
            ' Forwards with a Nothing user state.
            Me.AddFieldAsync(APIKey, UserGuid, FarmGuid, FieldName, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub AddFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGuid As String, ByVal FieldName As String, ByVal userState As Object)
            ' Caches the AddField callback once.
            If (Me.AddFieldOperationCompleted Is Nothing) Then
                Me.AddFieldOperationCompleted = AddressOf Me.OnAddFieldOperationCompleted
            End If
            ' Starts AddField asynchronously using the same argument order as the synchronous
            ' form.
            Me.InvokeAsync("AddField", New Object() {APIKey, UserGuid, FarmGuid, FieldName}, Me.AddFieldOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for AddField.
        ''' </summary>
        Private Sub OnAddFieldOperationCompleted(ByVal arg As Object)
            ' Returns early when AddFieldCompleted is unsubscribed.
            If (Not (Me.AddFieldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises AddFieldCompleted with results, error, cancel flag and user state.
                RaiseEvent AddFieldCompleted(Me, New AddFieldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddBoundaryJobToDB", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function AddBoundaryJobToDB(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmGuid As String, ByVal FieldGuid As String, ByVal Filename As String, ByVal BoundarySize As Double) As Long
            ' Sends three identifiers, a file name and the boundary size as a Double. The size is
            ' serialised as an XML double with no rounding or unit conversion on this side.
            Dim results() As Object = Me.Invoke("AddBoundaryJobToDB", New Object() {APIKey, UserGuid, CustomerGuid, FarmGuid, FieldGuid, Filename, BoundarySize})
            ' The first reply element is unboxed to Long. A Nothing element would convert to 0,
            ' which callers cannot tell apart from a genuine zero.
            Return CType(results(0), Long)
        End Function

        '''<remarks/>
        Public Overloads Sub AddBoundaryJobToDBAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmGuid As String, ByVal FieldGuid As String, ByVal Filename As String, ByVal BoundarySize As Double)
            ' Passes the boundary arguments on with a Nothing user state.
            Me.AddBoundaryJobToDBAsync(APIKey, UserGuid, CustomerGuid, FarmGuid, FieldGuid, Filename, BoundarySize, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub AddBoundaryJobToDBAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmGuid As String, ByVal FieldGuid As String, ByVal Filename As String, ByVal BoundarySize As Double, ByVal userState As Object)
            ' Caches the AddBoundaryJobToDB callback on first use.
            If (Me.AddBoundaryJobToDBOperationCompleted Is Nothing) Then
                Me.AddBoundaryJobToDBOperationCompleted = AddressOf Me.OnAddBoundaryJobToDBOperationCompleted
            End If
            ' Starts the boundary job call. The array's seven elements must match the synchronous
            ' form's order.
            Me.InvokeAsync("AddBoundaryJobToDB", New Object() {APIKey, UserGuid, CustomerGuid, FarmGuid, FieldGuid, Filename, BoundarySize}, Me.AddBoundaryJobToDBOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for AddBoundaryJobToDB.
        ''' </summary>
        Private Sub OnAddBoundaryJobToDBOperationCompleted(ByVal arg As Object)
            ' Does nothing unless AddBoundaryJobToDBCompleted has a handler.
            If (Not (Me.AddBoundaryJobToDBCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the typed event for the boundary job call.
                RaiseEvent AddBoundaryJobToDBCompleted(Me, New AddBoundaryJobToDBCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddBoundaryJobToDBReturnGUID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function AddBoundaryJobToDBReturnGUID(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmGuid As String, ByVal FieldGuid As String, ByVal Filename As String, ByVal BoundarySize As Double, ByVal LayerName As String) As String
            ' Takes the same inputs as AddBoundaryJobToDB plus LayerName as the eighth element,
            ' and calls a separate operation whose reply is a String instead of a Long.
            Dim results() As Object = Me.Invoke("AddBoundaryJobToDBReturnGUID", New Object() {APIKey, UserGuid, CustomerGuid, FarmGuid, FieldGuid, Filename, BoundarySize, LayerName})
            ' Casts to String, so a Nothing reply reaches the caller as Nothing rather than a
            ' default value.
            Return CType(results(0), String)
        End Function

        '''<remarks/>
        Public Overloads Sub AddBoundaryJobToDBReturnGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmGuid As String, ByVal FieldGuid As String, ByVal Filename As String, ByVal BoundarySize As Double, ByVal LayerName As String)
            ' Forwards all eight values with a Nothing user state.
            Me.AddBoundaryJobToDBReturnGUIDAsync(APIKey, UserGuid, CustomerGuid, FarmGuid, FieldGuid, Filename, BoundarySize, LayerName, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub AddBoundaryJobToDBReturnGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmGuid As String, ByVal FieldGuid As String, ByVal Filename As String, ByVal BoundarySize As Double, ByVal LayerName As String, ByVal userState As Object)
            ' This operation's callback is cached separately from the Long-returning variant's.
            If (Me.AddBoundaryJobToDBReturnGUIDOperationCompleted Is Nothing) Then
                Me.AddBoundaryJobToDBReturnGUIDOperationCompleted = AddressOf Me.OnAddBoundaryJobToDBReturnGUIDOperationCompleted
            End If
            ' Sends the eight-element array under the ReturnGUID operation name.
            Me.InvokeAsync("AddBoundaryJobToDBReturnGUID", New Object() {APIKey, UserGuid, CustomerGuid, FarmGuid, FieldGuid, Filename, BoundarySize, LayerName}, Me.AddBoundaryJobToDBReturnGUIDOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for AddBoundaryJobToDBReturnGUID.
        ''' </summary>
        Private Sub OnAddBoundaryJobToDBReturnGUIDOperationCompleted(ByVal arg As Object)
            ' Skips work when AddBoundaryJobToDBReturnGUIDCompleted has no subscribers.
            If (Not (Me.AddBoundaryJobToDBReturnGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the ReturnGUID completion event with the call's data.
                RaiseEvent AddBoundaryJobToDBReturnGUIDCompleted(Me, New AddBoundaryJobToDBReturnGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddJobToDB", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function AddJobToDB(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmGuid As String, ByVal FieldGuid As String, ByVal Filename As String, ByVal JobTypeId As Long, ByVal JobType As String, ByVal LayerName As String) As Long
            ' Sends both JobTypeId and JobType. Nothing here checks that the id and the text
            ' agree, so the server receives whatever pair the caller supplies.
            Dim results() As Object = Me.Invoke("AddJobToDB", New Object() {APIKey, UserGuid, CustomerGuid, FarmGuid, FieldGuid, Filename, JobTypeId, JobType, LayerName})
            ' Unboxes the reply to Long, where a Nothing element would become 0.
            Return CType(results(0), Long)
        End Function

        '''<remarks/>
        Public Overloads Sub AddJobToDBAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmGuid As String, ByVal FieldGuid As String, ByVal Filename As String, ByVal JobTypeId As Long, ByVal JobType As String, ByVal LayerName As String)
            ' Short overload passing Nothing as userState.
            Me.AddJobToDBAsync(APIKey, UserGuid, CustomerGuid, FarmGuid, FieldGuid, Filename, JobTypeId, JobType, LayerName, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub AddJobToDBAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmGuid As String, ByVal FieldGuid As String, ByVal Filename As String, ByVal JobTypeId As Long, ByVal JobType As String, ByVal LayerName As String, ByVal userState As Object)
            ' Caches the AddJobToDB callback once.
            If (Me.AddJobToDBOperationCompleted Is Nothing) Then
                Me.AddJobToDBOperationCompleted = AddressOf Me.OnAddJobToDBOperationCompleted
            End If
            ' Starts AddJobToDB asynchronously with the nine-element array in declaration order.
            Me.InvokeAsync("AddJobToDB", New Object() {APIKey, UserGuid, CustomerGuid, FarmGuid, FieldGuid, Filename, JobTypeId, JobType, LayerName}, Me.AddJobToDBOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for AddJobToDB.
        ''' </summary>
        Private Sub OnAddJobToDBOperationCompleted(ByVal arg As Object)
            ' Returns without raising if AddJobToDBCompleted has no handler.
            If (Not (Me.AddJobToDBCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises AddJobToDBCompleted with the framework's completion data.
                RaiseEvent AddJobToDBCompleted(Me, New AddJobToDBCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddJobToDBReturnGUID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function AddJobToDBReturnGUID(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmGuid As String, ByVal FieldGuid As String, ByVal Filename As String, ByVal JobTypeId As Long, ByVal JobType As String, ByVal LayerName As String) As String
            ' Sends the same nine values as AddJobToDB but under the ReturnGUID operation, so only
            ' the result type differs.
            Dim results() As Object = Me.Invoke("AddJobToDBReturnGUID", New Object() {APIKey, UserGuid, CustomerGuid, FarmGuid, FieldGuid, Filename, JobTypeId, JobType, LayerName})
            ' Returns the String reply unchanged, leaving a Nothing reply as Nothing.
            Return CType(results(0), String)
        End Function

        '''<remarks/>
        Public Overloads Sub AddJobToDBReturnGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmGuid As String, ByVal FieldGuid As String, ByVal Filename As String, ByVal JobTypeId As Long, ByVal JobType As String, ByVal LayerName As String)
            ' Forwards the job arguments with a Nothing user state.
            Me.AddJobToDBReturnGUIDAsync(APIKey, UserGuid, CustomerGuid, FarmGuid, FieldGuid, Filename, JobTypeId, JobType, LayerName, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub AddJobToDBReturnGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmGuid As String, ByVal FieldGuid As String, ByVal Filename As String, ByVal JobTypeId As Long, ByVal JobType As String, ByVal LayerName As String, ByVal userState As Object)
            ' Keeps a callback separate from AddJobToDB's so each completion raises its own event.
            If (Me.AddJobToDBReturnGUIDOperationCompleted Is Nothing) Then
                Me.AddJobToDBReturnGUIDOperationCompleted = AddressOf Me.OnAddJobToDBReturnGUIDOperationCompleted
            End If
            ' Starts the ReturnGUID job call without blocking.
            Me.InvokeAsync("AddJobToDBReturnGUID", New Object() {APIKey, UserGuid, CustomerGuid, FarmGuid, FieldGuid, Filename, JobTypeId, JobType, LayerName}, Me.AddJobToDBReturnGUIDOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for AddJobToDBReturnGUID.
        ''' </summary>
        Private Sub OnAddJobToDBReturnGUIDOperationCompleted(ByVal arg As Object)
            ' Only continues when AddJobToDBReturnGUIDCompleted has a subscriber.
            If (Not (Me.AddJobToDBReturnGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the completion data in AddJobToDBReturnGUIDCompletedEventArgs and raises
                ' the event.
                RaiseEvent AddJobToDBReturnGUIDCompleted(Me, New AddJobToDBReturnGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetNumberOfJobsForDay", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function GetNumberOfJobsForDay(ByVal APIKey As String, ByVal UserGuid As String, ByVal StartDate As Date, ByVal EndDate As Date) As Long
            ' StartDate and EndDate are serialised as xsd:dateTime, and their Kind decides the
            ' form. A Local value carries its offset, a Utc value ends in Z, and an Unspecified
            ' value carries no zone. Callers should therefore build both bounds with the same
            ' Kind.
            Dim results() As Object = Me.Invoke("GetNumberOfJobsForDay", New Object() {APIKey, UserGuid, StartDate, EndDate})
            ' Unboxes the count from index 0 to Long. A Nothing element would yield 0, the same as
            ' a day with no jobs.
            Return CType(results(0), Long)
        End Function

    End Class

End Namespace
