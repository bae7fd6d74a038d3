Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace BlackBoxWS
    
    ''' <summary>
    ''' This is a SOAP client for the BlackBoxSoap binding, built on SoapHttpClientProtocol. Every
    ''' server operation appears as five members: a blocking function, two async overloads, a
    ''' private completion callback and a public Completed event. A blocking call holds the calling
    ''' thread for the whole round trip, so on the Windows Forms UI thread the window stops
    ''' responding until the server answers or Timeout elapses. An async call returns at once. The
    ''' base class captures the synchronization context current at the call, so a call started on
    ''' the UI thread raises its Completed event back on that thread.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="BlackBoxSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class BlackBox
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' There is one delegate field per operation. Each is Nothing until the first async call of
        ''' that operation creates it, and it is then reused for every later call. Concurrent calls
        ''' to the same operation share the delegate and are told apart only by their userState.
        ''' </summary>
        Private GetListOfDevicesAPIOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the GetDevicesInfoAPI completion callback. The four-argument
        ''' GetDevicesInfoAPIAsync overload fills it on first use and then passes the same delegate
        ''' on every later call.
        ''' </summary>
        Private GetDevicesInfoAPIOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the UpdateDeviceLocationAPI callback. Only the ten-argument async overload assigns
        ''' it. The nine-argument overload reaches it by forwarding with Nothing as userState.
        ''' </summary>
        Private UpdateDeviceLocationAPIOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the UpdateDeviceInfoAPI callback, bound to OnUpdateDeviceInfoAPIOperationCompleted
        ''' the first time the userState overload runs on this instance.
        ''' </summary>
        Private UpdateDeviceInfoAPIOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the UpdateDeviceABLineAPI callback. It is shared by every pending ABLine call on
        ''' this client, so handlers must use userState to tell concurrent calls apart.
        ''' </summary>
        Private UpdateDeviceABLineAPIOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the callback for RegisterMacAddressWithUser, the variant without an APIKey. It is
        ''' kept apart from the APIKey variant's field on the next declaration, so the two
        ''' operations never share a completion path.
        ''' </summary>
        Private RegisterMacAddressWithUserOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the callback for RegisterMacAddressWithUserAPI. It leads to its own Completed
        ''' event, separate from RegisterMacAddressWithUserCompleted.
        ''' </summary>
        Private RegisterMacAddressWithUserAPIOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the GetDeviceGUIDAPI callback. It stays Nothing on a client that only ever uses
        ''' the blocking GetDeviceGUIDAPI.
        ''' </summary>
        Private GetDeviceGUIDAPIOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the AddMacAddressAPI callback. It is created lazily by the eleven-argument async
        ''' overload.
        ''' </summary>
        Private AddMacAddressAPIOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the UpdateIrelandUnlockAPI callback, filled by the four-argument async overload.
        ''' </summary>
        Private UpdateIrelandUnlockAPIOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the callback for CheckBlackBoxAirSoftware, the single-argument check that sends
        ''' only a MAC address.
        ''' </summary>
        Private CheckBlackBoxAirSoftwareOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the callback for CheckBlackBoxAirSoftwareAPI, the two-argument check that sends an
        ''' APIKey first.
        ''' </summary>
        Private CheckBlackBoxAirSoftwareAPIOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the Login callback. It routes to LoginCompleted, never to LoginAPICompleted.
        ''' </summary>
        Private LoginOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the LoginAPI callback, kept separate from Login's field so the two events never
        ''' cross.
        ''' </summary>
        Private LoginAPIOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the CreateNewAccountAPI callback, created by the seven-argument async overload.
        ''' </summary>
        Private CreateNewAccountAPIOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the AddScoutSerialNumber callback. The matching blocking call returns an Integer.
        ''' </summary>
        Private AddScoutSerialNumberOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the GetScoutGuidBySerialNumber callback. The matching blocking call returns a
        ''' String.
        ''' </summary>
        Private GetScoutGuidBySerialNumberOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the GetListOfFiles callback, filled by the five-argument async overload.
        ''' </summary>
        Private GetListOfFilesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the GetFileAsZipFile callback. The whole-file download completes through it as one
        ''' reply.
        ''' </summary>
        Private GetFileAsZipFileOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the GetFileAsZipFileChunkCount callback, used when the chunk count is fetched
        ''' without blocking.
        ''' </summary>
        Private GetFileAsZipFileChunkCountOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the GetFileAsZipFileChunk callback. It is reused for every chunk request, so
        ''' concurrent chunk calls are told apart only by their userState objects.
        ''' </summary>
        Private GetFileAsZipFileChunkOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the ReadScoutSettings callback.
        ''' </summary>
        Private ReadScoutSettingsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the ReadScoutSettingsFromApp callback. It is kept apart from ReadScoutSettings
        ''' even though both take the same two inputs.
        ''' </summary>
        Private ReadScoutSettingsFromAppOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the CheckDeviceGuid callback, filled by the four-argument async overload.
        ''' </summary>
        Private CheckDeviceGuidOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the UpdateDeviceLocationAndUploadDataAPI callback, created by the twelve-argument
        ''' async overload.
        ''' </summary>
        Private UpdateDeviceLocationAndUploadDataAPIOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the RequestLogStatus callback. The matching blocking call returns a Boolean.
        ''' </summary>
        Private RequestLogStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the ReadLastLog callback. The matching blocking call returns a String.
        ''' </summary>
        Private ReadLastLogOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the BuildDefs callback, filled by the three-argument async overload.
        ''' </summary>
        Private BuildDefsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the UploadAndroidTextJob callback, used when a job is uploaded without naming a
        ''' device.
        ''' </summary>
        Private UploadAndroidTextJobOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the UploadAndroidTextJobForDevice callback, used by the variant that also sends
        ''' DeviceGuid.
        ''' </summary>
        Private UploadAndroidTextJobForDeviceOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the GetAndroidTextPointJob callback.
        ''' </summary>
        Private GetAndroidTextPointJobOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the GetAndroidTextZoneMap callback, kept apart from the point-job field even
        ''' though the two take the same inputs.
        ''' </summary>
        Private GetAndroidTextZoneMapOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the ProcessMasterRecord callback.
        ''' </summary>
        Private ProcessMasterRecordOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the ProcessJobFile callback.
        ''' </summary>
        Private ProcessJobFileOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the GetListOfBoundaries callback.
        ''' </summary>
        Private GetListOfBoundariesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the DownloadBoundary callback.
        ''' </summary>
        Private DownloadBoundaryOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the DownloadBoundaryWithGUID callback, separate from DownloadBoundary's field
        ''' despite the identical inputs.
        ''' </summary>
        Private DownloadBoundaryWithGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the UploadDebugFile callback, filled by the three-argument async overload.
        ''' </summary>
        Private UploadDebugFileOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This field serves GetListOfZipFiles, the only async operation besides DownloadZipFile
        ''' whose result carries a second, output value.
        ''' </summary>
        Private GetListOfZipFilesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the DownloadZipFile callback. As with GetListOfZipFiles, the Results array that
        ''' completes through it carries the message at index 1 next to the bytes at index 0.
        ''' </summary>
        Private DownloadZipFileOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This is False only while credentials were switched on automatically for a local service.
        ''' It becomes True once the caller, or the constructor's non-local branch, has taken over
        ''' the setting.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The client starts from the address in application settings. The assignment goes through
        ''' the shadowed Url setter, and then the local-service test picks the credential default. A
        ''' non-empty settings value that is not an absolute URI makes System.Uri throw, so
        ''' construction fails.
        ''' </summary>
        Public Sub New()
            ' MyBase.New runs the SoapHttpClientProtocol constructor before any member of this
            ' class is used, so the shadowed setters below act on a fully built base object.
            MyBase.New
            ' The address comes from the BlackBox_Core_BlackBoxWS_BlackBox settings entry and goes
            ' through the shadowed Url setter. That setter tests the address the base held before
            ' this assignment. The credential switch-off can therefore fire only if that earlier
            ' address was itself a local high-port one.
            Me.Url = Global.SolriNo.My.MySettings.Default.BlackBox_Core_BlackBoxWS_BlackBox
            ' The local test runs again on the address just stored, read back through the shadowed
            ' getter. Example: a settings address with host localhost and port 5000 takes the
            ' first branch. An address on port 80, or on any other host, takes the Else branch.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' A local high-port service gets the current Windows credentials. The flag stays
                ' False on the next line, so pointing Url at another host later removes the
                ' credentials again.
                Me.UseDefaultCredentials = true
                ' The assignment on the previous line went through the shadowed
                ' UseDefaultCredentials setter, which had just marked the choice as explicit. This
                ' line turns the flag back to False. Without it, the Url setter would treat the
                ' automatic choice as the caller's and would never clear the credentials when the
                ' address moves to another host.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any other address, credentials keep the base value and are marked as chosen.
                ' Later Url changes never alter them.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' This property uses Shadows, not Overrides. Code that holds this object through a
        ''' SoapHttpClientProtocol or WebClientProtocol reference reaches the base Url and skips the
        ''' credential check in this setter. Change the address through a BlackBox-typed reference
        ''' so the check runs.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' Reading returns the base address unchanged. The shadow adds logic only on the
                ' write side.
                Return MyBase.Url
            End Get
            Set
                ' This test runs before MyBase.Url is replaced because it needs the old address.
                ' Default credentials are switched off only when three things hold: the old URL
                ' was a local high-port service, nobody set UseDefaultCredentials by hand, and the
                ' new URL is not local. Example: moving from host localhost on port 8080 to a
                ' remote host clears them. Moving from a remote host to localhost leaves them as
                ' they were, so they are not switched back on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property directly, not the shadowed one below, so
                    ' useDefaultCredentialsSetExplicitly stays False. A later move back to a local
                    ' address does not restore the credentials.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new address is stored only after the credential decision has compared the
                ' old and new values. Nothing here validates it further, so any string the base
                ' accepts becomes the address used by the next Invoke or InvokeAsync.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' This is also Shadows, so the flag is updated only when the property is set through a
        ''' BlackBox-typed reference. Any assignment, including False, counts as an explicit choice.
        ''' After that the Url setter never touches credentials again.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' As with Url, the getter passes straight through to the base value.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The base value is stored before the flag changes. If the base setter threw, the
                ' next line would not run and the flag would keep its previous state.
                MyBase.UseDefaultCredentials = value
                ' The flag is set after the base value is stored. From then on the caller alone
                ' decides credentials, whatever the address.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each Completed event is raised only for calls started through the matching Async method,
        ''' never for the blocking function. Handlers read the result, the error, the cancellation
        ''' flag and userState from the event arguments.
        ''' </summary>
        Public Event GetListOfDevicesAPICompleted As GetListOfDevicesAPICompletedEventHandler
        
        ''' <summary>
        ''' Raised when a GetDevicesInfoAPIAsync call ends. The blocking GetDevicesInfoAPI reads a
        ''' String from results(0), and this event's arguments are built from the same Results
        ''' array.
        ''' </summary>
        Public Event GetDevicesInfoAPICompleted As GetDevicesInfoAPICompletedEventHandler
        
        ''' <summary>
        ''' Raised when an UpdateDeviceLocationAPIAsync call ends. The blocking form of this
        ''' operation returns a Boolean from results(0).
        ''' </summary>
        Public Event UpdateDeviceLocationAPICompleted As UpdateDeviceLocationAPICompletedEventHandler
        
        ''' <summary>
        ''' Raised when an UpdateDeviceInfoAPIAsync call ends. The blocking form returns a Boolean.
        ''' </summary>
        Public Event UpdateDeviceInfoAPICompleted As UpdateDeviceInfoAPICompletedEventHandler
        
        ''' <summary>
        ''' Raised when an UpdateDeviceABLineAPIAsync call ends. The blocking form returns a
        ''' Boolean.
        ''' </summary>
        Public Event UpdateDeviceABLineAPICompleted As UpdateDeviceABLineAPICompletedEventHandler
        
        ''' <summary>
        ''' Raised only for RegisterMacAddressWithUserAsync calls, never for the APIKey variant,
        ''' which has its own event below.
        ''' </summary>
        Public Event RegisterMacAddressWithUserCompleted As RegisterMacAddressWithUserCompletedEventHandler
        
        ''' <summary>
        ''' Raised only for RegisterMacAddressWithUserAPIAsync calls. The blocking form returns a
        ''' Boolean.
        ''' </summary>
        Public Event RegisterMacAddressWithUserAPICompleted As RegisterMacAddressWithUserAPICompletedEventHandler
        
        ''' <summary>
        ''' Raised when a GetDeviceGUIDAPIAsync call ends. The blocking form returns the reply
        ''' String as received.
        ''' </summary>
        Public Event GetDeviceGUIDAPICompleted As GetDeviceGUIDAPICompletedEventHandler
        
        ''' <summary>
        ''' Raised when an AddMacAddressAPIAsync call ends. The blocking form returns a Boolean.
        ''' </summary>
        Public Event AddMacAddressAPICompleted As AddMacAddressAPICompletedEventHandler
        
        ''' <summary>
        ''' Raised when an UpdateIrelandUnlockAPIAsync call ends. The blocking form returns a
        ''' Boolean.
        ''' </summary>
        Public Event UpdateIrelandUnlockAPICompleted As UpdateIrelandUnlockAPICompletedEventHandler
        
        ''' <summary>
        ''' Raised for the single-argument CheckBlackBoxAirSoftwareAsync, which sends no APIKey.
        ''' </summary>
        Public Event CheckBlackBoxAirSoftwareCompleted As CheckBlackBoxAirSoftwareCompletedEventHandler
        
        ''' <summary>
        ''' Raised for CheckBlackBoxAirSoftwareAPIAsync, which sends an APIKey before the MAC
        ''' address.
        ''' </summary>
        Public Event CheckBlackBoxAirSoftwareAPICompleted As CheckBlackBoxAirSoftwareAPICompletedEventHandler
        
        ''' <summary>
        ''' Raised when a LoginAsync call ends. A handler that also listens to LoginAPICompleted
        ''' receives the two operations separately.
        ''' </summary>
        Public Event LoginCompleted As LoginCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a LoginAPIAsync call ends. The blocking form returns a String.
        ''' </summary>
        Public Event LoginAPICompleted As LoginAPICompletedEventHandler
        
        ''' <summary>
        ''' Raised when a CreateNewAccountAPIAsync call ends. The blocking form returns a String.
        ''' </summary>
        Public Event CreateNewAccountAPICompleted As CreateNewAccountAPICompletedEventHandler
        
        ''' <summary>
        ''' Raised when an AddScoutSerialNumberAsync call ends. The blocking form returns an Integer
        ''' from results(0).
        ''' </summary>
        Public Event AddScoutSerialNumberCompleted As AddScoutSerialNumberCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a GetScoutGuidBySerialNumberAsync call ends. The blocking form returns a
        ''' String.
        ''' </summary>
        Public Event GetScoutGuidBySerialNumberCompleted As GetScoutGuidBySerialNumberCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a GetListOfFilesAsync call ends. The listing arrives as the single String
        ''' the blocking call would return.
        ''' </summary>
        Public Event GetListOfFilesCompleted As GetListOfFilesCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a GetFileAsZipFileAsync call ends. The Results array behind its arguments
        ''' holds the whole file as one Byte array.
        ''' </summary>
        Public Event GetFileAsZipFileCompleted As GetFileAsZipFileCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a GetFileAsZipFileChunkCountAsync call ends. The blocking form returns an
        ''' Integer.
        ''' </summary>
        Public Event GetFileAsZipFileChunkCountCompleted As GetFileAsZipFileChunkCountCompletedEventHandler
        
        ''' <summary>
        ''' Raised once per GetFileAsZipFileChunkAsync call. A caller fetching many chunks this way
        ''' receives one event per chunk and must match them by userState.
        ''' </summary>
        Public Event GetFileAsZipFileChunkCompleted As GetFileAsZipFileChunkCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a ReadScoutSettingsAsync call ends.
        ''' </summary>
        Public Event ReadScoutSettingsCompleted As ReadScoutSettingsCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a ReadScoutSettingsFromAppAsync call ends. It is separate from
        ''' ReadScoutSettingsCompleted.
        ''' </summary>
        Public Event ReadScoutSettingsFromAppCompleted As ReadScoutSettingsFromAppCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a CheckDeviceGuidAsync call ends. The blocking form returns a String, not a
        ''' Boolean.
        ''' </summary>
        Public Event CheckDeviceGuidCompleted As CheckDeviceGuidCompletedEventHandler
        
        ''' <summary>
        ''' Raised when an UpdateDeviceLocationAndUploadDataAPIAsync call ends. The blocking form
        ''' returns a String.
        ''' </summary>
        Public Event UpdateDeviceLocationAndUploadDataAPICompleted As UpdateDeviceLocationAndUploadDataAPICompletedEventHandler
        
        ''' <summary>
        ''' Raised when a RequestLogStatusAsync call ends. The blocking form returns a Boolean.
        ''' </summary>
        Public Event RequestLogStatusCompleted As RequestLogStatusCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a ReadLastLogAsync call ends. The blocking form returns a String.
        ''' </summary>
        Public Event ReadLastLogCompleted As ReadLastLogCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a BuildDefsAsync call ends. The blocking form returns a String.
        ''' </summary>
        Public Event BuildDefsCompleted As BuildDefsCompletedEventHandler
        
        ''' <summary>
        ''' Raised when an UploadAndroidTextJobAsync call ends.
        ''' </summary>
        Public Event UploadAndroidTextJobCompleted As UploadAndroidTextJobCompletedEventHandler
        
        ''' <summary>
        ''' Raised when an UploadAndroidTextJobForDeviceAsync call ends. It is separate from
        ''' UploadAndroidTextJobCompleted.
        ''' </summary>
        Public Event UploadAndroidTextJobForDeviceCompleted As UploadAndroidTextJobForDeviceCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a GetAndroidTextPointJobAsync call ends.
        ''' </summary>
        Public Event GetAndroidTextPointJobCompleted As GetAndroidTextPointJobCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a GetAndroidTextZoneMapAsync call ends.
        ''' </summary>
        Public Event GetAndroidTextZoneMapCompleted As GetAndroidTextZoneMapCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a ProcessMasterRecordAsync call ends.
        ''' </summary>
        Public Event ProcessMasterRecordCompleted As ProcessMasterRecordCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a ProcessJobFileAsync call ends.
        ''' </summary>
        Public Event ProcessJobFileCompleted As ProcessJobFileCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a GetListOfBoundariesAsync call ends.
        ''' </summary>
        Public Event GetListOfBoundariesCompleted As GetListOfBoundariesCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a DownloadBoundaryAsync call ends.
        ''' </summary>
        Public Event DownloadBoundaryCompleted As DownloadBoundaryCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a DownloadBoundaryWithGUIDAsync call ends. It is separate from
        ''' DownloadBoundaryCompleted.
        ''' </summary>
        Public Event DownloadBoundaryWithGUIDCompleted As DownloadBoundaryWithGUIDCompletedEventHandler
        
        ''' <summary>
        ''' Raised when an UploadDebugFileAsync call ends.
        ''' </summary>
        Public Event UploadDebugFileCompleted As UploadDebugFileCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a GetListOfZipFilesAsync call ends. Its Results array carries the String
        ''' array at index 0 and the returned message at index 1.
        ''' </summary>
        Public Event GetListOfZipFilesCompleted As GetListOfZipFilesCompletedEventHandler
        
        ''' <summary>
        ''' Raised when a DownloadZipFileAsync call ends. Its Results array carries the bytes at
        ''' index 0 and the returned message at index 1.
        ''' </summary>
        Public Event DownloadZipFileCompleted As DownloadZipFileCompletedEventHandler
        
        ''' <summary>
        ''' The first attribute argument is the SOAPAction header and must match the server's value.
        ''' Wrapped literal style sends one element named after the operation, with one child per
        ''' parameter, named exactly as the parameter and in declaration order. Renaming a parameter
        ''' therefore changes the XML sent. Renaming the function breaks Invoke, which finds this
        ''' method by the name string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfDevicesAPI", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfDevicesAPI(ByVal APIKey As String, ByVal UserGuid As String) As String
            ' Invoke finds the method named by the string on this class, serializes the array
            ' against that method's parameter list, and blocks until the reply arrives. The array
            ' order must match the declaration. A SOAP fault arrives as SoapException and a
            ' transport failure as WebException; neither is caught here. results(0) holds the
            ' return element.
            Dim results() As Object = Me.Invoke("GetListOfDevicesAPI", New Object() {APIKey, UserGuid})
            ' For a String reply, CType passes a Nothing value through unchanged, so a caller may
            ' receive Nothing as well as text.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards to the three-argument overload, so both forms share one callback
        ''' field and raise the same event.
        ''' </summary>
        Public Overloads Sub GetListOfDevicesAPIAsync(ByVal APIKey As String, ByVal UserGuid As String)
            ' This overload passes Nothing as userState, so the call cannot be singled out later
            ' for CancelAsync.
            Me.GetListOfDevicesAPIAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState identifies this pending call. Passing an object that another still-pending
        ''' call on this client already uses raises ArgumentException. CancelAsync needs this same
        ''' object to cancel the call.
        ''' </summary>
        Public Overloads Sub GetListOfDevicesAPIAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            ' The Is Nothing test means the delegate is created once per client instance. Later
            ' calls reuse that same SendOrPostCallback object.
            If (Me.GetListOfDevicesAPIOperationCompleted Is Nothing) Then
                ' AddressOf binds to this instance, so the completion always runs on the client
                ' object that started the call.
                Me.GetListOfDevicesAPIOperationCompleted = AddressOf Me.OnGetListOfDevicesAPIOperationCompleted
            End If
            ' The method returns once the request is started. The outcome arrives through the
            ' callback field, on the synchronization context captured at this point.
            Me.InvokeAsync("GetListOfDevicesAPI", New Object() {APIKey, UserGuid}, Me.GetListOfDevicesAPIOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when an async call ends, whether it succeeded, failed or was cancelled. If no
        ''' handler is attached, the outcome is discarded, including any error.
        ''' GetListOfDevicesAPICompletedEvent is the hidden backing field Visual Basic creates for
        ''' the event.
        ''' </summary>
        Private Sub OnGetListOfDevicesAPIOperationCompleted(ByVal arg As Object)
            ' Testing the backing field lets the method skip the cast and the event-argument
            ' allocation when nobody listens. RaiseEvent alone would also do nothing in that case.
            If (Not (Me.GetListOfDevicesAPICompletedEvent) Is Nothing) Then
                ' InvokeCompletedEventArgs carries Results (the same array the blocking call
                ' reads), Error, Cancelled and the caller's userState. All four are passed on to
                ' the event arguments unchanged.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Me is passed as sender, so a handler attached to several BlackBox clients can
                ' tell them apart by sender as well as by userState.
                RaiseEvent GetListOfDevicesAPICompleted(Me, New GetListOfDevicesAPICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The three Strings are sent in the order APIKey, UserGuid, DeviceGuid. None is checked
        ''' here, and the reply string is returned as received.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetDevicesInfoAPI", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDevicesInfoAPI(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String) As String
            ' The object array is built in declaration order, APIKey, UserGuid, DeviceGuid,
            ' matching the three child elements the wrapped style writes.
            Dim results() As Object = Me.Invoke("GetDevicesInfoAPI", New Object() {APIKey, UserGuid, DeviceGuid})
            ' A Nothing reply passes through the String cast unchanged.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState, so such a call can be neither singled
        ''' out nor cancelled individually.
        ''' </summary>
        Public Overloads Sub GetDevicesInfoAPIAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String)
            Me.GetDevicesInfoAPIAsync(APIKey, UserGuid, DeviceGuid, Nothing)
        End Sub
        
        Public Overloads Sub GetDevicesInfoAPIAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal userState As Object)
            ' The callback field is created on the first async call only and reused after that.
            If (Me.GetDevicesInfoAPIOperationCompleted Is Nothing) Then
                Me.GetDevicesInfoAPIOperationCompleted = AddressOf Me.OnGetDevicesInfoAPIOperationCompleted
            End If
            ' The same three values go to InvokeAsync as the blocking call passes to Invoke, and
            ' the method returns once the request is started.
            Me.InvokeAsync("GetDevicesInfoAPI", New Object() {APIKey, UserGuid, DeviceGuid}, Me.GetDevicesInfoAPIOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs on the synchronization context captured when the async call started. For a
        ''' call from the UI thread, that is the UI thread.
        ''' </summary>
        Private Sub OnGetDevicesInfoAPIOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDevicesInfoAPICompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four InvokeCompletedEventArgs values are handed to
                ' GetDevicesInfoAPICompletedEventArgs. A handler should check the error before
                ' using the result.
                RaiseEvent GetDevicesInfoAPICompleted(Me, New GetDevicesInfoAPICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' x and y are Single and go as xs:float, while UpdateDeviceLocationAndUploadDataAPI sends
        ''' them as Double. A Single holds about seven significant digits, so a value like
        ''' 123.4567891 reaches the server as about 123.45679. Changing the type changes the XML
        ''' schema type the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdateDeviceLocationAPI", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateDeviceLocationAPI(ByVal APIKey As String, ByVal deviceID As String, ByVal x As Single, ByVal y As Single, ByVal LastSpeed As Single, ByVal LastHeading As Single, ByVal LastTargetRate As Single, ByVal LastActualRate As Single, ByVal Other As String) As Boolean
            ' The six Single values are boxed in the object array and keep their Single type, so
            ' the serializer writes them as xs:float in this order: x, y, LastSpeed, LastHeading,
            ' LastTargetRate, LastActualRate.
            Dim results() As Object = Me.Invoke("UpdateDeviceLocationAPI", New Object() {APIKey, deviceID, x, y, LastSpeed, LastHeading, LastTargetRate, LastActualRate, Other})
            ' CType unboxes the Boolean that the serializer placed in results(0).
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' This nine-argument shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub UpdateDeviceLocationAPIAsync(ByVal APIKey As String, ByVal deviceID As String, ByVal x As Single, ByVal y As Single, ByVal LastSpeed As Single, ByVal LastHeading As Single, ByVal LastTargetRate As Single, ByVal LastActualRate As Single, ByVal Other As String)
            Me.UpdateDeviceLocationAPIAsync(APIKey, deviceID, x, y, LastSpeed, LastHeading, LastTargetRate, LastActualRate, Other, Nothing)
        End Sub
        
        Public Overloads Sub UpdateDeviceLocationAPIAsync(ByVal APIKey As String, ByVal deviceID As String, ByVal x As Single, ByVal y As Single, ByVal LastSpeed As Single, ByVal LastHeading As Single, ByVal LastTargetRate As Single, ByVal LastActualRate As Single, ByVal Other As String, ByVal userState As Object)
            ' The callback field is filled once, on the first async call, and shared by every
            ' later one.
            If (Me.UpdateDeviceLocationAPIOperationCompleted Is Nothing) Then
                Me.UpdateDeviceLocationAPIOperationCompleted = AddressOf Me.OnUpdateDeviceLocationAPIOperationCompleted
            End If
            ' The argument array mirrors the blocking call exactly. Reordering it here without
            ' changing the blocking call would make the two paths send different XML.
            Me.InvokeAsync("UpdateDeviceLocationAPI", New Object() {APIKey, deviceID, x, y, LastSpeed, LastHeading, LastTargetRate, LastActualRate, Other}, Me.UpdateDeviceLocationAPIOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs once per completed UpdateDeviceLocationAPIAsync call, whether it succeeded,
        ''' failed or was cancelled.
        ''' </summary>
        Private Sub OnUpdateDeviceLocationAPIOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateDeviceLocationAPICompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Results, Error, Cancelled and UserState values are passed to
                ' UpdateDeviceLocationAPICompletedEventArgs in that order.
                RaiseEvent UpdateDeviceLocationAPICompleted(Me, New UpdateDeviceLocationAPICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Eight of the nine arguments are Strings. Swapping two at the call site compiles and
        ''' stores the values in the wrong fields. ImplementWidth is Single (xs:float). The result
        ''' is Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdateDeviceInfoAPI", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateDeviceInfoAPI(ByVal APIKey As String, ByVal deviceID As String, ByVal FarmName As String, ByVal FieldName As String, ByVal VehicleName As String, ByVal OperatorName As String, ByVal JobFilename As String, ByVal ImplementName As String, ByVal ImplementWidth As Single) As Boolean
            ' The array order, from APIKey through ImplementWidth, is the element order on the
            ' wire. Moving a String within it still compiles but places the text under another
            ' element name.
            Dim results() As Object = Me.Invoke("UpdateDeviceInfoAPI", New Object() {APIKey, deviceID, FarmName, FieldName, VehicleName, OperatorName, JobFilename, ImplementName, ImplementWidth})
            ' The Boolean in results(0) is unboxed with CType.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub UpdateDeviceInfoAPIAsync(ByVal APIKey As String, ByVal deviceID As String, ByVal FarmName As String, ByVal FieldName As String, ByVal VehicleName As String, ByVal OperatorName As String, ByVal JobFilename As String, ByVal ImplementName As String, ByVal ImplementWidth As Single)
            Me.UpdateDeviceInfoAPIAsync(APIKey, deviceID, FarmName, FieldName, VehicleName, OperatorName, JobFilename, ImplementName, ImplementWidth, Nothing)
        End Sub
        
        Public Overloads Sub UpdateDeviceInfoAPIAsync(ByVal APIKey As String, ByVal deviceID As String, ByVal FarmName As String, ByVal FieldName As String, ByVal VehicleName As String, ByVal OperatorName As String, ByVal JobFilename As String, ByVal ImplementName As String, ByVal ImplementWidth As Single, ByVal userState As Object)
            ' The delegate is created on the first async call and kept in the field for reuse.
            If (Me.UpdateDeviceInfoAPIOperationCompleted Is Nothing) Then
                Me.UpdateDeviceInfoAPIOperationCompleted = AddressOf Me.OnUpdateDeviceInfoAPIOperationCompleted
            End If
            ' This passes the same nine values as the blocking call, plus the shared callback and
            ' the caller's userState.
            Me.InvokeAsync("UpdateDeviceInfoAPI", New Object() {APIKey, deviceID, FarmName, FieldName, VehicleName, OperatorName, JobFilename, ImplementName, ImplementWidth}, Me.UpdateDeviceInfoAPIOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when an UpdateDeviceInfoAPIAsync call completes, fails or is cancelled.
        ''' </summary>
        Private Sub OnUpdateDeviceInfoAPIOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateDeviceInfoAPICompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four InvokeCompletedEventArgs values are copied into
                ' UpdateDeviceInfoAPICompletedEventArgs.
                RaiseEvent UpdateDeviceInfoAPICompleted(Me, New UpdateDeviceInfoAPICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The device parameter is named deviceGUID here and deviceID in the other update calls.
        ''' The element names differ on the wire, so the names cannot be unified on the client
        ''' alone. points goes as one String that this client neither builds nor checks.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdateDeviceABLineAPI", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateDeviceABLineAPI(ByVal APIKey As String, ByVal deviceGUID As String, ByVal points As String) As Boolean
            ' The array order is APIKey, deviceGUID, points. The XML elements take the parameter
            ' names, including the lowercase first letter of deviceGUID.
            Dim results() As Object = Me.Invoke("UpdateDeviceABLineAPI", New Object() {APIKey, deviceGUID, points})
            ' The Boolean in results(0) is unboxed with CType.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub UpdateDeviceABLineAPIAsync(ByVal APIKey As String, ByVal deviceGUID As String, ByVal points As String)
            Me.UpdateDeviceABLineAPIAsync(APIKey, deviceGUID, points, Nothing)
        End Sub
        
        Public Overloads Sub UpdateDeviceABLineAPIAsync(ByVal APIKey As String, ByVal deviceGUID As String, ByVal points As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.UpdateDeviceABLineAPIOperationCompleted Is Nothing) Then
                Me.UpdateDeviceABLineAPIOperationCompleted = AddressOf Me.OnUpdateDeviceABLineAPIOperationCompleted
            End If
            ' The points String goes unchanged to InvokeAsync, exactly as it goes to Invoke in the
            ' blocking form.
            Me.InvokeAsync("UpdateDeviceABLineAPI", New Object() {APIKey, deviceGUID, points}, Me.UpdateDeviceABLineAPIOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when an UpdateDeviceABLineAPIAsync call ends.
        ''' </summary>
        Private Sub OnUpdateDeviceABLineAPIOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateDeviceABLineAPICompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into UpdateDeviceABLineAPICompletedEventArgs.
                RaiseEvent UpdateDeviceABLineAPICompleted(Me, New UpdateDeviceABLineAPICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This sends no APIKey, unlike RegisterMacAddressWithUserAPI. The two are separate server
        ''' operations with separate events.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RegisterMacAddressWithUser", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegisterMacAddressWithUser(ByVal UserGUID As String, ByVal MacAddress As String) As Boolean
            ' Two elements are sent, UserGUID then MacAddress, with the upper-case GUID spelling
            ' kept as the parameter declares it.
            Dim results() As Object = Me.Invoke("RegisterMacAddressWithUser", New Object() {UserGUID, MacAddress})
            ' The Boolean in results(0) is unboxed with CType.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub RegisterMacAddressWithUserAsync(ByVal UserGUID As String, ByVal MacAddress As String)
            Me.RegisterMacAddressWithUserAsync(UserGUID, MacAddress, Nothing)
        End Sub
        
        Public Overloads Sub RegisterMacAddressWithUserAsync(ByVal UserGUID As String, ByVal MacAddress As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.RegisterMacAddressWithUserOperationCompleted Is Nothing) Then
                Me.RegisterMacAddressWithUserOperationCompleted = AddressOf Me.OnRegisterMacAddressWithUserOperationCompleted
            End If
            ' The async form sends the same two values and completes through
            ' RegisterMacAddressWithUserOperationCompleted.
            Me.InvokeAsync("RegisterMacAddressWithUser", New Object() {UserGUID, MacAddress}, Me.RegisterMacAddressWithUserOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when a RegisterMacAddressWithUserAsync call ends.
        ''' </summary>
        Private Sub OnRegisterMacAddressWithUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.RegisterMacAddressWithUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into RegisterMacAddressWithUserCompletedEventArgs.
                RaiseEvent RegisterMacAddressWithUserCompleted(Me, New RegisterMacAddressWithUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the APIKey variant of RegisterMacAddressWithUser. Its own SOAPAction reaches a
        ''' separate server operation, and its three elements are APIKey, UserGUID and MacAddress,
        ''' in that order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RegisterMacAddressWithUserAPI", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegisterMacAddressWithUserAPI(ByVal APIKey As String, ByVal UserGUID As String, ByVal MacAddress As String) As Boolean
            ' The array must stay in declaration order so the values land under the matching
            ' element names.
            Dim results() As Object = Me.Invoke("RegisterMacAddressWithUserAPI", New Object() {APIKey, UserGUID, MacAddress})
            ' The Boolean in results(0) is unboxed with CType.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub RegisterMacAddressWithUserAPIAsync(ByVal APIKey As String, ByVal UserGUID As String, ByVal MacAddress As String)
            Me.RegisterMacAddressWithUserAPIAsync(APIKey, UserGUID, MacAddress, Nothing)
        End Sub
        
        Public Overloads Sub RegisterMacAddressWithUserAPIAsync(ByVal APIKey As String, ByVal UserGUID As String, ByVal MacAddress As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.RegisterMacAddressWithUserAPIOperationCompleted Is Nothing) Then
                Me.RegisterMacAddressWithUserAPIOperationCompleted = AddressOf Me.OnRegisterMacAddressWithUserAPIOperationCompleted
            End If
            ' The async form sends the same three values and completes through its own callback
            ' field.
            Me.InvokeAsync("RegisterMacAddressWithUserAPI", New Object() {APIKey, UserGUID, MacAddress}, Me.RegisterMacAddressWithUserAPIOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when a RegisterMacAddressWithUserAPIAsync call ends.
        ''' </summary>
        Private Sub OnRegisterMacAddressWithUserAPIOperationCompleted(ByVal arg As Object)
            If (Not (Me.RegisterMacAddressWithUserAPICompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into RegisterMacAddressWithUserAPICompletedEventArgs.
                RaiseEvent RegisterMacAddressWithUserAPICompleted(Me, New RegisterMacAddressWithUserAPICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The element is named MacAddress here, while AddMacAddressAPI and the unlock and software
        ''' calls use MACAddress. XML names are case-sensitive, so each parameter's casing must stay
        ''' as the server declares it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetDeviceGUIDAPI", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDeviceGUIDAPI(ByVal APIKey As String, ByVal MacAddress As String) As String
            ' Two elements are sent, APIKey then MacAddress.
            Dim results() As Object = Me.Invoke("GetDeviceGUIDAPI", New Object() {APIKey, MacAddress})
            ' The reply String is returned as received. A Nothing value passes through the cast.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetDeviceGUIDAPIAsync(ByVal APIKey As String, ByVal MacAddress As String)
            Me.GetDeviceGUIDAPIAsync(APIKey, MacAddress, Nothing)
        End Sub
        
        Public Overloads Sub GetDeviceGUIDAPIAsync(ByVal APIKey As String, ByVal MacAddress As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.GetDeviceGUIDAPIOperationCompleted Is Nothing) Then
                Me.GetDeviceGUIDAPIOperationCompleted = AddressOf Me.OnGetDeviceGUIDAPIOperationCompleted
            End If
            ' The async form sends the same two values as the blocking call.
            Me.InvokeAsync("GetDeviceGUIDAPI", New Object() {APIKey, MacAddress}, Me.GetDeviceGUIDAPIOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when a GetDeviceGUIDAPIAsync call ends.
        ''' </summary>
        Private Sub OnGetDeviceGUIDAPIOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDeviceGUIDAPICompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into GetDeviceGUIDAPICompletedEventArgs.
                RaiseEvent GetDeviceGUIDAPICompleted(Me, New GetDeviceGUIDAPICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Six Boolean flags go between HardwareType and SerialNumber. They share one type, so
        ''' swapping two at the call site still compiles and sends the wrong flags. SerialNumber is
        ''' Short, sent as xs:short, with a range of -32768 to 32767. A larger Integer at the call
        ''' site fails to convert before any request is made.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddMacAddressAPI", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddMacAddressAPI(ByVal APIKey As String, ByVal MACAddress As String, ByVal HardwareType As String, ByVal BlackBoxAirUnlocked As Boolean, ByVal BlackBoxAirPlusUnlocked As Boolean, ByVal StealthUnlocked As Boolean, ByVal StealthVRTUnlocked As Boolean, ByVal StealthSCUnlocked As Boolean, ByVal StealthASOUnlocked As Boolean, ByVal SerialNumber As Short) As Boolean
            ' Ten values are sent in declaration order. The six unlock flags are boxed Booleans
            ' written as xs:boolean, and SerialNumber goes last as a boxed Short.
            Dim results() As Object = Me.Invoke("AddMacAddressAPI", New Object() {APIKey, MACAddress, HardwareType, BlackBoxAirUnlocked, BlackBoxAirPlusUnlocked, StealthUnlocked, StealthVRTUnlocked, StealthSCUnlocked, StealthASOUnlocked, SerialNumber})
            ' The Boolean in results(0) is unboxed with CType.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState. Any narrowing to Short has already
        ''' happened at its own call site.
        ''' </summary>
        Public Overloads Sub AddMacAddressAPIAsync(ByVal APIKey As String, ByVal MACAddress As String, ByVal HardwareType As String, ByVal BlackBoxAirUnlocked As Boolean, ByVal BlackBoxAirPlusUnlocked As Boolean, ByVal StealthUnlocked As Boolean, ByVal StealthVRTUnlocked As Boolean, ByVal StealthSCUnlocked As Boolean, ByVal StealthASOUnlocked As Boolean, ByVal SerialNumber As Short)
            Me.AddMacAddressAPIAsync(APIKey, MACAddress, HardwareType, BlackBoxAirUnlocked, BlackBoxAirPlusUnlocked, StealthUnlocked, StealthVRTUnlocked, StealthSCUnlocked, StealthASOUnlocked, SerialNumber, Nothing)
        End Sub
        
        Public Overloads Sub AddMacAddressAPIAsync(ByVal APIKey As String, ByVal MACAddress As String, ByVal HardwareType As String, ByVal BlackBoxAirUnlocked As Boolean, ByVal BlackBoxAirPlusUnlocked As Boolean, ByVal StealthUnlocked As Boolean, ByVal StealthVRTUnlocked As Boolean, ByVal StealthSCUnlocked As Boolean, ByVal StealthASOUnlocked As Boolean, ByVal SerialNumber As Short, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.AddMacAddressAPIOperationCompleted Is Nothing) Then
                Me.AddMacAddressAPIOperationCompleted = AddressOf Me.OnAddMacAddressAPIOperationCompleted
            End If
            ' The flag order in this array must match the blocking call's array, or the two paths
            ' would set different flags for the same arguments.
            Me.InvokeAsync("AddMacAddressAPI", New Object() {APIKey, MACAddress, HardwareType, BlackBoxAirUnlocked, BlackBoxAirPlusUnlocked, StealthUnlocked, StealthVRTUnlocked, StealthSCUnlocked, StealthASOUnlocked, SerialNumber}, Me.AddMacAddressAPIOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when an AddMacAddressAPIAsync call ends.
        ''' </summary>
        Private Sub OnAddMacAddressAPIOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddMacAddressAPICompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into AddMacAddressAPICompletedEventArgs.
                RaiseEvent AddMacAddressAPICompleted(Me, New AddMacAddressAPICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' AirIrelandUnlock is a Short, sent as xs:short. The client attaches no meaning to its
        ''' value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdateIrelandUnlockAPI", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateIrelandUnlockAPI(ByVal APIKey As String, ByVal MACAddress As String, ByVal AirIrelandUnlock As Short) As Boolean
            ' Three elements are sent: APIKey, MACAddress and the Short AirIrelandUnlock.
            Dim results() As Object = Me.Invoke("UpdateIrelandUnlockAPI", New Object() {APIKey, MACAddress, AirIrelandUnlock})
            ' The Boolean in results(0) is unboxed with CType.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub UpdateIrelandUnlockAPIAsync(ByVal APIKey As String, ByVal MACAddress As String, ByVal AirIrelandUnlock As Short)
            Me.UpdateIrelandUnlockAPIAsync(APIKey, MACAddress, AirIrelandUnlock, Nothing)
        End Sub
        
        Public Overloads Sub UpdateIrelandUnlockAPIAsync(ByVal APIKey As String, ByVal MACAddress As String, ByVal AirIrelandUnlock As Short, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.UpdateIrelandUnlockAPIOperationCompleted Is Nothing) Then
                Me.UpdateIrelandUnlockAPIOperationCompleted = AddressOf Me.OnUpdateIrelandUnlockAPIOperationCompleted
            End If
            ' The async form sends the same three values as the blocking call.
            Me.InvokeAsync("UpdateIrelandUnlockAPI", New Object() {APIKey, MACAddress, AirIrelandUnlock}, Me.UpdateIrelandUnlockAPIOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when an UpdateIrelandUnlockAPIAsync call ends.
        ''' </summary>
        Private Sub OnUpdateIrelandUnlockAPIOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateIrelandUnlockAPICompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into UpdateIrelandUnlockAPICompletedEventArgs.
                RaiseEvent UpdateIrelandUnlockAPICompleted(Me, New UpdateIrelandUnlockAPICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Only the MAC address is sent, with no APIKey. CheckBlackBoxAirSoftwareAPI is a separate
        ''' operation that adds the key.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckBlackBoxAirSoftware", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckBlackBoxAirSoftware(ByVal MACAddress As String) As String
            ' The array holds a single element, MACAddress.
            Dim results() As Object = Me.Invoke("CheckBlackBoxAirSoftware", New Object() {MACAddress})
            ' The reply String is returned as received.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub CheckBlackBoxAirSoftwareAsync(ByVal MACAddress As String)
            Me.CheckBlackBoxAirSoftwareAsync(MACAddress, Nothing)
        End Sub
        
        Public Overloads Sub CheckBlackBoxAirSoftwareAsync(ByVal MACAddress As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.CheckBlackBoxAirSoftwareOperationCompleted Is Nothing) Then
                Me.CheckBlackBoxAirSoftwareOperationCompleted = AddressOf Me.OnCheckBlackBoxAirSoftwareOperationCompleted
            End If
            ' The async form sends the single MACAddress value.
            Me.InvokeAsync("CheckBlackBoxAirSoftware", New Object() {MACAddress}, Me.CheckBlackBoxAirSoftwareOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when a CheckBlackBoxAirSoftwareAsync call ends.
        ''' </summary>
        Private Sub OnCheckBlackBoxAirSoftwareOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckBlackBoxAirSoftwareCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into CheckBlackBoxAirSoftwareCompletedEventArgs.
                RaiseEvent CheckBlackBoxAirSoftwareCompleted(Me, New CheckBlackBoxAirSoftwareCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the APIKey variant of CheckBlackBoxAirSoftware. It sends APIKey then MACAddress
        ''' under its own SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckBlackBoxAirSoftwareAPI", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckBlackBoxAirSoftwareAPI(ByVal APIKey As String, ByVal MACAddress As String) As String
            ' The array order, APIKey first, must match the declaration.
            Dim results() As Object = Me.Invoke("CheckBlackBoxAirSoftwareAPI", New Object() {APIKey, MACAddress})
            ' The reply String is returned as received.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub CheckBlackBoxAirSoftwareAPIAsync(ByVal APIKey As String, ByVal MACAddress As String)
            Me.CheckBlackBoxAirSoftwareAPIAsync(APIKey, MACAddress, Nothing)
        End Sub
        
        Public Overloads Sub CheckBlackBoxAirSoftwareAPIAsync(ByVal APIKey As String, ByVal MACAddress As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.CheckBlackBoxAirSoftwareAPIOperationCompleted Is Nothing) Then
                Me.CheckBlackBoxAirSoftwareAPIOperationCompleted = AddressOf Me.OnCheckBlackBoxAirSoftwareAPIOperationCompleted
            End If
            ' The async form sends the same two values as the blocking call.
            Me.InvokeAsync("CheckBlackBoxAirSoftwareAPI", New Object() {APIKey, MACAddress}, Me.CheckBlackBoxAirSoftwareAPIOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when a CheckBlackBoxAirSoftwareAPIAsync call ends.
        ''' </summary>
        Private Sub OnCheckBlackBoxAirSoftwareAPIOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckBlackBoxAirSoftwareAPICompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into CheckBlackBoxAirSoftwareAPICompletedEventArgs.
                RaiseEvent CheckBlackBoxAirSoftwareAPICompleted(Me, New CheckBlackBoxAirSoftwareAPICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Only Username and Password are sent, with no APIKey. The reply string is returned as
        ''' received, with no parsing here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Login", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Login(ByVal Username As String, ByVal Password As String) As String
            ' Username and Password go as plain String elements in the SOAP body. Any protection
            ' on the way depends on the scheme of the configured address.
            Dim results() As Object = Me.Invoke("Login", New Object() {Username, Password})
            ' The reply String is returned as received. A Nothing value passes through the cast.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub LoginAsync(ByVal Username As String, ByVal Password As String)
            Me.LoginAsync(Username, Password, Nothing)
        End Sub
        
        Public Overloads Sub LoginAsync(ByVal Username As String, ByVal Password As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.LoginOperationCompleted Is Nothing) Then
                Me.LoginOperationCompleted = AddressOf Me.OnLoginOperationCompleted
            End If
            ' The async form sends the same two credentials and completes through
            ' LoginOperationCompleted.
            Me.InvokeAsync("Login", New Object() {Username, Password}, Me.LoginOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when a LoginAsync call ends.
        ''' </summary>
        Private Sub OnLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.LoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into LoginCompletedEventArgs. A failed login that the server
                ' reports as a fault reaches the handler as the error, not as a result.
                RaiseEvent LoginCompleted(Me, New LoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the same as Login plus an APIKey element first. It is a separate SOAPAction with
        ''' its own event.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LoginAPI", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LoginAPI(ByVal APIKey As String, ByVal Username As String, ByVal Password As String) As String
            ' Three elements are sent in this order: APIKey, Username, Password.
            Dim results() As Object = Me.Invoke("LoginAPI", New Object() {APIKey, Username, Password})
            ' The reply String is returned as received.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub LoginAPIAsync(ByVal APIKey As String, ByVal Username As String, ByVal Password As String)
            Me.LoginAPIAsync(APIKey, Username, Password, Nothing)
        End Sub
        
        Public Overloads Sub LoginAPIAsync(ByVal APIKey As String, ByVal Username As String, ByVal Password As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.LoginAPIOperationCompleted Is Nothing) Then
                Me.LoginAPIOperationCompleted = AddressOf Me.OnLoginAPIOperationCompleted
            End If
            ' The async form sends the same three values.
            Me.InvokeAsync("LoginAPI", New Object() {APIKey, Username, Password}, Me.LoginAPIOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when a LoginAPIAsync call ends.
        ''' </summary>
        Private Sub OnLoginAPIOperationCompleted(ByVal arg As Object)
            If (Not (Me.LoginAPICompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into LoginAPICompletedEventArgs.
                RaiseEvent LoginAPICompleted(Me, New LoginAPICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' All six arguments are Strings, so a reordered call compiles and creates an account with
        ''' fields swapped. The reply string is passed back as received.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CreateNewAccountAPI", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateNewAccountAPI(ByVal APIKey As String, ByVal Username As String, ByVal Password As String, ByVal Firstname As String, ByVal Lastname As String, ByVal OfficePhone As String) As String
            ' The six values are sent in declaration order, from APIKey to OfficePhone.
            Dim results() As Object = Me.Invoke("CreateNewAccountAPI", New Object() {APIKey, Username, Password, Firstname, Lastname, OfficePhone})
            ' The reply String is returned as received.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub CreateNewAccountAPIAsync(ByVal APIKey As String, ByVal Username As String, ByVal Password As String, ByVal Firstname As String, ByVal Lastname As String, ByVal OfficePhone As String)
            Me.CreateNewAccountAPIAsync(APIKey, Username, Password, Firstname, Lastname, OfficePhone, Nothing)
        End Sub
        
        Public Overloads Sub CreateNewAccountAPIAsync(ByVal APIKey As String, ByVal Username As String, ByVal Password As String, ByVal Firstname As String, ByVal Lastname As String, ByVal OfficePhone As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.CreateNewAccountAPIOperationCompleted Is Nothing) Then
                Me.CreateNewAccountAPIOperationCompleted = AddressOf Me.OnCreateNewAccountAPIOperationCompleted
            End If
            ' The async form sends the same six values in the same order.
            Me.InvokeAsync("CreateNewAccountAPI", New Object() {APIKey, Username, Password, Firstname, Lastname, OfficePhone}, Me.CreateNewAccountAPIOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when a CreateNewAccountAPIAsync call ends.
        ''' </summary>
        Private Sub OnCreateNewAccountAPIOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateNewAccountAPICompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into CreateNewAccountAPICompletedEventArgs.
                RaiseEvent CreateNewAccountAPICompleted(Me, New CreateNewAccountAPICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' SerialNumber is Integer here, unlike the Short SerialNumber of AddMacAddressAPI. The
        ''' reply is an Integer read from results(0).
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddScoutSerialNumber", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddScoutSerialNumber(ByVal APIKey As String, ByVal SerialNumber As Integer) As Integer
            ' SerialNumber is boxed as an Integer and written as xs:int, so any value from
            ' -2147483648 to 2147483647 can be sent.
            Dim results() As Object = Me.Invoke("AddScoutSerialNumber", New Object() {APIKey, SerialNumber})
            ' CType unboxes the Integer in results(0).
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub AddScoutSerialNumberAsync(ByVal APIKey As String, ByVal SerialNumber As Integer)
            Me.AddScoutSerialNumberAsync(APIKey, SerialNumber, Nothing)
        End Sub
        
        Public Overloads Sub AddScoutSerialNumberAsync(ByVal APIKey As String, ByVal SerialNumber As Integer, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.AddScoutSerialNumberOperationCompleted Is Nothing) Then
                Me.AddScoutSerialNumberOperationCompleted = AddressOf Me.OnAddScoutSerialNumberOperationCompleted
            End If
            ' The async form sends the same APIKey and Integer SerialNumber.
            Me.InvokeAsync("AddScoutSerialNumber", New Object() {APIKey, SerialNumber}, Me.AddScoutSerialNumberOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when an AddScoutSerialNumberAsync call ends.
        ''' </summary>
        Private Sub OnAddScoutSerialNumberOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddScoutSerialNumberCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into AddScoutSerialNumberCompletedEventArgs.
                RaiseEvent AddScoutSerialNumberCompleted(Me, New AddScoutSerialNumberCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This sends APIKey and an Integer SerialNumber, the same inputs as AddScoutSerialNumber,
        ''' but its reply is a String rather than an Integer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetScoutGuidBySerialNumber", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetScoutGuidBySerialNumber(ByVal APIKey As String, ByVal SerialNumber As Integer) As String
            ' The array order, APIKey then SerialNumber, must match the declaration.
            Dim results() As Object = Me.Invoke("GetScoutGuidBySerialNumber", New Object() {APIKey, SerialNumber})
            ' The reply String is returned as received.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetScoutGuidBySerialNumberAsync(ByVal APIKey As String, ByVal SerialNumber As Integer)
            Me.GetScoutGuidBySerialNumberAsync(APIKey, SerialNumber, Nothing)
        End Sub
        
        Public Overloads Sub GetScoutGuidBySerialNumberAsync(ByVal APIKey As String, ByVal SerialNumber As Integer, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.GetScoutGuidBySerialNumberOperationCompleted Is Nothing) Then
                Me.GetScoutGuidBySerialNumberOperationCompleted = AddressOf Me.OnGetScoutGuidBySerialNumberOperationCompleted
            End If
            ' The async form sends the same two values.
            Me.InvokeAsync("GetScoutGuidBySerialNumber", New Object() {APIKey, SerialNumber}, Me.GetScoutGuidBySerialNumberOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when a GetScoutGuidBySerialNumberAsync call ends.
        ''' </summary>
        Private Sub OnGetScoutGuidBySerialNumberOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetScoutGuidBySerialNumberCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into GetScoutGuidBySerialNumberCompletedEventArgs.
                RaiseEvent GetScoutGuidBySerialNumberCompleted(Me, New GetScoutGuidBySerialNumberCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This parameter is spelled APIKEY, unlike the APIKey of most calls. The casing becomes
        ''' the element name on the wire, so it must stay as it is. FolderToList and
        ''' FileSearchWildcard are sent unchanged and the list comes back as one String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfFiles", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfFiles(ByVal APIKEY As String, ByVal DeviceGuid As String, ByVal FolderToList As String, ByVal FileSearchWildcard As String) As String
            ' Four elements are sent in this order: APIKEY, DeviceGuid, FolderToList,
            ' FileSearchWildcard. The wildcard text goes unchanged, with no matching done here.
            Dim results() As Object = Me.Invoke("GetListOfFiles", New Object() {APIKEY, DeviceGuid, FolderToList, FileSearchWildcard})
            ' The listing String is returned as received.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetListOfFilesAsync(ByVal APIKEY As String, ByVal DeviceGuid As String, ByVal FolderToList As String, ByVal FileSearchWildcard As String)
            Me.GetListOfFilesAsync(APIKEY, DeviceGuid, FolderToList, FileSearchWildcard, Nothing)
        End Sub
        
        Public Overloads Sub GetListOfFilesAsync(ByVal APIKEY As String, ByVal DeviceGuid As String, ByVal FolderToList As String, ByVal FileSearchWildcard As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.GetListOfFilesOperationCompleted Is Nothing) Then
                Me.GetListOfFilesOperationCompleted = AddressOf Me.OnGetListOfFilesOperationCompleted
            End If
            ' The async form sends the same four values.
            Me.InvokeAsync("GetListOfFiles", New Object() {APIKEY, DeviceGuid, FolderToList, FileSearchWildcard}, Me.GetListOfFilesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when a GetListOfFilesAsync call ends.
        ''' </summary>
        Private Sub OnGetListOfFilesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListOfFilesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into GetListOfFilesCompletedEventArgs.
                RaiseEvent GetListOfFilesCompleted(Me, New GetListOfFilesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The whole file returns as a single Byte array. base64Binary carries 3 bytes in 4
        ''' characters, so a 30 MB file travels as about 40 MB of text, and the entire reply sits in
        ''' memory. The chunk operations below fetch the same file, identified by the same four
        ''' values, in pieces.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFileAsZipFile", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFileAsZipFile(ByVal APIKEY As String, ByVal DeviceGuid As String, ByVal FolderName As String, ByVal Filename As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' The four identifying values, APIKEY, DeviceGuid, FolderName and Filename, are the
            ' same set the chunk-count and chunk calls take.
            Dim results() As Object = Me.Invoke("GetFileAsZipFile", New Object() {APIKEY, DeviceGuid, FolderName, Filename})
            ' The base64 element has already been decoded into bytes. CType only casts the array
            ' reference held in results(0).
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetFileAsZipFileAsync(ByVal APIKEY As String, ByVal DeviceGuid As String, ByVal FolderName As String, ByVal Filename As String)
            Me.GetFileAsZipFileAsync(APIKEY, DeviceGuid, FolderName, Filename, Nothing)
        End Sub
        
        Public Overloads Sub GetFileAsZipFileAsync(ByVal APIKEY As String, ByVal DeviceGuid As String, ByVal FolderName As String, ByVal Filename As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.GetFileAsZipFileOperationCompleted Is Nothing) Then
                Me.GetFileAsZipFileOperationCompleted = AddressOf Me.OnGetFileAsZipFileOperationCompleted
            End If
            ' The async form downloads the whole file in one reply, so the memory cost is the same
            ' as in the blocking call.
            Me.InvokeAsync("GetFileAsZipFile", New Object() {APIKEY, DeviceGuid, FolderName, Filename}, Me.GetFileAsZipFileOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when a GetFileAsZipFileAsync call ends.
        ''' </summary>
        Private Sub OnGetFileAsZipFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFileAsZipFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into GetFileAsZipFileCompletedEventArgs. The byte array stays
                ' in the Results array passed along.
                RaiseEvent GetFileAsZipFileCompleted(Me, New GetFileAsZipFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This pairs with GetFileAsZipFileChunk for the same APIKEY, DeviceGuid, FolderName and
        ''' Filename. The client neither stores the count nor checks later chunk numbers against it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFileAsZipFileChunkCount", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFileAsZipFileChunkCount(ByVal APIKEY As String, ByVal DeviceGuid As String, ByVal FolderName As String, ByVal Filename As String) As Integer
            ' The same four identifying values are sent as for GetFileAsZipFile.
            Dim results() As Object = Me.Invoke("GetFileAsZipFileChunkCount", New Object() {APIKEY, DeviceGuid, FolderName, Filename})
            ' CType unboxes the Integer chunk count in results(0).
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetFileAsZipFileChunkCountAsync(ByVal APIKEY As String, ByVal DeviceGuid As String, ByVal FolderName As String, ByVal Filename As String)
            Me.GetFileAsZipFileChunkCountAsync(APIKEY, DeviceGuid, FolderName, Filename, Nothing)
        End Sub
        
        Public Overloads Sub GetFileAsZipFileChunkCountAsync(ByVal APIKEY As String, ByVal DeviceGuid As String, ByVal FolderName As String, ByVal Filename As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.GetFileAsZipFileChunkCountOperationCompleted Is Nothing) Then
                Me.GetFileAsZipFileChunkCountOperationCompleted = AddressOf Me.OnGetFileAsZipFileChunkCountOperationCompleted
            End If
            ' The async form sends the same four values.
            Me.InvokeAsync("GetFileAsZipFileChunkCount", New Object() {APIKEY, DeviceGuid, FolderName, Filename}, Me.GetFileAsZipFileChunkCountOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when a GetFileAsZipFileChunkCountAsync call ends.
        ''' </summary>
        Private Sub OnGetFileAsZipFileChunkCountOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFileAsZipFileChunkCountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into GetFileAsZipFileChunkCountCompletedEventArgs.
                RaiseEvent GetFileAsZipFileChunkCountCompleted(Me, New GetFileAsZipFileChunkCountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This client fixes neither the chunk size nor whether ChunkNumber starts at 0 or 1.
        ''' ChunkNumber is sent exactly as given, and each chunk is a separate round trip.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFileAsZipFileChunk", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFileAsZipFileChunk(ByVal APIKEY As String, ByVal DeviceGuid As String, ByVal FolderName As String, ByVal Filename As String, ByVal ChunkNumber As Integer) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' ChunkNumber is appended as the fifth element, after the four values that identify
            ' the file.
            Dim results() As Object = Me.Invoke("GetFileAsZipFileChunk", New Object() {APIKEY, DeviceGuid, FolderName, Filename, ChunkNumber})
            ' Each reply carries only bytes, with no position. A caller rebuilding the file must
            ' append the chunks in the order it requested them.
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState. Several chunk calls started this way
        ''' cannot be told apart in the Completed handler.
        ''' </summary>
        Public Overloads Sub GetFileAsZipFileChunkAsync(ByVal APIKEY As String, ByVal DeviceGuid As String, ByVal FolderName As String, ByVal Filename As String, ByVal ChunkNumber As Integer)
            Me.GetFileAsZipFileChunkAsync(APIKEY, DeviceGuid, FolderName, Filename, ChunkNumber, Nothing)
        End Sub
        
        Public Overloads Sub GetFileAsZipFileChunkAsync(ByVal APIKEY As String, ByVal DeviceGuid As String, ByVal FolderName As String, ByVal Filename As String, ByVal ChunkNumber As Integer, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.GetFileAsZipFileChunkOperationCompleted Is Nothing) Then
                Me.GetFileAsZipFileChunkOperationCompleted = AddressOf Me.OnGetFileAsZipFileChunkOperationCompleted
            End If
            ' Async chunk calls started together may complete in any order, so a userState such as
            ' the chunk number is how a handler places each piece.
            Me.InvokeAsync("GetFileAsZipFileChunk", New Object() {APIKEY, DeviceGuid, FolderName, Filename, ChunkNumber}, Me.GetFileAsZipFileChunkOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs once per completed chunk request.
        ''' </summary>
        Private Sub OnGetFileAsZipFileChunkOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFileAsZipFileChunkCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into GetFileAsZipFileChunkCompletedEventArgs.
                RaiseEvent GetFileAsZipFileChunkCompleted(Me, New GetFileAsZipFileChunkCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This takes the same inputs as ReadScoutSettingsFromApp, but it is a different server
        ''' operation with its own SOAPAction and event.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ReadScoutSettings", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReadScoutSettings(ByVal APIKey As String, ByVal DeviceGuid As String) As String
            ' Two elements are sent, APIKey then DeviceGuid.
            Dim results() As Object = Me.Invoke("ReadScoutSettings", New Object() {APIKey, DeviceGuid})
            ' The settings String is returned as received.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub ReadScoutSettingsAsync(ByVal APIKey As String, ByVal DeviceGuid As String)
            Me.ReadScoutSettingsAsync(APIKey, DeviceGuid, Nothing)
        End Sub
        
        Public Overloads Sub ReadScoutSettingsAsync(ByVal APIKey As String, ByVal DeviceGuid As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.ReadScoutSettingsOperationCompleted Is Nothing) Then
                Me.ReadScoutSettingsOperationCompleted = AddressOf Me.OnReadScoutSettingsOperationCompleted
            End If
            ' The async form sends the same two values.
            Me.InvokeAsync("ReadScoutSettings", New Object() {APIKey, DeviceGuid}, Me.ReadScoutSettingsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when a ReadScoutSettingsAsync call ends.
        ''' </summary>
        Private Sub OnReadScoutSettingsOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReadScoutSettingsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into ReadScoutSettingsCompletedEventArgs.
                RaiseEvent ReadScoutSettingsCompleted(Me, New ReadScoutSettingsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This takes the same APIKey and DeviceGuid as ReadScoutSettings, but its own SOAPAction
        ''' reaches a different server operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ReadScoutSettingsFromApp", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReadScoutSettingsFromApp(ByVal APIKey As String, ByVal DeviceGuid As String) As String
            ' The array order, APIKey then DeviceGuid, matches the declaration.
            Dim results() As Object = Me.Invoke("ReadScoutSettingsFromApp", New Object() {APIKey, DeviceGuid})
            ' The reply String is returned as received.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub ReadScoutSettingsFromAppAsync(ByVal APIKey As String, ByVal DeviceGuid As String)
            Me.ReadScoutSettingsFromAppAsync(APIKey, DeviceGuid, Nothing)
        End Sub
        
        Public Overloads Sub ReadScoutSettingsFromAppAsync(ByVal APIKey As String, ByVal DeviceGuid As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.ReadScoutSettingsFromAppOperationCompleted Is Nothing) Then
                Me.ReadScoutSettingsFromAppOperationCompleted = AddressOf Me.OnReadScoutSettingsFromAppOperationCompleted
            End If
            ' The async form sends the same two values.
            Me.InvokeAsync("ReadScoutSettingsFromApp", New Object() {APIKey, DeviceGuid}, Me.ReadScoutSettingsFromAppOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when a ReadScoutSettingsFromAppAsync call ends.
        ''' </summary>
        Private Sub OnReadScoutSettingsFromAppOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReadScoutSettingsFromAppCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into ReadScoutSettingsFromAppCompletedEventArgs.
                RaiseEvent ReadScoutSettingsFromAppCompleted(Me, New ReadScoutSettingsFromAppCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The check result comes back as a String, not a Boolean. Callers must interpret the text
        ''' themselves.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckDeviceGuid", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckDeviceGuid(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String) As String
            ' Three elements are sent in this order: APIKey, UserGuid, DeviceGuid.
            Dim results() As Object = Me.Invoke("CheckDeviceGuid", New Object() {APIKey, UserGuid, DeviceGuid})
            ' The reply String is returned as received.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub CheckDeviceGuidAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String)
            Me.CheckDeviceGuidAsync(APIKey, UserGuid, DeviceGuid, Nothing)
        End Sub
        
        Public Overloads Sub CheckDeviceGuidAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.CheckDeviceGuidOperationCompleted Is Nothing) Then
                Me.CheckDeviceGuidOperationCompleted = AddressOf Me.OnCheckDeviceGuidOperationCompleted
            End If
            ' The async form sends the same three values.
            Me.InvokeAsync("CheckDeviceGuid", New Object() {APIKey, UserGuid, DeviceGuid}, Me.CheckDeviceGuidOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when a CheckDeviceGuidAsync call ends.
        ''' </summary>
        Private Sub OnCheckDeviceGuidOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckDeviceGuidCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into CheckDeviceGuidCompletedEventArgs.
                RaiseEvent CheckDeviceGuidCompleted(Me, New CheckDeviceGuidCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This call takes eleven values. x and y are Double here, and Checksum is Short. The
        ''' client neither computes nor checks Checksum; it sends the value exactly as passed. The
        ''' result is a String, not the Boolean of UpdateDeviceLocationAPI.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdateDeviceLocationAndUploadDataAPI", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateDeviceLocationAndUploadDataAPI(ByVal APIKey As String, ByVal DeviceGuid As String, ByVal x As Double, ByVal y As Double, ByVal LastSpeed As Single, ByVal LastHeading As Single, ByVal LastTargetRate As Single, ByVal LastActualRate As Single, ByVal Other As String, ByVal Checksum As Short, ByVal UploadData As String) As String
            ' The boxed types decide the XML types: two Doubles as xs:double, four Singles as
            ' xs:float, Checksum as xs:short, and three Strings. The eleven values are written in
            ' declaration order.
            Dim results() As Object = Me.Invoke("UpdateDeviceLocationAndUploadDataAPI", New Object() {APIKey, DeviceGuid, x, y, LastSpeed, LastHeading, LastTargetRate, LastActualRate, Other, Checksum, UploadData})
            ' The reply String is returned as received.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub UpdateDeviceLocationAndUploadDataAPIAsync(ByVal APIKey As String, ByVal DeviceGuid As String, ByVal x As Double, ByVal y As Double, ByVal LastSpeed As Single, ByVal LastHeading As Single, ByVal LastTargetRate As Single, ByVal LastActualRate As Single, ByVal Other As String, ByVal Checksum As Short, ByVal UploadData As String)
            Me.UpdateDeviceLocationAndUploadDataAPIAsync(APIKey, DeviceGuid, x, y, LastSpeed, LastHeading, LastTargetRate, LastActualRate, Other, Checksum, UploadData, Nothing)
        End Sub
        
        Public Overloads Sub UpdateDeviceLocationAndUploadDataAPIAsync(ByVal APIKey As String, ByVal DeviceGuid As String, ByVal x As Double, ByVal y As Double, ByVal LastSpeed As Single, ByVal LastHeading As Single, ByVal LastTargetRate As Single, ByVal LastActualRate As Single, ByVal Other As String, ByVal Checksum As Short, ByVal UploadData As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.UpdateDeviceLocationAndUploadDataAPIOperationCompleted Is Nothing) Then
                Me.UpdateDeviceLocationAndUploadDataAPIOperationCompleted = AddressOf Me.OnUpdateDeviceLocationAndUploadDataAPIOperationCompleted
            End If
            ' The async form sends the same eleven values in the same order.
            Me.InvokeAsync("UpdateDeviceLocationAndUploadDataAPI", New Object() {APIKey, DeviceGuid, x, y, LastSpeed, LastHeading, LastTargetRate, LastActualRate, Other, Checksum, UploadData}, Me.UpdateDeviceLocationAndUploadDataAPIOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when an UpdateDeviceLocationAndUploadDataAPIAsync call ends.
        ''' </summary>
        Private Sub OnUpdateDeviceLocationAndUploadDataAPIOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateDeviceLocationAndUploadDataAPICompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into UpdateDeviceLocationAndUploadDataAPICompletedEventArgs.
                RaiseEvent UpdateDeviceLocationAndUploadDataAPICompleted(Me, New UpdateDeviceLocationAndUploadDataAPICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The inputs are the same as ReadLastLog, but the reply is a Boolean read from results(0).
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RequestLogStatus", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RequestLogStatus(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String) As Boolean
            ' Three elements are sent in this order: APIKey, UserGuid, DeviceGuid.
            Dim results() As Object = Me.Invoke("RequestLogStatus", New Object() {APIKey, UserGuid, DeviceGuid})
            ' CType unboxes the Boolean in results(0).
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub RequestLogStatusAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String)
            Me.RequestLogStatusAsync(APIKey, UserGuid, DeviceGuid, Nothing)
        End Sub
        
        Public Overloads Sub RequestLogStatusAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.RequestLogStatusOperationCompleted Is Nothing) Then
                Me.RequestLogStatusOperationCompleted = AddressOf Me.OnRequestLogStatusOperationCompleted
            End If
            ' The async form sends the same three values.
            Me.InvokeAsync("RequestLogStatus", New Object() {APIKey, UserGuid, DeviceGuid}, Me.RequestLogStatusOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when a RequestLogStatusAsync call ends.
        ''' </summary>
        Private Sub OnRequestLogStatusOperationCompleted(ByVal arg As Object)
            If (Not (Me.RequestLogStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into RequestLogStatusCompletedEventArgs.
                RaiseEvent RequestLogStatusCompleted(Me, New RequestLogStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This takes the same APIKey, UserGuid and DeviceGuid as RequestLogStatus but returns a
        ''' String, not a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ReadLastLog", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReadLastLog(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String) As String
            ' The array order must match the declaration: APIKey, UserGuid, DeviceGuid.
            Dim results() As Object = Me.Invoke("ReadLastLog", New Object() {APIKey, UserGuid, DeviceGuid})
            ' The log text is returned as received. A Nothing value passes through the cast.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub ReadLastLogAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String)
            Me.ReadLastLogAsync(APIKey, UserGuid, DeviceGuid, Nothing)
        End Sub
        
        Public Overloads Sub ReadLastLogAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.ReadLastLogOperationCompleted Is Nothing) Then
                Me.ReadLastLogOperationCompleted = AddressOf Me.OnReadLastLogOperationCompleted
            End If
            ' The async form sends the same three values.
            Me.InvokeAsync("ReadLastLog", New Object() {APIKey, UserGuid, DeviceGuid}, Me.ReadLastLogOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when a ReadLastLogAsync call ends.
        ''' </summary>
        Private Sub OnReadLastLogOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReadLastLogCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into ReadLastLogCompletedEventArgs.
                RaiseEvent ReadLastLogCompleted(Me, New ReadLastLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This sends only APIKey and UserGuid and returns a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BuildDefs", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BuildDefs(ByVal APIKey As String, ByVal UserGuid As String) As String
            ' The array order, APIKey then UserGuid, matches the declaration.
            Dim results() As Object = Me.Invoke("BuildDefs", New Object() {APIKey, UserGuid})
            ' The reply String is returned as received.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub BuildDefsAsync(ByVal APIKey As String, ByVal UserGuid As String)
            Me.BuildDefsAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        Public Overloads Sub BuildDefsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.BuildDefsOperationCompleted Is Nothing) Then
                Me.BuildDefsOperationCompleted = AddressOf Me.OnBuildDefsOperationCompleted
            End If
            ' The async form sends the same two values.
            Me.InvokeAsync("BuildDefs", New Object() {APIKey, UserGuid}, Me.BuildDefsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when a BuildDefsAsync call ends.
        ''' </summary>
        Private Sub OnBuildDefsOperationCompleted(ByVal arg As Object)
            If (Not (Me.BuildDefsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into BuildDefsCompletedEventArgs.
                RaiseEvent BuildDefsCompleted(Me, New BuildDefsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' JobData goes as a single String element. The serializer escapes XML markup characters in
        ''' it, so the caller passes raw text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UploadAndroidTextJob", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadAndroidTextJob(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobData As String, ByVal Filename As String) As String
            ' Four elements are sent in this order: APIKey, UserGuid, JobData, Filename. The job
            ' text travels in full within the single request.
            Dim results() As Object = Me.Invoke("UploadAndroidTextJob", New Object() {APIKey, UserGuid, JobData, Filename})
            ' The reply String is returned as received.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub UploadAndroidTextJobAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobData As String, ByVal Filename As String)
            Me.UploadAndroidTextJobAsync(APIKey, UserGuid, JobData, Filename, Nothing)
        End Sub
        
        Public Overloads Sub UploadAndroidTextJobAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobData As String, ByVal Filename As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.UploadAndroidTextJobOperationCompleted Is Nothing) Then
                Me.UploadAndroidTextJobOperationCompleted = AddressOf Me.OnUploadAndroidTextJobOperationCompleted
            End If
            ' The async form sends the same four values.
            Me.InvokeAsync("UploadAndroidTextJob", New Object() {APIKey, UserGuid, JobData, Filename}, Me.UploadAndroidTextJobOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when an UploadAndroidTextJobAsync call ends.
        ''' </summary>
        Private Sub OnUploadAndroidTextJobOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadAndroidTextJobCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into UploadAndroidTextJobCompletedEventArgs.
                RaiseEvent UploadAndroidTextJobCompleted(Me, New UploadAndroidTextJobCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This matches UploadAndroidTextJob with DeviceGuid inserted between UserGuid and JobData.
        ''' Positional calls written for the other overload do not fit.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UploadAndroidTextJobForDevice", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadAndroidTextJobForDevice(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal JobData As String, ByVal Filename As String) As String
            ' Five elements are sent, with DeviceGuid third. The array order must match the
            ' declaration.
            Dim results() As Object = Me.Invoke("UploadAndroidTextJobForDevice", New Object() {APIKey, UserGuid, DeviceGuid, JobData, Filename})
            ' The reply String is returned as received.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub UploadAndroidTextJobForDeviceAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal JobData As String, ByVal Filename As String)
            Me.UploadAndroidTextJobForDeviceAsync(APIKey, UserGuid, DeviceGuid, JobData, Filename, Nothing)
        End Sub
        
        Public Overloads Sub UploadAndroidTextJobForDeviceAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal JobData As String, ByVal Filename As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.UploadAndroidTextJobForDeviceOperationCompleted Is Nothing) Then
                Me.UploadAndroidTextJobForDeviceOperationCompleted = AddressOf Me.OnUploadAndroidTextJobForDeviceOperationCompleted
            End If
            ' The async form sends the same five values.
            Me.InvokeAsync("UploadAndroidTextJobForDevice", New Object() {APIKey, UserGuid, DeviceGuid, JobData, Filename}, Me.UploadAndroidTextJobForDeviceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when an UploadAndroidTextJobForDeviceAsync call ends.
        ''' </summary>
        Private Sub OnUploadAndroidTextJobForDeviceOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadAndroidTextJobForDeviceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into UploadAndroidTextJobForDeviceCompletedEventArgs.
                RaiseEvent UploadAndroidTextJobForDeviceCompleted(Me, New UploadAndroidTextJobForDeviceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This takes the same four inputs as GetAndroidTextZoneMap but is a separate operation.
        ''' The job comes back as one String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAndroidTextPointJob", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAndroidTextPointJob(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal Filename As String) As String
            ' Four elements are sent in this order: APIKey, UserGuid, DeviceGuid, Filename.
            Dim results() As Object = Me.Invoke("GetAndroidTextPointJob", New Object() {APIKey, UserGuid, DeviceGuid, Filename})
            ' The job String is returned as received.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetAndroidTextPointJobAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal Filename As String)
            Me.GetAndroidTextPointJobAsync(APIKey, UserGuid, DeviceGuid, Filename, Nothing)
        End Sub
        
        Public Overloads Sub GetAndroidTextPointJobAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal Filename As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.GetAndroidTextPointJobOperationCompleted Is Nothing) Then
                Me.GetAndroidTextPointJobOperationCompleted = AddressOf Me.OnGetAndroidTextPointJobOperationCompleted
            End If
            ' The async form sends the same four values.
            Me.InvokeAsync("GetAndroidTextPointJob", New Object() {APIKey, UserGuid, DeviceGuid, Filename}, Me.GetAndroidTextPointJobOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when a GetAndroidTextPointJobAsync call ends.
        ''' </summary>
        Private Sub OnGetAndroidTextPointJobOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAndroidTextPointJobCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into GetAndroidTextPointJobCompletedEventArgs.
                RaiseEvent GetAndroidTextPointJobCompleted(Me, New GetAndroidTextPointJobCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This takes the same four inputs as GetAndroidTextPointJob but reaches its own server
        ''' operation under a separate SOAPAction, with its own callback and event.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAndroidTextZoneMap", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAndroidTextZoneMap(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal Filename As String) As String
            ' The array order matches the declaration: APIKey, UserGuid, DeviceGuid, Filename.
            Dim results() As Object = Me.Invoke("GetAndroidTextZoneMap", New Object() {APIKey, UserGuid, DeviceGuid, Filename})
            ' The reply String is returned as received.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetAndroidTextZoneMapAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal Filename As String)
            Me.GetAndroidTextZoneMapAsync(APIKey, UserGuid, DeviceGuid, Filename, Nothing)
        End Sub
        
        Public Overloads Sub GetAndroidTextZoneMapAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal Filename As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.GetAndroidTextZoneMapOperationCompleted Is Nothing) Then
                Me.GetAndroidTextZoneMapOperationCompleted = AddressOf Me.OnGetAndroidTextZoneMapOperationCompleted
            End If
            ' The async form sends the same four values.
            Me.InvokeAsync("GetAndroidTextZoneMap", New Object() {APIKey, UserGuid, DeviceGuid, Filename}, Me.GetAndroidTextZoneMapOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when a GetAndroidTextZoneMapAsync call ends.
        ''' </summary>
        Private Sub OnGetAndroidTextZoneMapOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAndroidTextZoneMapCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into GetAndroidTextZoneMapCompletedEventArgs.
                RaiseEvent GetAndroidTextZoneMapCompleted(Me, New GetAndroidTextZoneMapCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The file parameter element is Filename here but JobFilename in ProcessJobFile. The wire
        ''' names differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ProcessMasterRecord", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProcessMasterRecord(ByVal APIKey As String, ByVal DeviceGuid As String, ByVal Filename As String) As String
            ' Three elements are sent: APIKey, DeviceGuid and an element named Filename.
            Dim results() As Object = Me.Invoke("ProcessMasterRecord", New Object() {APIKey, DeviceGuid, Filename})
            ' The reply String is returned as received.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub ProcessMasterRecordAsync(ByVal APIKey As String, ByVal DeviceGuid As String, ByVal Filename As String)
            Me.ProcessMasterRecordAsync(APIKey, DeviceGuid, Filename, Nothing)
        End Sub
        
        Public Overloads Sub ProcessMasterRecordAsync(ByVal APIKey As String, ByVal DeviceGuid As String, ByVal Filename As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.ProcessMasterRecordOperationCompleted Is Nothing) Then
                Me.ProcessMasterRecordOperationCompleted = AddressOf Me.OnProcessMasterRecordOperationCompleted
            End If
            ' The async form sends the same three values.
            Me.InvokeAsync("ProcessMasterRecord", New Object() {APIKey, DeviceGuid, Filename}, Me.ProcessMasterRecordOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when a ProcessMasterRecordAsync call ends.
        ''' </summary>
        Private Sub OnProcessMasterRecordOperationCompleted(ByVal arg As Object)
            If (Not (Me.ProcessMasterRecordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into ProcessMasterRecordCompletedEventArgs.
                RaiseEvent ProcessMasterRecordCompleted(Me, New ProcessMasterRecordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This sends APIKey, DeviceGuid and JobFilename. The last element name differs from
        ''' ProcessMasterRecord's Filename, so the two calls cannot share one parameter name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ProcessJobFile", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProcessJobFile(ByVal APIKey As String, ByVal DeviceGuid As String, ByVal JobFilename As String) As String
            ' The array order matches the declaration.
            Dim results() As Object = Me.Invoke("ProcessJobFile", New Object() {APIKey, DeviceGuid, JobFilename})
            ' The reply String is returned as received.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub ProcessJobFileAsync(ByVal APIKey As String, ByVal DeviceGuid As String, ByVal JobFilename As String)
            Me.ProcessJobFileAsync(APIKey, DeviceGuid, JobFilename, Nothing)
        End Sub
        
        Public Overloads Sub ProcessJobFileAsync(ByVal APIKey As String, ByVal DeviceGuid As String, ByVal JobFilename As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.ProcessJobFileOperationCompleted Is Nothing) Then
                Me.ProcessJobFileOperationCompleted = AddressOf Me.OnProcessJobFileOperationCompleted
            End If
            ' The async form sends the same three values.
            Me.InvokeAsync("ProcessJobFile", New Object() {APIKey, DeviceGuid, JobFilename}, Me.ProcessJobFileOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when a ProcessJobFileAsync call ends.
        ''' </summary>
        Private Sub OnProcessJobFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.ProcessJobFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into ProcessJobFileCompletedEventArgs.
                RaiseEvent ProcessJobFileCompleted(Me, New ProcessJobFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Only APIKey and UserGuid are sent. The whole list comes back as one String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfBoundaries", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfBoundaries(ByVal APIKey As String, ByVal UserGuid As String) As String
            ' The array order, APIKey then UserGuid, matches the declaration.
            Dim results() As Object = Me.Invoke("GetListOfBoundaries", New Object() {APIKey, UserGuid})
            ' The list String is returned as received, with no splitting done here.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetListOfBoundariesAsync(ByVal APIKey As String, ByVal UserGuid As String)
            Me.GetListOfBoundariesAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        Public Overloads Sub GetListOfBoundariesAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.GetListOfBoundariesOperationCompleted Is Nothing) Then
                Me.GetListOfBoundariesOperationCompleted = AddressOf Me.OnGetListOfBoundariesOperationCompleted
            End If
            ' The async form sends the same two values.
            Me.InvokeAsync("GetListOfBoundaries", New Object() {APIKey, UserGuid}, Me.GetListOfBoundariesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when a GetListOfBoundariesAsync call ends.
        ''' </summary>
        Private Sub OnGetListOfBoundariesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListOfBoundariesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into GetListOfBoundariesCompletedEventArgs.
                RaiseEvent GetListOfBoundariesCompleted(Me, New GetListOfBoundariesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The inputs are APIKey, UserGuid and Filename in that order. The boundary comes back as
        ''' one String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DownloadBoundary", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DownloadBoundary(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String) As String
            ' The array order, APIKey, UserGuid, Filename, matches the declaration.
            Dim results() As Object = Me.Invoke("DownloadBoundary", New Object() {APIKey, UserGuid, Filename})
            ' The boundary String is returned as received.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub DownloadBoundaryAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String)
            Me.DownloadBoundaryAsync(APIKey, UserGuid, Filename, Nothing)
        End Sub
        
        Public Overloads Sub DownloadBoundaryAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.DownloadBoundaryOperationCompleted Is Nothing) Then
                Me.DownloadBoundaryOperationCompleted = AddressOf Me.OnDownloadBoundaryOperationCompleted
            End If
            ' The async form sends the same three values.
            Me.InvokeAsync("DownloadBoundary", New Object() {APIKey, UserGuid, Filename}, Me.DownloadBoundaryOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when a DownloadBoundaryAsync call ends.
        ''' </summary>
        Private Sub OnDownloadBoundaryOperationCompleted(ByVal arg As Object)
            If (Not (Me.DownloadBoundaryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into DownloadBoundaryCompletedEventArgs.
                RaiseEvent DownloadBoundaryCompleted(Me, New DownloadBoundaryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The signature matches DownloadBoundary, but this is a separate SOAPAction with its own
        ''' event.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DownloadBoundaryWithGUID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DownloadBoundaryWithGUID(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String) As String
            ' The array order, APIKey, UserGuid, Filename, matches the declaration.
            Dim results() As Object = Me.Invoke("DownloadBoundaryWithGUID", New Object() {APIKey, UserGuid, Filename})
            ' The reply String is returned as received.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub DownloadBoundaryWithGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String)
            Me.DownloadBoundaryWithGUIDAsync(APIKey, UserGuid, Filename, Nothing)
        End Sub
        
        Public Overloads Sub DownloadBoundaryWithGUIDAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.DownloadBoundaryWithGUIDOperationCompleted Is Nothing) Then
                Me.DownloadBoundaryWithGUIDOperationCompleted = AddressOf Me.OnDownloadBoundaryWithGUIDOperationCompleted
            End If
            ' The async form sends the same three values.
            Me.InvokeAsync("DownloadBoundaryWithGUID", New Object() {APIKey, UserGuid, Filename}, Me.DownloadBoundaryWithGUIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when a DownloadBoundaryWithGUIDAsync call ends.
        ''' </summary>
        Private Sub OnDownloadBoundaryWithGUIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.DownloadBoundaryWithGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into DownloadBoundaryWithGUIDCompletedEventArgs.
                RaiseEvent DownloadBoundaryWithGUIDCompleted(Me, New DownloadBoundaryWithGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The file content is sent as a String, not bytes. Any binary content must be turned into
        ''' text by the caller first.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UploadDebugFile", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadDebugFile(ByVal APIKey As String, ByVal FileData As String) As String
            ' Two elements are sent, APIKey then FileData. The whole text goes in one request.
            Dim results() As Object = Me.Invoke("UploadDebugFile", New Object() {APIKey, FileData})
            ' The reply String is returned as received.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This shortcut forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub UploadDebugFileAsync(ByVal APIKey As String, ByVal FileData As String)
            Me.UploadDebugFileAsync(APIKey, FileData, Nothing)
        End Sub
        
        Public Overloads Sub UploadDebugFileAsync(ByVal APIKey As String, ByVal FileData As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.UploadDebugFileOperationCompleted Is Nothing) Then
                Me.UploadDebugFileOperationCompleted = AddressOf Me.OnUploadDebugFileOperationCompleted
            End If
            ' The async form sends the same two values.
            Me.InvokeAsync("UploadDebugFile", New Object() {APIKey, FileData}, Me.UploadDebugFileOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when an UploadDebugFileAsync call ends.
        ''' </summary>
        Private Sub OnUploadDebugFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadDebugFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into UploadDebugFileCompletedEventArgs.
                RaiseEvent UploadDebugFileCompleted(Me, New UploadDebugFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' ErrMessage is ByRef, so it goes to the server as an input element and comes back as an
        ''' output. The reply array is results(0) and the returned message is results(1).
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfZipFiles", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfZipFiles(ByVal APIKey As String, ByVal Foldername As String, ByRef ErrMessage As String) As String()
            ' The current value of ErrMessage is placed third in the array and sent as the input
            ' element. Invoke returns the reply values with the String array first and the output
            ' message second.
            Dim results() As Object = Me.Invoke("GetListOfZipFiles", New Object() {APIKey, Foldername, ErrMessage})
            ' The server's out value is copied into the caller's variable before the array is
            ' returned. If Invoke throws, the caller's ErrMessage keeps its old value.
            ErrMessage = CType(results(1),String)
            ' CType casts the String array reference in results(0). A Nothing value passes through
            ' unchanged.
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' This overload takes ErrMessage ByVal. The message the server returns appears only in the
        ''' Completed event arguments, never in the caller's variable.
        ''' </summary>
        Public Overloads Sub GetListOfZipFilesAsync(ByVal APIKey As String, ByVal Foldername As String, ByVal ErrMessage As String)
            ' This shortcut forwards with Nothing as userState and still sends ErrMessage as an
            ' input element.
            Me.GetListOfZipFilesAsync(APIKey, Foldername, ErrMessage, Nothing)
        End Sub
        
        Public Overloads Sub GetListOfZipFilesAsync(ByVal APIKey As String, ByVal Foldername As String, ByVal ErrMessage As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.GetListOfZipFilesOperationCompleted Is Nothing) Then
                Me.GetListOfZipFilesOperationCompleted = AddressOf Me.OnGetListOfZipFilesOperationCompleted
            End If
            ' The ErrMessage value here is only sent. Nothing is written back to the caller when
            ' the call completes.
            Me.InvokeAsync("GetListOfZipFiles", New Object() {APIKey, Foldername, ErrMessage}, Me.GetListOfZipFilesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when a GetListOfZipFilesAsync call ends.
        ''' </summary>
        Private Sub OnGetListOfZipFilesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListOfZipFilesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Results array passed on keeps both reply values, so the handler can reach
                ' the list and the message.
                RaiseEvent GetListOfZipFilesCompleted(Me, New GetListOfZipFilesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The whole archive comes back as one Byte array held in memory. base64Binary carries 3
        ''' bytes in 4 characters, so a 30 MB archive travels as about 40 MB of text. ErrMessage is
        ''' passed in and out as in GetListOfZipFiles.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DownloadZipFile", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DownloadZipFile(ByVal APIKey As String, ByVal Filename As String, ByRef ErrMessage As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' As in GetListOfZipFiles, ErrMessage is sent third and comes back as results(1),
            ' while the archive bytes are results(0).
            Dim results() As Object = Me.Invoke("DownloadZipFile", New Object() {APIKey, Filename, ErrMessage})
            ' As in GetListOfZipFiles, the out message is copied back only when Invoke returns
            ' normally.
            ErrMessage = CType(results(1),String)
            ' CType casts the decoded byte array reference. It does not copy the data.
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' ErrMessage is ByVal here. The returned message reaches only the Completed event
        ''' arguments.
        ''' </summary>
        Public Overloads Sub DownloadZipFileAsync(ByVal APIKey As String, ByVal Filename As String, ByVal ErrMessage As String)
            ' This shortcut forwards with Nothing as userState.
            Me.DownloadZipFileAsync(APIKey, Filename, ErrMessage, Nothing)
        End Sub
        
        Public Overloads Sub DownloadZipFileAsync(ByVal APIKey As String, ByVal Filename As String, ByVal ErrMessage As String, ByVal userState As Object)
            ' The delegate is created on the first async call only.
            If (Me.DownloadZipFileOperationCompleted Is Nothing) Then
                Me.DownloadZipFileOperationCompleted = AddressOf Me.OnDownloadZipFileOperationCompleted
            End If
            ' The async form sends the same three values. The downloaded bytes and the message
            ' reach only the Completed event.
            Me.InvokeAsync("DownloadZipFile", New Object() {APIKey, Filename, ErrMessage}, Me.DownloadZipFileOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs when a DownloadZipFileAsync call ends.
        ''' </summary>
        Private Sub OnDownloadZipFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.DownloadZipFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go into DownloadZipFileCompletedEventArgs, with both reply
                ' values kept in the Results array.
                RaiseEvent DownloadZipFileCompleted(Me, New DownloadZipFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This forwards to the base CancelAsync. It cancels only a pending call started with this
        ''' same userState object. A cancelled call still raises its Completed event, with Cancelled
        ''' set.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' The call only forwards, so it behaves the same through a BlackBox reference or
            ' through a base-class reference. A userState of Nothing matches none of the calls
            ' started by the shortcut overloads here.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' An address counts as local only when its host is localhost, compared without regard to
        ''' case, and its port is 1024 or higher. Both the constructor and the Url setter use this
        ''' test to decide whether default credentials apply.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' The Is test compares references, so it catches Nothing and the shared String.Empty
            ' instance before System.Uri is reached.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' With no address held, for example before the first assignment, the answer is
                ' False, so the Url setter's credential switch-off cannot fire on that first set.
                Return false
            End If
            ' System.Uri throws UriFormatException for a relative or malformed address. Both the
            ' constructor and the Url setter pass that exception on to their caller.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Port is the explicit port, or the scheme default when none is written (80 for http,
            ' 443 for https). An address without a port therefore never counts as local.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                ' Example: an address with host LOCALHOST and port 8080 returns True. Port 1024
                ' still counts, while 1023 does not.
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
