Namespace DataExchangeImportExportWS
'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="DataExchangeImportExportSoap", [Namespace]:="http://tempuri.org/"),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(WebServiceResponse))>  _
Partial Public Class DataExchangeImportExport
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    Private GetCSVExportRecordsOperationCompleted As System.Threading.SendOrPostCallback
    
    Private GetISOXMLExportRecordsOperationCompleted As System.Threading.SendOrPostCallback
    
    Private GetShapeExportRecordsOperationCompleted As System.Threading.SendOrPostCallback
    
    Private useDefaultCredentialsSetExplicitly As Boolean
    
    '''<remarks/>
    Public Sub New()
        MyBase.New
        Me.Url = My.MySettings.Default.BlackBox_Core_DataExchangeImportExport_DataExchangeImportExport
        If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
            Me.UseDefaultCredentials = true
            Me.useDefaultCredentialsSetExplicitly = false
        Else
            Me.useDefaultCredentialsSetExplicitly = true
        End If
    End Sub
    
    Public Shadows Property Url() As String
        Get
            Return MyBase.Url
        End Get
        Set
            If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                        AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                        AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                MyBase.UseDefaultCredentials = false
            End If
            MyBase.Url = value
        End Set
    End Property
    
    Public Shadows Property UseDefaultCredentials() As Boolean
        Get
            Return MyBase.UseDefaultCredentials
        End Get
        Set
            MyBase.UseDefaultCredentials = value
            Me.useDefaultCredentialsSetExplicitly = true
        End Set
    End Property
    
    '''<remarks/>
    Public Event GetCSVExportRecordsCompleted As GetCSVExportRecordsCompletedEventHandler
    
    '''<remarks/>
    Public Event GetISOXMLExportRecordsCompleted As GetISOXMLExportRecordsCompletedEventHandler
    
    '''<remarks/>
    Public Event GetShapeExportRecordsCompleted As GetShapeExportRecordsCompletedEventHandler
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetCSVExportRecords", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetCSVExportRecords(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuids() As String) As CSVExportListResponse
        Dim results() As Object = Me.Invoke("GetCSVExportRecords", New Object() {APIKey, UserGuid, FieldGuids})
        Return CType(results(0),CSVExportListResponse)
    End Function
    
    '''<remarks/>
    Public Overloads Sub GetCSVExportRecordsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuids() As String)
        Me.GetCSVExportRecordsAsync(APIKey, UserGuid, FieldGuids, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub GetCSVExportRecordsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuids() As String, ByVal userState As Object)
        If (Me.GetCSVExportRecordsOperationCompleted Is Nothing) Then
            Me.GetCSVExportRecordsOperationCompleted = AddressOf Me.OnGetCSVExportRecordsOperationCompleted
        End If
        Me.InvokeAsync("GetCSVExportRecords", New Object() {APIKey, UserGuid, FieldGuids}, Me.GetCSVExportRecordsOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetCSVExportRecordsOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetCSVExportRecordsCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetCSVExportRecordsCompleted(Me, New GetCSVExportRecordsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetISOXMLExportRecords", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetISOXMLExportRecords(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuids() As String) As ISOXMLExportListResponse
        Dim results() As Object = Me.Invoke("GetISOXMLExportRecords", New Object() {APIKey, UserGuid, FieldGuids})
        Return CType(results(0),ISOXMLExportListResponse)
    End Function
    
    '''<remarks/>
    Public Overloads Sub GetISOXMLExportRecordsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuids() As String)
        Me.GetISOXMLExportRecordsAsync(APIKey, UserGuid, FieldGuids, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub GetISOXMLExportRecordsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuids() As String, ByVal userState As Object)
        If (Me.GetISOXMLExportRecordsOperationCompleted Is Nothing) Then
            Me.GetISOXMLExportRecordsOperationCompleted = AddressOf Me.OnGetISOXMLExportRecordsOperationCompleted
        End If
        Me.InvokeAsync("GetISOXMLExportRecords", New Object() {APIKey, UserGuid, FieldGuids}, Me.GetISOXMLExportRecordsOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetISOXMLExportRecordsOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetISOXMLExportRecordsCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetISOXMLExportRecordsCompleted(Me, New GetISOXMLExportRecordsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetShapeExportRecords", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetShapeExportRecords(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuids() As String) As ShapeExportListResponse
        Dim results() As Object = Me.Invoke("GetShapeExportRecords", New Object() {APIKey, UserGuid, FieldGuids})
        Return CType(results(0),ShapeExportListResponse)
    End Function
    
    '''<remarks/>
    Public Overloads Sub GetShapeExportRecordsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuids() As String)
        Me.GetShapeExportRecordsAsync(APIKey, UserGuid, FieldGuids, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub GetShapeExportRecordsAsync(ByVal APIKey As String, ByVal UserGuid As String, ByVal FieldGuids() As String, ByVal userState As Object)
        If (Me.GetShapeExportRecordsOperationCompleted Is Nothing) Then
            Me.GetShapeExportRecordsOperationCompleted = AddressOf Me.OnGetShapeExportRecordsOperationCompleted
        End If
        Me.InvokeAsync("GetShapeExportRecords", New Object() {APIKey, UserGuid, FieldGuids}, Me.GetShapeExportRecordsOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetShapeExportRecordsOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetShapeExportRecordsCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetShapeExportRecordsCompleted(Me, New GetShapeExportRecordsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        MyBase.CancelAsync(userState)
    End Sub
    
    Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
        If ((url Is Nothing)  _
                    OrElse (url Is String.Empty)) Then
            Return false
        End If
        Dim wsUri As System.Uri = New System.Uri(url)
        If ((wsUri.Port >= 1024)  _
                    AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
            Return true
        End If
        Return false
    End Function
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
 System.Serializable()>  _
Partial Public Class CSVExportListResponse
    Inherits WebServiceResponse
    
    Private dataField() As CSVExportDTO
    
    '''<remarks/>
    Public Property data() As CSVExportDTO()
        Get
            Return Me.dataField
        End Get
        Set
            Me.dataField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
 System.Serializable()>  _
Partial Public Class CSVExportDTO
    
    Private fieldGuidField As String
    
    Private fieldNameField As String
    
    Private fieldSizeField As Double
    
    Private fieldBoundaryFilenameField As String
    
    Private sampleFilenameField As String
    
    '''<remarks/>
    Public Property FieldGuid() As String
        Get
            Return Me.fieldGuidField
        End Get
        Set
            Me.fieldGuidField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property FieldName() As String
        Get
            Return Me.fieldNameField
        End Get
        Set
            Me.fieldNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property FieldSize() As Double
        Get
            Return Me.fieldSizeField
        End Get
        Set
            Me.fieldSizeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property FieldBoundaryFilename() As String
        Get
            Return Me.fieldBoundaryFilenameField
        End Get
        Set
            Me.fieldBoundaryFilenameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property SampleFilename() As String
        Get
            Return Me.sampleFilenameField
        End Get
        Set
            Me.sampleFilenameField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
 System.Serializable()>  _
Partial Public Class ShapeExportProductDTO
    
    Private year1FileNameField As String
    
    Private year2FileNameField As String
    
    Private year3FileNameField As String
    
    Private year4FileNameField As String
    
    '''<remarks/>
    Public Property Year1FileName() As String
        Get
            Return Me.year1FileNameField
        End Get
        Set
            Me.year1FileNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property Year2FileName() As String
        Get
            Return Me.year2FileNameField
        End Get
        Set
            Me.year2FileNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property Year3FileName() As String
        Get
            Return Me.year3FileNameField
        End Get
        Set
            Me.year3FileNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property Year4FileName() As String
        Get
            Return Me.year4FileNameField
        End Get
        Set
            Me.year4FileNameField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
 System.Serializable()>  _
Partial Public Class ShapeExportDTO
    
    Private fieldGuidField As String
    
    Private fieldNameField As String
    
    Private fieldSizeField As Double
    
    Private fieldBoundaryFilenameField As String
    
    Private sampleFilenameField As String
    
    Private zoneMapFilenameField As String
    
    Private tSPField As ShapeExportProductDTO
    
    Private mOPField As ShapeExportProductDTO
    
    Private calMagField As ShapeExportProductDTO
    
    Private limeField As ShapeExportProductDTO
    
    '''<remarks/>
    Public Property FieldGuid() As String
        Get
            Return Me.fieldGuidField
        End Get
        Set
            Me.fieldGuidField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property FieldName() As String
        Get
            Return Me.fieldNameField
        End Get
        Set
            Me.fieldNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property FieldSize() As Double
        Get
            Return Me.fieldSizeField
        End Get
        Set
            Me.fieldSizeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property FieldBoundaryFilename() As String
        Get
            Return Me.fieldBoundaryFilenameField
        End Get
        Set
            Me.fieldBoundaryFilenameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property SampleFilename() As String
        Get
            Return Me.sampleFilenameField
        End Get
        Set
            Me.sampleFilenameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ZoneMapFilename() As String
        Get
            Return Me.zoneMapFilenameField
        End Get
        Set
            Me.zoneMapFilenameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property TSP() As ShapeExportProductDTO
        Get
            Return Me.tSPField
        End Get
        Set
            Me.tSPField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property MOP() As ShapeExportProductDTO
        Get
            Return Me.mOPField
        End Get
        Set
            Me.mOPField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property CalMag() As ShapeExportProductDTO
        Get
            Return Me.calMagField
        End Get
        Set
            Me.calMagField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property Lime() As ShapeExportProductDTO
        Get
            Return Me.limeField
        End Get
        Set
            Me.limeField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
 System.Serializable()>  _
Partial Public Class ISOXMLExportProductDTO
    
    Private year1FileNameField As String
    
    Private year2FileNameField As String
    
    Private year3FileNameField As String
    
    Private year4FileNameField As String
    
    '''<remarks/>
    Public Property Year1FileName() As String
        Get
            Return Me.year1FileNameField
        End Get
        Set
            Me.year1FileNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property Year2FileName() As String
        Get
            Return Me.year2FileNameField
        End Get
        Set
            Me.year2FileNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property Year3FileName() As String
        Get
            Return Me.year3FileNameField
        End Get
        Set
            Me.year3FileNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property Year4FileName() As String
        Get
            Return Me.year4FileNameField
        End Get
        Set
            Me.year4FileNameField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
 System.Serializable()>  _
Partial Public Class ISOXMLExportDTO
    
    Private fieldGuidField As String
    
    Private fieldNameField As String
    
    Private fieldSizeField As Double
    
    Private fieldBoundaryFilenameField As String
    
    Private tSPField As ISOXMLExportProductDTO
    
    Private mOPField As ISOXMLExportProductDTO
    
    Private calMagField As ISOXMLExportProductDTO
    
    Private limeField As ISOXMLExportProductDTO
    
    '''<remarks/>
    Public Property FieldGuid() As String
        Get
            Return Me.fieldGuidField
        End Get
        Set
            Me.fieldGuidField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property FieldName() As String
        Get
            Return Me.fieldNameField
        End Get
        Set
            Me.fieldNameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property FieldSize() As Double
        Get
            Return Me.fieldSizeField
        End Get
        Set
            Me.fieldSizeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property FieldBoundaryFilename() As String
        Get
            Return Me.fieldBoundaryFilenameField
        End Get
        Set
            Me.fieldBoundaryFilenameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property TSP() As ISOXMLExportProductDTO
        Get
            Return Me.tSPField
        End Get
        Set
            Me.tSPField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property MOP() As ISOXMLExportProductDTO
        Get
            Return Me.mOPField
        End Get
        Set
            Me.mOPField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property CalMag() As ISOXMLExportProductDTO
        Get
            Return Me.calMagField
        End Get
        Set
            Me.calMagField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property Lime() As ISOXMLExportProductDTO
        Get
            Return Me.limeField
        End Get
        Set
            Me.limeField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.Xml.Serialization.XmlIncludeAttribute(GetType(ShapeExportListResponse)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(ISOXMLExportListResponse)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(CSVExportListResponse)),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
 System.Serializable()>  _
Partial Public Class WebServiceResponse
    
    Private errField As WebServiceHelperEnum
    
    '''<remarks/>
    Public Property err() As WebServiceHelperEnum
        Get
            Return Me.errField
        End Get
        Set
            Me.errField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
 System.Serializable()>  _
Partial Public Class ShapeExportListResponse
    Inherits WebServiceResponse
    
    Private dataField() As ShapeExportDTO
    
    '''<remarks/>
    Public Property data() As ShapeExportDTO()
        Get
            Return Me.dataField
        End Get
        Set
            Me.dataField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
 System.Serializable()>  _
Partial Public Class ISOXMLExportListResponse
    Inherits WebServiceResponse
    
    Private dataField() As ISOXMLExportDTO
    
    '''<remarks/>
    Public Property data() As ISOXMLExportDTO()
        Get
            Return Me.dataField
        End Get
        Set
            Me.dataField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class GetCSVExportRecordsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As CSVExportListResponse
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),CSVExportListResponse)
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class GetISOXMLExportRecordsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As ISOXMLExportListResponse
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),ISOXMLExportListResponse)
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class GetShapeExportRecordsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As ShapeExportListResponse
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),ShapeExportListResponse)
        End Get
    End Property
End Class
End Namespace
