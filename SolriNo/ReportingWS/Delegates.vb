Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel

Namespace ReportingWS
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetFarmpHDetailReportRecordsCompletedEventHandler(ByVal sender As Object, ByVal e As GetFarmpHDetailReportRecordsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetFarmpHMapReportRecordsCompletedEventHandler(ByVal sender As Object, ByVal e As GetFarmpHMapReportRecordsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetFarmPKReportRecordsCompletedEventHandler(ByVal sender As Object, ByVal e As GetFarmPKReportRecordsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetFarmphReportRecordsCompletedEventHandler(ByVal sender As Object, ByVal e As GetFarmphReportRecordsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetFieldsByFarmGuidCompletedEventHandler(ByVal sender As Object, ByVal e As GetFieldsByFarmGuidCompletedEventArgs)
    
End Namespace
