Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel

Namespace BlackBoxWS
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfDevicesAPICompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfDevicesAPICompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetDevicesInfoAPICompletedEventHandler(ByVal sender As Object, ByVal e As GetDevicesInfoAPICompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub UpdateDeviceLocationAPICompletedEventHandler(ByVal sender As Object, ByVal e As UpdateDeviceLocationAPICompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub UpdateDeviceInfoAPICompletedEventHandler(ByVal sender As Object, ByVal e As UpdateDeviceInfoAPICompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub UpdateDeviceABLineAPICompletedEventHandler(ByVal sender As Object, ByVal e As UpdateDeviceABLineAPICompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub RegisterMacAddressWithUserCompletedEventHandler(ByVal sender As Object, ByVal e As RegisterMacAddressWithUserCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub RegisterMacAddressWithUserAPICompletedEventHandler(ByVal sender As Object, ByVal e As RegisterMacAddressWithUserAPICompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetDeviceGUIDAPICompletedEventHandler(ByVal sender As Object, ByVal e As GetDeviceGUIDAPICompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddMacAddressAPICompletedEventHandler(ByVal sender As Object, ByVal e As AddMacAddressAPICompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub UpdateIrelandUnlockAPICompletedEventHandler(ByVal sender As Object, ByVal e As UpdateIrelandUnlockAPICompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub CheckBlackBoxAirSoftwareCompletedEventHandler(ByVal sender As Object, ByVal e As CheckBlackBoxAirSoftwareCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub CheckBlackBoxAirSoftwareAPICompletedEventHandler(ByVal sender As Object, ByVal e As CheckBlackBoxAirSoftwareAPICompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub LoginCompletedEventHandler(ByVal sender As Object, ByVal e As LoginCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub LoginAPICompletedEventHandler(ByVal sender As Object, ByVal e As LoginAPICompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub CreateNewAccountAPICompletedEventHandler(ByVal sender As Object, ByVal e As CreateNewAccountAPICompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddScoutSerialNumberCompletedEventHandler(ByVal sender As Object, ByVal e As AddScoutSerialNumberCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetScoutGuidBySerialNumberCompletedEventHandler(ByVal sender As Object, ByVal e As GetScoutGuidBySerialNumberCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfFilesCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfFilesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetFileAsZipFileCompletedEventHandler(ByVal sender As Object, ByVal e As GetFileAsZipFileCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetFileAsZipFileChunkCountCompletedEventHandler(ByVal sender As Object, ByVal e As GetFileAsZipFileChunkCountCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetFileAsZipFileChunkCompletedEventHandler(ByVal sender As Object, ByVal e As GetFileAsZipFileChunkCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ReadScoutSettingsCompletedEventHandler(ByVal sender As Object, ByVal e As ReadScoutSettingsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ReadScoutSettingsFromAppCompletedEventHandler(ByVal sender As Object, ByVal e As ReadScoutSettingsFromAppCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub CheckDeviceGuidCompletedEventHandler(ByVal sender As Object, ByVal e As CheckDeviceGuidCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub UpdateDeviceLocationAndUploadDataAPICompletedEventHandler(ByVal sender As Object, ByVal e As UpdateDeviceLocationAndUploadDataAPICompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub RequestLogStatusCompletedEventHandler(ByVal sender As Object, ByVal e As RequestLogStatusCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ReadLastLogCompletedEventHandler(ByVal sender As Object, ByVal e As ReadLastLogCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub BuildDefsCompletedEventHandler(ByVal sender As Object, ByVal e As BuildDefsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub UploadAndroidTextJobCompletedEventHandler(ByVal sender As Object, ByVal e As UploadAndroidTextJobCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub UploadAndroidTextJobForDeviceCompletedEventHandler(ByVal sender As Object, ByVal e As UploadAndroidTextJobForDeviceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetAndroidTextPointJobCompletedEventHandler(ByVal sender As Object, ByVal e As GetAndroidTextPointJobCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetAndroidTextZoneMapCompletedEventHandler(ByVal sender As Object, ByVal e As GetAndroidTextZoneMapCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ProcessMasterRecordCompletedEventHandler(ByVal sender As Object, ByVal e As ProcessMasterRecordCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ProcessJobFileCompletedEventHandler(ByVal sender As Object, ByVal e As ProcessJobFileCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfBoundariesCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfBoundariesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DownloadBoundaryCompletedEventHandler(ByVal sender As Object, ByVal e As DownloadBoundaryCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DownloadBoundaryWithGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As DownloadBoundaryWithGUIDCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub UploadDebugFileCompletedEventHandler(ByVal sender As Object, ByVal e As UploadDebugFileCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfZipFilesCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfZipFilesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DownloadZipFileCompletedEventHandler(ByVal sender As Object, ByVal e As DownloadZipFileCompletedEventArgs)
    
End Namespace
