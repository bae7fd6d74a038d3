' Client-side SOAP calls to a remote service for logging in, changing passwords, creating
' accounts, and reading or editing customers, farms, fields and vehicles. Each operation follows
' one shape: a blocking function packs its arguments into an object array in declaration order,
' sends it through Invoke and casts element 0 of the reply, while a pair of Async overloads
' returns at once and reports later through a Completed event. The short Async overload forwards
' Nothing as userState, the full one creates its completion delegate once per instance and hands
' it to InvokeAsync, and the private On...Completed handler wraps the reply in typed args only
' when a handler is subscribed. Most list and lookup calls return a single String whose layout the
' service defines, not this code. Option Strict Off permits implicit narrowing and late binding,
' though every reply conversion here is an explicit CType.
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
        Public Overloads Sub DeleteFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal userState As Object)
            ' The delegate is built on the first async DeleteField call and then reused by this
            ' instance, so every later call posts its completion to the same private handler.
            If (Me.DeleteFieldOperationCompleted Is Nothing) Then
                ' InvokeAsync takes a SendOrPostCallback, which is why the handler below receives
                ' a plain Object that it must cast back.
                Me.DeleteFieldOperationCompleted = AddressOf Me.OnDeleteFieldOperationCompleted
            End If
            ' InvokeAsync returns at once and later posts the reply to the handler on the
            ' synchronization context captured here, such as a forms UI thread. The string must
            ' name a method of this class that carries SoapDocumentMethodAttribute, because the
            ' SOAP action and namespaces are read from that method.
            Me.InvokeAsync("DeleteField", New Object() {APIKey, UserGuid, FieldGuid}, Me.DeleteFieldOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per DeleteFieldAsync call, whether the call succeeded, failed or was
        ''' cancelled.
        ''' </summary>
        Private Sub OnDeleteFieldOperationCompleted(ByVal arg As Object)
            ' DeleteFieldCompletedEvent is the hidden delegate field VB creates for the
            ' DeleteFieldCompleted event; when it is Nothing no one is listening, so the reply is
            ' dropped without building event args and any server error goes unreported.
            If (Not (Me.DeleteFieldCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands its callback an InvokeCompletedEventArgs boxed as Object; this
                ' restores the type so its four properties can be copied.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results stays an untyped array here; Error, Cancelled and UserState pass through
                ' unchanged so subscribers can tell a failed or cancelled call, and which call it
                ' was, apart.
                RaiseEvent DeleteFieldCompleted(Me, New DeleteFieldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/EditCustomer", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EditCustomer(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal CustomerName As String) As Boolean
            ' Invoke blocks until the reply arrives and throws a SoapException when the service
            ' returns a fault, so a False result means the service answered False rather than that
            ' the call failed. The array must follow this method's parameter order, since Invoke
            ' pairs each value with a parameter to name the request elements.
            Dim results() As Object = Me.Invoke("EditCustomer", New Object() {APIKey, UserGuid, CustomerGuid, CustomerName})
            ' Element 0 holds the return value; CType turns a Nothing element into False rather
            ' than throwing.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EditCustomerAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal CustomerName As String)
            ' Passing Nothing as userState leaves the completion args unable to say which of
            ' several outstanding EditCustomer calls they belong to.
            Me.EditCustomerAsync(APIKey, UserGuid, CustomerGuid, CustomerName, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EditCustomerAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal CustomerName As String, ByVal userState As Object)
            ' One delegate field per operation, not per call: concurrent EditCustomerAsync calls
            ' share it and are told apart only by userState.
            If (Me.EditCustomerOperationCompleted Is Nothing) Then
                Me.EditCustomerOperationCompleted = AddressOf Me.OnEditCustomerOperationCompleted
            End If
            ' The four values travel in the order the synchronous EditCustomer declares them, and
            ' that method's SoapDocumentMethodAttribute supplies the action and namespaces for
            ' this request too.
            Me.InvokeAsync("EditCustomer", New Object() {APIKey, UserGuid, CustomerGuid, CustomerName}, Me.EditCustomerOperationCompleted, userState)
        End Sub
        
        Private Sub OnEditCustomerOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the Boolean outcome of the edit is discarded, so callers that
            ' need it must attach to EditCustomerCompleted before calling EditCustomerAsync.
            If (Not (Me.EditCustomerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Results array is handed on whole; its element 0 is the Boolean the
                ' synchronous path would have returned.
                RaiseEvent EditCustomerCompleted(Me, New EditCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/EditFarm", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EditFarm(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGuid As String, ByVal FarmName As String) As Boolean
            ' With Wrapped parameter style each parameter name becomes an element name inside an
            ' EditFarm element, so renaming FarmGuid or FarmName changes what the service receives
            ' even if the values are unchanged.
            Dim results() As Object = Me.Invoke("EditFarm", New Object() {APIKey, UserGuid, FarmGuid, FarmName})
            ' Same conversion as EditCustomer: only element 0 is read, and a Nothing element
            ' becomes False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EditFarmAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGuid As String, ByVal FarmName As String)
            ' Forwards to the full overload with no userState.
            Me.EditFarmAsync(APIKey, UserGuid, FarmGuid, FarmName, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EditFarmAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGuid As String, ByVal FarmName As String, ByVal userState As Object)
            If (Me.EditFarmOperationCompleted Is Nothing) Then
                Me.EditFarmOperationCompleted = AddressOf Me.OnEditFarmOperationCompleted
            End If
            ' userState comes back to the caller in the completion args and is also the key
            ' CancelAsync takes to abort this particular call.
            Me.InvokeAsync("EditFarm", New Object() {APIKey, UserGuid, FarmGuid, FarmName}, Me.EditFarmOperationCompleted, userState)
        End Sub
        
        Private Sub OnEditFarmOperationCompleted(ByVal arg As Object)
            ' Cancelled and failed calls also arrive here, so subscribers should check Cancelled
            ' and Error before reading the result.
            If (Not (Me.EditFarmCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' EditFarmCompletedEventArgs receives the same four values the other handlers
                ' pass, keeping every Completed event in this class uniform.
                RaiseEvent EditFarmCompleted(Me, New EditFarmCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Login", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Login(ByVal APIKey As String, ByVal Username As String, ByVal Password As String) As String
            ' Login returns the service's answer as a String; nothing here checks it, so an empty
            ' or Nothing result reaches the caller unchanged.
            Dim results() As Object = Me.Invoke("Login", New Object() {APIKey, Username, Password})
            ' CType of a Nothing element to String gives Nothing, not an empty string, so callers
            ' comparing with "" must handle both.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub LoginAsync(ByVal APIKey As String, ByVal Username As String, ByVal Password As String)
            ' Forwards Nothing as userState.
            Me.LoginAsync(APIKey, Username, Password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LoginAsync(ByVal APIKey As String, ByVal Username As String, ByVal Password As String, ByVal userState As Object)
            ' Login and LoginNew keep separate delegate fields and events, so a handler on
            ' LoginCompleted never sees LoginNew replies.
            If (Me.LoginOperationCompleted Is Nothing) Then
                Me.LoginOperationCompleted = AddressOf Me.OnLoginOperationCompleted
            End If
            ' Three request elements are sent in the order APIKey, Username, Password, matching
            ' the synchronous Login.
            Me.InvokeAsync("Login", New Object() {APIKey, Username, Password}, Me.LoginOperationCompleted, userState)
        End Sub
        
        Private Sub OnLoginOperationCompleted(ByVal arg As Object)
            ' No subscriber on LoginCompleted means the returned string is lost; there is no other
            ' path back to the caller for an async login.
            If (Not (Me.LoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LoginCompleted(Me, New LoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LoginNew", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LoginNew(ByVal APIKey As String, ByVal Username As String, ByVal Password As String, ByRef Expired As Boolean, ByRef BadAPI As Boolean) As String
            ' Expired and BadAPI are ByRef: their current values go out as request elements and
            ' the reply carries new values for both, which Invoke lists after the return value in
            ' parameter order.
            Dim results() As Object = Me.Invoke("LoginNew", New Object() {APIKey, Username, Password, Expired, BadAPI})
            ' Index 1 is Expired and index 2 is BadAPI because ByRef parameters follow the return
            ' value in declaration order; reordering the parameters would swap them. A reply of
            ' {"x", True, False} leaves Expired True, BadAPI False and returns "x".
            Expired = CType(results(1),Boolean)
            ' Both flags are written back before the return, so the caller sees them updated even
            ' when the returned string is Nothing.
            BadAPI = CType(results(2),Boolean)
            ' A Nothing flag element would convert to False, the same as an explicit False from
            ' the service.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub LoginNewAsync(ByVal APIKey As String, ByVal Username As String, ByVal Password As String, ByVal Expired As Boolean, ByVal BadAPI As Boolean)
            ' The async form takes Expired and BadAPI ByVal: they are only sent, and their reply
            ' values come back solely inside the Results array at indexes 1 and 2.
            Me.LoginNewAsync(APIKey, Username, Password, Expired, BadAPI, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LoginNewAsync(ByVal APIKey As String, ByVal Username As String, ByVal Password As String, ByVal Expired As Boolean, ByVal BadAPI As Boolean, ByVal userState As Object)
            If (Me.LoginNewOperationCompleted Is Nothing) Then
                Me.LoginNewOperationCompleted = AddressOf Me.OnLoginNewOperationCompleted
            End If
            ' Five values are sent, the two flags included, in the same order as the synchronous
            ' LoginNew so the SOAP metadata of that method matches.
            Me.InvokeAsync("LoginNew", New Object() {APIKey, Username, Password, Expired, BadAPI}, Me.LoginNewOperationCompleted, userState)
        End Sub
        
        Private Sub OnLoginNewOperationCompleted(ByVal arg As Object)
            If (Not (Me.LoginNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' LoginNewCompletedEventArgs receives the full three-element Results array, so the
                ' updated flags reach subscribers only through it.
                RaiseEvent LoginNewCompleted(Me, New LoginNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckModulesUnlocked", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckModulesUnlocked(ByVal APIKey As String, ByVal UserGuid As String) As String
            ' The module state comes back as one String whose format is set by the service; this
            ' method only forwards it.
            Dim results() As Object = Me.Invoke("CheckModulesUnlocked", New Object() {APIKey, UserGuid})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CheckModulesUnlockedAsync(ByVal APIKey As String, ByVal UserGuid As String)
            ' Forwards Nothing as userState.
            Me.CheckModulesUnlockedAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CheckModulesUnlockedAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            If (Me.CheckModulesUnlockedOperationCompleted Is Nothing) Then
                Me.CheckModulesUnlockedOperationCompleted = AddressOf Me.OnCheckModulesUnlockedOperationCompleted
            End If
            ' Only the key and user guid are sent; the reply reaches CheckModulesUnlockedCompleted
            ' subscribers through the handler below.
            Me.InvokeAsync("CheckModulesUnlocked", New Object() {APIKey, UserGuid}, Me.CheckModulesUnlockedOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckModulesUnlockedOperationCompleted(ByVal arg As Object)
            ' As with the other handlers, the result is dropped when no one has subscribed.
            If (Not (Me.CheckModulesUnlockedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckModulesUnlockedCompleted(Me, New CheckModulesUnlockedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ChangePassword", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ChangePassword(ByVal APIKey As String, ByVal Username As String, ByVal NewPassword As String) As String
            ' ChangePassword identifies the account by Username rather than UserGuid, unlike the
            ' customer and vehicle calls, and sends no current password alongside NewPassword.
            Dim results() As Object = Me.Invoke("ChangePassword", New Object() {APIKey, Username, NewPassword})
            ' The service's String answer is returned as is; a fault surfaces as an exception from
            ' Invoke, not as a value here.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ChangePasswordAsync(ByVal APIKey As String, ByVal Username As String, ByVal NewPassword As String)
            Me.ChangePasswordAsync(APIKey, Username, NewPassword, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ChangePasswordAsync(ByVal APIKey As String, ByVal Username As String, ByVal NewPassword As String, ByVal userState As Object)
            If (Me.ChangePasswordOperationCompleted Is Nothing) Then
                Me.ChangePasswordOperationCompleted = AddressOf Me.OnChangePasswordOperationCompleted
            End If
            ' userState is optional in practice: the short overload passes Nothing.
            Me.InvokeAsync("ChangePassword", New Object() {APIKey, Username, NewPassword}, Me.ChangePasswordOperationCompleted, userState)
        End Sub
        
        Private Sub OnChangePasswordOperationCompleted(ByVal arg As Object)
            If (Not (Me.ChangePasswordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ChangePasswordCompleted(Me, New ChangePasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetCompanyIdFromUserGuid", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCompanyIdFromUserGuid(ByVal APIKey As String, ByVal UserGuid As String) As Long
            ' Invoke returns the id boxed as Object; the caller gets the value unchanged, e.g. 42
            ' comes back as 42L.
            Dim results() As Object = Me.Invoke("GetCompanyIdFromUserGuid", New Object() {APIKey, UserGuid})
            ' The reply is converted to a 64-bit Long; a Nothing element becomes 0, which callers
            ' cannot tell apart from a real id of 0.
            Return CType(results(0),Long)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetCompanyIdFromUserGuidAsync(ByVal APIKey As String, ByVal UserGuid As String)
            ' Forwards Nothing as userState.
            Me.GetCompanyIdFromUserGuidAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCompanyIdFromUserGuidAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            If (Me.GetCompanyIdFromUserGuidOperationCompleted Is Nothing) Then
                Me.GetCompanyIdFromUserGuidOperationCompleted = AddressOf Me.OnGetCompanyIdFromUserGuidOperationCompleted
            End If
            ' Two values are sent; the Long arrives in Results element 0 of the completion args.
            Me.InvokeAsync("GetCompanyIdFromUserGuid", New Object() {APIKey, UserGuid}, Me.GetCompanyIdFromUserGuidOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCompanyIdFromUserGuidOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCompanyIdFromUserGuidCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' GetCompanyIdFromUserGuidCompletedEventArgs gets the untyped Results array;
                ' converting element 0 to Long happens there, not here.
                RaiseEvent GetCompanyIdFromUserGuidCompleted(Me, New GetCompanyIdFromUserGuidCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CreateNewAccountAPI", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateNewAccountAPI(ByVal APIKey As String, ByVal Username As String, ByVal Password As String, ByVal Firstname As String, ByVal Lastname As String, ByVal OfficePhone As String) As String
            ' Six values are sent in declaration order, so adding or reordering a parameter means
            ' changing this array in step.
            Dim results() As Object = Me.Invoke("CreateNewAccountAPI", New Object() {APIKey, Username, Password, Firstname, Lastname, OfficePhone})
            ' The service's String reply is returned unchecked.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreateNewAccountAPIAsync(ByVal APIKey As String, ByVal Username As String, ByVal Password As String, ByVal Firstname As String, ByVal Lastname As String, ByVal OfficePhone As String)
            ' Forwards all six values plus Nothing as userState.
            Me.CreateNewAccountAPIAsync(APIKey, Username, Password, Firstname, Lastname, OfficePhone, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreateNewAccountAPIAsync(ByVal APIKey As String, ByVal Username As String, ByVal Password As String, ByVal Firstname As String, ByVal Lastname As String, ByVal OfficePhone As String, ByVal userState As Object)
            If (Me.CreateNewAccountAPIOperationCompleted Is Nothing) Then
                Me.CreateNewAccountAPIOperationCompleted = AddressOf Me.OnCreateNewAccountAPIOperationCompleted
            End If
            ' Password travels as an ordinary request element, like the other five values.
            Me.InvokeAsync("CreateNewAccountAPI", New Object() {APIKey, Username, Password, Firstname, Lastname, OfficePhone}, Me.CreateNewAccountAPIOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateNewAccountAPIOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateNewAccountAPICompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised only when CreateNewAccountAPICompleted has subscribers.
                RaiseEvent CreateNewAccountAPICompleted(Me, New CreateNewAccountAPICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfCustomersFaster", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfCustomersFaster(ByVal APIKey As String, ByVal UserGuid As String) As String
            ' GetListOfCustomersFaster, GetListOfFarmsFaster and GetListOfFieldsFaster step down
            ' one level each: customers need only the user, farms also a CustomerGUID, and fields
            ' a FarmGUID, so a caller walking the levels must already hold the guid of the level
            ' above.
            Dim results() As Object = Me.Invoke("GetListOfCustomersFaster", New Object() {APIKey, UserGuid})
            ' The list comes back as one String; its format is set by the service.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfCustomersFasterAsync(ByVal APIKey As String, ByVal UserGuid As String)
            ' Forwards Nothing as userState.
            Me.GetListOfCustomersFasterAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfCustomersFasterAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            If (Me.GetListOfCustomersFasterOperationCompleted Is Nothing) Then
                Me.GetListOfCustomersFasterOperationCompleted = AddressOf Me.OnGetListOfCustomersFasterOperationCompleted
            End If
            ' Same two request elements as the synchronous call.
            Me.InvokeAsync("GetListOfCustomersFaster", New Object() {APIKey, UserGuid}, Me.GetListOfCustomersFasterOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetListOfCustomersFasterOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListOfCustomersFasterCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListOfCustomersFasterCompleted(Me, New GetListOfCustomersFasterCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfFarmsFaster", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfFarmsFaster(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGUID As String) As String
            ' CustomerGUID selects which customer's farms are listed.
            Dim results() As Object = Me.Invoke("GetListOfFarmsFaster", New Object() {APIKey, UserGuid, CustomerGUID})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfFarmsFasterAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGUID As String)
            ' Forwards Nothing as userState.
            Me.GetListOfFarmsFasterAsync(APIKey, UserGuid, CustomerGUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfFarmsFasterAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGUID As String, ByVal userState As Object)
            If (Me.GetListOfFarmsFasterOperationCompleted Is Nothing) Then
                Me.GetListOfFarmsFasterOperationCompleted = AddressOf Me.OnGetListOfFarmsFasterOperationCompleted
            End If
            ' Three values in the order APIKey, UserGuid, CustomerGUID.
            Me.InvokeAsync("GetListOfFarmsFaster", New Object() {APIKey, UserGuid, CustomerGUID}, Me.GetListOfFarmsFasterOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetListOfFarmsFasterOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListOfFarmsFasterCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListOfFarmsFasterCompleted(Me, New GetListOfFarmsFasterCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfFieldsFaster", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfFieldsFaster(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGUID As String) As String
            ' FarmGUID selects which farm's fields are listed.
            Dim results() As Object = Me.Invoke("GetListOfFieldsFaster", New Object() {APIKey, UserGuid, FarmGUID})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfFieldsFasterAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGUID As String)
            ' Forwards Nothing as userState.
            Me.GetListOfFieldsFasterAsync(APIKey, UserGuid, FarmGUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfFieldsFasterAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGUID As String, ByVal userState As Object)
            If (Me.GetListOfFieldsFasterOperationCompleted Is Nothing) Then
                Me.GetListOfFieldsFasterOperationCompleted = AddressOf Me.OnGetListOfFieldsFasterOperationCompleted
            End If
            ' Three values in the order APIKey, UserGuid, FarmGUID.
            Me.InvokeAsync("GetListOfFieldsFaster", New Object() {APIKey, UserGuid, FarmGUID}, Me.GetListOfFieldsFasterOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetListOfFieldsFasterOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListOfFieldsFasterCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The reply string reaches subscribers in Results element 0.
                RaiseEvent GetListOfFieldsFasterCompleted(Me, New GetListOfFieldsFasterCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfCustomerFarmAndFields", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfCustomerFarmAndFields(ByVal APIKey As String, ByVal UserGuid As String) As String
            ' Needs no customer or farm guid, unlike the per-level list calls, so a single request
            ' covers every level for the user.
            Dim results() As Object = Me.Invoke("GetListOfCustomerFarmAndFields", New Object() {APIKey, UserGuid})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfCustomerFarmAndFieldsAsync(ByVal APIKey As String, ByVal UserGuid As String)
            ' Forwards Nothing as userState.
            Me.GetListOfCustomerFarmAndFieldsAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfCustomerFarmAndFieldsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            If (Me.GetListOfCustomerFarmAndFieldsOperationCompleted Is Nothing) Then
                Me.GetListOfCustomerFarmAndFieldsOperationCompleted = AddressOf Me.OnGetListOfCustomerFarmAndFieldsOperationCompleted
            End If
            ' Only the key and user guid are sent.
            Me.InvokeAsync("GetListOfCustomerFarmAndFields", New Object() {APIKey, UserGuid}, Me.GetListOfCustomerFarmAndFieldsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetListOfCustomerFarmAndFieldsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListOfCustomerFarmAndFieldsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListOfCustomerFarmAndFieldsCompleted(Me, New GetListOfCustomerFarmAndFieldsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfCustomerFarmAndFieldsWithSync", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfCustomerFarmAndFieldsWithSync(ByVal APIKey As String, ByVal UserGuid As String) As String
            ' Same two arguments as GetListOfCustomerFarmAndFields but a separate SOAP action, so
            ' any difference between the two replies is decided by the service.
            Dim results() As Object = Me.Invoke("GetListOfCustomerFarmAndFieldsWithSync", New Object() {APIKey, UserGuid})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfCustomerFarmAndFieldsWithSyncAsync(ByVal APIKey As String, ByVal UserGuid As String)
            ' Forwards Nothing as userState.
            Me.GetListOfCustomerFarmAndFieldsWithSyncAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfCustomerFarmAndFieldsWithSyncAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            If (Me.GetListOfCustomerFarmAndFieldsWithSyncOperationCompleted Is Nothing) Then
                Me.GetListOfCustomerFarmAndFieldsWithSyncOperationCompleted = AddressOf Me.OnGetListOfCustomerFarmAndFieldsWithSyncOperationCompleted
            End If
            ' Completion goes to its own handler and event, separate from
            ' GetListOfCustomerFarmAndFields.
            Me.InvokeAsync("GetListOfCustomerFarmAndFieldsWithSync", New Object() {APIKey, UserGuid}, Me.GetListOfCustomerFarmAndFieldsWithSyncOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetListOfCustomerFarmAndFieldsWithSyncOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListOfCustomerFarmAndFieldsWithSyncCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListOfCustomerFarmAndFieldsWithSyncCompleted(Me, New GetListOfCustomerFarmAndFieldsWithSyncCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfVehicles", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfVehicles(ByVal APIKey As String, ByVal UserGuid As String) As String
            ' Vehicles are listed per user only, with no customer or farm guid.
            Dim results() As Object = Me.Invoke("GetListOfVehicles", New Object() {APIKey, UserGuid})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListOfVehiclesAsync(ByVal APIKey As String, ByVal UserGuid As String)
            ' Forwards Nothing as userState.
            Me.GetListOfVehiclesAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListOfVehiclesAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            If (Me.GetListOfVehiclesOperationCompleted Is Nothing) Then
                Me.GetListOfVehiclesOperationCompleted = AddressOf Me.OnGetListOfVehiclesOperationCompleted
            End If
            ' Two request elements, then the reply string through the handler below.
            Me.InvokeAsync("GetListOfVehicles", New Object() {APIKey, UserGuid}, Me.GetListOfVehiclesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetListOfVehiclesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListOfVehiclesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised only when GetListOfVehiclesCompleted has subscribers.
                RaiseEvent GetListOfVehiclesCompleted(Me, New GetListOfVehiclesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddVehicle", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddVehicle(ByVal APIKey As String, ByVal UserGuid As String, ByVal VehicleName As String, ByVal RegNumber As String) As String
            ' AddVehicle returns a String rather than the Boolean the Edit calls return;
            ' VehicleName and RegNumber follow the key and user guid as the third and fourth
            ' request elements.
            Dim results() As Object = Me.Invoke("AddVehicle", New Object() {APIKey, UserGuid, VehicleName, RegNumber})
            ' Element 0 is returned unchanged, Nothing included.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddVehicleAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal VehicleName As String, ByVal RegNumber As String)
            ' Forwards Nothing as userState.
            Me.AddVehicleAsync(APIKey, UserGuid, VehicleName, RegNumber, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddVehicleAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal VehicleName As String, ByVal RegNumber As String, ByVal userState As Object)
            ' Same one-time delegate setup as the other async calls.
            If (Me.AddVehicleOperationCompleted Is Nothing) Then
                Me.AddVehicleOperationCompleted = AddressOf Me.OnAddVehicleOperationCompleted
            End If
            ' The reply string arrives later through the delegate stored above, on the context
            ' captured at this call.
            Me.InvokeAsync("AddVehicle", New Object() {APIKey, UserGuid, VehicleName, RegNumber}, Me.AddVehicleOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
