' Client-side proxy for a SOAP web service that downloads files as byte arrays and deletes, syncs,
' copies, archives or removes jobs on devices. Each operation comes as one blocking function and a
' pair of event-based asynchronous overloads. The blocking functions hand an ordered argument
' array to the inherited Invoke, which sends the request and returns an object array: the return
' value comes first, then any ByRef values in declaration order. The asynchronous overloads create
' a per-operation completion delegate on first use, cache it in a field and pass it to
' InvokeAsync. That callback wraps the InvokeCompletedEventArgs into an operation-specific
' EventArgs and raises the matching Completed event only when a handler is attached.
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
        
        ''' <summary>
        ''' The attribute fixes the SOAP action, the request and response namespaces, and the
        ''' literal, wrapped message shape. Invoke finds this attribute by looking up the method
        ''' name passed to it, so the method name and the string given to Invoke must be changed
        ''' together.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DownloadFileFromFolder", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DownloadFileFromFolder(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, ByVal Folder As String, ByRef ErrNo As Short, ByRef Message As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' ErrNo and Message are ByRef, so their current values are sent with the request as
            ' well as read back. Invoke matches array entries to parameters by position, so this
            ' order must follow the signature exactly.
            Dim results() As Object = Me.Invoke("DownloadFileFromFolder", New Object() {APIKey, UserGuid, Filename, Folder, ErrNo, Message})
            ' The response array holds the return value in slot 0 and the ByRef values after it in
            ' declaration order. A reply unpacked as {bytes, 3, "x"} leaves ErrNo = 3 and Message
            ' = "x" for the caller.
            ErrNo = CType(results(1),Short)
            Message = CType(results(2),String)
            ' The file content travels as base64 text, as the return attribute declares, and
            ' arrives here already decoded. If the service answers with a SOAP fault, Invoke
            ' throws before this point, and ErrNo and Message keep the values the caller passed
            ' in.
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' This overload starts the request with a Nothing user state. A Nothing state is not used
        ''' as a key, so several such calls can be outstanding at once, but their Completed events
        ''' cannot be told apart by state.
        ''' </summary>
        Public Overloads Sub DownloadFileFromFolderAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, ByVal Folder As String, ByVal ErrNo As Short, ByVal Message As String)
            Me.DownloadFileFromFolderAsync(APIKey, UserGuid, Filename, Folder, ErrNo, Message, Nothing)
        End Sub
        
        ''' <summary>
        ''' ErrNo and Message are ByVal here and are only sent to the service; their returned values
        ''' reach the caller through the results in the Completed event. A non-Nothing userState
        ''' must be unique among this proxy's running calls, or InvokeAsync raises an
        ''' ArgumentException.
        ''' </summary>
        Public Overloads Sub DownloadFileFromFolderAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, ByVal Folder As String, ByVal ErrNo As Short, ByVal Message As String, ByVal userState As Object)
            ' The completion delegate is built once and cached in a field, so each later
            ' asynchronous call for this operation reuses the same delegate instead of allocating
            ' a new one.
            If (Me.DownloadFileFromFolderOperationCompleted Is Nothing) Then
                Me.DownloadFileFromFolderOperationCompleted = AddressOf Me.OnDownloadFileFromFolderOperationCompleted
            End If
            ' InvokeAsync returns at once. The reply, any error and the cancel flag are delivered
            ' later to the cached callback, with userState passed through unchanged so the caller
            ' can match the completion to this request.
            Me.InvokeAsync("DownloadFileFromFolder", New Object() {APIKey, UserGuid, Filename, Folder, ErrNo, Message}, Me.DownloadFileFromFolderOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback: it receives the InvokeCompletedEventArgs typed as Object and
        ''' converts it into this operation's own event arguments.
        ''' </summary>
        Private Sub OnDownloadFileFromFolderOperationCompleted(ByVal arg As Object)
            ' The event's hidden backing field is Nothing when no handler is attached. In that
            ' case the reply, including any error, is dropped without notice.
            If (Not (Me.DownloadFileFromFolderCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results keeps the same layout as the blocking call (data, ErrNo, Message), but
                ' when Error is set or Cancelled is true the results are not valid, so handlers
                ' should check those first.
                RaiseEvent DownloadFileFromFolderCompleted(Me, New DownloadFileFromFolderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as the folder download, but the file is chosen by a device identifier instead
        ''' of by a filename and folder; the status still comes back through the two ByRef values.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DownloadDefsFileForDevice", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DownloadDefsFileForDevice(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByRef ErrNo As Short, ByRef Message As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Five entries here against six in the folder download: DeviceGuid must stay third,
            ' because a shifted position would send the value under the wrong parameter.
            Dim results() As Object = Me.Invoke("DownloadDefsFileForDevice", New Object() {APIKey, UserGuid, DeviceGuid, ErrNo, Message})
            ErrNo = CType(results(1),Short)
            Message = CType(results(2),String)
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' Starts the request without a state object; the Completed handler then sees Nothing as
        ''' UserState.
        ''' </summary>
        Public Overloads Sub DownloadDefsFileForDeviceAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal ErrNo As Short, ByVal Message As String)
            Me.DownloadDefsFileForDeviceAsync(APIKey, UserGuid, DeviceGuid, ErrNo, Message, Nothing)
        End Sub
        
        ''' <summary>
        ''' An error on the service side does not throw from this method; it surfaces later as the
        ''' Error of the event arguments.
        ''' </summary>
        Public Overloads Sub DownloadDefsFileForDeviceAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal ErrNo As Short, ByVal Message As String, ByVal userState As Object)
            If (Me.DownloadDefsFileForDeviceOperationCompleted Is Nothing) Then
                Me.DownloadDefsFileForDeviceOperationCompleted = AddressOf Me.OnDownloadDefsFileForDeviceOperationCompleted
            End If
            Me.InvokeAsync("DownloadDefsFileForDevice", New Object() {APIKey, UserGuid, DeviceGuid, ErrNo, Message}, Me.DownloadDefsFileForDeviceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises DownloadDefsFileForDeviceCompleted with results in the order data, ErrNo,
        ''' Message, matching the blocking call.
        ''' </summary>
        Private Sub OnDownloadDefsFileForDeviceOperationCompleted(ByVal arg As Object)
            If (Not (Me.DownloadDefsFileForDeviceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DownloadDefsFileForDeviceCompleted(Me, New DownloadDefsFileForDeviceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same four inputs and two status outputs as DownloadFileFromFolder, differing only in the
        ''' operation name it invokes; the reply is still a base64-decoded byte array, not an XML
        ''' object.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DownloadFileFromFolderAsXML", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DownloadFileFromFolderAsXML(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, ByVal Folder As String, ByRef ErrNo As Short, ByRef Message As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' The string names the proxy method whose attribute drives serialization, so it must
            ' match this function's name.
            Dim results() As Object = Me.Invoke("DownloadFileFromFolderAsXML", New Object() {APIKey, UserGuid, Filename, Folder, ErrNo, Message})
            ErrNo = CType(results(1),Short)
            Message = CType(results(2),String)
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' Starts the request without a state object, so overlapping calls are allowed but cannot
        ''' be cancelled or told apart by state.
        ''' </summary>
        Public Overloads Sub DownloadFileFromFolderAsXMLAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, ByVal Folder As String, ByVal ErrNo As Short, ByVal Message As String)
            Me.DownloadFileFromFolderAsXMLAsync(APIKey, UserGuid, Filename, Folder, ErrNo, Message, Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches the delegate on the first call; the field stays set for the lifetime of this
        ''' proxy instance.
        ''' </summary>
        Public Overloads Sub DownloadFileFromFolderAsXMLAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, ByVal Folder As String, ByVal ErrNo As Short, ByVal Message As String, ByVal userState As Object)
            If (Me.DownloadFileFromFolderAsXMLOperationCompleted Is Nothing) Then
                Me.DownloadFileFromFolderAsXMLOperationCompleted = AddressOf Me.OnDownloadFileFromFolderAsXMLOperationCompleted
            End If
            Me.InvokeAsync("DownloadFileFromFolderAsXML", New Object() {APIKey, UserGuid, Filename, Folder, ErrNo, Message}, Me.DownloadFileFromFolderAsXMLOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Nothing is raised when no handler is subscribed; the callback only forwards the outcome
        ''' to the event.
        ''' </summary>
        Private Sub OnDownloadFileFromFolderAsXMLOperationCompleted(ByVal arg As Object)
            If (Not (Me.DownloadFileFromFolderAsXMLCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DownloadFileFromFolderAsXMLCompleted(Me, New DownloadFileFromFolderAsXMLCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same call shape as DownloadFileFromFolder, with its own operation name; the bytes are
        ''' returned exactly as the serializer decodes them.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DownloadNonZipFileFromFolder", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DownloadNonZipFileFromFolder(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, ByVal Folder As String, ByRef ErrNo As Short, ByRef Message As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' If the service replies without the ByRef elements, the casts below turn the missing
            ' values into 0 and Nothing instead of failing.
            Dim results() As Object = Me.Invoke("DownloadNonZipFileFromFolder", New Object() {APIKey, UserGuid, Filename, Folder, ErrNo, Message})
            ErrNo = CType(results(1),Short)
            Message = CType(results(2),String)
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' Starts the request without a state object, then delegates to the full overload below.
        ''' </summary>
        Public Overloads Sub DownloadNonZipFileFromFolderAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, ByVal Folder As String, ByVal ErrNo As Short, ByVal Message As String)
            Me.DownloadNonZipFileFromFolderAsync(APIKey, UserGuid, Filename, Folder, ErrNo, Message, Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses the same state-key rule as the other asynchronous overloads: a reused, non-Nothing
        ''' userState fails while its earlier call is still running.
        ''' </summary>
        Public Overloads Sub DownloadNonZipFileFromFolderAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, ByVal Folder As String, ByVal ErrNo As Short, ByVal Message As String, ByVal userState As Object)
            If (Me.DownloadNonZipFileFromFolderOperationCompleted Is Nothing) Then
                Me.DownloadNonZipFileFromFolderOperationCompleted = AddressOf Me.OnDownloadNonZipFileFromFolderOperationCompleted
            End If
            Me.InvokeAsync("DownloadNonZipFileFromFolder", New Object() {APIKey, UserGuid, Filename, Folder, ErrNo, Message}, Me.DownloadNonZipFileFromFolderOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Copies Results, Error, Cancelled and UserState from the framework arguments into the
        ''' typed arguments for DownloadNonZipFileFromFolderCompleted.
        ''' </summary>
        Private Sub OnDownloadNonZipFileFromFolderOperationCompleted(ByVal arg As Object)
            If (Not (Me.DownloadNonZipFileFromFolderCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DownloadNonZipFileFromFolderCompleted(Me, New DownloadNonZipFileFromFolderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the fewest inputs of the downloads, only the key and the user identifier, so the
        ''' array below has four entries and ErrNo sits third.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DownloadDefsFile", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DownloadDefsFile(ByVal APIKey As String, ByVal UserGuid As String, ByRef ErrNo As Short, ByRef Message As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Although ErrNo is third in the request, it is still read from slot 1 of the
            ' response, because slot 0 there is the return value.
            Dim results() As Object = Me.Invoke("DownloadDefsFile", New Object() {APIKey, UserGuid, ErrNo, Message})
            ErrNo = CType(results(1),Short)
            Message = CType(results(2),String)
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' Starts the request without a state object; the Completed handler receives Nothing as
        ''' UserState.
        ''' </summary>
        Public Overloads Sub DownloadDefsFileAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal ErrNo As Short, ByVal Message As String)
            Me.DownloadDefsFileAsync(APIKey, UserGuid, ErrNo, Message, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback is attached once per proxy instance; parallel requests share it and are
        ''' told apart only by userState.
        ''' </summary>
        Public Overloads Sub DownloadDefsFileAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal ErrNo As Short, ByVal Message As String, ByVal userState As Object)
            If (Me.DownloadDefsFileOperationCompleted Is Nothing) Then
                Me.DownloadDefsFileOperationCompleted = AddressOf Me.OnDownloadDefsFileOperationCompleted
            End If
            Me.InvokeAsync("DownloadDefsFile", New Object() {APIKey, UserGuid, ErrNo, Message}, Me.DownloadDefsFileOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the completion data for DownloadDefsFileCompleted; handlers run on the context
        ''' that InvokeAsync captured when the call started.
        ''' </summary>
        Private Sub OnDownloadDefsFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.DownloadDefsFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DownloadDefsFileCompleted(Me, New DownloadDefsFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The file is located by filename plus device identifier, in that order, rather than by
        ''' folder.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DownloadFileFromDeviceFolder", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DownloadFileFromDeviceFolder(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, ByVal DeviceGuid As String, ByRef ErrNo As Short, ByRef Message As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Filename third and DeviceGuid fourth; swapping them still compiles, because both are
            ' strings, but sends the wrong values.
            Dim results() As Object = Me.Invoke("DownloadFileFromDeviceFolder", New Object() {APIKey, UserGuid, Filename, DeviceGuid, ErrNo, Message})
            ErrNo = CType(results(1),Short)
            Message = CType(results(2),String)
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' Starts the request without a state object, then delegates to the full overload.
        ''' </summary>
        Public Overloads Sub DownloadFileFromDeviceFolderAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, ByVal DeviceGuid As String, ByVal ErrNo As Short, ByVal Message As String)
            Me.DownloadFileFromDeviceFolderAsync(APIKey, UserGuid, Filename, DeviceGuid, ErrNo, Message, Nothing)
        End Sub
        
        ''' <summary>
        ''' Once this call has started, its result arrives only through
        ''' DownloadFileFromDeviceFolderCompleted.
        ''' </summary>
        Public Overloads Sub DownloadFileFromDeviceFolderAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, ByVal DeviceGuid As String, ByVal ErrNo As Short, ByVal Message As String, ByVal userState As Object)
            If (Me.DownloadFileFromDeviceFolderOperationCompleted Is Nothing) Then
                Me.DownloadFileFromDeviceFolderOperationCompleted = AddressOf Me.OnDownloadFileFromDeviceFolderOperationCompleted
            End If
            Me.InvokeAsync("DownloadFileFromDeviceFolder", New Object() {APIKey, UserGuid, Filename, DeviceGuid, ErrNo, Message}, Me.DownloadFileFromDeviceFolderOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Results slot 0 holds the bytes, slot 1 ErrNo and slot 2 Message, as in the blocking
        ''' version.
        ''' </summary>
        Private Sub OnDownloadFileFromDeviceFolderOperationCompleted(ByVal arg As Object)
            If (Not (Me.DownloadFileFromDeviceFolderCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DownloadFileFromDeviceFolderCompleted(Me, New DownloadFileFromDeviceFolderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns only a Boolean and has no ByRef status values, so the response array has a
        ''' single meaningful slot.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeleteJobByGuid", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteJobByGuid(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobGuid As String) As Boolean
            ' A Nothing in slot 0 converts to False, so an empty reply cannot be told apart from a
            ' reported failure.
            Dim results() As Object = Me.Invoke("DeleteJobByGuid", New Object() {APIKey, UserGuid, JobGuid})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub DeleteJobByGuidAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobGuid As String)
            Me.DeleteJobByGuidAsync(APIKey, UserGuid, JobGuid, Nothing)
        End Sub
        
        ''' <summary>
        ''' Follows the same delegate caching and userState rules as the downloads; only the
        ''' argument array differs.
        ''' </summary>
        Public Overloads Sub DeleteJobByGuidAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobGuid As String, ByVal userState As Object)
            If (Me.DeleteJobByGuidOperationCompleted Is Nothing) Then
                Me.DeleteJobByGuidOperationCompleted = AddressOf Me.OnDeleteJobByGuidOperationCompleted
            End If
            Me.InvokeAsync("DeleteJobByGuid", New Object() {APIKey, UserGuid, JobGuid}, Me.DeleteJobByGuidOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Results here carry just the Boolean in slot 0.
        ''' </summary>
        Private Sub OnDeleteJobByGuidOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteJobByGuidCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteJobByGuidCompleted(Me, New DeleteJobByGuidCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Accepts several job identifiers at once as a string array, which the serializer sends as
        ''' a list of child elements, one per entry.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeleteJob", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteJob(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobGuidList() As String) As Boolean
            ' The array itself is one argument, so the request array has three entries whatever
            ' the number of job identifiers.
            Dim results() As Object = Me.Invoke("DeleteJob", New Object() {APIKey, UserGuid, JobGuidList})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub DeleteJobAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobGuidList() As String)
            Me.DeleteJobAsync(APIKey, UserGuid, JobGuidList, Nothing)
        End Sub
        
        ''' <summary>
        ''' The caller's array is handed to InvokeAsync as is; changing its contents before the call
        ''' completes may change what is sent.
        ''' </summary>
        Public Overloads Sub DeleteJobAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobGuidList() As String, ByVal userState As Object)
            If (Me.DeleteJobOperationCompleted Is Nothing) Then
                Me.DeleteJobOperationCompleted = AddressOf Me.OnDeleteJobOperationCompleted
            End If
            Me.InvokeAsync("DeleteJob", New Object() {APIKey, UserGuid, JobGuidList}, Me.DeleteJobOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises DeleteJobCompleted with the single Boolean result.
        ''' </summary>
        Private Sub OnDeleteJobOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteJobCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteJobCompleted(Me, New DeleteJobCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike DeleteJob, the identifiers arrive as one string; this proxy neither splits nor
        ''' checks it and sends the text as given.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeleteJobCSV", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteJobCSV(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobGuidList As String) As Boolean
            ' A CSV of "a,b" and an array {"a","b"} produce different messages: one text element
            ' here, two elements in DeleteJob.
            Dim results() As Object = Me.Invoke("DeleteJobCSV", New Object() {APIKey, UserGuid, JobGuidList})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub DeleteJobCSVAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobGuidList As String)
            Me.DeleteJobCSVAsync(APIKey, UserGuid, JobGuidList, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the request through InvokeAsync with the cached DeleteJobCSV callback; the result
        ''' comes back only through DeleteJobCSVCompleted.
        ''' </summary>
        Public Overloads Sub DeleteJobCSVAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobGuidList As String, ByVal userState As Object)
            If (Me.DeleteJobCSVOperationCompleted Is Nothing) Then
                Me.DeleteJobCSVOperationCompleted = AddressOf Me.OnDeleteJobCSVOperationCompleted
            End If
            Me.InvokeAsync("DeleteJobCSV", New Object() {APIKey, UserGuid, JobGuidList}, Me.DeleteJobCSVOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteJobCSVOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteJobCSVCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteJobCSVCompleted(Me, New DeleteJobCSVCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a job identifier and a device identifier and returns the service's Boolean
        ''' outcome.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SyncJobWithDevice", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SyncJobWithDevice(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobGuid As String, ByVal DeviceGuid As String) As Boolean
            ' JobGuid comes before DeviceGuid in this array, and the same order is used by
            ' CopyJobToDeviceArchive below.
            Dim results() As Object = Me.Invoke("SyncJobWithDevice", New Object() {APIKey, UserGuid, JobGuid, DeviceGuid})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub SyncJobWithDeviceAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobGuid As String, ByVal DeviceGuid As String)
            Me.SyncJobWithDeviceAsync(APIKey, UserGuid, JobGuid, DeviceGuid, Nothing)
        End Sub
        
        ''' <summary>
        ''' On the first call the delegate field is Nothing and is filled; later calls skip the
        ''' assignment.
        ''' </summary>
        Public Overloads Sub SyncJobWithDeviceAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobGuid As String, ByVal DeviceGuid As String, ByVal userState As Object)
            If (Me.SyncJobWithDeviceOperationCompleted Is Nothing) Then
                Me.SyncJobWithDeviceOperationCompleted = AddressOf Me.OnSyncJobWithDeviceOperationCompleted
            End If
            Me.InvokeAsync("SyncJobWithDevice", New Object() {APIKey, UserGuid, JobGuid, DeviceGuid}, Me.SyncJobWithDeviceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The event fires only with a subscriber; otherwise the Boolean result is discarded.
        ''' </summary>
        Private Sub OnSyncJobWithDeviceOperationCompleted(ByVal arg As Object)
            If (Not (Me.SyncJobWithDeviceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SyncJobWithDeviceCompleted(Me, New SyncJobWithDeviceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same inputs and Boolean result as SyncJobWithDevice; only the invoked operation differs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CopyJobToDeviceArchive", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CopyJobToDeviceArchive(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobGuid As String, ByVal DeviceGuid As String) As Boolean
            ' A transport or SOAP failure throws from Invoke instead of returning False, so
            ' callers need both an exception path and a False path.
            Dim results() As Object = Me.Invoke("CopyJobToDeviceArchive", New Object() {APIKey, UserGuid, JobGuid, DeviceGuid})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub CopyJobToDeviceArchiveAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobGuid As String, ByVal DeviceGuid As String)
            Me.CopyJobToDeviceArchiveAsync(APIKey, UserGuid, JobGuid, DeviceGuid, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts CopyJobToDeviceArchive through InvokeAsync with the cached callback and the
        ''' caller's state.
        ''' </summary>
        Public Overloads Sub CopyJobToDeviceArchiveAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobGuid As String, ByVal DeviceGuid As String, ByVal userState As Object)
            If (Me.CopyJobToDeviceArchiveOperationCompleted Is Nothing) Then
                Me.CopyJobToDeviceArchiveOperationCompleted = AddressOf Me.OnCopyJobToDeviceArchiveOperationCompleted
            End If
            Me.InvokeAsync("CopyJobToDeviceArchive", New Object() {APIKey, UserGuid, JobGuid, DeviceGuid}, Me.CopyJobToDeviceArchiveOperationCompleted, userState)
        End Sub
        
        Private Sub OnCopyJobToDeviceArchiveOperationCompleted(ByVal arg As Object)
            If (Not (Me.CopyJobToDeviceArchiveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CopyJobToDeviceArchiveCompleted(Me, New CopyJobToDeviceArchiveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The job is identified by its file name rather than by a job identifier, with the device
        ''' identifier fourth.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RemoveXMLVRTJobFromDevice", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RemoveXMLVRTJobFromDevice(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobFilename As String, ByVal DeviceGuid As String) As Boolean
            ' JobFilename is sent as given; no path or extension handling happens in this proxy.
            Dim results() As Object = Me.Invoke("RemoveXMLVRTJobFromDevice", New Object() {APIKey, UserGuid, JobFilename, DeviceGuid})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub RemoveXMLVRTJobFromDeviceAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobFilename As String, ByVal DeviceGuid As String)
            Me.RemoveXMLVRTJobFromDeviceAsync(APIKey, UserGuid, JobFilename, DeviceGuid, Nothing)
        End Sub
        
        ''' <summary>
        ''' Each completion arrives through RemoveXMLVRTJobFromDeviceCompleted, carrying the
        ''' caller's userState.
        ''' </summary>
        Public Overloads Sub RemoveXMLVRTJobFromDeviceAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal JobFilename As String, ByVal DeviceGuid As String, ByVal userState As Object)
            If (Me.RemoveXMLVRTJobFromDeviceOperationCompleted Is Nothing) Then
                Me.RemoveXMLVRTJobFromDeviceOperationCompleted = AddressOf Me.OnRemoveXMLVRTJobFromDeviceOperationCompleted
            End If
            Me.InvokeAsync("RemoveXMLVRTJobFromDevice", New Object() {APIKey, UserGuid, JobFilename, DeviceGuid}, Me.RemoveXMLVRTJobFromDeviceOperationCompleted, userState)
        End Sub
        
        Private Sub OnRemoveXMLVRTJobFromDeviceOperationCompleted(ByVal arg As Object)
            If (Not (Me.RemoveXMLVRTJobFromDeviceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RemoveXMLVRTJobFromDeviceCompleted(Me, New RemoveXMLVRTJobFromDeviceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same argument order as RemoveXMLVRTJobFromDevice (filename, then device) with its own
        ''' operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RemoveCompletedJobFromDevice", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RemoveCompletedJobFromDevice(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, ByVal DeviceGuid As String) As Boolean
            ' The result is read from slot 0 only; there are no output parameters to unpack.
            Dim results() As Object = Me.Invoke("RemoveCompletedJobFromDevice", New Object() {APIKey, UserGuid, Filename, DeviceGuid})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub RemoveCompletedJobFromDeviceAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, ByVal DeviceGuid As String)
            Me.RemoveCompletedJobFromDeviceAsync(APIKey, UserGuid, Filename, DeviceGuid, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily attaches the completion callback, then queues the request.
        ''' </summary>
        Public Overloads Sub RemoveCompletedJobFromDeviceAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, ByVal DeviceGuid As String, ByVal userState As Object)
            If (Me.RemoveCompletedJobFromDeviceOperationCompleted Is Nothing) Then
                Me.RemoveCompletedJobFromDeviceOperationCompleted = AddressOf Me.OnRemoveCompletedJobFromDeviceOperationCompleted
            End If
            Me.InvokeAsync("RemoveCompletedJobFromDevice", New Object() {APIKey, UserGuid, Filename, DeviceGuid}, Me.RemoveCompletedJobFromDeviceOperationCompleted, userState)
        End Sub
        
        Private Sub OnRemoveCompletedJobFromDeviceOperationCompleted(ByVal arg As Object)
            If (Not (Me.RemoveCompletedJobFromDeviceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RemoveCompletedJobFromDeviceCompleted(Me, New RemoveCompletedJobFromDeviceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shares the filename-and-device signature of RemoveCompletedJobFromDevice, so a call
        ''' meant for one compiles against the other without warning.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ArchiveCompletedJobForDevice", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ArchiveCompletedJobForDevice(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, ByVal DeviceGuid As String) As Boolean
            ' Slot 0 of the response holds the Boolean outcome, converted with CType.
            Dim results() As Object = Me.Invoke("ArchiveCompletedJobForDevice", New Object() {APIKey, UserGuid, Filename, DeviceGuid})
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Starts the request without a state object, so the Completed handler sees Nothing as
        ''' UserState.
        ''' </summary>
        Public Overloads Sub ArchiveCompletedJobForDeviceAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, ByVal DeviceGuid As String)
            Me.ArchiveCompletedJobForDeviceAsync(APIKey, UserGuid, Filename, DeviceGuid, Nothing)
        End Sub
    End Class
    
End Namespace
