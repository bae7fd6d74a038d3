' A client proxy for a SOAP web service that counts, uploads and lists files and asks the server
' for zip download links. Each remote operation comes as a blocking method plus two Async
' overloads. A blocking method sends its arguments through Invoke and casts the result array back
' to typed values. An Async overload sends the same arguments through InvokeAsync with a callback
' delegate that is stored on first use. When the reply arrives, that private callback wraps the
' framework's InvokeCompletedEventArgs in an operation-specific args object and raises the
' matching Completed event.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace BBCoreWS
    
    Partial Public Class BlackBoxCore
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for the zip-count request. InvokeAsync hands it an
        ''' InvokeCompletedEventArgs boxed as Object, which is why the CType below is needed. The
        ''' framework posts this call to the synchronization context captured when the request
        ''' started, so on a UI thread the event fires on that thread.
        ''' </summary>
        Private Sub OnGetNoOfFilesInMasterRecordFolderZipOperationCompleted(ByVal arg As Object)
            ' Checking the event's backing delegate first means that when nobody has subscribed,
            ' no args object is built and the result is simply dropped.
            If (Not (Me.GetNoOfFilesInMasterRecordFolderZipCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on unchanged. If the call
                ' failed or was cancelled, reading the typed result from the args is expected to
                ' throw rather than return a value, so handlers should test Error and Cancelled
                ' first.
                RaiseEvent GetNoOfFilesInMasterRecordFolderZipCompleted(Me, New GetNoOfFilesInMasterRecordFolderZipCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Document/literal, wrapped style: the request body is one element named after the
        ''' operation, in the RequestNamespace given here, with one child element per parameter in
        ''' declaration order. The first string is sent as the SOAPAction header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetNoOfFilesInMasterRecordFolderTxt", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNoOfFilesInMasterRecordFolderTxt(ByVal APIKey As String, ByVal UserGuid As String) As Long
            ' Invoke uses this string to find this method by reflection and read its SOAP and XML
            ' attributes, so the string must match the method's own name. The object array must
            ' list the arguments in the same order as the parameters. A SOAP fault from the server
            ' comes back as a SoapException, and transport errors surface as WebException.
            Dim results() As Object = Me.Invoke("GetNoOfFilesInMasterRecordFolderTxt", New Object() {APIKey, UserGuid})
            ' Element 0 of the result array holds the operation's return value. Because Option
            ' Strict is Off, CType does the conversion at run time, and a Nothing element becomes
            ' 0 here rather than an error.
            Return CType(results(0),Long)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as userState, so completions from several
        ''' concurrent calls of this kind cannot be told apart by userState.
        ''' </summary>
        Public Overloads Sub GetNoOfFilesInMasterRecordFolderTxtAsync(ByVal APIKey As String, ByVal UserGuid As String)
            Me.GetNoOfFilesInMasterRecordFolderTxtAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState travels untouched to the Completed event args, and it is also the key
        ''' CancelAsync uses to cancel this pending call.
        ''' </summary>
        Public Overloads Sub GetNoOfFilesInMasterRecordFolderTxtAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            ' The callback delegate is created lazily on the first async call and then reused, so
            ' later calls allocate no new delegate.
            If (Me.GetNoOfFilesInMasterRecordFolderTxtOperationCompleted Is Nothing) Then
                Me.GetNoOfFilesInMasterRecordFolderTxtOperationCompleted = AddressOf Me.OnGetNoOfFilesInMasterRecordFolderTxtOperationCompleted
            End If
            ' InvokeAsync returns at once. The operation name string again selects the blocking
            ' method's metadata, so the async path serializes exactly like the blocking one.
            Me.InvokeAsync("GetNoOfFilesInMasterRecordFolderTxt", New Object() {APIKey, UserGuid}, Me.GetNoOfFilesInMasterRecordFolderTxtOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for the text-folder count. It follows the same path as the zip-count
        ''' callback: unbox the framework args, then raise the typed event only if a handler is
        ''' attached.
        ''' </summary>
        Private Sub OnGetNoOfFilesInMasterRecordFolderTxtOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetNoOfFilesInMasterRecordFolderTxtCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNoOfFilesInMasterRecordFolderTxtCompleted(Me, New GetNoOfFilesInMasterRecordFolderTxtCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the server's file count for the inbox, sent as a 64-bit Long. Only the API key
        ''' and user GUID identify whose inbox is counted.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetNoOfFilesInInbox", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNoOfFilesInInbox(ByVal APIKey As String, ByVal UserGuid As String) As Long
            ' Arguments go out positionally as APIKey then UserGuid, matching the parameter order
            ' above.
            Dim results() As Object = Me.Invoke("GetNoOfFilesInInbox", New Object() {APIKey, UserGuid})
            Return CType(results(0),Long)
        End Function
        
        ''' <summary>
        ''' Overload without userState. It delegates to the three-argument form with Nothing.
        ''' </summary>
        Public Overloads Sub GetNoOfFilesInInboxAsync(ByVal APIKey As String, ByVal UserGuid As String)
            Me.GetNoOfFilesInInboxAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        ''' <summary>
        ''' The first call stores the callback in the field, and every later call reuses it.
        ''' </summary>
        Public Overloads Sub GetNoOfFilesInInboxAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            If (Me.GetNoOfFilesInInboxOperationCompleted Is Nothing) Then
                Me.GetNoOfFilesInInboxOperationCompleted = AddressOf Me.OnGetNoOfFilesInInboxOperationCompleted
            End If
            Me.InvokeAsync("GetNoOfFilesInInbox", New Object() {APIKey, UserGuid}, Me.GetNoOfFilesInInboxOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetNoOfFilesInInboxCompleted with the reply. The result stays inside
        ''' invokeArgs.Results until a handler reads it through the typed args.
        ''' </summary>
        Private Sub OnGetNoOfFilesInInboxOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetNoOfFilesInInboxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNoOfFilesInInboxCompleted(Me, New GetNoOfFilesInInboxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Data is marked base64Binary, so the byte array is sent as base64 text, which is four
        ''' characters for every three bytes. For example, a 3,000,000-byte file becomes a
        ''' 4,000,000-character element. ErrNo and Message are ByRef, so the response carries them
        ''' back as extra output values.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UploadFileToDeviceFolder", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadFileToDeviceFolder(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal Filename As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal Data() As Byte, ByVal Folder As String, ByRef ErrNo As Short, ByRef Message As String) As Boolean
            ' ErrNo and Message go into the request with whatever values the caller currently
            ' holds. This is because in/out parameters are serialized in both directions.
            Dim results() As Object = Me.Invoke("UploadFileToDeviceFolder", New Object() {APIKey, UserGuid, DeviceGuid, Filename, Data, Folder, ErrNo, Message})
            ' In a wrapped response the array holds the return value first, then the ByRef
            ' parameters in declaration order. So index 1 is ErrNo and index 2 is Message, and
            ' adding or reordering ByRef parameters shifts these indices.
            ErrNo = CType(results(1),Short)
            Message = CType(results(2),String)
            ' The Boolean result is read last, after the two out values have been written back
            ' into the caller's variables.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' In the async overloads ErrNo and Message are ByVal: they only supply request values. The
        ''' server's returned values reach the caller only through the Completed event args.
        ''' </summary>
        Public Overloads Sub UploadFileToDeviceFolderAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal Filename As String, ByVal Data() As Byte, ByVal Folder As String, ByVal ErrNo As Short, ByVal Message As String)
            Me.UploadFileToDeviceFolderAsync(APIKey, UserGuid, DeviceGuid, Filename, Data, Folder, ErrNo, Message, Nothing)
        End Sub
        
        ''' <summary>
        ''' Data carries no base64Binary attribute here, but InvokeAsync looks up metadata by
        ''' operation name, so the bytes are still encoded as base64 as in the blocking method.
        ''' </summary>
        Public Overloads Sub UploadFileToDeviceFolderAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal Filename As String, ByVal Data() As Byte, ByVal Folder As String, ByVal ErrNo As Short, ByVal Message As String, ByVal userState As Object)
            If (Me.UploadFileToDeviceFolderOperationCompleted Is Nothing) Then
                Me.UploadFileToDeviceFolderOperationCompleted = AddressOf Me.OnUploadFileToDeviceFolderOperationCompleted
            End If
            ' The array order mirrors the blocking method exactly (APIKey, UserGuid, DeviceGuid,
            ' Filename, Data, Folder, ErrNo, Message). A mismatch would put the wrong values into
            ' the wrong XML elements.
            Me.InvokeAsync("UploadFileToDeviceFolder", New Object() {APIKey, UserGuid, DeviceGuid, Filename, Data, Folder, ErrNo, Message}, Me.UploadFileToDeviceFolderOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for a device-folder upload. invokeArgs.Results holds the same
        ''' three-element array the blocking call reads: the Boolean outcome, ErrNo and Message.
        ''' </summary>
        Private Sub OnUploadFileToDeviceFolderOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadFileToDeviceFolderCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole results array is passed on, so the typed args can expose the returned
                ' ErrNo and Message as well as the Boolean outcome.
                RaiseEvent UploadFileToDeviceFolderCompleted(Me, New UploadFileToDeviceFolderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Like the device-folder upload but without a DeviceGuid, so the target folder is picked
        ''' only by the Folder string for this user.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UploadFileToFolder", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadFileToFolder(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal Data() As Byte, ByVal Folder As String, ByRef ErrNo As Short, ByRef Message As String) As Boolean
            ' Seven request values. ErrNo and Message are sent with their current values before
            ' the server overwrites them in the reply.
            Dim results() As Object = Me.Invoke("UploadFileToFolder", New Object() {APIKey, UserGuid, Filename, Data, Folder, ErrNo, Message})
            ' Same layout as the other uploads: results(1) is ErrNo and results(2) is Message.
            ErrNo = CType(results(1),Short)
            Message = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState to the full overload.
        ''' </summary>
        Public Overloads Sub UploadFileToFolderAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, ByVal Data() As Byte, ByVal Folder As String, ByVal ErrNo As Short, ByVal Message As String)
            Me.UploadFileToFolderAsync(APIKey, UserGuid, Filename, Data, Folder, ErrNo, Message, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback field is filled only if it is still Nothing, then the request is queued
        ''' with the caller's userState.
        ''' </summary>
        Public Overloads Sub UploadFileToFolderAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, ByVal Data() As Byte, ByVal Folder As String, ByVal ErrNo As Short, ByVal Message As String, ByVal userState As Object)
            If (Me.UploadFileToFolderOperationCompleted Is Nothing) Then
                Me.UploadFileToFolderOperationCompleted = AddressOf Me.OnUploadFileToFolderOperationCompleted
            End If
            Me.InvokeAsync("UploadFileToFolder", New Object() {APIKey, UserGuid, Filename, Data, Folder, ErrNo, Message}, Me.UploadFileToFolderOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises UploadFileToFolderCompleted only when a handler is attached. Otherwise the
        ''' upload's result is dropped.
        ''' </summary>
        Private Sub OnUploadFileToFolderOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadFileToFolderCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UploadFileToFolderCompleted(Me, New UploadFileToFolderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Inbox upload: it takes neither a folder nor a device, only the user, file name and
        ''' base64-encoded bytes, and returns success plus ErrNo and Message.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UploadFileToInbox", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadFileToInbox(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal Data() As Byte, ByRef ErrNo As Short, ByRef Message As String) As Boolean
            ' Six values in order. Data sits fourth, before the two in/out parameters.
            Dim results() As Object = Me.Invoke("UploadFileToInbox", New Object() {APIKey, UserGuid, Filename, Data, ErrNo, Message})
            ' The server-set error number and message are copied back into the caller's ByRef
            ' variables before the Boolean is returned.
            ErrNo = CType(results(1),Short)
            Message = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Overload with no userState, forwarding Nothing.
        ''' </summary>
        Public Overloads Sub UploadFileToInboxAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, ByVal Data() As Byte, ByVal ErrNo As Short, ByVal Message As String)
            Me.UploadFileToInboxAsync(APIKey, UserGuid, Filename, Data, ErrNo, Message, Nothing)
        End Sub
        
        ''' <summary>
        ''' As with the other uploads, ErrNo and Message here are request values only. Their
        ''' returned values arrive in the completion event args.
        ''' </summary>
        Public Overloads Sub UploadFileToInboxAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Filename As String, ByVal Data() As Byte, ByVal ErrNo As Short, ByVal Message As String, ByVal userState As Object)
            If (Me.UploadFileToInboxOperationCompleted Is Nothing) Then
                Me.UploadFileToInboxOperationCompleted = AddressOf Me.OnUploadFileToInboxOperationCompleted
            End If
            Me.InvokeAsync("UploadFileToInbox", New Object() {APIKey, UserGuid, Filename, Data, ErrNo, Message}, Me.UploadFileToInboxOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the upload reply in UploadFileToInboxCompletedEventArgs and raises the event if
        ''' anyone listens.
        ''' </summary>
        Private Sub OnUploadFileToInboxOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadFileToInboxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UploadFileToInboxCompleted(Me, New UploadFileToInboxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The first of several device-folder listings that share one signature and differ only in
        ''' operation name. Each returns the server's file names as a String array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfFilesFromDeviceFolderBBA", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfFilesFromDeviceFolderBBA(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String) As String()
            ' Device listings send three values in order: APIKey, UserGuid, DeviceGuid.
            Dim results() As Object = Me.Invoke("GetListOfFilesFromDeviceFolderBBA", New Object() {APIKey, UserGuid, DeviceGuid})
            ' If the reply carries no array, CType yields Nothing rather than an empty array, so
            ' callers should test for Nothing before iterating.
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Forwards to the four-argument overload with a Nothing userState.
        ''' </summary>
        Public Overloads Sub GetListOfFilesFromDeviceFolderBBAAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String)
            Me.GetListOfFilesFromDeviceFolderBBAAsync(APIKey, UserGuid, DeviceGuid, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback delegate is created once on first use, then the listing request is started
        ''' without blocking.
        ''' </summary>
        Public Overloads Sub GetListOfFilesFromDeviceFolderBBAAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal userState As Object)
            If (Me.GetListOfFilesFromDeviceFolderBBAOperationCompleted Is Nothing) Then
                Me.GetListOfFilesFromDeviceFolderBBAOperationCompleted = AddressOf Me.OnGetListOfFilesFromDeviceFolderBBAOperationCompleted
            End If
            Me.InvokeAsync("GetListOfFilesFromDeviceFolderBBA", New Object() {APIKey, UserGuid, DeviceGuid}, Me.GetListOfFilesFromDeviceFolderBBAOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback that raises the typed event carrying the returned String array.
        ''' </summary>
        Private Sub OnGetListOfFilesFromDeviceFolderBBAOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListOfFilesFromDeviceFolderBBACompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListOfFilesFromDeviceFolderBBACompleted(Me, New GetListOfFilesFromDeviceFolderBBACompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as the other device-folder listings. Only the operation name, and so the
        ''' server-side folder it asks for, differs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfFilesFromDeviceFolderPlanned", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfFilesFromDeviceFolderPlanned(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String) As String()
            ' The name string must stay equal to the method name, or Invoke cannot find the
            ' serialization metadata.
            Dim results() As Object = Me.Invoke("GetListOfFilesFromDeviceFolderPlanned", New Object() {APIKey, UserGuid, DeviceGuid})
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Overload forwarding Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetListOfFilesFromDeviceFolderPlannedAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String)
            Me.GetListOfFilesFromDeviceFolderPlannedAsync(APIKey, UserGuid, DeviceGuid, Nothing)
        End Sub
        
        ''' <summary>
        ''' Fills the callback field on the first call, then queues the request.
        ''' </summary>
        Public Overloads Sub GetListOfFilesFromDeviceFolderPlannedAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal userState As Object)
            If (Me.GetListOfFilesFromDeviceFolderPlannedOperationCompleted Is Nothing) Then
                Me.GetListOfFilesFromDeviceFolderPlannedOperationCompleted = AddressOf Me.OnGetListOfFilesFromDeviceFolderPlannedOperationCompleted
            End If
            Me.InvokeAsync("GetListOfFilesFromDeviceFolderPlanned", New Object() {APIKey, UserGuid, DeviceGuid}, Me.GetListOfFilesFromDeviceFolderPlannedOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the planned-folder listing event only when a handler is attached.
        ''' </summary>
        Private Sub OnGetListOfFilesFromDeviceFolderPlannedOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListOfFilesFromDeviceFolderPlannedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListOfFilesFromDeviceFolderPlannedCompleted(Me, New GetListOfFilesFromDeviceFolderPlannedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Another device-folder listing with the same three inputs and a String array result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfFilesFromDeviceFolderShapeVRT", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfFilesFromDeviceFolderShapeVRT(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String) As String()
            ' Returns the server's array as sent, which may be Nothing.
            Dim results() As Object = Me.Invoke("GetListOfFilesFromDeviceFolderShapeVRT", New Object() {APIKey, UserGuid, DeviceGuid})
            Return CType(results(0),String())
        End Function
        
        Public Overloads Sub GetListOfFilesFromDeviceFolderShapeVRTAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String)
            Me.GetListOfFilesFromDeviceFolderShapeVRTAsync(APIKey, UserGuid, DeviceGuid, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback is set lazily, then the call is queued with the given userState.
        ''' </summary>
        Public Overloads Sub GetListOfFilesFromDeviceFolderShapeVRTAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal userState As Object)
            If (Me.GetListOfFilesFromDeviceFolderShapeVRTOperationCompleted Is Nothing) Then
                Me.GetListOfFilesFromDeviceFolderShapeVRTOperationCompleted = AddressOf Me.OnGetListOfFilesFromDeviceFolderShapeVRTOperationCompleted
            End If
            Me.InvokeAsync("GetListOfFilesFromDeviceFolderShapeVRT", New Object() {APIKey, UserGuid, DeviceGuid}, Me.GetListOfFilesFromDeviceFolderShapeVRTOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the reply in its typed args and raises the event.
        ''' </summary>
        Private Sub OnGetListOfFilesFromDeviceFolderShapeVRTOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListOfFilesFromDeviceFolderShapeVRTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListOfFilesFromDeviceFolderShapeVRTCompleted(Me, New GetListOfFilesFromDeviceFolderShapeVRTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The operation itself is named with a Completed suffix, so its async event and callback
        ''' carry the suffix twice. The operation name string must keep that exact spelling.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfFilesFromDeviceFolderCompleted", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfFilesFromDeviceFolderCompleted(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String) As String()
            ' Three request values, and element 0 of the reply is the String array.
            Dim results() As Object = Me.Invoke("GetListOfFilesFromDeviceFolderCompleted", New Object() {APIKey, UserGuid, DeviceGuid})
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Overload that passes Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetListOfFilesFromDeviceFolderCompletedAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String)
            Me.GetListOfFilesFromDeviceFolderCompletedAsync(APIKey, UserGuid, DeviceGuid, Nothing)
        End Sub
        
        ''' <summary>
        ''' On first use the OperationCompleted field gets the doubled-name callback, then the
        ''' request is queued.
        ''' </summary>
        Public Overloads Sub GetListOfFilesFromDeviceFolderCompletedAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal userState As Object)
            If (Me.GetListOfFilesFromDeviceFolderCompletedOperationCompleted Is Nothing) Then
                Me.GetListOfFilesFromDeviceFolderCompletedOperationCompleted = AddressOf Me.OnGetListOfFilesFromDeviceFolderCompletedOperationCompleted
            End If
            Me.InvokeAsync("GetListOfFilesFromDeviceFolderCompleted", New Object() {APIKey, UserGuid, DeviceGuid}, Me.GetListOfFilesFromDeviceFolderCompletedOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The doubled Completed in these names comes from the operation's own name, not from a
        ''' second completion stage.
        ''' </summary>
        Private Sub OnGetListOfFilesFromDeviceFolderCompletedOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListOfFilesFromDeviceFolderCompletedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the event for this listing with the unchanged framework args.
                RaiseEvent GetListOfFilesFromDeviceFolderCompletedCompleted(Me, New GetListOfFilesFromDeviceFolderCompletedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Device archive listing with the same inputs and result shape as the other device-folder
        ''' listings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfFilesFromDeviceFolderArchive", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfFilesFromDeviceFolderArchive(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String) As String()
            ' As with the other listings, the operation name string picks both the SOAPAction and
            ' the serialization metadata.
            Dim results() As Object = Me.Invoke("GetListOfFilesFromDeviceFolderArchive", New Object() {APIKey, UserGuid, DeviceGuid})
            Return CType(results(0),String())
        End Function
        
        Public Overloads Sub GetListOfFilesFromDeviceFolderArchiveAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String)
            Me.GetListOfFilesFromDeviceFolderArchiveAsync(APIKey, UserGuid, DeviceGuid, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback delegate is created once, then reused for later archive listings.
        ''' </summary>
        Public Overloads Sub GetListOfFilesFromDeviceFolderArchiveAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal userState As Object)
            If (Me.GetListOfFilesFromDeviceFolderArchiveOperationCompleted Is Nothing) Then
                Me.GetListOfFilesFromDeviceFolderArchiveOperationCompleted = AddressOf Me.OnGetListOfFilesFromDeviceFolderArchiveOperationCompleted
            End If
            Me.InvokeAsync("GetListOfFilesFromDeviceFolderArchive", New Object() {APIKey, UserGuid, DeviceGuid}, Me.GetListOfFilesFromDeviceFolderArchiveOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for the archive listing. It builds the typed args only when a
        ''' handler is attached.
        ''' </summary>
        Private Sub OnGetListOfFilesFromDeviceFolderArchiveOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListOfFilesFromDeviceFolderArchiveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListOfFilesFromDeviceFolderArchiveCompleted(Me, New GetListOfFilesFromDeviceFolderArchiveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the device listings, this one picks the folder by a Folder string instead of a
        ''' DeviceGuid.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfFiles", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfFiles(ByVal APIKey As String, ByVal UserGuid As String, ByVal Folder As String) As String()
            ' Request values in order: APIKey, UserGuid, Folder.
            Dim results() As Object = Me.Invoke("GetListOfFiles", New Object() {APIKey, UserGuid, Folder})
            ' A reply without an array gives Nothing here, not an empty array.
            Return CType(results(0),String())
        End Function
        
        Public Overloads Sub GetListOfFilesAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Folder As String)
            Me.GetListOfFilesAsync(APIKey, UserGuid, Folder, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily sets the callback, then starts the non-blocking listing.
        ''' </summary>
        Public Overloads Sub GetListOfFilesAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal Folder As String, ByVal userState As Object)
            If (Me.GetListOfFilesOperationCompleted Is Nothing) Then
                Me.GetListOfFilesOperationCompleted = AddressOf Me.OnGetListOfFilesOperationCompleted
            End If
            Me.InvokeAsync("GetListOfFiles", New Object() {APIKey, UserGuid, Folder}, Me.GetListOfFilesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetListOfFilesCompleted with the returned array, or with the error if the call
        ''' failed.
        ''' </summary>
        Private Sub OnGetListOfFilesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListOfFilesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListOfFilesCompleted(Me, New GetListOfFilesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Asks the server for a URL string identified only by the API key and user GUID. The reply
        ''' is cast directly to String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetJobZipFileUrl", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetJobZipFileUrl(ByVal APIKey As String, ByVal UserGuid As String) As String
            Dim results() As Object = Me.Invoke("GetJobZipFileUrl", New Object() {APIKey, UserGuid})
            ' A missing return element gives Nothing, so callers should check before using the
            ' URL.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetJobZipFileUrlAsync(ByVal APIKey As String, ByVal UserGuid As String)
            Me.GetJobZipFileUrlAsync(APIKey, UserGuid, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback is created on first use and reused afterwards.
        ''' </summary>
        Public Overloads Sub GetJobZipFileUrlAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal userState As Object)
            If (Me.GetJobZipFileUrlOperationCompleted Is Nothing) Then
                Me.GetJobZipFileUrlOperationCompleted = AddressOf Me.OnGetJobZipFileUrlOperationCompleted
            End If
            Me.InvokeAsync("GetJobZipFileUrl", New Object() {APIKey, UserGuid}, Me.GetJobZipFileUrlOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for the zip URL request. The string result stays in the results
        ''' array until the typed args expose it.
        ''' </summary>
        Private Sub OnGetJobZipFileUrlOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetJobZipFileUrlCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetJobZipFileUrlCompleted(Me, New GetJobZipFileUrlCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the list of files as one String rather than an array, so whatever separator or
        ''' format the server expects must be built by the caller. Returns a single String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ZipXMLFilesForDownload", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ZipXMLFilesForDownload(ByVal APIKey As String, ByVal UserGuid As String, ByVal ListOfFiles As String) As String
            ' Three request values: APIKey, UserGuid and ListOfFiles as one string.
            Dim results() As Object = Me.Invoke("ZipXMLFilesForDownload", New Object() {APIKey, UserGuid, ListOfFiles})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ZipXMLFilesForDownloadAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal ListOfFiles As String)
            Me.ZipXMLFilesForDownloadAsync(APIKey, UserGuid, ListOfFiles, Nothing)
        End Sub
        
        ''' <summary>
        ''' As elsewhere, userState comes back in the event args and can be passed to CancelAsync to
        ''' cancel this request.
        ''' </summary>
        Public Overloads Sub ZipXMLFilesForDownloadAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal ListOfFiles As String, ByVal userState As Object)
            If (Me.ZipXMLFilesForDownloadOperationCompleted Is Nothing) Then
                Me.ZipXMLFilesForDownloadOperationCompleted = AddressOf Me.OnZipXMLFilesForDownloadOperationCompleted
            End If
            ' The request is queued through the framework's async machinery, and the reply is
            ' routed to the stored callback.
            Me.InvokeAsync("ZipXMLFilesForDownload", New Object() {APIKey, UserGuid, ListOfFiles}, Me.ZipXMLFilesForDownloadOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Final completion callback. It raises ZipXMLFilesForDownloadCompleted only when a handler
        ''' exists, so with no subscribers the returned string is discarded.
        ''' </summary>
        Private Sub OnZipXMLFilesForDownloadOperationCompleted(ByVal arg As Object)
            If (Not (Me.ZipXMLFilesForDownloadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ZipXMLFilesForDownloadCompleted(Me, New ZipXMLFilesForDownloadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
