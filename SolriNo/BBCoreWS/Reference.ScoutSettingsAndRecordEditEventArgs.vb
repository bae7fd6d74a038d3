Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace BBCoreWS
    
    Partial Public Class BlackBoxCore
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion delegate for DeleteLimeProductAsync; it stays Nothing until the first
        ''' asynchronous call.
        ''' </summary>
        Private DeleteLimeProductOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion delegate for GetListOfLimeProductRangeAsync; it stays Nothing until the first
        ''' asynchronous call.
        ''' </summary>
        Private GetListOfLimeProductRangeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Handlers attach here to learn the outcome of an EditLimeProduct call that was started
        ''' asynchronously. OnEditLimeProductOperationCompleted is the only code that raises it, and
        ''' it passes the proxy itself as the sender.
        ''' </summary>
        Public Event EditLimeProductCompleted As EditLimeProductCompletedEventHandler
        
        ''' <summary>
        ''' Raised only for calls started with DeleteLimeProductAsync; DeleteLimeProduct returns its
        ''' result directly and raises nothing.
        ''' </summary>
        Public Event DeleteLimeProductCompleted As DeleteLimeProductCompletedEventHandler
        
        ''' <summary>
        ''' Raised only for calls started with GetListOfLimeProductRangeAsync; the blocking method
        ''' returns its string directly.
        ''' </summary>
        Public Event GetListOfLimeProductRangeCompleted As GetListOfLimeProductRangeCompletedEventHandler
        
        ''' <summary>
        ''' Completion callback for the asynchronous EditLimeProduct call. It runs after the request
        ''' finishes, whether the call succeeded, failed or was cancelled. It turns the untyped
        ''' callback argument into the typed event arguments that handlers read.
        ''' </summary>
        Private Sub OnEditLimeProductOperationCompleted(ByVal arg As Object)
            ' EditLimeProductCompletedEvent is the hidden delegate field Visual Basic declares
            ' behind the event. It is Nothing while no handler is attached, so the argument object
            ' is only built when someone is listening.
            If (Not (Me.EditLimeProductCompletedEvent) Is Nothing) Then
                ' The callback argument must be the InvokeCompletedEventArgs that InvokeAsync
                ' supplies; this cast throws if the method is wired to any other source.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw results array, the error, the cancelled flag and userState are passed on
                ' unchanged. EditLimeProductCompletedEventArgs decides whether to throw only when
                ' Result is read. A handler that reads Result after a failed call gets the
                ' exception at that point, not here.
                RaiseEvent EditLimeProductCompleted(Me, New EditLimeProductCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SOAP action and the request and response namespaces must match what the service
        ''' expects. In wrapped literal style the parameters travel inside an element named after
        ''' the operation, so renaming the method or a parameter changes the message sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeleteLimeProduct", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteLimeProduct(ByVal APIKey As String, ByVal UserGuid As String, ByVal LimeProductId As Long) As Boolean
            ' The object array is matched to the method's parameters by position, so its order
            ' must stay APIKey, UserGuid, LimeProductId. Invoke throws on a SOAP fault or
            ' transport error instead of returning.
            Dim results() As Object = Me.Invoke("DeleteLimeProduct", New Object() {APIKey, UserGuid, LimeProductId})
            ' results(0) holds the deserialized return value; under Option Strict Off this
            ' conversion is checked only at run time.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Convenience overload for callers that don't need to tell concurrent calls apart. The
        ''' four-argument overload below does the real work.
        ''' </summary>
        Public Overloads Sub DeleteLimeProductAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal LimeProductId As Long)
            ' Passes Nothing as userState, so a call started through this overload cannot be
            ' singled out later by CancelAsync.
            Me.DeleteLimeProductAsync(APIKey, UserGuid, LimeProductId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts DeleteLimeProduct without blocking the caller. The outcome, including any SOAP
        ''' fault or network error, arrives later through DeleteLimeProductCompleted rather than
        ''' being thrown from this method.
        ''' </summary>
        Public Overloads Sub DeleteLimeProductAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal LimeProductId As Long, ByVal userState As Object)
            ' The callback delegate is created on the first asynchronous call and reused by every
            ' later one.
            If (Me.DeleteLimeProductOperationCompleted Is Nothing) Then
                ' AddressOf binds the delegate to this proxy instance. Completions for every
                ' DeleteLimeProduct call made on this object therefore run
                ' OnDeleteLimeProductOperationCompleted on the same instance, which raises the
                ' event on this object.
                Me.DeleteLimeProductOperationCompleted = AddressOf Me.OnDeleteLimeProductOperationCompleted
            End If
            ' InvokeAsync returns at once. Completion is posted through the synchronization
            ' context captured when the call starts, so in Windows Forms a call started on the UI
            ' thread raises DeleteLimeProductCompleted on that thread. userState is the key
            ' CancelAsync uses to find this call.
            Me.InvokeAsync("DeleteLimeProduct", New Object() {APIKey, UserGuid, LimeProductId}, Me.DeleteLimeProductOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once for each finished asynchronous DeleteLimeProduct call and converts the untyped
        ''' callback argument into DeleteLimeProductCompletedEventArgs for the handlers.
        ''' </summary>
        Private Sub OnDeleteLimeProductOperationCompleted(ByVal arg As Object)
            ' Skips building the event arguments when no handler is attached to
            ' DeleteLimeProductCompleted.
            If (Not (Me.DeleteLimeProductCompletedEvent) Is Nothing) Then
                ' The argument is typed as Object because SendOrPostCallback takes a single
                ' Object. InvokeAsync supplies an InvokeCompletedEventArgs, and this cast recovers
                ' its Results, Error, Cancelled and UserState.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A failed or cancelled call still raises the event. The handler must check Error
                ' and Cancelled first, because reading Result in those cases throws.
                RaiseEvent DeleteLimeProductCompleted(Me, New DeleteLimeProductCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding rules as DeleteLimeProduct; the rate ranges come back as a single string
        ''' rather than a typed list.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfLimeProductRange", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfLimeProductRange(ByVal APIKey As String, ByVal UserGuid As String, ByVal LimeProductId As Long) As String
            ' Blocks until the response arrives or the request fails. The arguments go in the same
            ' positional order as for DeleteLimeProduct, and a SOAP fault surfaces here as an
            ' exception rather than as a Nothing return.
            Dim results() As Object = Me.Invoke("GetListOfLimeProductRange", New Object() {APIKey, UserGuid, LimeProductId})
            ' If the response carries no value, results(0) is Nothing and so is the returned
            ' string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Overload without userState. Every call started this way reports Nothing as UserState on
        ''' completion, so handlers cannot tell two such calls apart.
        ''' </summary>
        Public Overloads Sub GetListOfLimeProductRangeAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal LimeProductId As Long)
            ' Forwards to the four-argument overload so the callback setup and the InvokeAsync
            ' call exist in one place only.
            Me.GetListOfLimeProductRangeAsync(APIKey, UserGuid, LimeProductId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking form of GetListOfLimeProductRange. The string result reaches callers only
        ''' through GetListOfLimeProductRangeCompleted, never as a return value.
        ''' </summary>
        Public Overloads Sub GetListOfLimeProductRangeAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal LimeProductId As Long, ByVal userState As Object)
            ' The field is Nothing on a new proxy. It is filled the first time this runs and
            ' reused by every later call on the same instance.
            If (Me.GetListOfLimeProductRangeOperationCompleted Is Nothing) Then
                ' Bound to this instance, so the completion runs
                ' OnGetListOfLimeProductRangeOperationCompleted on the proxy that started the
                ' call.
                Me.GetListOfLimeProductRangeOperationCompleted = AddressOf Me.OnGetListOfLimeProductRangeOperationCompleted
            End If
            ' Returns at once. The operation name passed here must match the method that carries
            ' the SoapDocumentMethod attribute, because the proxy looks up the SOAP action and
            ' message shape by that name.
            Me.InvokeAsync("GetListOfLimeProductRange", New Object() {APIKey, UserGuid, LimeProductId}, Me.GetListOfLimeProductRangeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for GetListOfLimeProductRange, following the same pattern as the
        ''' other completion callbacks in this class.
        ''' </summary>
        Private Sub OnGetListOfLimeProductRangeOperationCompleted(ByVal arg As Object)
            ' Skips building the event arguments when no handler is attached to
            ' GetListOfLimeProductRangeCompleted.
            If (Not (Me.GetListOfLimeProductRangeCompletedEvent) Is Nothing) Then
                ' Recovers the completion data from the untyped argument. The cast throws
                ' InvalidCastException if anything other than InvokeCompletedEventArgs is passed
                ' in.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Result on the new event arguments returns the string held in results(0). It
                ' throws instead if Error is set or Cancelled is True.
                RaiseEvent GetListOfLimeProductRangeCompleted(Me, New GetListOfLimeProductRangeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base method only for calls made through a BlackBoxCore reference. It
        ''' forwards straight to the base, so behaviour is the same either way.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' The base class finds the pending asynchronous call registered under the same
            ' userState and aborts it, and that call's completion event then reports Cancelled as
            ' True. Passing Nothing targets a call that was started without a userState.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only when the host is localhost in any letter case and the port is 1024 or
        ''' above. A URL on localhost port 8080 gives True. Localhost on the default port 80 gives
        ''' False, and so does a host written as 127.0.0.1.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing is checked first so the Uri constructor never sees a null reference, which
            ' would make it throw instead of returning False.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' An absent URL is treated as not local, with no parsing attempted.
                Return false
            End If
            ' A URL that is not Nothing but cannot be parsed as an absolute URI makes the Uri
            ' constructor throw UriFormatException instead of returning False.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Uri.Port returns the scheme's default port when the URL names none. A localhost URL
            ' with the http scheme and no port yields 80, and with https it yields 443, so both
            ' fail the 1024 test. An explicit port of 1025 passes.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                ' Reached only when both tests pass: the port is at least 1024 and the host equals
                ' localhost, ignoring case.
                Return true
            End If
            ' Reached when either test fails. No host name other than localhost counts as local
            ' here.
            Return false
        End Function
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Partial Public Class ScoutSettings
        
        ''' <summary>
        ''' Device recording and sensor settings exchanged with the service as XML. XmlSerializer
        ''' maps each public property to an element of the same name in declaration order, so
        ''' renaming or reordering properties changes the XML. Deserialization relies on the
        ''' implicit parameterless constructor. Elements missing from a response leave strings as
        ''' Nothing, numbers at zero and flags at False.
        ''' </summary>
        Private deviceGuidField As String
        
        ''' <summary>
        ''' Free text with no length or content check. A Nothing value makes the serializer leave
        ''' the element out of the XML altogether.
        ''' </summary>
        Private deviceNameField As String
        
        ''' <summary>
        ''' Stored exactly as given. An empty string is written as an empty element, which differs
        ''' from Nothing, which writes no element.
        ''' </summary>
        Private vehicleNameField As String
        
        ''' <summary>
        ''' Plain text with no validation in this class. Leading or trailing spaces are kept as they
        ''' are.
        ''' </summary>
        Private operatorNameField As String
        
        ''' <summary>
        ''' Free text. This class defines no fixed list of allowed job types and checks none.
        ''' </summary>
        Private jobTypeField As String
        
        ''' <summary>
        ''' Text only. It is not linked to ImplementWidth, so either can be set without the other.
        ''' </summary>
        Private implementNameField As String
        
        ''' <summary>
        ''' No range check is made here; negative or zero widths pass through as sent.
        ''' </summary>
        Private implementWidthField As Double
        
        ''' <summary>
        ''' Integer, so a fractional interval assigned from a Double is rounded half to even.
        ''' </summary>
        Private trackingIntervalField As Integer
        
        ''' <summary>
        ''' Kept as a Double, so fractions survive. The XML uses a culture-independent number
        ''' format, so 2.5 is written as 2.5 whatever the machine's regional settings are.
        ''' </summary>
        Private recordingDistanceField As Double
        
        ''' <summary>
        ''' Like ImplementWidth, it has no sign or range check here, so any Double, including a
        ''' negative one, is sent as given.
        ''' </summary>
        Private minimumSpeedField As Double
        
        ''' <summary>
        ''' Booleans are always written, so the default False is sent explicitly rather than left
        ''' out.
        ''' </summary>
        Private switch1MasterSwitchField As Boolean
        
        ''' <summary>
        ''' Independent of Switch1MasterSwitch. Setting either flag leaves the other unchanged.
        ''' </summary>
        Private switch1RecordField As Boolean
        
        ''' <summary>
        ''' Label text for the first switch. Nothing omits the element from the XML.
        ''' </summary>
        Private switch1ValueNameField As String
        
        ''' <summary>
        ''' Only stored. Nothing in this class inverts any reading based on this flag.
        ''' </summary>
        Private switch1ReversePolarityField As Boolean
        
        ''' <summary>
        ''' Second switch recording flag. There is no master switch flag for this switch.
        ''' </summary>
        Private switch2RecordField As Boolean
        
        ''' <summary>
        ''' Label text for the second switch, serialized the same way as Switch1ValueName.
        ''' </summary>
        Private switch2ValueNameField As String
        
        ''' <summary>
        ''' Stored and serialized as a flag, the same as Switch1ReversePolarity.
        ''' </summary>
        Private switch2ReversePolarityField As Boolean
        
        ''' <summary>
        ''' Defaults to False when the element is missing from a response.
        ''' </summary>
        Private analogue1RecordField As Boolean
        
        ''' <summary>
        ''' Name text for the first analogue input, stored without any check.
        ''' </summary>
        Private analogue1ValueNameField As String
        
        ''' <summary>
        ''' Units text is independent of the name, so either may be Nothing while the other is set.
        ''' </summary>
        Private analogue1ValueUnitsField As String
        
        ''' <summary>
        ''' Same handling as Analogue1Record, for the second input.
        ''' </summary>
        Private analogue2RecordField As Boolean
        
        ''' <summary>
        ''' Serialized only when it is not Nothing, like every string field here.
        ''' </summary>
        Private analogue2ValueNameField As String
        
        ''' <summary>
        ''' Units text for the second analogue input, kept separate from its name.
        ''' </summary>
        Private analogue2ValueUnitsField As String
        
        ''' <summary>
        ''' Recording flag for the first pulse input. It defaults to False.
        ''' </summary>
        Private pulse1RecordField As Boolean
        
        ''' <summary>
        ''' Name text for the first pulse input.
        ''' </summary>
        Private pulse1ValueNameField As String
        
        ''' <summary>
        ''' Units text for the first pulse input, independent of Pulse1RateCal.
        ''' </summary>
        Private pulse1ValueUnitsField As String
        
        ''' <summary>
        ''' Whole numbers only. A Double assigned here under Option Strict Off is rounded half to
        ''' even, so 2.5 becomes 2 and 3.5 becomes 4.
        ''' </summary>
        Private pulse1RateCalField As Integer
        
        ''' <summary>
        ''' A flag only. This class keeps no running total of its own.
        ''' </summary>
        Private pulse1TotalField As Boolean
        
        ''' <summary>
        ''' Same handling as Pulse1Record, for the second pulse input.
        ''' </summary>
        Private pulse2RecordField As Boolean
        
        ''' <summary>
        ''' Name text for the second pulse input.
        ''' </summary>
        Private pulse2ValueNameField As String
        
        ''' <summary>
        ''' Units text for the second pulse input.
        ''' </summary>
        Private pulse2ValueUnitsField As String
        
        ''' <summary>
        ''' Same whole-number rounding as Pulse1RateCal.
        ''' </summary>
        Private pulse2RateCalField As Integer
        
        ''' <summary>
        ''' A flag only, serialized as true or false. It holds no count.
        ''' </summary>
        Private pulse2TotalField As Boolean
        
        ''' <summary>
        ''' Units is a 16-bit Short. Under Option Strict Off, assigning an Integer outside -32768 to
        ''' 32767 compiles but throws OverflowException at run time.
        ''' </summary>
        Private unitsField As Short
        
        ''' <summary>
        ''' A signed Double. Nothing in this class fixes which direction a positive value means.
        ''' </summary>
        Private antennaOffsetLeftRightField As Double
        
        ''' <summary>
        ''' A signed Double like AntennaOffsetLeftRight. The two offsets are stored independently.
        ''' </summary>
        Private antennaOffsetFrontBackField As Double
        
        ''' <summary>
        ''' Independent of NotControlOutsideBoundary. Setting one does not change the other.
        ''' </summary>
        Private notRecordOutsideBoundaryField As Boolean
        
        ''' <summary>
        ''' Defaults to False when absent from a response, like every Boolean here.
        ''' </summary>
        Private notControlOutsideBoundaryField As Boolean
        
        ''' <summary>
        ''' Same 16-bit range and overflow behaviour as Units.
        ''' </summary>
        Private additionalBoundaryDistanceField As Short
        
        ''' <summary>
        ''' Setters store the value as given, with no validation and no change notification.
        ''' </summary>
        Public Property DeviceGuid() As String
            Get
                ' Returns the stored reference. Strings are immutable, so the caller cannot alter
                ' the field through it.
                Return Me.deviceGuidField
            End Get
            Set
                ' No trimming or empty-string check, so an empty GUID string is stored and sent as
                ' is.
                Me.deviceGuidField = value
            End Set
        End Property
        
        Public Property DeviceName() As String
            Get
                Return Me.deviceNameField
            End Get
            Set
                Me.deviceNameField = value
            End Set
        End Property
        
        Public Property VehicleName() As String
            Get
                Return Me.vehicleNameField
            End Get
            Set
                Me.vehicleNameField = value
            End Set
        End Property
        
        Public Property OperatorName() As String
            Get
                Return Me.operatorNameField
            End Get
            Set
                Me.operatorNameField = value
            End Set
        End Property
        
        Public Property JobType() As String
            Get
                Return Me.jobTypeField
            End Get
            Set
                Me.jobTypeField = value
            End Set
        End Property
        
        Public Property ImplementName() As String
            Get
                Return Me.implementNameField
            End Get
            Set
                Me.implementNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A value read back is exactly the Double last assigned or deserialized. No unit
        ''' conversion takes place.
        ''' </summary>
        Public Property ImplementWidth() As Double
            Get
                Return Me.implementWidthField
            End Get
            Set
                Me.implementWidthField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Reading back after assigning 7.5 from a Double gives 8, not 7.5. Callers that need the
        ''' fraction must keep it elsewhere.
        ''' </summary>
        Public Property TrackingInterval() As Integer
            Get
                Return Me.trackingIntervalField
            End Get
            Set
                ' value is already an Integer inside the setter, so any rounding has happened at
                ' the call site.
                Me.trackingIntervalField = value
            End Set
        End Property
        
        Public Property RecordingDistance() As Double
            Get
                Return Me.recordingDistanceField
            End Get
            Set
                Me.recordingDistanceField = value
            End Set
        End Property
        
        Public Property MinimumSpeed() As Double
            Get
                Return Me.minimumSpeedField
            End Get
            Set
                Me.minimumSpeedField = value
            End Set
        End Property
        
        Public Property Switch1MasterSwitch() As Boolean
            Get
                Return Me.switch1MasterSwitchField
            End Get
            Set
                Me.switch1MasterSwitchField = value
            End Set
        End Property
        
        Public Property Switch1Record() As Boolean
            Get
                Return Me.switch1RecordField
            End Get
            Set
                Me.switch1RecordField = value
            End Set
        End Property
        
        Public Property Switch1ValueName() As String
            Get
                Return Me.switch1ValueNameField
            End Get
            Set
                Me.switch1ValueNameField = value
            End Set
        End Property
        
        Public Property Switch1ReversePolarity() As Boolean
            Get
                Return Me.switch1ReversePolarityField
            End Get
            Set
                Me.switch1ReversePolarityField = value
            End Set
        End Property
        
        Public Property Switch2Record() As Boolean
            Get
                Return Me.switch2RecordField
            End Get
            Set
                Me.switch2RecordField = value
            End Set
        End Property
        
        Public Property Switch2ValueName() As String
            Get
                Return Me.switch2ValueNameField
            End Get
            Set
                Me.switch2ValueNameField = value
            End Set
        End Property
        
        Public Property Switch2ReversePolarity() As Boolean
            Get
                Return Me.switch2ReversePolarityField
            End Get
            Set
                Me.switch2ReversePolarityField = value
            End Set
        End Property
        
        Public Property Analogue1Record() As Boolean
            Get
                Return Me.analogue1RecordField
            End Get
            Set
                Me.analogue1RecordField = value
            End Set
        End Property
        
        Public Property Analogue1ValueName() As String
            Get
                Return Me.analogue1ValueNameField
            End Get
            Set
                Me.analogue1ValueNameField = value
            End Set
        End Property
        
        Public Property Analogue1ValueUnits() As String
            Get
                Return Me.analogue1ValueUnitsField
            End Get
            Set
                Me.analogue1ValueUnitsField = value
            End Set
        End Property
        
        Public Property Analogue2Record() As Boolean
            Get
                Return Me.analogue2RecordField
            End Get
            Set
                Me.analogue2RecordField = value
            End Set
        End Property
        
        Public Property Analogue2ValueName() As String
            Get
                Return Me.analogue2ValueNameField
            End Get
            Set
                Me.analogue2ValueNameField = value
            End Set
        End Property
        
        Public Property Analogue2ValueUnits() As String
            Get
                Return Me.analogue2ValueUnitsField
            End Get
            Set
                Me.analogue2ValueUnitsField = value
            End Set
        End Property
        
        Public Property Pulse1Record() As Boolean
            Get
                Return Me.pulse1RecordField
            End Get
            Set
                Me.pulse1RecordField = value
            End Set
        End Property
        
        Public Property Pulse1ValueName() As String
            Get
                Return Me.pulse1ValueNameField
            End Get
            Set
                Me.pulse1ValueNameField = value
            End Set
        End Property
        
        Public Property Pulse1ValueUnits() As String
            Get
                Return Me.pulse1ValueUnitsField
            End Get
            Set
                Me.pulse1ValueUnitsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A response value with a fraction, such as 2.5, is not a valid integer in XML, so
        ''' deserialization fails rather than rounding.
        ''' </summary>
        Public Property Pulse1RateCal() As Integer
            Get
                Return Me.pulse1RateCalField
            End Get
            Set
                ' Stored as given. Zero and negative calibration values are not rejected.
                Me.pulse1RateCalField = value
            End Set
        End Property
        
        Public Property Pulse1Total() As Boolean
            Get
                Return Me.pulse1TotalField
            End Get
            Set
                Me.pulse1TotalField = value
            End Set
        End Property
        
        Public Property Pulse2Record() As Boolean
            Get
                Return Me.pulse2RecordField
            End Get
            Set
                Me.pulse2RecordField = value
            End Set
        End Property
        
        Public Property Pulse2ValueName() As String
            Get
                Return Me.pulse2ValueNameField
            End Get
            Set
                Me.pulse2ValueNameField = value
            End Set
        End Property
        
        Public Property Pulse2ValueUnits() As String
            Get
                Return Me.pulse2ValueUnitsField
            End Get
            Set
                Me.pulse2ValueUnitsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same integer rules as Pulse1RateCal, applied to the second pulse input.
        ''' </summary>
        Public Property Pulse2RateCal() As Integer
            Get
                Return Me.pulse2RateCalField
            End Get
            Set
                Me.pulse2RateCalField = value
            End Set
        End Property
        
        Public Property Pulse2Total() As Boolean
            Get
                Return Me.pulse2TotalField
            End Get
            Set
                Me.pulse2TotalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Assigning 40000 from an Integer fails at the call with OverflowException before the
        ''' setter runs, so the field keeps its previous value.
        ''' </summary>
        Public Property Units() As Short
            Get
                Return Me.unitsField
            End Get
            Set
                ' value is already a Short here, so no conversion or overflow can happen inside
                ' the setter itself.
                Me.unitsField = value
            End Set
        End Property
        
        Public Property AntennaOffsetLeftRight() As Double
            Get
                Return Me.antennaOffsetLeftRightField
            End Get
            Set
                Me.antennaOffsetLeftRightField = value
            End Set
        End Property
        
        Public Property AntennaOffsetFrontBack() As Double
            Get
                Return Me.antennaOffsetFrontBackField
            End Get
            Set
                Me.antennaOffsetFrontBackField = value
            End Set
        End Property
        
        Public Property NotRecordOutsideBoundary() As Boolean
            Get
                Return Me.notRecordOutsideBoundaryField
            End Get
            Set
                Me.notRecordOutsideBoundaryField = value
            End Set
        End Property
        
        Public Property NotControlOutsideBoundary() As Boolean
            Get
                Return Me.notControlOutsideBoundaryField
            End Get
            Set
                Me.notControlOutsideBoundaryField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A response value outside the Short range cannot be read into this property, and
        ''' deserialization fails with an exception.
        ''' </summary>
        Public Property AdditionalBoundaryDistance() As Short
            Get
                Return Me.additionalBoundaryDistanceField
            End Get
            Set
                ' Stored without a sign check, so a negative distance passes through as given.
                Me.additionalBoundaryDistanceField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class EditFieldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The results array from the completed call, where element 0 is the return value. The
        ''' array reference is kept, not copied.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly creates these. The base class keeps the exception,
        ''' the cancelled flag and userState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Visual Basic requires the base constructor call to come first, before the results
            ' array is stored.
            MyBase.New(exception, cancelled, userState)
            ' The length is not checked here. With an empty array, Result would throw
            ' IndexOutOfRangeException once the error and cancellation checks pass.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' RaiseExceptionIfNecessary throws TargetInvocationException wrapping Error if the call
        ''' failed, and InvalidOperationException if it was cancelled. Check Error and Cancelled
        ''' before reading Result.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Runs before the array is touched, so a failed call never reaches results(0),
                ' which may be Nothing in that case.
                Me.RaiseExceptionIfNecessary
                ' If results(0) is Nothing, CType gives False, so an empty reply reads the same as
                ' a False answer.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetNumOfJobsForFarmCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the job count returned by GetNumOfJobsForFarm.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same constructor shape as the other event argument classes. The results reference is
        ''' stored as passed.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Integer count; same throwing rules as the other Result properties.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws TargetInvocationException first if the call failed, so a failure never
                ' shows up as a count of 0.
                Me.RaiseExceptionIfNecessary
                ' A Nothing in results(0) converts to 0 under CType, which cannot be told apart
                ' from a real count of zero.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class DeleteFarmCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the Boolean reply of DeleteFarm.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Gives the service's True or False reply. It throws rather than returning False when the
        ''' call failed or was cancelled.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' results(0) holds a boxed Boolean when the reply was read normally, and CType
                ' unboxes it.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetNumOfJobsForCustomerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the job count returned by GetNumOfJobsForCustomer.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Integer count; same throwing rules as the other Result properties.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                ' The error is checked before the cancellation, so a call that both failed and was
                ' cancelled throws TargetInvocationException.
                Me.RaiseExceptionIfNecessary
                ' Same conversion as the farm count: Nothing becomes 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class DeleteCustomerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the Boolean reply of DeleteCustomer.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws on failure or cancellation. Otherwise it returns the reply unboxed from
        ''' results(0).
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Under Option Strict Off this CType is checked only at run time, so a non-Boolean
                ' element would throw InvalidCastException here.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class MoveSingleJobToNewFieldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the Boolean reply of MoveSingleJobToNewField.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Same rules as the other Boolean Result properties: check Error and Cancelled first.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing in results(0) converts to False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class MoveJobsToNewFieldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the Boolean reply of MoveJobsToNewField.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' One Boolean for the whole call, so this result cannot show which individual job
        ''' succeeded.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class MoveJobToFieldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the Boolean reply of MoveJobToField.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading this repeatedly is cheap and gives the same value each time, because it only
        ''' reads the stored array.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetListOfLogFilesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the string array reply of GetListOfLogFiles.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns the stored array itself, so a change made by one handler is seen by any other
        ''' handler reading Result.
        ''' </summary>
        Public ReadOnly Property Result() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing in results(0) gives Nothing, not an empty array, so callers should
                ' check before looping over it.
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class DeleteLogFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the string reply of DeleteLogFile.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' A String result can be Nothing when the response carries no value.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Only a cast takes place, with no parsing or trimming of the text the service
                ' returned.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class EditJobDetailsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the Boolean reply of EditJobDetails.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns the reply, or throws if the call failed or was cancelled.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class EditJobDetailsNewCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the Boolean reply of EditJobDetailsNew, which is kept separate from
        ''' EditJobDetails.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Same throwing rules and Nothing-to-False conversion as EditJobDetails.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetListOfMasterRecordFilesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the string reply of GetListOfMasterRecordFiles. The list arrives as one
        ''' string, unlike the array returned for log files.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' No splitting takes place here. Any structure inside the string is left for the caller to
        ''' interpret.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetListOfScoutFilesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the single string reply of GetListOfScoutFiles.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns the string as received, or Nothing when the reply carried no value.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetMasterRecordFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the string reply of GetMasterRecordFile.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The whole reply is held in memory as one string, and this property hands back that same
        ''' instance on each read.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetScoutFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the string reply of GetScoutFile.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Same behaviour as GetMasterRecordFile's Result: one string, or Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class CheckForCorruptZipFilesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the string reply of CheckForCorruptZipFiles.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The text is returned as received. This class does not interpret it.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ChecLastLogFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the string reply of ChecLastLogFile.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws on failure or cancellation. Otherwise it gives the string, which may be Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SetCustomerSyncCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the Boolean reply of SetCustomerSync.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Gives the reply unboxed, with False when the element is missing.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SetFarmSyncCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the Boolean reply of SetFarmSync.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Same rules as SetCustomerSync's Result.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SetFieldSyncCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the Boolean reply of SetFieldSync.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Gives the reply, or throws first when Error is set or Cancelled is True.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SetBoundaryAsPrimaryCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the string reply of SetBoundaryAsPrimary. The reply is a string here,
        ''' not a Boolean.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' A String result can be Nothing when the response carries no value; same throwing rules
        ''' apply.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetMaxNumberOfFieldNoteLicensesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the Integer reply of GetMaxNumberOfFieldNoteLicenses.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Integer result; same throwing rules as the other Result properties.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing in results(0) gives 0, which reads the same as a real maximum of zero.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class TestPathCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the string reply of TestPath.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns the reply text unchanged, or Nothing. It throws if the call failed or was
        ''' cancelled.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace
