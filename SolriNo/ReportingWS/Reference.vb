' Wraps a SOAP reporting web service as a client proxy, and defines the classes its XML replies
' are read into. Each of the five remote operations can be called in three ways: a blocking call
' that returns the first result cast to a reply type, an async call that uses the base class's
' InvokeAsync, and a private completion handler that turns the finished call into a typed event.
' All calls share one URL and one credentials setting. The constructor, the Url setter and the
' UseDefaultCredentials setter coordinate through a single flag, so default credentials are
' switched on and off automatically only while the caller has not chosen them. The reply classes
' nest: a detail list holds reports, each report holds samples, and a map report holds one
' nutrient map and two VRT maps.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ReportingWS
    
    ''' <summary>
    ''' Client proxy bound to the service's SOAP binding. The XmlInclude of WebServiceResponse lets
    ''' the serializer recognise reply types derived from it, such as FarmpHDetailListResponse.
    ''' Every public call goes through the SoapHttpClientProtocol base class, which builds the
    ''' envelope from the method's SoapDocument attribute and its argument array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ReportingSoap", [Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WebServiceResponse))>  _
    Public Class Reporting
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion delegate for the async detail-report call. It stays Nothing until the first
        ''' async call, which creates it and keeps it for every later call. The four fields below
        ''' follow the same pattern for their own operations.
        ''' </summary>
        Private GetFarmpHDetailReportRecordsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFarmpHMapReportRecordsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFarmPKReportRecordsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFarmphReportRecordsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFieldsByFarmGuidOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has chosen the credentials, or when the constructor finds a
        ''' non-local URL. It is false only while the constructor has switched on default
        ''' credentials by itself for a local address. The Url setter reads it to decide whether it
        ''' may undo that choice.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Takes the endpoint from the application settings and turns on default credentials only
        ''' when that endpoint is a localhost address on a high port.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' This assignment goes through the shadowed Url setter. At this point the base URL is
            ' still unset, so the setter's condition is false and credentials are left untouched.
            Me.Url = My.MySettings.Default.BlackBox_Core_ReportingWS_Reporting
            ' For example, a localhost address on port 8080 takes this branch, while a localhost
            ' address on port 80 or any other host takes the Else branch.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Assigning through the shadowed property also sets the explicit flag to true as a
                ' side effect.
                Me.UseDefaultCredentials = true
                ' This must come after the line above. It resets the flag so the credentials count
                ' as automatic, which lets a later move to a non-local URL turn them off again.
                ' Swapping the two lines would leave the flag true.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local endpoint is treated as if the caller had chosen the credentials, so
                ' later Url changes never clear them.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Hides the base Url so that changing the endpoint can also undo automatically enabled
        ''' default credentials.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three parts must hold: the current URL is local, the credentials were not
                ' set explicitly, and the new URL is not local. For example, moving from a
                ' localhost address on port 8080 to a remote host clears default credentials that
                ' the constructor enabled. Moving between two local addresses keeps them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property directly, so the explicit flag stays false.
                    ' Going through Me.UseDefaultCredentials would mark the choice as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new address is stored only after the credentials check, because the check
                ' reads the old base URL.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Hides the base property so that any assignment by the caller, true or false, counts as
        ''' an explicit choice that URL changes will no longer override.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised by the matching completion handler when an async call ends, whether it succeeded,
        ''' failed or was cancelled. Nothing is raised if no handler is attached.
        ''' </summary>
        Public Event GetFarmpHDetailReportRecordsCompleted As GetFarmpHDetailReportRecordsCompletedEventHandler
        
        Public Event GetFarmpHMapReportRecordsCompleted As GetFarmpHMapReportRecordsCompletedEventHandler
        
        Public Event GetFarmPKReportRecordsCompleted As GetFarmPKReportRecordsCompletedEventHandler
        
        Public Event GetFarmphReportRecordsCompleted As GetFarmphReportRecordsCompletedEventHandler
        
        Public Event GetFieldsByFarmGuidCompleted As GetFieldsByFarmGuidCompletedEventHandler
        
        ''' <summary>
        ''' The SOAP action string and the operation name passed to Invoke must match the service
        ''' exactly. Arguments are sent wrapped, in the order listed in the array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFarmpHDetailReportRecords", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFarmpHDetailReportRecords(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuids() As String) As FarmpHDetailListResponse
            ' Invoke blocks until the reply arrives. It returns an array of the reply's output
            ' values, and a SOAP fault surfaces here as an exception rather than as a result.
            Dim results() As Object = Me.Invoke("GetFarmpHDetailReportRecords", New Object() {APIKey, UserGuid, FieldGuids})
            ' Element 0 is the operation's return value. If the reply carries no body for it, the
            ' result is Nothing.
            Return CType(results(0),FarmpHDetailListResponse)
        End Function
        
        ''' <summary>
        ''' Same as the overload below with no user state, so this call cannot be picked out later
        ''' with CancelAsync.
        ''' </summary>
        Public Overloads Sub GetFarmpHDetailReportRecordsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuids() As String)
            Me.GetFarmpHDetailReportRecordsAsync(APIKey, UserGuid, FieldGuids, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the call and returns at once. The result arrives through the
        ''' GetFarmpHDetailReportRecordsCompleted event, and userState comes back unchanged in that
        ''' event's arguments.
        ''' </summary>
        Public Overloads Sub GetFarmpHDetailReportRecordsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuids() As String, ByVal userState As Object)
            ' Binding the handler only once avoids allocating a new delegate on every call. Every
            ' call of this operation shares the same callback.
            If (Me.GetFarmpHDetailReportRecordsOperationCompleted Is Nothing) Then
                Me.GetFarmpHDetailReportRecordsOperationCompleted = AddressOf Me.OnGetFarmpHDetailReportRecordsOperationCompleted
            End If
            Me.InvokeAsync("GetFarmpHDetailReportRecords", New Object() {APIKey, UserGuid, FieldGuids}, Me.GetFarmpHDetailReportRecordsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the base class's InvokeCompletedEventArgs for a finished detail-report call and
        ''' repackages them for the typed event.
        ''' </summary>
        Private Sub OnGetFarmpHDetailReportRecordsOperationCompleted(ByVal arg As Object)
            ' Checks the event's hidden backing field directly, so no argument object is built
            ' when nobody is listening.
            If (Not (Me.GetFarmpHDetailReportRecordsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array, the Error, the Cancelled flag and the user state are
                ' passed on. If Error is set or Cancelled is true, the caller must not rely on
                ' Results.
                RaiseEvent GetFarmpHDetailReportRecordsCompleted(Me, New GetFarmpHDetailReportRecordsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' PH map operation. It takes the same API key, user GUID and field GUID array as the
        ''' detail call, but its reply is read as FarmpHMapListResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFarmpHMapReportRecords", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFarmpHMapReportRecords(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuids() As String) As FarmpHMapListResponse
            ' The names in the argument array are not sent. Only their order matters for matching
            ' the wrapped request parameters.
            Dim results() As Object = Me.Invoke("GetFarmpHMapReportRecords", New Object() {APIKey, UserGuid, FieldGuids})
            ' The cast fails at runtime if element 0 is not a FarmpHMapListResponse.
            Return CType(results(0),FarmpHMapListResponse)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state, so this call cannot be cancelled on its own.
        ''' </summary>
        Public Overloads Sub GetFarmpHMapReportRecordsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuids() As String)
            Me.GetFarmpHMapReportRecordsAsync(APIKey, UserGuid, FieldGuids, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same flow as the detail async call, but it uses its own cached delegate and raises its
        ''' own event.
        ''' </summary>
        Public Overloads Sub GetFarmpHMapReportRecordsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuids() As String, ByVal userState As Object)
            If (Me.GetFarmpHMapReportRecordsOperationCompleted Is Nothing) Then
                Me.GetFarmpHMapReportRecordsOperationCompleted = AddressOf Me.OnGetFarmpHMapReportRecordsOperationCompleted
            End If
            Me.InvokeAsync("GetFarmpHMapReportRecords", New Object() {APIKey, UserGuid, FieldGuids}, Me.GetFarmpHMapReportRecordsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when a map call finishes and forwards the outcome to
        ''' GetFarmpHMapReportRecordsCompleted listeners.
        ''' </summary>
        Private Sub OnGetFarmpHMapReportRecordsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFarmpHMapReportRecordsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFarmpHMapReportRecordsCompleted(Me, New GetFarmpHMapReportRecordsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' PK report operation. The parameters are the same, and the reply type is
        ''' FarmPKReportListResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFarmPKReportRecords", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFarmPKReportRecords(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuids() As String) As FarmPKReportListResponse
            ' A blocking call. Any network or SOAP failure is thrown from here to the caller.
            Dim results() As Object = Me.Invoke("GetFarmPKReportRecords", New Object() {APIKey, UserGuid, FieldGuids})
            Return CType(results(0),FarmPKReportListResponse)
        End Function
        
        ''' <summary>
        ''' Convenience overload with no user state.
        ''' </summary>
        Public Overloads Sub GetFarmPKReportRecordsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuids() As String)
            Me.GetFarmPKReportRecordsAsync(APIKey, UserGuid, FieldGuids, Nothing)
        End Sub
        
        ''' <summary>
        ''' The user state passed here is the key that CancelAsync uses to abort this call.
        ''' </summary>
        Public Overloads Sub GetFarmPKReportRecordsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuids() As String, ByVal userState As Object)
            If (Me.GetFarmPKReportRecordsOperationCompleted Is Nothing) Then
                Me.GetFarmPKReportRecordsOperationCompleted = AddressOf Me.OnGetFarmPKReportRecordsOperationCompleted
            End If
            Me.InvokeAsync("GetFarmPKReportRecords", New Object() {APIKey, UserGuid, FieldGuids}, Me.GetFarmPKReportRecordsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards a finished PK call to its event only if a handler is attached.
        ''' </summary>
        Private Sub OnGetFarmPKReportRecordsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFarmPKReportRecordsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFarmPKReportRecordsCompleted(Me, New GetFarmPKReportRecordsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The action and operation name are spelled with a lowercase "ph", unlike the other pH
        ''' operations. They must stay exactly as written to match the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFarmphReportRecords", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFarmphReportRecords(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuids() As String) As FarmpHReportListResponse
            ' Sends the three values under the lowercase-ph operation name and waits for the
            ' reply.
            Dim results() As Object = Me.Invoke("GetFarmphReportRecords", New Object() {APIKey, UserGuid, FieldGuids})
            ' The reply is read as FarmpHReportListResponse, with an uppercase H, even though the
            ' operation name uses lowercase.
            Return CType(results(0),FarmpHReportListResponse)
        End Function
        
        ''' <summary>
        ''' Convenience overload with no user state.
        ''' </summary>
        Public Overloads Sub GetFarmphReportRecordsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuids() As String)
            Me.GetFarmphReportRecordsAsync(APIKey, UserGuid, FieldGuids, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of the lowercase-ph report call. The result arrives through
        ''' GetFarmphReportRecordsCompleted.
        ''' </summary>
        Public Overloads Sub GetFarmphReportRecordsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuids() As String, ByVal userState As Object)
            If (Me.GetFarmphReportRecordsOperationCompleted Is Nothing) Then
                Me.GetFarmphReportRecordsOperationCompleted = AddressOf Me.OnGetFarmphReportRecordsOperationCompleted
            End If
            Me.InvokeAsync("GetFarmphReportRecords", New Object() {APIKey, UserGuid, FieldGuids}, Me.GetFarmphReportRecordsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Repackages the base completion arguments for the lowercase-ph report event.
        ''' </summary>
        Private Sub OnGetFarmphReportRecordsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFarmphReportRecordsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFarmphReportRecordsCompleted(Me, New GetFarmphReportRecordsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Field lookup operation. Unlike the four report calls, it takes a single farm GUID string
        ''' instead of an array of field GUIDs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFieldsByFarmGuid", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFieldsByFarmGuid(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGuid As String) As FieldListResponse
            ' The third wrapped parameter is FarmGuid, so the argument order here must stay API
            ' key, user GUID, farm GUID.
            Dim results() As Object = Me.Invoke("GetFieldsByFarmGuid", New Object() {APIKey, UserGuid, FarmGuid})
            ' Element 0 is cast to FieldListResponse.
            Return CType(results(0),FieldListResponse)
        End Function
        
        ''' <summary>
        ''' Convenience overload with no user state.
        ''' </summary>
        Public Overloads Sub GetFieldsByFarmGuidAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGuid As String)
            Me.GetFieldsByFarmGuidAsync(APIKey, UserGuid, FarmGuid, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async field lookup, with the same lazy delegate caching as the report calls.
        ''' </summary>
        Public Overloads Sub GetFieldsByFarmGuidAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FarmGuid As String, ByVal userState As Object)
            If (Me.GetFieldsByFarmGuidOperationCompleted Is Nothing) Then
                Me.GetFieldsByFarmGuidOperationCompleted = AddressOf Me.OnGetFieldsByFarmGuidOperationCompleted
            End If
            Me.InvokeAsync("GetFieldsByFarmGuid", New Object() {APIKey, UserGuid, FarmGuid}, Me.GetFieldsByFarmGuidOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetFieldsByFarmGuidCompleted with the outcome of a finished field lookup.
        ''' </summary>
        Private Sub OnGetFieldsByFarmGuidOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFieldsByFarmGuidCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFieldsByFarmGuidCompleted(Me, New GetFieldsByFarmGuidCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending async call that was started with this same userState. That call
        ''' still completes, and its event arrives with Cancelled set to true.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether a URL points at a service on this machine. This is defined as host
        ''' "localhost", compared without regard to case, on port 1024 or above.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing or an empty URL counts as not local, so the constructor and the Url setter
            ' can call this before any address is set.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Building the Uri throws if the string is not an absolute URI, so a malformed setting
            ' stops the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Reply of the detail-report call, carrying the common WebServiceResponse members plus an
    ''' array of per-field reports.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class FarmpHDetailListResponse
        Inherits WebServiceResponse
        
        ''' <summary>
        ''' Holds whatever array the serializer built. It stays Nothing if the reply has no data
        ''' element.
        ''' </summary>
        Private dataField() As FarmpHDetailReportDTO
        
        ''' <summary>
        ''' The property name is lowercase and becomes the XML element name, so renaming it would
        ''' stop replies from being read into it.
        ''' </summary>
        Public Property data() As FarmpHDetailReportDTO()
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One field's pH detail report. It holds the field's identity, size, pH range and average, the
    ''' pH map and two lime file names with their totals, and the individual samples. Property names
    ''' double as XML element names, so none can be renamed without breaking deserialization.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class FarmpHDetailReportDTO
        
        Private fieldGuidField As String
        
        Private fieldNameField As String
        
        ''' <summary>
        ''' Value-type fields like this stay 0 when their element is missing from the reply, so 0
        ''' cannot be told apart from an absent value.
        ''' </summary>
        Private fieldSizeField As Double
        
        Private pHMapFilenameField As String
        
        Private minpHField As Double
        
        Private maxpHField As Double
        
        Private averagepHField As Double
        
        ''' <summary>
        ''' Kept as text exactly as the service sends it. Nothing here parses it as a date.
        ''' </summary>
        Private sampleDateField As String
        
        ''' <summary>
        ''' Lime1Filename pairs with TotalLime1 and Lime2Filename with TotalLime2. Each pair is
        ''' stored independently, and nothing ties them together.
        ''' </summary>
        Private lime1FilenameField As String
        
        Private lime2FilenameField As String
        
        Private limeProductField As String
        
        Private totalLime1Field As Double
        
        Private totalLime2Field As Double
        
        ''' <summary>
        ''' Per-sample points for this field. This is Nothing if the reply omits them.
        ''' </summary>
        Private samplesField() As FarmpHDetailSamplesDTO
        
        Public Property FieldGuid() As String
            Get
                Return Me.fieldGuidField
            End Get
            Set
                Me.fieldGuidField = value
            End Set
        End Property
        
        Public Property FieldName() As String
            Get
                Return Me.fieldNameField
            End Get
            Set
                Me.fieldNameField = value
            End Set
        End Property
        
        Public Property FieldSize() As Double
            Get
                Return Me.fieldSizeField
            End Get
            Set
                Me.fieldSizeField = value
            End Set
        End Property
        
        Public Property pHMapFilename() As String
            Get
                Return Me.pHMapFilenameField
            End Get
            Set
                Me.pHMapFilenameField = value
            End Set
        End Property
        
        Public Property MinpH() As Double
            Get
                Return Me.minpHField
            End Get
            Set
                Me.minpHField = value
            End Set
        End Property
        
        Public Property MaxpH() As Double
            Get
                Return Me.maxpHField
            End Get
            Set
                Me.maxpHField = value
            End Set
        End Property
        
        Public Property AveragepH() As Double
            Get
                Return Me.averagepHField
            End Get
            Set
                Me.averagepHField = value
            End Set
        End Property
        
        Public Property SampleDate() As String
            Get
                Return Me.sampleDateField
            End Get
            Set
                Me.sampleDateField = value
            End Set
        End Property
        
        Public Property Lime1Filename() As String
            Get
                Return Me.lime1FilenameField
            End Get
            Set
                Me.lime1FilenameField = value
            End Set
        End Property
        
        Public Property Lime2Filename() As String
            Get
                Return Me.lime2FilenameField
            End Get
            Set
                Me.lime2FilenameField = value
            End Set
        End Property
        
        Public Property LimeProduct() As String
            Get
                Return Me.limeProductField
            End Get
            Set
                Me.limeProductField = value
            End Set
        End Property
        
        Public Property TotalLime1() As Double
            Get
                Return Me.totalLime1Field
            End Get
            Set
                Me.totalLime1Field = value
            End Set
        End Property
        
        Public Property TotalLime2() As Double
            Get
                Return Me.totalLime2Field
            End Get
            Set
                Me.totalLime2Field = value
            End Set
        End Property
        
        Public Property Samples() As FarmpHDetailSamplesDTO()
            Get
                Return Me.samplesField
            End Get
            Set
                Me.samplesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A single sample point of a detail report: coordinates as Double, a reference string, and the
    ''' pH result as Single.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class FarmpHDetailSamplesDTO
        
        Private longitudeField As Double
        
        Private latitudeField As Double
        
        Private sampleRefField As String
        
        ''' <summary>
        ''' Single precision, unlike the Double pH figures on the report, so values are held to
        ''' about seven significant digits.
        ''' </summary>
        Private pHResultField As Single
        
        Public Property Longitude() As Double
            Get
                Return Me.longitudeField
            End Get
            Set
                Me.longitudeField = value
            End Set
        End Property
        
        Public Property Latitude() As Double
            Get
                Return Me.latitudeField
            End Get
            Set
                Me.latitudeField = value
            End Set
        End Property
        
        Public Property SampleRef() As String
            Get
                Return Me.sampleRefField
            End Get
            Set
                Me.sampleRefField = value
            End Set
        End Property
        
        Public Property pHResult() As Single
            Get
                Return Me.pHResultField
            End Get
            Set
                Me.pHResultField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A field's identifier and name. The identifier is kept as a string and is not parsed as a
    ''' GUID.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class FieldDTO
        
        Private guidField As String
        
        Private fieldNameField As String
        
        Public Property Guid() As String
            Get
                Return Me.guidField
            End Get
            Set
                Me.guidField = value
            End Set
        End Property
        
        Public Property FieldName() As String
            Get
                Return Me.fieldNameField
            End Get
            Set
                Me.fieldNameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Has the same members as FarmpHDetailSamplesDTO but is a separate XML type, so instances of
    ''' one cannot be assigned to the other without copying each value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class FarmpHReportSamplesDTO
        
        Private longitudeField As Double
        
        Private latitudeField As Double
        
        Private sampleRefField As String
        
        Private pHResultField As Single
        
        Public Property Longitude() As Double
            Get
                Return Me.longitudeField
            End Get
            Set
                Me.longitudeField = value
            End Set
        End Property
        
        Public Property Latitude() As Double
            Get
                Return Me.latitudeField
            End Get
            Set
                Me.latitudeField = value
            End Set
        End Property
        
        Public Property SampleRef() As String
            Get
                Return Me.sampleRefField
            End Get
            Set
                Me.sampleRefField = value
            End Set
        End Property
        
        Public Property pHResult() As Single
            Get
                Return Me.pHResultField
            End Get
            Set
                Me.pHResultField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Summary of one variable-rate application map: its file name, the total product, and the
    ''' minimum, maximum and average rate, all in single precision.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class FarmpHReportVRTMapDTO
        
        Private filenameField As String
        
        Private totalProductField As Single
        
        Private minimumValueField As Single
        
        Private maximumValueField As Single
        
        Private averageValueField As Single
        
        Public Property Filename() As String
            Get
                Return Me.filenameField
            End Get
            Set
                Me.filenameField = value
            End Set
        End Property
        
        Public Property TotalProduct() As Single
            Get
                Return Me.totalProductField
            End Get
            Set
                Me.totalProductField = value
            End Set
        End Property
        
        Public Property MinimumValue() As Single
            Get
                Return Me.minimumValueField
            End Get
            Set
                Me.minimumValueField = value
            End Set
        End Property
        
        Public Property MaximumValue() As Single
            Get
                Return Me.maximumValueField
            End Get
            Set
                Me.maximumValueField = value
            End Set
        End Property
        
        Public Property AverageValue() As Single
            Get
                Return Me.averageValueField
            End Get
            Set
                Me.averageValueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Summary of a nutrient map. It holds a file name, Single minimum, maximum and average values,
    ''' and Short target, minimum, maximum and average indices.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class FarmpHReportNutrientMapDTO
        
        Private filenameField As String
        
        Private minimumValueField As Single
        
        Private maximumValueField As Single
        
        Private averageValueField As Single
        
        ''' <summary>
        ''' The index fields are 16-bit. A reply value outside -32768 to 32767 cannot be read into
        ''' them, and deserialization fails.
        ''' </summary>
        Private targetIndexField As Short
        
        Private minimumIndexField As Short
        
        Private maximumIndexField As Short
        
        Private averageIndexField As Short
        
        Public Property Filename() As String
            Get
                Return Me.filenameField
            End Get
            Set
                Me.filenameField = value
            End Set
        End Property
        
        Public Property MinimumValue() As Single
            Get
                Return Me.minimumValueField
            End Get
            Set
                Me.minimumValueField = value
            End Set
        End Property
        
        Public Property MaximumValue() As Single
            Get
                Return Me.maximumValueField
            End Get
            Set
                Me.maximumValueField = value
            End Set
        End Property
        
        Public Property AverageValue() As Single
            Get
                Return Me.averageValueField
            End Get
            Set
                Me.averageValueField = value
            End Set
        End Property
        
        Public Property TargetIndex() As Short
            Get
                Return Me.targetIndexField
            End Get
            Set
                Me.targetIndexField = value
            End Set
        End Property
        
        Public Property MinimumIndex() As Short
            Get
                Return Me.minimumIndexField
            End Get
            Set
                Me.minimumIndexField = value
            End Set
        End Property
        
        Public Property MaximumIndex() As Short
            Get
                Return Me.maximumIndexField
            End Get
            Set
                Me.maximumIndexField = value
            End Set
        End Property
        
        Public Property AverageIndex() As Short
            Get
                Return Me.averageIndexField
            End Get
            Set
                Me.averageIndexField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One map entry of a report. It combines a named nutrient map with a named VRT product and
    ''' that product's maps for two separate years. Each nested part stays Nothing if its element is
    ''' missing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class FarmpHReportMapDTO
        
        Private nutrientNameField As String
        
        Private nutrientField As FarmpHReportNutrientMapDTO
        
        Private vRTProductNameField As String
        
        ''' <summary>
        ''' VRTYear1 and VRTYear2 share one type and are told apart only by their element names.
        ''' </summary>
        Private vRTYear1Field As FarmpHReportVRTMapDTO
        
        Private vRTYear2Field As FarmpHReportVRTMapDTO
        
        Public Property NutrientName() As String
            Get
                Return Me.nutrientNameField
            End Get
            Set
                Me.nutrientNameField = value
            End Set
        End Property
        
        Public Property Nutrient() As FarmpHReportNutrientMapDTO
            Get
                Return Me.nutrientField
            End Get
            Set
                Me.nutrientField = value
            End Set
        End Property
        
        Public Property VRTProductName() As String
            Get
                Return Me.vRTProductNameField
            End Get
            Set
                Me.vRTProductNameField = value
            End Set
        End Property
        
        Public Property VRTYear1() As FarmpHReportVRTMapDTO
            Get
                Return Me.vRTYear1Field
            End Get
            Set
                Me.vRTYear1Field = value
            End Set
        End Property
        
        Public Property VRTYear2() As FarmpHReportVRTMapDTO
            Get
                Return Me.vRTYear2Field
            End Get
            Set
                Me.vRTYear2Field = value
            End Set
        End Property
    End Class
    
End Namespace
