Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel

Namespace DataExchangeImportExportWS
    
'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
Public Delegate Sub GetCSVExportRecordsCompletedEventHandler(ByVal sender As Object, ByVal e As GetCSVExportRecordsCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
Public Delegate Sub GetISOXMLExportRecordsCompletedEventHandler(ByVal sender As Object, ByVal e As GetISOXMLExportRecordsCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
Public Delegate Sub GetShapeExportRecordsCompletedEventHandler(ByVal sender As Object, ByVal e As GetShapeExportRecordsCompletedEventArgs)

End Namespace
