Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace RecordingWS
    
    ''' <summary>
    ''' Proxy for the recording service (customers, farms, fields, field info, crops, cropping fields,
    ''' crop seasons, products and job records). Each operation has a blocking method, two Async
    ''' overloads and a completion event; every reply derives from WebServiceResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="RecordingSoap", [Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WebServiceResponse))>  _
    Public Class Recording
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Cached completion callback for AddCropSeasonForCompanyAsync. It stays Nothing until the
        ''' first asynchronous call, which binds it to OnAddCropSeasonForCompanyOperationCompleted;
        ''' every later call on this instance then reuses that one delegate.
        ''' </summary>
        Private AddCropSeasonForCompanyOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for AddCroppingFieldAsync. It is bound on first use to
        ''' OnAddCroppingFieldOperationCompleted, which converts the base-class completion into the
        ''' AddCroppingFieldCompleted event.
        ''' </summary>
        Private AddCroppingFieldOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for AddCustomerUsingExternalIdAsync. It is created lazily, the same way as the
        ''' other callback fields, and feeds AddCustomerUsingExternalIdCompleted.
        ''' </summary>
        Private AddCustomerUsingExternalIdOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for AddFarmUsingExternalIdAsync. It is Nothing until that method first runs and
        ''' then stays bound for the life of this proxy.
        ''' </summary>
        Private AddFarmUsingExternalIdOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for AddFieldInfoForFieldAsync. It routes the finished call to the
        ''' AddFieldInfoForFieldCompleted event.
        ''' </summary>
        Private AddFieldInfoForFieldOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for AddFieldUsingExternalIdAsync. It is bound on the first asynchronous call
        ''' and reused after that.
        ''' </summary>
        Private AddFieldUsingExternalIdOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for AddJobAsync. It turns the base-class completion into AddJobCompleted.
        ''' </summary>
        Private AddJobOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for AddProductAsync. It is created lazily and feeds AddProductCompleted.
        ''' </summary>
        Private AddProductOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for DeleteCropSeasonByCropSeasonGUIDAsync. It is bound on first use to the
        ''' matching On…OperationCompleted method.
        ''' </summary>
        Private DeleteCropSeasonByCropSeasonGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for DeleteJobAsync. It is Nothing until the first asynchronous delete.
        ''' </summary>
        Private DeleteJobOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for EditCroppingFieldAsync. It is reused by every later call of that method.
        ''' </summary>
        Private EditCroppingFieldOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for EditCustomerAsync. It feeds EditCustomerCompleted.
        ''' </summary>
        Private EditCustomerOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for EditFarmAsync. It is bound lazily, like the other callback fields.
        ''' </summary>
        Private EditFarmOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for EditFieldInfoAsync. It routes completion to EditFieldInfoCompleted.
        ''' </summary>
        Private EditFieldInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for EditFieldSizeByGuidAsync. It is created on the first call.
        ''' </summary>
        Private EditFieldSizeByGuidOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for EditJobAsync. It feeds EditJobCompleted.
        ''' </summary>
        Private EditJobOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetCropListByUserGUIDAsync. It is bound on first use.
        ''' </summary>
        Private GetCropListByUserGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetCropSeasonByUserGUIDAsync. It routes completion to
        ''' GetCropSeasonByUserGUIDCompleted.
        ''' </summary>
        Private GetCropSeasonByUserGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetCroppingFieldListByUserGUIDAsync. It is created lazily.
        ''' </summary>
        Private GetCroppingFieldListByUserGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetCroppingFieldsForFarmMapAsync. It feeds
        ''' GetCroppingFieldsForFarmMapCompleted.
        ''' </summary>
        Private GetCroppingFieldsForFarmMapOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetCustomerByGUIDAsync. It is bound on the first asynchronous call.
        ''' </summary>
        Private GetCustomerByGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetFarmByGUIDAsync. It is reused after its first creation.
        ''' </summary>
        Private GetFarmByGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetFarmGuidUsingExternalIdAsync. It feeds
        ''' GetFarmGuidUsingExternalIdCompleted.
        ''' </summary>
        Private GetFarmGuidUsingExternalIdOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetFieldByGUIDAsync. It is created lazily.
        ''' </summary>
        Private GetFieldByGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetFieldGuidUsingExternalIdAsync. It routes completion to the matching
        ''' event.
        ''' </summary>
        Private GetFieldGuidUsingExternalIdOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetFieldInfoByFieldGUIDAsync. It is bound on first use.
        ''' </summary>
        Private GetFieldInfoByFieldGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetFieldSizeByGuidAsync. It feeds GetFieldSizeByGuidCompleted.
        ''' </summary>
        Private GetFieldSizeByGuidOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetJobByFarmListByUserGUIDAsync. It is created on the first call.
        ''' </summary>
        Private GetJobByFarmListByUserGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetJobByJobListIdAsync. It is reused after the first call.
        ''' </summary>
        Private GetJobByJobListIdOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetJobListByUserGUIDAsync. It feeds GetJobListByUserGUIDCompleted.
        ''' </summary>
        Private GetJobListByUserGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetProductByProductIdAsync. It is bound lazily.
        ''' </summary>
        Private GetProductByProductIdOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetProductListByUserGUIDAsync. It is kept separate from the typed list
        ''' call's callback, so each raises its own event.
        ''' </summary>
        Private GetProductListByUserGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetProductListByUserGUIDAndTypeAsync. It feeds
        ''' GetProductListByUserGUIDAndTypeCompleted.
        ''' </summary>
        Private GetProductListByUserGUIDAndTypeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetSoilTexturesAsync. It is created on first use.
        ''' </summary>
        Private GetSoilTexturesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetSoilTypesAsync. It routes completion to GetSoilTypesCompleted.
        ''' </summary>
        Private GetSoilTypesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Stays False while the credential choice came only from the constructor's localhost
        ''' check. It becomes True once any caller writes UseDefaultCredentials, or when the
        ''' constructor sees a non-local address. The Url setter may switch default credentials off
        ''' only while this is False.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' The address comes from the application settings and is assigned through the shadowed
            ' Url property, so its setter runs here too. The flag still holds its default False at
            ' this point. The setter acts only if the base URL held before this assignment was
            ' already local.
            Me.Url = My.MySettings.Default.BlackBox_Core_RecordingWS_Recording
            ' Example: a setting with host localhost on port 8080 takes this branch. The same host
            ' on the default port 80, or any other host, goes to the Else branch.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Turns on Windows default credentials for a local service. Because the shadowed
                ' property is used, this write also sets the explicit flag to True.
                Me.UseDefaultCredentials = true
                ' Undoes the flag change made by the previous line. The choice then counts as
                ' automatic, so a later move of Url to a non-local host can switch default
                ' credentials back off.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any non-local address the credential choice counts as explicit from the
                ' start. Url changes on this instance then never alter UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that changing the endpoint can also undo automatic credentials.
        ''' Shadows is not an override, so code holding this object through the base type calls the
        ''' base property and skips that logic.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the current address is local, credentials were
                ' never set explicitly, and the new address is not local. Example: built for
                ' localhost on port 8080, then pointed at a remote host, default credentials go
                ' off. A move from one local port to another changes nothing. A move to localhost
                ' never turns them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes through MyBase rather than the shadowed property, so the explicit
                    ' flag stays False.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The old base URL has to be read before this assignment, which is why the check
                ' above comes first.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that every write, even one that keeps the same value, is
        ''' recorded as an explicit choice.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' From here on the Url setter leaves the credential setting alone, whatever
                ' addresses are assigned later.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event AddCropSeasonForCompanyCompleted As AddCropSeasonForCompanyCompletedEventHandler
        
        '''<remarks/>
        Public Event AddCroppingFieldCompleted As AddCroppingFieldCompletedEventHandler
        
        '''<remarks/>
        Public Event AddCustomerUsingExternalIdCompleted As AddCustomerUsingExternalIdCompletedEventHandler
        
        '''<remarks/>
        Public Event AddFarmUsingExternalIdCompleted As AddFarmUsingExternalIdCompletedEventHandler
        
        '''<remarks/>
        Public Event AddFieldInfoForFieldCompleted As AddFieldInfoForFieldCompletedEventHandler
        
        '''<remarks/>
        Public Event AddFieldUsingExternalIdCompleted As AddFieldUsingExternalIdCompletedEventHandler
        
        '''<remarks/>
        Public Event AddJobCompleted As AddJobCompletedEventHandler
        
        '''<remarks/>
        Public Event AddProductCompleted As AddProductCompletedEventHandler
        
        '''<remarks/>
        Public Event DeleteCropSeasonByCropSeasonGUIDCompleted As DeleteCropSeasonByCropSeasonGUIDCompletedEventHandler
        
        '''<remarks/>
        Public Event DeleteJobCompleted As DeleteJobCompletedEventHandler
        
        '''<remarks/>
        Public Event EditCroppingFieldCompleted As EditCroppingFieldCompletedEventHandler
        
        '''<remarks/>
        Public Event EditCustomerCompleted As EditCustomerCompletedEventHandler
        
        '''<remarks/>
        Public Event EditFarmCompleted As EditFarmCompletedEventHandler
        
        '''<remarks/>
        Public Event EditFieldInfoCompleted As EditFieldInfoCompletedEventHandler
        
        '''<remarks/>
        Public Event EditFieldSizeByGuidCompleted As EditFieldSizeByGuidCompletedEventHandler
        
        '''<remarks/>
        Public Event EditJobCompleted As EditJobCompletedEventHandler
        
        '''<remarks/>
        Public Event GetCropListByUserGUIDCompleted As GetCropListByUserGUIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetCropSeasonByUserGUIDCompleted As GetCropSeasonByUserGUIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetCroppingFieldListByUserGUIDCompleted As GetCroppingFieldListByUserGUIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetCroppingFieldsForFarmMapCompleted As GetCroppingFieldsForFarmMapCompletedEventHandler
        
        '''<remarks/>
        Public Event GetCustomerByGUIDCompleted As GetCustomerByGUIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetFarmByGUIDCompleted As GetFarmByGUIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetFarmGuidUsingExternalIdCompleted As GetFarmGuidUsingExternalIdCompletedEventHandler
        
        '''<remarks/>
        Public Event GetFieldByGUIDCompleted As GetFieldByGUIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetFieldGuidUsingExternalIdCompleted As GetFieldGuidUsingExternalIdCompletedEventHandler
        
        '''<remarks/>
        Public Event GetFieldInfoByFieldGUIDCompleted As GetFieldInfoByFieldGUIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetFieldSizeByGuidCompleted As GetFieldSizeByGuidCompletedEventHandler
        
        '''<remarks/>
        Public Event GetJobByFarmListByUserGUIDCompleted As GetJobByFarmListByUserGUIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetJobByJobListIdCompleted As GetJobByJobListIdCompletedEventHandler
        
        '''<remarks/>
        Public Event GetJobListByUserGUIDCompleted As GetJobListByUserGUIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetProductByProductIdCompleted As GetProductByProductIdCompletedEventHandler
        
        '''<remarks/>
        Public Event GetProductListByUserGUIDCompleted As GetProductListByUserGUIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetProductListByUserGUIDAndTypeCompleted As GetProductListByUserGUIDAndTypeCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSoilTexturesCompleted As GetSoilTexturesCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSoilTypesCompleted As GetSoilTypesCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddCropSeasonForCompany", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddCropSeasonForCompany(ByVal APIKey As String, ByVal UserGuid As String, ByVal Name As String, ByVal FromDate As Date, ByVal ToDate As Date) As CropSeasonRecordResponse
            ' Invoke finds this method's SOAP attribute by the name given and serializes the array
            ' as the wrapped request body. It blocks until the reply is parsed. Values are matched
            ' to parameters by position, so the array order must follow the signature. A SOAP
            ' fault or transport failure surfaces here as an exception, not as a reply.
            Dim results() As Object = Me.Invoke("AddCropSeasonForCompany", New Object() {APIKey, UserGuid, Name, FromDate, ToDate})
            ' results(0) holds the deserialized return value. CropSeasonRecordResponse is also the
            ' reply type of DeleteCropSeasonByCropSeasonGUID, so both calls are read the same way.
            Return CType(results(0),CropSeasonRecordResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddCropSeasonForCompanyAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Name As String, ByVal FromDate As Date, ByVal ToDate As Date)
            ' Passes Nothing as userState. The base class tracks pending calls on this instance by
            ' state object, so a second call started with Nothing before the first finishes is
            ' refused. Use the longer overload with distinct states to run calls side by side.
            Me.AddCropSeasonForCompanyAsync(APIKey, UserGuid, Name, FromDate, ToDate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddCropSeasonForCompanyAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Name As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal userState As Object)
            ' The delegate is created only once per instance, so repeated calls do not allocate a
            ' new callback each time.
            If (Me.AddCropSeasonForCompanyOperationCompleted Is Nothing) Then
                Me.AddCropSeasonForCompanyOperationCompleted = AddressOf Me.OnAddCropSeasonForCompanyOperationCompleted
            End If
            ' InvokeAsync returns at once. When the reply arrives, the cached callback is posted
            ' through the synchronization context captured on this thread, so on a UI thread the
            ' handler runs on that thread. userState travels unchanged to the event arguments.
            Me.InvokeAsync("AddCropSeasonForCompany", New Object() {APIKey, UserGuid, Name, FromDate, ToDate}, Me.AddCropSeasonForCompanyOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddCropSeasonForCompanyOperationCompleted(ByVal arg As Object)
            ' AddCropSeasonForCompanyCompletedEvent is the hidden field Visual Basic keeps behind
            ' the event. It is Nothing when no handler is attached, and then the result, including
            ' any error, is dropped without notice.
            If (Not (Me.AddCropSeasonForCompanyCompletedEvent) Is Nothing) Then
                ' The argument comes from the base class's InvokeAsync, which supplies the
                ' results, any error, the cancelled state and the caller's userState in this form.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Any Error is handed to the handler inside the event arguments rather than thrown
                ' here, so a subscriber must check it before reading the reply.
                RaiseEvent AddCropSeasonForCompanyCompleted(Me, New AddCropSeasonForCompanyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddCroppingField", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddCroppingField(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal CropGuid As String, ByVal CropSize As Double, ByVal CropSeasonGuid As String, ByVal WholeField As Boolean, ByVal PlannedDate As Date, ByVal ActualDate As Date, ByVal Suffix As String) As CroppingFieldRecordResponse
            ' Ten values in signature order. CropSize is a Double and WholeField a Boolean, so
            ' both are always sent. PlannedDate and ActualDate are non-nullable Date values: a
            ' caller passing Nothing sends the minimum Date value, not an empty element.
            Dim results() As Object = Me.Invoke("AddCroppingField", New Object() {APIKey, UserGuid, FieldGuid, CropGuid, CropSize, CropSeasonGuid, WholeField, PlannedDate, ActualDate, Suffix})
            ' CroppingFieldRecordResponse is shared with EditCroppingField, so callers of either
            ' can use the same reply-handling code.
            Return CType(results(0),CroppingFieldRecordResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddCroppingFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal CropGuid As String, ByVal CropSize As Double, ByVal CropSeasonGuid As String, ByVal WholeField As Boolean, ByVal PlannedDate As Date, ByVal ActualDate As Date, ByVal Suffix As String)
            ' Forwards with a Nothing state, so only one stateless call may be pending on this
            ' instance at a time.
            Me.AddCroppingFieldAsync(APIKey, UserGuid, FieldGuid, CropGuid, CropSize, CropSeasonGuid, WholeField, PlannedDate, ActualDate, Suffix, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddCroppingFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal CropGuid As String, ByVal CropSize As Double, ByVal CropSeasonGuid As String, ByVal WholeField As Boolean, ByVal PlannedDate As Date, ByVal ActualDate As Date, ByVal Suffix As String, ByVal userState As Object)
            If (Me.AddCroppingFieldOperationCompleted Is Nothing) Then
                ' Binds the callback on first use. Later calls skip this line and reuse the
                ' delegate stored in AddCroppingFieldOperationCompleted.
                Me.AddCroppingFieldOperationCompleted = AddressOf Me.OnAddCroppingFieldOperationCompleted
            End If
            ' The same ten values as the blocking call, in the same order. Only the completion
            ' path differs.
            Me.InvokeAsync("AddCroppingField", New Object() {APIKey, UserGuid, FieldGuid, CropGuid, CropSize, CropSeasonGuid, WholeField, PlannedDate, ActualDate, Suffix}, Me.AddCroppingFieldOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddCroppingFieldOperationCompleted(ByVal arg As Object)
            ' With no handler attached to AddCroppingFieldCompleted, the outcome of the
            ' asynchronous add is never reported to anyone.
            If (Not (Me.AddCroppingFieldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event arguments wrap the raw results array. An error or cancellation arrives
                ' through the same event, not as an exception.
                RaiseEvent AddCroppingFieldCompleted(Me, New AddCroppingFieldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddCustomerUsingExternalId", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddCustomerUsingExternalId(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerName As String, ByVal ExternalId As String) As CustomerResponse
            ' Sends the customer name together with the caller's own ExternalId. The lookup that
            ' pairs with this is not on customers; the proxy only offers GUID lookups for farms
            ' and fields by external id.
            Dim results() As Object = Me.Invoke("AddCustomerUsingExternalId", New Object() {APIKey, UserGuid, CustomerName, ExternalId})
            ' CustomerResponse is the reply type shared by AddCustomerUsingExternalId,
            ' EditCustomer and GetCustomerByGUID.
            Return CType(results(0),CustomerResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddCustomerUsingExternalIdAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerName As String, ByVal ExternalId As String)
            ' Stateless overload. A second stateless call on this instance while this one is
            ' pending is refused by the base class.
            Me.AddCustomerUsingExternalIdAsync(APIKey, UserGuid, CustomerName, ExternalId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddCustomerUsingExternalIdAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerName As String, ByVal ExternalId As String, ByVal userState As Object)
            If (Me.AddCustomerUsingExternalIdOperationCompleted Is Nothing) Then
                ' Lazy binding keeps one delegate per operation for the life of the proxy.
                Me.AddCustomerUsingExternalIdOperationCompleted = AddressOf Me.OnAddCustomerUsingExternalIdOperationCompleted
            End If
            ' Returns before the service answers. The outcome arrives later through
            ' AddCustomerUsingExternalIdCompleted on the captured context.
            Me.InvokeAsync("AddCustomerUsingExternalId", New Object() {APIKey, UserGuid, CustomerName, ExternalId}, Me.AddCustomerUsingExternalIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddCustomerUsingExternalIdOperationCompleted(ByVal arg As Object)
            ' Reads the hidden event field. With no subscriber the call still runs on the server,
            ' but its result is discarded here.
            If (Not (Me.AddCustomerUsingExternalIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddCustomerUsingExternalIdCompleted(Me, New AddCustomerUsingExternalIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddFarmUsingExternalId", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddFarmUsingExternalId(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmName As String, ByVal ExternalId As String) As FarmResponse
            ' CustomerGuid links the new farm to a customer, so a customer GUID must already
            ' exist, for example one taken from an AddCustomerUsingExternalId reply.
            Dim results() As Object = Me.Invoke("AddFarmUsingExternalId", New Object() {APIKey, UserGuid, CustomerGuid, FarmName, ExternalId})
            ' FarmResponse is shared with EditFarm and GetFarmByGUID.
            Return CType(results(0),FarmResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddFarmUsingExternalIdAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmName As String, ByVal ExternalId As String)
            ' Forwards with Nothing as the state, under the same one-pending-stateless-call rule
            ' as the other short overloads.
            Me.AddFarmUsingExternalIdAsync(APIKey, UserGuid, CustomerGuid, FarmName, ExternalId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddFarmUsingExternalIdAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmName As String, ByVal ExternalId As String, ByVal userState As Object)
            If (Me.AddFarmUsingExternalIdOperationCompleted Is Nothing) Then
                ' Created only on the first asynchronous add of a farm.
                Me.AddFarmUsingExternalIdOperationCompleted = AddressOf Me.OnAddFarmUsingExternalIdOperationCompleted
            End If
            ' The order CustomerGuid, FarmName, ExternalId must match the blocking call, because
            ' the request body is built by position.
            Me.InvokeAsync("AddFarmUsingExternalId", New Object() {APIKey, UserGuid, CustomerGuid, FarmName, ExternalId}, Me.AddFarmUsingExternalIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddFarmUsingExternalIdOperationCompleted(ByVal arg As Object)
            ' No handler on AddFarmUsingExternalIdCompleted means the reply, and any fault, go
            ' unseen.
            If (Not (Me.AddFarmUsingExternalIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddFarmUsingExternalIdCompleted(Me, New AddFarmUsingExternalIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddFieldInfoForField", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddFieldInfoForField(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal SoilTypeGuid As String, ByVal SoilTextureGuid As String, ByVal FieldRef As String, ByVal Area As Double, ByVal Latitude As Double, ByVal Longitude As Double) As FieldInfoRecordResponse
            ' Nine values in signature order. Area, Latitude and Longitude are Doubles and always
            ' travel, so a zero means zero to the service, not a missing value. EditFieldInfo
            ' sends exactly the same list.
            Dim results() As Object = Me.Invoke("AddFieldInfoForField", New Object() {APIKey, UserGuid, FieldGuid, SoilTypeGuid, SoilTextureGuid, FieldRef, Area, Latitude, Longitude})
            ' FieldInfoRecordResponse is shared with EditFieldInfo and GetFieldInfoByFieldGUID.
            Return CType(results(0),FieldInfoRecordResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddFieldInfoForFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal SoilTypeGuid As String, ByVal SoilTextureGuid As String, ByVal FieldRef As String, ByVal Area As Double, ByVal Latitude As Double, ByVal Longitude As Double)
            ' Stateless overload. Only one call started this way may be outstanding on this proxy.
            Me.AddFieldInfoForFieldAsync(APIKey, UserGuid, FieldGuid, SoilTypeGuid, SoilTextureGuid, FieldRef, Area, Latitude, Longitude, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddFieldInfoForFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal SoilTypeGuid As String, ByVal SoilTextureGuid As String, ByVal FieldRef As String, ByVal Area As Double, ByVal Latitude As Double, ByVal Longitude As Double, ByVal userState As Object)
            If (Me.AddFieldInfoForFieldOperationCompleted Is Nothing) Then
                ' The callback is bound once and reused by every later AddFieldInfoForFieldAsync
                ' call.
                Me.AddFieldInfoForFieldOperationCompleted = AddressOf Me.OnAddFieldInfoForFieldOperationCompleted
            End If
            ' Posts the completion back through the synchronization context captured here, so a
            ' WinForms caller gets the event on its UI thread.
            Me.InvokeAsync("AddFieldInfoForField", New Object() {APIKey, UserGuid, FieldGuid, SoilTypeGuid, SoilTextureGuid, FieldRef, Area, Latitude, Longitude}, Me.AddFieldInfoForFieldOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddFieldInfoForFieldOperationCompleted(ByVal arg As Object)
            ' Skips raising when nothing subscribes, so the result of a fire-and-forget call is
            ' simply lost.
            If (Not (Me.AddFieldInfoForFieldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddFieldInfoForFieldCompleted(Me, New AddFieldInfoForFieldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddFieldUsingExternalId", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddFieldUsingExternalId(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGuid As String, ByVal FieldName As String, ByVal ExternalId As String) As FieldResponse
            ' FarmGuid ties the new field to an existing farm. Name and ExternalId follow it, in
            ' signature order.
            Dim results() As Object = Me.Invoke("AddFieldUsingExternalId", New Object() {APIKey, UserGuid, FarmGuid, FieldName, ExternalId})
            ' FieldResponse is also the reply type of GetFieldByGUID.
            Return CType(results(0),FieldResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddFieldUsingExternalIdAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGuid As String, ByVal FieldName As String, ByVal ExternalId As String)
            ' Forwards with a Nothing state. Pass a distinct state through the longer overload to
            ' add several fields at once.
            Me.AddFieldUsingExternalIdAsync(APIKey, UserGuid, FarmGuid, FieldName, ExternalId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddFieldUsingExternalIdAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGuid As String, ByVal FieldName As String, ByVal ExternalId As String, ByVal userState As Object)
            If (Me.AddFieldUsingExternalIdOperationCompleted Is Nothing) Then
                ' First-call binding of the completion callback for this operation.
                Me.AddFieldUsingExternalIdOperationCompleted = AddressOf Me.OnAddFieldUsingExternalIdOperationCompleted
            End If
            ' Non-blocking. The reply is delivered later through AddFieldUsingExternalIdCompleted.
            Me.InvokeAsync("AddFieldUsingExternalId", New Object() {APIKey, UserGuid, FarmGuid, FieldName, ExternalId}, Me.AddFieldUsingExternalIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddFieldUsingExternalIdOperationCompleted(ByVal arg As Object)
            ' No subscriber means no report of success or failure for the asynchronous add.
            If (Not (Me.AddFieldUsingExternalIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddFieldUsingExternalIdCompleted(Me, New AddFieldUsingExternalIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddJob", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddJob(ByVal APIKey As String, ByVal UserGuid As String, ByVal CroppingFieldGuid As String, ByVal JobInfo As NewJobInfoDTO) As JobRecordResponse
            ' The job is attached to a cropping field, not a field, and its details travel as one
            ' NewJobInfoDTO serialized as a nested element.
            Dim results() As Object = Me.Invoke("AddJob", New Object() {APIKey, UserGuid, CroppingFieldGuid, JobInfo})
            ' JobRecordResponse is shared with EditJob and GetJobByJobListId.
            Return CType(results(0),JobRecordResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddJobAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CroppingFieldGuid As String, ByVal JobInfo As NewJobInfoDTO)
            ' Stateless overload, under the same single-pending-call rule.
            Me.AddJobAsync(APIKey, UserGuid, CroppingFieldGuid, JobInfo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddJobAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CroppingFieldGuid As String, ByVal JobInfo As NewJobInfoDTO, ByVal userState As Object)
            If (Me.AddJobOperationCompleted Is Nothing) Then
                ' Bound once per proxy, on the first AddJobAsync call.
                Me.AddJobOperationCompleted = AddressOf Me.OnAddJobOperationCompleted
            End If
            ' The DTO reference is placed in the argument array and serialized when the request is
            ' written, so changing the DTO right after this call can affect what is sent.
            Me.InvokeAsync("AddJob", New Object() {APIKey, UserGuid, CroppingFieldGuid, JobInfo}, Me.AddJobOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddJobOperationCompleted(ByVal arg As Object)
            ' Without a handler on AddJobCompleted the new job's reply is dropped.
            If (Not (Me.AddJobCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddJobCompleted(Me, New AddJobCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddProduct", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddProduct(ByVal APIKey As String, ByVal UserGuid As String, ByVal Product As NewProductDTO) As ProductRecordResponse
            ' The whole product travels as a single NewProductDTO after the key and user GUID.
            Dim results() As Object = Me.Invoke("AddProduct", New Object() {APIKey, UserGuid, Product})
            ' ProductRecordResponse is also what GetProductByProductId returns.
            Return CType(results(0),ProductRecordResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddProductAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Product As NewProductDTO)
            ' Forwards with Nothing as userState.
            Me.AddProductAsync(APIKey, UserGuid, Product, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddProductAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Product As NewProductDTO, ByVal userState As Object)
            If (Me.AddProductOperationCompleted Is Nothing) Then
                ' Lazy binding, so the delegate exists only once this operation has been used
                ' asynchronously.
                Me.AddProductOperationCompleted = AddressOf Me.OnAddProductOperationCompleted
            End If
            ' Starts the call and returns. AddProductCompleted reports the result on the captured
            ' context.
            Me.InvokeAsync("AddProduct", New Object() {APIKey, UserGuid, Product}, Me.AddProductOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddProductOperationCompleted(ByVal arg As Object)
            ' The event is raised only when at least one handler is attached.
            If (Not (Me.AddProductCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddProductCompleted(Me, New AddProductCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeleteCropSeasonByCropSeasonGUID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteCropSeasonByCropSeasonGUID(ByVal APIKey As String, ByVal UserGuid As String, ByVal CropSeasonGuid As String) As CropSeasonRecordResponse
            ' Removes a crop season identified by its GUID string. The reply type matches
            ' AddCropSeasonForCompany's.
            Dim results() As Object = Me.Invoke("DeleteCropSeasonByCropSeasonGUID", New Object() {APIKey, UserGuid, CropSeasonGuid})
            ' Casts the first result slot. The service's success or failure status is read from
            ' the reply, not from an exception.
            Return CType(results(0),CropSeasonRecordResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DeleteCropSeasonByCropSeasonGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CropSeasonGuid As String)
            ' Stateless overload. A second pending stateless call on this instance is refused.
            Me.DeleteCropSeasonByCropSeasonGUIDAsync(APIKey, UserGuid, CropSeasonGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DeleteCropSeasonByCropSeasonGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CropSeasonGuid As String, ByVal userState As Object)
            If (Me.DeleteCropSeasonByCropSeasonGUIDOperationCompleted Is Nothing) Then
                ' Created once, on the first asynchronous delete of a crop season.
                Me.DeleteCropSeasonByCropSeasonGUIDOperationCompleted = AddressOf Me.OnDeleteCropSeasonByCropSeasonGUIDOperationCompleted
            End If
            ' Returns before the delete finishes, so callers must wait for
            ' DeleteCropSeasonByCropSeasonGUIDCompleted before relying on the season being gone.
            Me.InvokeAsync("DeleteCropSeasonByCropSeasonGUID", New Object() {APIKey, UserGuid, CropSeasonGuid}, Me.DeleteCropSeasonByCropSeasonGUIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteCropSeasonByCropSeasonGUIDOperationCompleted(ByVal arg As Object)
            ' No handler means the outcome of the delete is never reported.
            If (Not (Me.DeleteCropSeasonByCropSeasonGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteCropSeasonByCropSeasonGUIDCompleted(Me, New DeleteCropSeasonByCropSeasonGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeleteJob", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteJob(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobListId As Long, ByVal JobInfoId As Long) As DeleteJobRecordResponse
            ' A job is addressed by two numeric ids, JobListId and JobInfoId, sent as Longs in
            ' that order. Swapping them would address a different record without any error on this
            ' side.
            Dim results() As Object = Me.Invoke("DeleteJob", New Object() {APIKey, UserGuid, JobListId, JobInfoId})
            ' DeleteJobRecordResponse is a reply type used by this operation alone.
            Return CType(results(0),DeleteJobRecordResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DeleteJobAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobListId As Long, ByVal JobInfoId As Long)
            ' Forwards with a Nothing state.
            Me.DeleteJobAsync(APIKey, UserGuid, JobListId, JobInfoId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DeleteJobAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobListId As Long, ByVal JobInfoId As Long, ByVal userState As Object)
            If (Me.DeleteJobOperationCompleted Is Nothing) Then
                ' First-use binding of the delete-job callback.
                Me.DeleteJobOperationCompleted = AddressOf Me.OnDeleteJobOperationCompleted
            End If
            ' Same two ids, same order, as the blocking DeleteJob.
            Me.InvokeAsync("DeleteJob", New Object() {APIKey, UserGuid, JobListId, JobInfoId}, Me.DeleteJobOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteJobOperationCompleted(ByVal arg As Object)
            ' The result of the asynchronous delete is dropped when DeleteJobCompleted has no
            ' subscribers.
            If (Not (Me.DeleteJobCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteJobCompleted(Me, New DeleteJobCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/EditCroppingField", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EditCroppingField(ByVal APIKey As String, ByVal UserGuid As String, ByVal CroppingFieldGuid As String, ByVal CropGuid As String, ByVal CropSize As Double, ByVal PlannedDate As Date, ByVal ActualDate As Date, ByVal Suffix As String) As CroppingFieldRecordResponse
            ' Edits by CroppingFieldGuid. Unlike AddCroppingField, it sends neither a season GUID
            ' nor a WholeField flag, so those cannot be changed through this call. Both Date
            ' values are always sent.
            Dim results() As Object = Me.Invoke("EditCroppingField", New Object() {APIKey, UserGuid, CroppingFieldGuid, CropGuid, CropSize, PlannedDate, ActualDate, Suffix})
            ' Same reply type as AddCroppingField.
            Return CType(results(0),CroppingFieldRecordResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EditCroppingFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CroppingFieldGuid As String, ByVal CropGuid As String, ByVal CropSize As Double, ByVal PlannedDate As Date, ByVal ActualDate As Date, ByVal Suffix As String)
            ' Stateless overload, one pending call at a time.
            Me.EditCroppingFieldAsync(APIKey, UserGuid, CroppingFieldGuid, CropGuid, CropSize, PlannedDate, ActualDate, Suffix, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EditCroppingFieldAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CroppingFieldGuid As String, ByVal CropGuid As String, ByVal CropSize As Double, ByVal PlannedDate As Date, ByVal ActualDate As Date, ByVal Suffix As String, ByVal userState As Object)
            If (Me.EditCroppingFieldOperationCompleted Is Nothing) Then
                ' The callback is bound once and then reused.
                Me.EditCroppingFieldOperationCompleted = AddressOf Me.OnEditCroppingFieldOperationCompleted
            End If
            ' The eight values keep the blocking call's order. The reply arrives later through
            ' EditCroppingFieldCompleted.
            Me.InvokeAsync("EditCroppingField", New Object() {APIKey, UserGuid, CroppingFieldGuid, CropGuid, CropSize, PlannedDate, ActualDate, Suffix}, Me.EditCroppingFieldOperationCompleted, userState)
        End Sub
        
        Private Sub OnEditCroppingFieldOperationCompleted(ByVal arg As Object)
            ' Nothing is raised if no handler is attached.
            If (Not (Me.EditCroppingFieldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EditCroppingFieldCompleted(Me, New EditCroppingFieldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/EditCustomer", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EditCustomer(ByVal APIKey As String, ByVal UserGuid As String, ByVal Customer As EditCustomerDTO) As CustomerResponse
            ' The customer's new values travel as one EditCustomerDTO.
            Dim results() As Object = Me.Invoke("EditCustomer", New Object() {APIKey, UserGuid, Customer})
            ' Same CustomerResponse type as the add and get calls, so one handler shape serves all
            ' three.
            Return CType(results(0),CustomerResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EditCustomerAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Customer As EditCustomerDTO)
            ' Forwards with Nothing as userState.
            Me.EditCustomerAsync(APIKey, UserGuid, Customer, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EditCustomerAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Customer As EditCustomerDTO, ByVal userState As Object)
            If (Me.EditCustomerOperationCompleted Is Nothing) Then
                ' Lazy first-call binding.
                Me.EditCustomerOperationCompleted = AddressOf Me.OnEditCustomerOperationCompleted
            End If
            ' Returns before the edit is applied on the server.
            Me.InvokeAsync("EditCustomer", New Object() {APIKey, UserGuid, Customer}, Me.EditCustomerOperationCompleted, userState)
        End Sub
        
        Private Sub OnEditCustomerOperationCompleted(ByVal arg As Object)
            ' Skips the event when no subscriber exists, losing the reply.
            If (Not (Me.EditCustomerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EditCustomerCompleted(Me, New EditCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/EditFarm", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EditFarm(ByVal APIKey As String, ByVal UserGuid As String, ByVal Farm As EditFarmDTO) As FarmResponse
            ' Farm edits travel as one EditFarmDTO.
            Dim results() As Object = Me.Invoke("EditFarm", New Object() {APIKey, UserGuid, Farm})
            ' FarmResponse, as for AddFarmUsingExternalId and GetFarmByGUID.
            Return CType(results(0),FarmResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EditFarmAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Farm As EditFarmDTO)
            ' Stateless overload.
            Me.EditFarmAsync(APIKey, UserGuid, Farm, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EditFarmAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Farm As EditFarmDTO, ByVal userState As Object)
            If (Me.EditFarmOperationCompleted Is Nothing) Then
                ' Bound on the first asynchronous farm edit.
                Me.EditFarmOperationCompleted = AddressOf Me.OnEditFarmOperationCompleted
            End If
            ' The result is delivered later through EditFarmCompleted.
            Me.InvokeAsync("EditFarm", New Object() {APIKey, UserGuid, Farm}, Me.EditFarmOperationCompleted, userState)
        End Sub
        
        Private Sub OnEditFarmOperationCompleted(ByVal arg As Object)
            ' The reply is dropped when nothing subscribes.
            If (Not (Me.EditFarmCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EditFarmCompleted(Me, New EditFarmCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/EditFieldInfo", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EditFieldInfo(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal SoilTypeGuid As String, ByVal SoilTextureGuid As String, ByVal FieldRef As String, ByVal Area As Double, ByVal Latitude As Double, ByVal Longitude As Double) As FieldInfoRecordResponse
            ' Identical parameter list and order to AddFieldInfoForField. The operation name is
            ' the only thing that decides whether the record is added or edited.
            Dim results() As Object = Me.Invoke("EditFieldInfo", New Object() {APIKey, UserGuid, FieldGuid, SoilTypeGuid, SoilTextureGuid, FieldRef, Area, Latitude, Longitude})
            ' FieldInfoRecordResponse, shared with the add and get field-info calls.
            Return CType(results(0),FieldInfoRecordResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EditFieldInfoAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal SoilTypeGuid As String, ByVal SoilTextureGuid As String, ByVal FieldRef As String, ByVal Area As Double, ByVal Latitude As Double, ByVal Longitude As Double)
            ' Forwards with a Nothing state.
            Me.EditFieldInfoAsync(APIKey, UserGuid, FieldGuid, SoilTypeGuid, SoilTextureGuid, FieldRef, Area, Latitude, Longitude, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EditFieldInfoAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal SoilTypeGuid As String, ByVal SoilTextureGuid As String, ByVal FieldRef As String, ByVal Area As Double, ByVal Latitude As Double, ByVal Longitude As Double, ByVal userState As Object)
            If (Me.EditFieldInfoOperationCompleted Is Nothing) Then
                ' First-use binding.
                Me.EditFieldInfoOperationCompleted = AddressOf Me.OnEditFieldInfoOperationCompleted
            End If
            ' The nine values keep the blocking call's order. Completion comes through
            ' EditFieldInfoCompleted.
            Me.InvokeAsync("EditFieldInfo", New Object() {APIKey, UserGuid, FieldGuid, SoilTypeGuid, SoilTextureGuid, FieldRef, Area, Latitude, Longitude}, Me.EditFieldInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnEditFieldInfoOperationCompleted(ByVal arg As Object)
            ' No subscriber means no report of the edit.
            If (Not (Me.EditFieldInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EditFieldInfoCompleted(Me, New EditFieldInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/EditFieldSizeByGuid", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EditFieldSizeByGuid(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal FieldSize As FieldSizeDTO) As FieldSizeResponse
            ' Field is addressed by FieldGuid. The new size travels as a FieldSizeDTO rather than
            ' as a plain number.
            Dim results() As Object = Me.Invoke("EditFieldSizeByGuid", New Object() {APIKey, UserGuid, FieldGuid, FieldSize})
            ' FieldSizeResponse is also the reply of GetFieldSizeByGuid, so reading back a size
            ' uses the same type.
            Return CType(results(0),FieldSizeResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EditFieldSizeByGuidAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal FieldSize As FieldSizeDTO)
            ' Stateless overload.
            Me.EditFieldSizeByGuidAsync(APIKey, UserGuid, FieldGuid, FieldSize, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EditFieldSizeByGuidAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal FieldSize As FieldSizeDTO, ByVal userState As Object)
            If (Me.EditFieldSizeByGuidOperationCompleted Is Nothing) Then
                ' Bound on the first asynchronous size edit.
                Me.EditFieldSizeByGuidOperationCompleted = AddressOf Me.OnEditFieldSizeByGuidOperationCompleted
            End If
            ' Returns at once. EditFieldSizeByGuidCompleted reports the reply.
            Me.InvokeAsync("EditFieldSizeByGuid", New Object() {APIKey, UserGuid, FieldGuid, FieldSize}, Me.EditFieldSizeByGuidOperationCompleted, userState)
        End Sub
        
        Private Sub OnEditFieldSizeByGuidOperationCompleted(ByVal arg As Object)
            ' The reply is discarded without a handler.
            If (Not (Me.EditFieldSizeByGuidCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EditFieldSizeByGuidCompleted(Me, New EditFieldSizeByGuidCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/EditJob", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EditJob(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobInfo As UpdateJobInfoDTO) As JobRecordResponse
            ' Unlike AddJob, no cropping-field GUID is passed. Whatever identifies the job must be
            ' inside the UpdateJobInfoDTO.
            Dim results() As Object = Me.Invoke("EditJob", New Object() {APIKey, UserGuid, JobInfo})
            ' JobRecordResponse, as for AddJob and GetJobByJobListId.
            Return CType(results(0),JobRecordResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EditJobAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobInfo As UpdateJobInfoDTO)
            ' Forwards with Nothing as userState.
            Me.EditJobAsync(APIKey, UserGuid, JobInfo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EditJobAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobInfo As UpdateJobInfoDTO, ByVal userState As Object)
            If (Me.EditJobOperationCompleted Is Nothing) Then
                ' Lazy binding of the edit-job callback.
                Me.EditJobOperationCompleted = AddressOf Me.OnEditJobOperationCompleted
            End If
            ' The DTO is serialized when the request is written, so it should not be changed until
            ' the call completes.
            Me.InvokeAsync("EditJob", New Object() {APIKey, UserGuid, JobInfo}, Me.EditJobOperationCompleted, userState)
        End Sub
        
        Private Sub OnEditJobOperationCompleted(ByVal arg As Object)
            ' Nothing is raised when no one subscribes.
            If (Not (Me.EditJobCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EditJobCompleted(Me, New EditJobCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetCropListByUserGUID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCropListByUserGUID(ByVal APIKey As String, ByVal UserGuid As String) As CropListResponse
            ' Takes only the key and the user GUID, so the list returned is scoped by the user
            ' alone.
            Dim results() As Object = Me.Invoke("GetCropListByUserGUID", New Object() {APIKey, UserGuid})
            ' CropListResponse is used by this call alone.
            Return CType(results(0),CropListResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetCropListByUserGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String)
            ' Stateless overload.
            Me.GetCropListByUserGUIDAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCropListByUserGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            If (Me.GetCropListByUserGUIDOperationCompleted Is Nothing) Then
                ' First-use binding.
                Me.GetCropListByUserGUIDOperationCompleted = AddressOf Me.OnGetCropListByUserGUIDOperationCompleted
            End If
            ' The crop list arrives later through GetCropListByUserGUIDCompleted.
            Me.InvokeAsync("GetCropListByUserGUID", New Object() {APIKey, UserGuid}, Me.GetCropListByUserGUIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCropListByUserGUIDOperationCompleted(ByVal arg As Object)
            ' Skipped when there are no handlers.
            If (Not (Me.GetCropListByUserGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCropListByUserGUIDCompleted(Me, New GetCropListByUserGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetCropSeasonByUserGUID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCropSeasonByUserGUID(ByVal APIKey As String, ByVal UserGuid As String) As CropSeasonListResponse
            ' Also scoped by key and user only. The seasons returned carry the GUIDs that other
            ' calls take as CropSeasonGuid.
            Dim results() As Object = Me.Invoke("GetCropSeasonByUserGUID", New Object() {APIKey, UserGuid})
            ' CropSeasonListResponse, distinct from the single-record reply of the add and delete
            ' season calls.
            Return CType(results(0),CropSeasonListResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetCropSeasonByUserGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String)
            ' Forwards with a Nothing state.
            Me.GetCropSeasonByUserGUIDAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCropSeasonByUserGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            If (Me.GetCropSeasonByUserGUIDOperationCompleted Is Nothing) Then
                ' Bound once, on the first call.
                Me.GetCropSeasonByUserGUIDOperationCompleted = AddressOf Me.OnGetCropSeasonByUserGUIDOperationCompleted
            End If
            ' Non-blocking. GetCropSeasonByUserGUIDCompleted reports the reply.
            Me.InvokeAsync("GetCropSeasonByUserGUID", New Object() {APIKey, UserGuid}, Me.GetCropSeasonByUserGUIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCropSeasonByUserGUIDOperationCompleted(ByVal arg As Object)
            ' The reply is lost when nothing subscribes.
            If (Not (Me.GetCropSeasonByUserGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCropSeasonByUserGUIDCompleted(Me, New GetCropSeasonByUserGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetCroppingFieldListByUserGUID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCroppingFieldListByUserGUID(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal CropSeasonGuid As String) As CroppingFieldListResponse
            ' Filters by a field GUID and a season GUID, both strings, sent in that order after
            ' the key and user.
            Dim results() As Object = Me.Invoke("GetCroppingFieldListByUserGUID", New Object() {APIKey, UserGuid, FieldGuid, CropSeasonGuid})
            ' CroppingFieldListResponse holds the list form, unlike the single-record reply of the
            ' add and edit calls.
            Return CType(results(0),CroppingFieldListResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetCroppingFieldListByUserGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal CropSeasonGuid As String)
            ' Stateless overload, one pending at a time.
            Me.GetCroppingFieldListByUserGUIDAsync(APIKey, UserGuid, FieldGuid, CropSeasonGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCroppingFieldListByUserGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal CropSeasonGuid As String, ByVal userState As Object)
            If (Me.GetCroppingFieldListByUserGUIDOperationCompleted Is Nothing) Then
                ' Lazy first-call binding.
                Me.GetCroppingFieldListByUserGUIDOperationCompleted = AddressOf Me.OnGetCroppingFieldListByUserGUIDOperationCompleted
            End If
            ' Same four values as the blocking call. The list arrives later by event.
            Me.InvokeAsync("GetCroppingFieldListByUserGUID", New Object() {APIKey, UserGuid, FieldGuid, CropSeasonGuid}, Me.GetCroppingFieldListByUserGUIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCroppingFieldListByUserGUIDOperationCompleted(ByVal arg As Object)
            ' Nothing is raised without subscribers.
            If (Not (Me.GetCroppingFieldListByUserGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCroppingFieldListByUserGUIDCompleted(Me, New GetCroppingFieldListByUserGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetCroppingFieldsForFarmMap", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCroppingFieldsForFarmMap(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGuid As String, ByVal CropSeasonId As Long) As FarmMapListResponse
            ' This call takes the season as a numeric CropSeasonId (Long) rather than the GUID
            ' string that GetCroppingFieldListByUserGUID takes, so callers need the numeric id
            ' here.
            Dim results() As Object = Me.Invoke("GetCroppingFieldsForFarmMap", New Object() {APIKey, UserGuid, FarmGuid, CropSeasonId})
            ' FarmMapListResponse is used by this operation alone.
            Return CType(results(0),FarmMapListResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetCroppingFieldsForFarmMapAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGuid As String, ByVal CropSeasonId As Long)
            ' Forwards with Nothing as userState.
            Me.GetCroppingFieldsForFarmMapAsync(APIKey, UserGuid, FarmGuid, CropSeasonId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCroppingFieldsForFarmMapAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGuid As String, ByVal CropSeasonId As Long, ByVal userState As Object)
            If (Me.GetCroppingFieldsForFarmMapOperationCompleted Is Nothing) Then
                ' Bound on the first asynchronous map request.
                Me.GetCroppingFieldsForFarmMapOperationCompleted = AddressOf Me.OnGetCroppingFieldsForFarmMapOperationCompleted
            End If
            ' Returns immediately. GetCroppingFieldsForFarmMapCompleted carries the list.
            Me.InvokeAsync("GetCroppingFieldsForFarmMap", New Object() {APIKey, UserGuid, FarmGuid, CropSeasonId}, Me.GetCroppingFieldsForFarmMapOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCroppingFieldsForFarmMapOperationCompleted(ByVal arg As Object)
            ' The map data is dropped when no handler is attached.
            If (Not (Me.GetCroppingFieldsForFarmMapCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCroppingFieldsForFarmMapCompleted(Me, New GetCroppingFieldsForFarmMapCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetCustomerByGUID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCustomerByGUID(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String) As CustomerResponse
            ' A single customer looked up by GUID string.
            Dim results() As Object = Me.Invoke("GetCustomerByGUID", New Object() {APIKey, UserGuid, CustomerGuid})
            ' Same CustomerResponse as the add and edit customer calls.
            Return CType(results(0),CustomerResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetCustomerByGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String)
            ' Stateless overload.
            Me.GetCustomerByGUIDAsync(APIKey, UserGuid, CustomerGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCustomerByGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal userState As Object)
            If (Me.GetCustomerByGUIDOperationCompleted Is Nothing) Then
                ' First-use binding.
                Me.GetCustomerByGUIDOperationCompleted = AddressOf Me.OnGetCustomerByGUIDOperationCompleted
            End If
            ' Non-blocking lookup. The result is reported by event on the captured context.
            Me.InvokeAsync("GetCustomerByGUID", New Object() {APIKey, UserGuid, CustomerGuid}, Me.GetCustomerByGUIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCustomerByGUIDOperationCompleted(ByVal arg As Object)
            ' The lookup result is discarded without a handler.
            If (Not (Me.GetCustomerByGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCustomerByGUIDCompleted(Me, New GetCustomerByGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFarmByGUID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFarmByGUID(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGuid As String) As FarmResponse
            ' A single farm looked up by its GUID.
            Dim results() As Object = Me.Invoke("GetFarmByGUID", New Object() {APIKey, UserGuid, FarmGuid})
            ' FarmResponse, shared with the add and edit farm calls.
            Return CType(results(0),FarmResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetFarmByGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGuid As String)
            ' Forwards with a Nothing state.
            Me.GetFarmByGUIDAsync(APIKey, UserGuid, FarmGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetFarmByGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGuid As String, ByVal userState As Object)
            If (Me.GetFarmByGUIDOperationCompleted Is Nothing) Then
                ' Lazily bound callback.
                Me.GetFarmByGUIDOperationCompleted = AddressOf Me.OnGetFarmByGUIDOperationCompleted
            End If
            ' Returns before the farm is fetched.
            Me.InvokeAsync("GetFarmByGUID", New Object() {APIKey, UserGuid, FarmGuid}, Me.GetFarmByGUIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFarmByGUIDOperationCompleted(ByVal arg As Object)
            ' Nothing is raised when no one listens.
            If (Not (Me.GetFarmByGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFarmByGUIDCompleted(Me, New GetFarmByGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFarmGuidUsingExternalId", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFarmGuidUsingExternalId(ByVal APIKey As String, ByVal UserGuid As String, ByVal ExternalId As String) As FarmGuidResponse
            ' Maps the caller's own ExternalId, the one given to AddFarmUsingExternalId, back to
            ' the service's farm GUID.
            Dim results() As Object = Me.Invoke("GetFarmGuidUsingExternalId", New Object() {APIKey, UserGuid, ExternalId})
            ' FarmGuidResponse is a reply type used by this call alone.
            Return CType(results(0),FarmGuidResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetFarmGuidUsingExternalIdAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal ExternalId As String)
            ' Stateless overload.
            Me.GetFarmGuidUsingExternalIdAsync(APIKey, UserGuid, ExternalId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetFarmGuidUsingExternalIdAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal ExternalId As String, ByVal userState As Object)
            If (Me.GetFarmGuidUsingExternalIdOperationCompleted Is Nothing) Then
                ' First-use binding.
                Me.GetFarmGuidUsingExternalIdOperationCompleted = AddressOf Me.OnGetFarmGuidUsingExternalIdOperationCompleted
            End If
            ' The GUID arrives later through GetFarmGuidUsingExternalIdCompleted.
            Me.InvokeAsync("GetFarmGuidUsingExternalId", New Object() {APIKey, UserGuid, ExternalId}, Me.GetFarmGuidUsingExternalIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFarmGuidUsingExternalIdOperationCompleted(ByVal arg As Object)
            ' Without a handler the mapped GUID is lost.
            If (Not (Me.GetFarmGuidUsingExternalIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFarmGuidUsingExternalIdCompleted(Me, New GetFarmGuidUsingExternalIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFieldByGUID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFieldByGUID(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String) As FieldResponse
            ' A single field looked up by GUID.
            Dim results() As Object = Me.Invoke("GetFieldByGUID", New Object() {APIKey, UserGuid, FieldGuid})
            ' FieldResponse, the same type AddFieldUsingExternalId returns.
            Return CType(results(0),FieldResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetFieldByGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String)
            ' Forwards with Nothing as userState.
            Me.GetFieldByGUIDAsync(APIKey, UserGuid, FieldGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetFieldByGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal userState As Object)
            If (Me.GetFieldByGUIDOperationCompleted Is Nothing) Then
                ' Bound once per proxy.
                Me.GetFieldByGUIDOperationCompleted = AddressOf Me.OnGetFieldByGUIDOperationCompleted
            End If
            ' Returns at once. The field arrives by event.
            Me.InvokeAsync("GetFieldByGUID", New Object() {APIKey, UserGuid, FieldGuid}, Me.GetFieldByGUIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFieldByGUIDOperationCompleted(ByVal arg As Object)
            ' Skipped when no handlers exist.
            If (Not (Me.GetFieldByGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFieldByGUIDCompleted(Me, New GetFieldByGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFieldGuidUsingExternalId", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFieldGuidUsingExternalId(ByVal APIKey As String, ByVal UserGuid As String, ByVal ExternalId As String) As FieldGuidResponse
            ' The field counterpart of GetFarmGuidUsingExternalId. It maps the ExternalId given to
            ' AddFieldUsingExternalId back to a field GUID.
            Dim results() As Object = Me.Invoke("GetFieldGuidUsingExternalId", New Object() {APIKey, UserGuid, ExternalId})
            ' FieldGuidResponse is used by this call alone.
            Return CType(results(0),FieldGuidResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetFieldGuidUsingExternalIdAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal ExternalId As String)
            ' Stateless overload.
            Me.GetFieldGuidUsingExternalIdAsync(APIKey, UserGuid, ExternalId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetFieldGuidUsingExternalIdAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal ExternalId As String, ByVal userState As Object)
            If (Me.GetFieldGuidUsingExternalIdOperationCompleted Is Nothing) Then
                ' First-use binding.
                Me.GetFieldGuidUsingExternalIdOperationCompleted = AddressOf Me.OnGetFieldGuidUsingExternalIdOperationCompleted
            End If
            ' Non-blocking. The result comes through GetFieldGuidUsingExternalIdCompleted.
            Me.InvokeAsync("GetFieldGuidUsingExternalId", New Object() {APIKey, UserGuid, ExternalId}, Me.GetFieldGuidUsingExternalIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFieldGuidUsingExternalIdOperationCompleted(ByVal arg As Object)
            ' The reply is dropped without a subscriber.
            If (Not (Me.GetFieldGuidUsingExternalIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFieldGuidUsingExternalIdCompleted(Me, New GetFieldGuidUsingExternalIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFieldInfoByFieldGUID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFieldInfoByFieldGUID(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String) As FieldInfoRecordResponse
            ' Fetches the record written by AddFieldInfoForField or EditFieldInfo for this field.
            Dim results() As Object = Me.Invoke("GetFieldInfoByFieldGUID", New Object() {APIKey, UserGuid, FieldGuid})
            ' Same FieldInfoRecordResponse as the add and edit calls, so a written record can be
            ' compared with what is read back.
            Return CType(results(0),FieldInfoRecordResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetFieldInfoByFieldGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String)
            ' Forwards with a Nothing state.
            Me.GetFieldInfoByFieldGUIDAsync(APIKey, UserGuid, FieldGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetFieldInfoByFieldGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal userState As Object)
            If (Me.GetFieldInfoByFieldGUIDOperationCompleted Is Nothing) Then
                ' Lazily bound.
                Me.GetFieldInfoByFieldGUIDOperationCompleted = AddressOf Me.OnGetFieldInfoByFieldGUIDOperationCompleted
            End If
            ' Returns before the field info arrives.
            Me.InvokeAsync("GetFieldInfoByFieldGUID", New Object() {APIKey, UserGuid, FieldGuid}, Me.GetFieldInfoByFieldGUIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFieldInfoByFieldGUIDOperationCompleted(ByVal arg As Object)
            ' Nothing is raised if no handler is attached.
            If (Not (Me.GetFieldInfoByFieldGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFieldInfoByFieldGUIDCompleted(Me, New GetFieldInfoByFieldGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFieldSizeByGuid", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFieldSizeByGuid(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String) As FieldSizeResponse
            ' Reads the size that EditFieldSizeByGuid writes, for the field given by FieldGuid.
            Dim results() As Object = Me.Invoke("GetFieldSizeByGuid", New Object() {APIKey, UserGuid, FieldGuid})
            ' FieldSizeResponse, shared with EditFieldSizeByGuid.
            Return CType(results(0),FieldSizeResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetFieldSizeByGuidAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String)
            ' Stateless overload.
            Me.GetFieldSizeByGuidAsync(APIKey, UserGuid, FieldGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetFieldSizeByGuidAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String, ByVal userState As Object)
            If (Me.GetFieldSizeByGuidOperationCompleted Is Nothing) Then
                ' First-use binding.
                Me.GetFieldSizeByGuidOperationCompleted = AddressOf Me.OnGetFieldSizeByGuidOperationCompleted
            End If
            ' Non-blocking. The size arrives by event.
            Me.InvokeAsync("GetFieldSizeByGuid", New Object() {APIKey, UserGuid, FieldGuid}, Me.GetFieldSizeByGuidOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFieldSizeByGuidOperationCompleted(ByVal arg As Object)
            ' The size reply is lost without a handler.
            If (Not (Me.GetFieldSizeByGuidCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFieldSizeByGuidCompleted(Me, New GetFieldSizeByGuidCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetJobByFarmListByUserGUID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetJobByFarmListByUserGUID(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGuid As String, ByVal CropSeasonId As Long) As JobByFarmListResponse
            ' Takes the farm GUID and the numeric CropSeasonId, the same pair
            ' GetCroppingFieldsForFarmMap takes.
            Dim results() As Object = Me.Invoke("GetJobByFarmListByUserGUID", New Object() {APIKey, UserGuid, FarmGuid, CropSeasonId})
            ' JobByFarmListResponse is used by this call alone.
            Return CType(results(0),JobByFarmListResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetJobByFarmListByUserGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGuid As String, ByVal CropSeasonId As Long)
            ' Forwards with Nothing as userState.
            Me.GetJobByFarmListByUserGUIDAsync(APIKey, UserGuid, FarmGuid, CropSeasonId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetJobByFarmListByUserGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGuid As String, ByVal CropSeasonId As Long, ByVal userState As Object)
            If (Me.GetJobByFarmListByUserGUIDOperationCompleted Is Nothing) Then
                ' Bound on the first call.
                Me.GetJobByFarmListByUserGUIDOperationCompleted = AddressOf Me.OnGetJobByFarmListByUserGUIDOperationCompleted
            End If
            ' Returns at once. GetJobByFarmListByUserGUIDCompleted carries the list.
            Me.InvokeAsync("GetJobByFarmListByUserGUID", New Object() {APIKey, UserGuid, FarmGuid, CropSeasonId}, Me.GetJobByFarmListByUserGUIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetJobByFarmListByUserGUIDOperationCompleted(ByVal arg As Object)
            ' Skipped when there are no subscribers.
            If (Not (Me.GetJobByFarmListByUserGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetJobByFarmListByUserGUIDCompleted(Me, New GetJobByFarmListByUserGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetJobByJobListId", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetJobByJobListId(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobListId As Long) As JobRecordResponse
            ' Only the JobListId is needed here, while DeleteJob also needs a JobInfoId.
            Dim results() As Object = Me.Invoke("GetJobByJobListId", New Object() {APIKey, UserGuid, JobListId})
            ' JobRecordResponse, as for AddJob and EditJob.
            Return CType(results(0),JobRecordResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetJobByJobListIdAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobListId As Long)
            ' Stateless overload.
            Me.GetJobByJobListIdAsync(APIKey, UserGuid, JobListId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetJobByJobListIdAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobListId As Long, ByVal userState As Object)
            If (Me.GetJobByJobListIdOperationCompleted Is Nothing) Then
                ' First-use binding.
                Me.GetJobByJobListIdOperationCompleted = AddressOf Me.OnGetJobByJobListIdOperationCompleted
            End If
            ' Non-blocking. The job arrives later by event.
            Me.InvokeAsync("GetJobByJobListId", New Object() {APIKey, UserGuid, JobListId}, Me.GetJobByJobListIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetJobByJobListIdOperationCompleted(ByVal arg As Object)
            ' The job reply is dropped without a handler.
            If (Not (Me.GetJobByJobListIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetJobByJobListIdCompleted(Me, New GetJobByJobListIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetJobListByUserGUID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetJobListByUserGUID(ByVal APIKey As String, ByVal UserGuid As String, ByVal CroppingFieldGuid As String) As JobListResponse
            ' Lists the jobs of one cropping field, given as a GUID string.
            Dim results() As Object = Me.Invoke("GetJobListByUserGUID", New Object() {APIKey, UserGuid, CroppingFieldGuid})
            ' JobListResponse holds the list form, unlike the single JobRecordResponse.
            Return CType(results(0),JobListResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetJobListByUserGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CroppingFieldGuid As String)
            ' Forwards with a Nothing state.
            Me.GetJobListByUserGUIDAsync(APIKey, UserGuid, CroppingFieldGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetJobListByUserGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal CroppingFieldGuid As String, ByVal userState As Object)
            If (Me.GetJobListByUserGUIDOperationCompleted Is Nothing) Then
                ' Lazily bound callback.
                Me.GetJobListByUserGUIDOperationCompleted = AddressOf Me.OnGetJobListByUserGUIDOperationCompleted
            End If
            ' Returns before the list is fetched.
            Me.InvokeAsync("GetJobListByUserGUID", New Object() {APIKey, UserGuid, CroppingFieldGuid}, Me.GetJobListByUserGUIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetJobListByUserGUIDOperationCompleted(ByVal arg As Object)
            ' Nothing is raised without listeners.
            If (Not (Me.GetJobListByUserGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetJobListByUserGUIDCompleted(Me, New GetJobListByUserGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetProductByProductId", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProductByProductId(ByVal APIKey As String, ByVal UserGuid As String, ByVal ProductId As Long) As ProductRecordResponse
            ' A product looked up by its numeric id, sent as a Long.
            Dim results() As Object = Me.Invoke("GetProductByProductId", New Object() {APIKey, UserGuid, ProductId})
            ' ProductRecordResponse, the same type AddProduct returns.
            Return CType(results(0),ProductRecordResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetProductByProductIdAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal ProductId As Long)
            ' Stateless overload.
            Me.GetProductByProductIdAsync(APIKey, UserGuid, ProductId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetProductByProductIdAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal ProductId As Long, ByVal userState As Object)
            If (Me.GetProductByProductIdOperationCompleted Is Nothing) Then
                ' First-use binding.
                Me.GetProductByProductIdOperationCompleted = AddressOf Me.OnGetProductByProductIdOperationCompleted
            End If
            ' The product arrives later through GetProductByProductIdCompleted.
            Me.InvokeAsync("GetProductByProductId", New Object() {APIKey, UserGuid, ProductId}, Me.GetProductByProductIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProductByProductIdOperationCompleted(ByVal arg As Object)
            ' The reply is discarded if no one subscribes.
            If (Not (Me.GetProductByProductIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetProductByProductIdCompleted(Me, New GetProductByProductIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetProductListByUserGUID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProductListByUserGUID(ByVal APIKey As String, ByVal UserGuid As String) As ProductListResponse
            ' Returns the user's whole product list. GetProductListByUserGUIDAndType narrows the
            ' same list by ProductTypes.
            Dim results() As Object = Me.Invoke("GetProductListByUserGUID", New Object() {APIKey, UserGuid})
            ' ProductListResponse, shared with the typed list call.
            Return CType(results(0),ProductListResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetProductListByUserGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String)
            ' Forwards with Nothing as userState.
            Me.GetProductListByUserGUIDAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetProductListByUserGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            If (Me.GetProductListByUserGUIDOperationCompleted Is Nothing) Then
                ' Bound once per proxy.
                Me.GetProductListByUserGUIDOperationCompleted = AddressOf Me.OnGetProductListByUserGUIDOperationCompleted
            End If
            ' Non-blocking. The list arrives by event.
            Me.InvokeAsync("GetProductListByUserGUID", New Object() {APIKey, UserGuid}, Me.GetProductListByUserGUIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProductListByUserGUIDOperationCompleted(ByVal arg As Object)
            ' Skipped when no handlers are attached.
            If (Not (Me.GetProductListByUserGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetProductListByUserGUIDCompleted(Me, New GetProductListByUserGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetProductListByUserGUIDAndType", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProductListByUserGUIDAndType(ByVal APIKey As String, ByVal UserGuid As String, ByVal ProductType As ProductTypes) As ProductListResponse
            ' ProductType is a ProductTypes enum. The XML serializer writes it by member name, for
            ' example SPRAY, so renaming a member changes what is sent.
            Dim results() As Object = Me.Invoke("GetProductListByUserGUIDAndType", New Object() {APIKey, UserGuid, ProductType})
            ' Same ProductListResponse as the unfiltered list call.
            Return CType(results(0),ProductListResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetProductListByUserGUIDAndTypeAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal ProductType As ProductTypes)
            ' Stateless overload.
            Me.GetProductListByUserGUIDAndTypeAsync(APIKey, UserGuid, ProductType, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetProductListByUserGUIDAndTypeAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal ProductType As ProductTypes, ByVal userState As Object)
            If (Me.GetProductListByUserGUIDAndTypeOperationCompleted Is Nothing) Then
                ' First-use binding, separate from the unfiltered list call, so each raises its
                ' own event.
                Me.GetProductListByUserGUIDAndTypeOperationCompleted = AddressOf Me.OnGetProductListByUserGUIDAndTypeOperationCompleted
            End If
            ' Returns at once. The filtered list comes through
            ' GetProductListByUserGUIDAndTypeCompleted.
            Me.InvokeAsync("GetProductListByUserGUIDAndType", New Object() {APIKey, UserGuid, ProductType}, Me.GetProductListByUserGUIDAndTypeOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProductListByUserGUIDAndTypeOperationCompleted(ByVal arg As Object)
            ' The filtered list is lost without a handler.
            If (Not (Me.GetProductListByUserGUIDAndTypeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetProductListByUserGUIDAndTypeCompleted(Me, New GetProductListByUserGUIDAndTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetSoilTextures", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSoilTextures(ByVal APIKey As String, ByVal UserGuid As String) As SoilTextureListResponse
            ' Takes only the key and the user. The textures returned supply the SoilTextureGuid
            ' values that the field-info calls take.
            Dim results() As Object = Me.Invoke("GetSoilTextures", New Object() {APIKey, UserGuid})
            ' SoilTextureListResponse is used by this call alone.
            Return CType(results(0),SoilTextureListResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetSoilTexturesAsync(ByVal APIKey As String, ByVal UserGuid As String)
            ' Forwards with a Nothing state.
            Me.GetSoilTexturesAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetSoilTexturesAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            If (Me.GetSoilTexturesOperationCompleted Is Nothing) Then
                ' Lazily bound.
                Me.GetSoilTexturesOperationCompleted = AddressOf Me.OnGetSoilTexturesOperationCompleted
            End If
            ' Non-blocking. The textures arrive by event.
            Me.InvokeAsync("GetSoilTextures", New Object() {APIKey, UserGuid}, Me.GetSoilTexturesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSoilTexturesOperationCompleted(ByVal arg As Object)
            ' Nothing is raised without subscribers.
            If (Not (Me.GetSoilTexturesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSoilTexturesCompleted(Me, New GetSoilTexturesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetSoilTypes", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSoilTypes(ByVal APIKey As String, ByVal UserGuid As String) As SoilTypeListResponse
            ' The soil types returned supply the SoilTypeGuid values that AddFieldInfoForField and
            ' EditFieldInfo take.
            Dim results() As Object = Me.Invoke("GetSoilTypes", New Object() {APIKey, UserGuid})
            ' SoilTypeListResponse is used by this call alone.
            Return CType(results(0),SoilTypeListResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetSoilTypesAsync(ByVal APIKey As String, ByVal UserGuid As String)
            ' Stateless overload.
            Me.GetSoilTypesAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetSoilTypesAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            If (Me.GetSoilTypesOperationCompleted Is Nothing) Then
                ' First-use binding, the last of the callback fields declared at the top of the
                ' class.
                Me.GetSoilTypesOperationCompleted = AddressOf Me.OnGetSoilTypesOperationCompleted
            End If
            ' Returns before the list is fetched. GetSoilTypesCompleted reports it.
            Me.InvokeAsync("GetSoilTypes", New Object() {APIKey, UserGuid}, Me.GetSoilTypesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSoilTypesOperationCompleted(ByVal arg As Object)
            ' The list is discarded when no handler is attached.
            If (Not (Me.GetSoilTypesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSoilTypesCompleted(Me, New GetSoilTypesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending call that was started with this same userState object. Calls
            ' started through the short overloads were started with Nothing, so Nothing is the
            ' state to pass for them.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' True only for localhost (any letter case) on port 1024 or above.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A missing address counts as not local, so the Uri constructor below is not given
            ' Nothing.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Uri requires an absolute address. A relative or malformed one throws
            ' UriFormatException, which escapes to the constructor or to the Url setter that
            ' called this check.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Port is the explicit port or the scheme's default, so an http address with no port
            ' reads as 80 and fails the test. The host must be the name localhost in any letter
            ' case; a loopback IP address does not match.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddCropSeasonForCompanyCompletedEventHandler(ByVal sender As Object, ByVal e As AddCropSeasonForCompanyCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddCroppingFieldCompletedEventHandler(ByVal sender As Object, ByVal e As AddCroppingFieldCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddCustomerUsingExternalIdCompletedEventHandler(ByVal sender As Object, ByVal e As AddCustomerUsingExternalIdCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddFarmUsingExternalIdCompletedEventHandler(ByVal sender As Object, ByVal e As AddFarmUsingExternalIdCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddFieldInfoForFieldCompletedEventHandler(ByVal sender As Object, ByVal e As AddFieldInfoForFieldCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddFieldUsingExternalIdCompletedEventHandler(ByVal sender As Object, ByVal e As AddFieldUsingExternalIdCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddJobCompletedEventHandler(ByVal sender As Object, ByVal e As AddJobCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddProductCompletedEventHandler(ByVal sender As Object, ByVal e As AddProductCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DeleteCropSeasonByCropSeasonGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteCropSeasonByCropSeasonGUIDCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DeleteJobCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteJobCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub EditCroppingFieldCompletedEventHandler(ByVal sender As Object, ByVal e As EditCroppingFieldCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub EditCustomerCompletedEventHandler(ByVal sender As Object, ByVal e As EditCustomerCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub EditFarmCompletedEventHandler(ByVal sender As Object, ByVal e As EditFarmCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub EditFieldInfoCompletedEventHandler(ByVal sender As Object, ByVal e As EditFieldInfoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub EditFieldSizeByGuidCompletedEventHandler(ByVal sender As Object, ByVal e As EditFieldSizeByGuidCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub EditJobCompletedEventHandler(ByVal sender As Object, ByVal e As EditJobCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetCropListByUserGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetCropListByUserGUIDCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetCropSeasonByUserGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetCropSeasonByUserGUIDCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetCroppingFieldListByUserGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetCroppingFieldListByUserGUIDCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetCroppingFieldsForFarmMapCompletedEventHandler(ByVal sender As Object, ByVal e As GetCroppingFieldsForFarmMapCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetCustomerByGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetCustomerByGUIDCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetFarmByGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetFarmByGUIDCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetFarmGuidUsingExternalIdCompletedEventHandler(ByVal sender As Object, ByVal e As GetFarmGuidUsingExternalIdCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetFieldByGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetFieldByGUIDCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetFieldGuidUsingExternalIdCompletedEventHandler(ByVal sender As Object, ByVal e As GetFieldGuidUsingExternalIdCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetFieldInfoByFieldGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetFieldInfoByFieldGUIDCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetFieldSizeByGuidCompletedEventHandler(ByVal sender As Object, ByVal e As GetFieldSizeByGuidCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetJobByFarmListByUserGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetJobByFarmListByUserGUIDCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetJobByJobListIdCompletedEventHandler(ByVal sender As Object, ByVal e As GetJobByJobListIdCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetJobListByUserGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetJobListByUserGUIDCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetProductByProductIdCompletedEventHandler(ByVal sender As Object, ByVal e As GetProductByProductIdCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetProductListByUserGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetProductListByUserGUIDCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetProductListByUserGUIDAndTypeCompletedEventHandler(ByVal sender As Object, ByVal e As GetProductListByUserGUIDAndTypeCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetSoilTexturesCompletedEventHandler(ByVal sender As Object, ByVal e As GetSoilTexturesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetSoilTypesCompletedEventHandler(ByVal sender As Object, ByVal e As GetSoilTypesCompletedEventArgs)
End Namespace
