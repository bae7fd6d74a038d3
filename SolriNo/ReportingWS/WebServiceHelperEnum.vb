Option Strict Off
Option Explicit On

Imports System
Imports System.Xml.Serialization

Namespace ReportingWS
    
    ''' <summary>
    ''' Status the service puts in WebServiceResponse.err. It travels as the member name; SUCCESS is the
    ''' zero member, so an absent err element reads as SUCCESS.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum WebServiceHelperEnum
        
        '''<remarks/>
        SUCCESS
        
        '''<remarks/>
        NOT_FOUND
        
        '''<remarks/>
        RECORD_ALREADY_EXISTS
    End Enum
    
End Namespace
