Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace BBCoreWS
    
    ''' <summary>
    ''' Web methods that BBCoreWSHelper calls and no other part declares. They are blocking calls
    ''' only: no Async overloads or Completed events, as nothing starts them asynchronously.
    ''' </summary>
    Partial Public Class BlackBoxCore
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Username and password are sent instead of a UserGuid, so this works before any login.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddBoundariesForFieldToWebTrack", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AddBoundariesForFieldToWebTrack(ByVal APIKey As String, ByVal Username As String, ByVal Password As String, ByVal FieldGuid As String, ByVal FromDate As Date, ByVal ToDate As Date)
            ' Invoke blocks until the reply arrives or Timeout passes, and this Sub never reads
            ' the array it returns. A server fault still raises SoapException, so a normal return
            ' only means the server answered without a fault. FromDate and ToDate go out as
            ' xsd:dateTime. A Local value carries the PC's UTC offset and an Unspecified one
            ' carries none, so the same clock time can mean different instants to the server.
            Me.Invoke("AddBoundariesForFieldToWebTrack", New Object() {APIKey, Username, Password, FieldGuid, FromDate, ToDate})
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AdfToshbkepYkaApID5QX", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AddBoundaryJobToWT3DB(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmGuid As String, ByVal FieldGuid As String, ByVal Filename As String, ByVal FieldSize As Double)
            ' This sends the same data as AddBoundaryJobToWT3DBReturnJobGUID minus LayerName, and
            ' gives the caller nothing back. A caller that needs the reply's string must use that
            ' other method. FieldSize goes out as xsd:double.
            Me.Invoke("AdfToshbkepYkaApID5QX", New Object() {APIKey, UserGuid, CustomerGuid, FarmGuid, FieldGuid, Filename, FieldSize})
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AdfToshbkepYkaApID5QXReturnJobGUID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddBoundaryJobToWT3DBReturnJobGUID(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmGuid As String, ByVal FieldGuid As String, ByVal Filename As String, ByVal FieldSize As Double, ByVal LayerName As String) As String
            ' The array is matched to the signature by position: FieldSize is seventh and
            ' LayerName eighth. The other seven arguments are strings, so swapping any two of them
            ' still compiles and sends the wrong values.
            Dim results() As Object = Me.Invoke("AdfToshbkepYkaApID5QXReturnJobGUID", New Object() {APIKey, UserGuid, CustomerGuid, FarmGuid, FieldGuid, Filename, FieldSize, LayerName})
            ' Wrapped literal style puts the single return value in results(0). CType leaves
            ' Nothing as Nothing, so an empty reply reaches the caller as Nothing rather than as
            ' an empty string.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddJobToWT3DB", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AddJobToWT3DB(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmGuid As String, ByVal FieldGuid As String, ByVal Filename As String, ByVal FieldSize As Double, ByVal JobTypeId As Long, ByVal JobType As String, ByVal LayerName As String)
            ' JobTypeId goes out as xsd:long and JobType as a separate string. Nothing here checks
            ' one against the other, so the server receives both exactly as passed.
            Me.Invoke("AddJobToWT3DB", New Object() {APIKey, UserGuid, CustomerGuid, FarmGuid, FieldGuid, Filename, FieldSize, JobTypeId, JobType, LayerName})
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AdrWllXdCU9OJLjwrdiKgdSADK", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddJobToWT3DBReturnJobGUID(ByVal APIKey As String, ByVal UserGuid As String, ByVal CustomerGuid As String, ByVal FarmGuid As String, ByVal FieldGuid As String, ByVal Filename As String, ByVal FieldSize As Double, ByVal JobTypeId As Long, ByVal JobType As String, ByVal LayerName As String) As String
            ' The ten entries must keep the signature's order. FieldSize (Double) and JobTypeId
            ' (Long) sit among string arguments, so a shift among the strings still compiles.
            Dim results() As Object = Me.Invoke("AdrWllXdCU9OJLjwrdiKgdSADK", New Object() {APIKey, UserGuid, CustomerGuid, FarmGuid, FieldGuid, Filename, FieldSize, JobTypeId, JobType, LayerName})
            ' The reply string is returned unchanged, Nothing included. It is not parsed as a Guid
            ' here, so a caller that needs a System.Guid must convert it and handle text that does
            ' not parse.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Only the API key goes with the log entry; no user is named.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddLicensingLogWithExpired", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddLicensingLogWithExpired(ByVal APIKey As String, ByVal WebSiteAddress As String, ByVal OtherData As String) As Boolean
            ' WebSiteAddress and OtherData are sent as free text with no checking on this side.
            Dim results() As Object = Me.Invoke("AddLicensingLogWithExpired", New Object() {APIKey, WebSiteAddress, OtherData})
            ' CType turns a missing Boolean into False, so an empty reply reads the same as the
            ' server answering False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DownloadDeviceFile", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub DownloadDeviceFile(ByVal APIKey As String, ByVal UserGuid As String, ByVal DeviceGuid As String, ByVal FullFilename As String, ByVal ShortFilename As String, ByVal Folder As String)
            ' Invoke's results are ignored, so no file content comes back through this Sub.
            ' FullFilename, ShortFilename and Folder go as three separate strings, and nothing
            ' here checks that they agree.
            Me.Invoke("DownloadDeviceFile", New Object() {APIKey, UserGuid, DeviceGuid, FullFilename, ShortFilename, Folder})
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DownloadZipFile", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub DownloadZipFile(ByVal APIKey As String, ByVal UserGuid As String, ByVal FullFilename As String, ByVal ShortFilename As String, ByVal Folder As String)
            ' This is the same shape as DownloadDeviceFile without DeviceGuid. The caller learns
            ' the outcome only by whether Invoke throws.
            Me.Invoke("DownloadZipFile", New Object() {APIKey, UserGuid, FullFilename, ShortFilename, Folder})
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfBoundaryLayers", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfBoundaryLayers(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String) As String
            ' FieldGuid is the only key beyond the API key and user. The reply is a single string
            ' whose layout is not parsed here.
            Dim results() As Object = Me.Invoke("GetListOfBoundaryLayers", New Object() {APIKey, UserGuid, FieldGuid})
            ' A Nothing reply stays Nothing, so callers must check for it before splitting or
            ' parsing the text.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The dates come back as an array of dateTime elements, one per date.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfDatesForField", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfDatesForField(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuid As String) As Date()
            ' This takes the same three arguments as GetListOfBoundaryLayers, but the reply is
            ' typed as an array of dates rather than one string.
            Dim results() As Object = Me.Invoke("GetListOfDatesForField", New Object() {APIKey, UserGuid, FieldGuid})
            ' The cast leaves Nothing as Nothing, so callers may receive Nothing as well as an
            ' empty array and need to handle both.
            Return CType(results(0),Date())
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfJobsForThisDate", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfJobsForThisDate(ByVal APIKey As String, ByVal UserGuid As String, ByVal StartDate As Date, ByVal EndDate As Date) As String
            ' StartDate and EndDate each carry their own DateTimeKind into the xsd:dateTime text.
            ' Passing one Local and one Unspecified value can shift one end of the range relative
            ' to the other.
            Dim results() As Object = Me.Invoke("GetListOfJobsForThisDate", New Object() {APIKey, UserGuid, StartDate, EndDate})
            ' The job list arrives as one string and is returned as is. Nothing stays Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListOfJobsForThisDateNew", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListOfJobsForThisDateNew(ByVal APIKey As String, ByVal UserGuid As String, ByVal StartDate As Date, ByVal EndDate As Date) As String
            ' This takes the same four arguments as GetListOfJobsForThisDate and differs only in
            ' the operation it names. Switching between the two changes which server operation
            ' runs, not the fields sent.
            Dim results() As Object = Me.Invoke("GetListOfJobsForThisDateNew", New Object() {APIKey, UserGuid, StartDate, EndDate})
            ' The return is handled the same way as the older call, so the caller gets the reply
            ' string or Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The reverse of GetJobIdFromSoilSampleId: a sample plan job id in, its soil sample job id out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetSoilSampleJobIdFromSampleJobId", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSoilSampleJobIdFromSampleJobId(ByVal APIKey As String, ByVal UserGuid As String, ByVal SampleJobId As Long) As Long
            ' SampleJobId goes out as xsd:long, so the full Long range can be sent.
            Dim results() As Object = Me.Invoke("GetSoilSampleJobIdFromSampleJobId", New Object() {APIKey, UserGuid, SampleJobId})
            ' CType turns a missing Long into 0, so a 0 result cannot be told apart from an empty
            ' reply.
            Return CType(results(0),Long)
        End Function
        
        ''' <summary>
        ''' Like AddBoundariesForFieldToWebTrack, this identifies the user by username and password.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SetPrimaryBoundary", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetPrimaryBoundary(ByVal APIKey As String, ByVal Username As String, ByVal Password As String, ByVal FieldGuid As String, ByVal BoundaryJobGuid As String) As String
            ' Username and Password travel as two ordinary string elements, placed before
            ' FieldGuid and BoundaryJobGuid. All five arguments are strings, so a misordered call
            ' still compiles.
            Dim results() As Object = Me.Invoke("SetPrimaryBoundary", New Object() {APIKey, Username, Password, FieldGuid, BoundaryJobGuid})
            ' The result is a string, not a Boolean, so the outcome has to be read from its text.
            ' A Nothing reply stays Nothing.
            Return CType(results(0),String)
        End Function
        
        
    End Class
    
End Namespace
