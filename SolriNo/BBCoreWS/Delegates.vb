Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel

Namespace BBCoreWS
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub EditFieldCompletedEventHandler(ByVal sender As Object, ByVal e As EditFieldCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetNumOfJobsForFarmCompletedEventHandler(ByVal sender As Object, ByVal e As GetNumOfJobsForFarmCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DeleteFarmCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteFarmCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetNumOfJobsForCustomerCompletedEventHandler(ByVal sender As Object, ByVal e As GetNumOfJobsForCustomerCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DeleteCustomerCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteCustomerCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub MoveSingleJobToNewFieldCompletedEventHandler(ByVal sender As Object, ByVal e As MoveSingleJobToNewFieldCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub MoveJobsToNewFieldCompletedEventHandler(ByVal sender As Object, ByVal e As MoveJobsToNewFieldCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub MoveJobToFieldCompletedEventHandler(ByVal sender As Object, ByVal e As MoveJobToFieldCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfLogFilesCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfLogFilesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DeleteLogFileCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteLogFileCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub EditJobDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As EditJobDetailsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub EditJobDetailsNewCompletedEventHandler(ByVal sender As Object, ByVal e As EditJobDetailsNewCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfMasterRecordFilesCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfMasterRecordFilesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfScoutFilesCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfScoutFilesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetMasterRecordFileCompletedEventHandler(ByVal sender As Object, ByVal e As GetMasterRecordFileCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetScoutFileCompletedEventHandler(ByVal sender As Object, ByVal e As GetScoutFileCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub CheckForCorruptZipFilesCompletedEventHandler(ByVal sender As Object, ByVal e As CheckForCorruptZipFilesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ChecLastLogFileCompletedEventHandler(ByVal sender As Object, ByVal e As ChecLastLogFileCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub SetCustomerSyncCompletedEventHandler(ByVal sender As Object, ByVal e As SetCustomerSyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub SetFarmSyncCompletedEventHandler(ByVal sender As Object, ByVal e As SetFarmSyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub SetFieldSyncCompletedEventHandler(ByVal sender As Object, ByVal e As SetFieldSyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub SetBoundaryAsPrimaryCompletedEventHandler(ByVal sender As Object, ByVal e As SetBoundaryAsPrimaryCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetMaxNumberOfFieldNoteLicensesCompletedEventHandler(ByVal sender As Object, ByVal e As GetMaxNumberOfFieldNoteLicensesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub TestPathCompletedEventHandler(ByVal sender As Object, ByVal e As TestPathCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddLicenseLogCompletedEventHandler(ByVal sender As Object, ByVal e As AddLicenseLogCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ClearSyncFlagForAllCustomersCompletedEventHandler(ByVal sender As Object, ByVal e As ClearSyncFlagForAllCustomersCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfLimeProductRangeWithColoursCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfLimeProductRangeWithColoursCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddLimeProductRangeItemCompletedEventHandler(ByVal sender As Object, ByVal e As AddLimeProductRangeItemCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddLimeProductRangeItemWithColourCompletedEventHandler(ByVal sender As Object, ByVal e As AddLimeProductRangeItemWithColourCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DeleteAllLimeProductRangeCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteAllLimeProductRangeCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DeleteAllLimeProductRangeWithColoursCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteAllLimeProductRangeWithColoursCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddCustomerCompletedEventHandler(ByVal sender As Object, ByVal e As AddCustomerCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddFarmCompletedEventHandler(ByVal sender As Object, ByVal e As AddFarmCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetLatLngFromSearchCompletedEventHandler(ByVal sender As Object, ByVal e As GetLatLngFromSearchCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetFarmLatLngFromCustomerPostcodeCompletedEventHandler(ByVal sender As Object, ByVal e As GetFarmLatLngFromCustomerPostcodeCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddFieldCompletedEventHandler(ByVal sender As Object, ByVal e As AddFieldCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddBoundaryJobToDBCompletedEventHandler(ByVal sender As Object, ByVal e As AddBoundaryJobToDBCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddBoundaryJobToDBReturnGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As AddBoundaryJobToDBReturnGUIDCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddJobToDBCompletedEventHandler(ByVal sender As Object, ByVal e As AddJobToDBCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddJobToDBReturnGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As AddJobToDBReturnGUIDCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetNumberOfJobsForDayCompletedEventHandler(ByVal sender As Object, ByVal e As GetNumberOfJobsForDayCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfJobsForDayCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfJobsForDayCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfJobsForDayByZipCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfJobsForDayByZipCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfDatesFromFieldIdCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfDatesFromFieldIdCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfJobsForFieldAfterDateCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfJobsForFieldAfterDateCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfFilesForFieldCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfFilesForFieldCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfJobsForFieldCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfJobsForFieldCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfJobsForFieldWithBoundariesCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfJobsForFieldWithBoundariesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddNewSamplingJobCompletedEventHandler(ByVal sender As Object, ByVal e As AddNewSamplingJobCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddNewSamplingJobFeb2021CompletedEventHandler(ByVal sender As Object, ByVal e As AddNewSamplingJobFeb2021CompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ProcessMasterRecordsZipCompletedEventHandler(ByVal sender As Object, ByVal e As ProcessMasterRecordsZipCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ProcessMasterRecordsTxtCompletedEventHandler(ByVal sender As Object, ByVal e As ProcessMasterRecordsTxtCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ProcessInboxCompletedEventHandler(ByVal sender As Object, ByVal e As ProcessInboxCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetNoOfFilesInMasterRecordFolderZipCompletedEventHandler(ByVal sender As Object, ByVal e As GetNoOfFilesInMasterRecordFolderZipCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetNoOfFilesInMasterRecordFolderTxtCompletedEventHandler(ByVal sender As Object, ByVal e As GetNoOfFilesInMasterRecordFolderTxtCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetNoOfFilesInInboxCompletedEventHandler(ByVal sender As Object, ByVal e As GetNoOfFilesInInboxCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub UploadFileToDeviceFolderCompletedEventHandler(ByVal sender As Object, ByVal e As UploadFileToDeviceFolderCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub UploadFileToFolderCompletedEventHandler(ByVal sender As Object, ByVal e As UploadFileToFolderCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub UploadFileToInboxCompletedEventHandler(ByVal sender As Object, ByVal e As UploadFileToInboxCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfFilesFromDeviceFolderBBACompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfFilesFromDeviceFolderBBACompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfFilesFromDeviceFolderPlannedCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfFilesFromDeviceFolderPlannedCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfFilesFromDeviceFolderShapeVRTCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfFilesFromDeviceFolderShapeVRTCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfFilesFromDeviceFolderCompletedCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfFilesFromDeviceFolderCompletedCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfFilesFromDeviceFolderArchiveCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfFilesFromDeviceFolderArchiveCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfFilesCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfFilesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetJobZipFileUrlCompletedEventHandler(ByVal sender As Object, ByVal e As GetJobZipFileUrlCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ZipXMLFilesForDownloadCompletedEventHandler(ByVal sender As Object, ByVal e As ZipXMLFilesForDownloadCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DownloadFileFromFolderCompletedEventHandler(ByVal sender As Object, ByVal e As DownloadFileFromFolderCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DownloadDefsFileForDeviceCompletedEventHandler(ByVal sender As Object, ByVal e As DownloadDefsFileForDeviceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DownloadFileFromFolderAsXMLCompletedEventHandler(ByVal sender As Object, ByVal e As DownloadFileFromFolderAsXMLCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DownloadNonZipFileFromFolderCompletedEventHandler(ByVal sender As Object, ByVal e As DownloadNonZipFileFromFolderCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DownloadDefsFileCompletedEventHandler(ByVal sender As Object, ByVal e As DownloadDefsFileCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DownloadFileFromDeviceFolderCompletedEventHandler(ByVal sender As Object, ByVal e As DownloadFileFromDeviceFolderCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DeleteJobByGuidCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteJobByGuidCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DeleteJobCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteJobCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DeleteJobCSVCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteJobCSVCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub SyncJobWithDeviceCompletedEventHandler(ByVal sender As Object, ByVal e As SyncJobWithDeviceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub CopyJobToDeviceArchiveCompletedEventHandler(ByVal sender As Object, ByVal e As CopyJobToDeviceArchiveCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub RemoveXMLVRTJobFromDeviceCompletedEventHandler(ByVal sender As Object, ByVal e As RemoveXMLVRTJobFromDeviceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub RemoveCompletedJobFromDeviceCompletedEventHandler(ByVal sender As Object, ByVal e As RemoveCompletedJobFromDeviceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ArchiveCompletedJobForDeviceCompletedEventHandler(ByVal sender As Object, ByVal e As ArchiveCompletedJobForDeviceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub UnArchiveCompletedJobForDeviceCompletedEventHandler(ByVal sender As Object, ByVal e As UnArchiveCompletedJobForDeviceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub EmptyDeviceCompletedFolderCompletedEventHandler(ByVal sender As Object, ByVal e As EmptyDeviceCompletedFolderCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub EmptyDevicePlannedFolderCompletedEventHandler(ByVal sender As Object, ByVal e As EmptyDevicePlannedFolderCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub RemoveBBAVRTJobFromDeviceCompletedEventHandler(ByVal sender As Object, ByVal e As RemoveBBAVRTJobFromDeviceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub RemoveShapeVRTJobFromDeviceCompletedEventHandler(ByVal sender As Object, ByVal e As RemoveShapeVRTJobFromDeviceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddPHSummaryRecordCompletedEventHandler(ByVal sender As Object, ByVal e As AddPHSummaryRecordCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddPHSummaryRecordNewCompletedEventHandler(ByVal sender As Object, ByVal e As AddPHSummaryRecordNewCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddPHSummaryRecordFeb2021CompletedEventHandler(ByVal sender As Object, ByVal e As AddPHSummaryRecordFeb2021CompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetFilenameFromJobIdCompletedEventHandler(ByVal sender As Object, ByVal e As GetFilenameFromJobIdCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetFilenameFromJobGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetFilenameFromJobGUIDCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetPHSummaryRecordsForThisUserAndFieldCompletedEventHandler(ByVal sender As Object, ByVal e As GetPHSummaryRecordsForThisUserAndFieldCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DeletepHSummaryRecordCompletedEventHandler(ByVal sender As Object, ByVal e As DeletepHSummaryRecordCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetPHSummaryRecordsForThisUserAndFarmCompletedEventHandler(ByVal sender As Object, ByVal e As GetPHSummaryRecordsForThisUserAndFarmCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetPHSummaryRecordsForThisUserCompletedEventHandler(ByVal sender As Object, ByVal e As GetPHSummaryRecordsForThisUserCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddPKMgSummaryRecordCompletedEventHandler(ByVal sender As Object, ByVal e As AddPKMgSummaryRecordCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetPKMgSummaryRecordsForThisUserAndFarmCompletedEventHandler(ByVal sender As Object, ByVal e As GetPKMgSummaryRecordsForThisUserAndFarmCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub FixBadDataCompletedEventHandler(ByVal sender As Object, ByVal e As FixBadDataCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub SaveScoutSettingsCompletedEventHandler(ByVal sender As Object, ByVal e As SaveScoutSettingsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ReadScoutSettingsCompletedEventHandler(ByVal sender As Object, ByVal e As ReadScoutSettingsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub RequestLogStatusCompletedEventHandler(ByVal sender As Object, ByVal e As RequestLogStatusCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ProcessAllScoutDevicesCompletedEventHandler(ByVal sender As Object, ByVal e As ProcessAllScoutDevicesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ProcessDeviceCompletedScoutDataCompletedEventHandler(ByVal sender As Object, ByVal e As ProcessDeviceCompletedScoutDataCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ReadLastLogCompletedEventHandler(ByVal sender As Object, ByVal e As ReadLastLogCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ReadStealthLogFileCompletedEventHandler(ByVal sender As Object, ByVal e As ReadStealthLogFileCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetNumOfJobsForFieldCompletedEventHandler(ByVal sender As Object, ByVal e As GetNumOfJobsForFieldCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DeleteFieldCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteFieldCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub EditCustomerCompletedEventHandler(ByVal sender As Object, ByVal e As EditCustomerCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub EditFarmCompletedEventHandler(ByVal sender As Object, ByVal e As EditFarmCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub LoginCompletedEventHandler(ByVal sender As Object, ByVal e As LoginCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub LoginNewCompletedEventHandler(ByVal sender As Object, ByVal e As LoginNewCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub CheckModulesUnlockedCompletedEventHandler(ByVal sender As Object, ByVal e As CheckModulesUnlockedCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ChangePasswordCompletedEventHandler(ByVal sender As Object, ByVal e As ChangePasswordCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetCompanyIdFromUserGuidCompletedEventHandler(ByVal sender As Object, ByVal e As GetCompanyIdFromUserGuidCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub CreateNewAccountAPICompletedEventHandler(ByVal sender As Object, ByVal e As CreateNewAccountAPICompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfCustomersFasterCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfCustomersFasterCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfFarmsFasterCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfFarmsFasterCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfFieldsFasterCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfFieldsFasterCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfCustomerFarmAndFieldsCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfCustomerFarmAndFieldsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfCustomerFarmAndFieldsWithSyncCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfCustomerFarmAndFieldsWithSyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfVehiclesCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfVehiclesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddVehicleCompletedEventHandler(ByVal sender As Object, ByVal e As AddVehicleCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub EditVehicleCompletedEventHandler(ByVal sender As Object, ByVal e As EditVehicleCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DeleteVehicleCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteVehicleCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfImplementsCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfImplementsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddImplementCompletedEventHandler(ByVal sender As Object, ByVal e As AddImplementCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub EditImplementCompletedEventHandler(ByVal sender As Object, ByVal e As EditImplementCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DeleteImplementCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteImplementCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfOperatorsCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfOperatorsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddOperatorCompletedEventHandler(ByVal sender As Object, ByVal e As AddOperatorCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub EditOperatorCompletedEventHandler(ByVal sender As Object, ByVal e As EditOperatorCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DeleteOperatorCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteOperatorCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfJobTypesCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfJobTypesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddJobTypeCompletedEventHandler(ByVal sender As Object, ByVal e As AddJobTypeCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub EditJobTypeCompletedEventHandler(ByVal sender As Object, ByVal e As EditJobTypeCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DeleteJobTypeCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteJobTypeCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfDeviceTypesCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfDeviceTypesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfDeviceModelsCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfDeviceModelsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfDevicesCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfDevicesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfDevicesFieldNoteCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfDevicesFieldNoteCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub UpdateDeviceUUIDCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateDeviceUUIDCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetAccountExpiryDateCompletedEventHandler(ByVal sender As Object, ByVal e As GetAccountExpiryDateCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddDeviceCompletedEventHandler(ByVal sender As Object, ByVal e As AddDeviceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub EditDeviceCompletedEventHandler(ByVal sender As Object, ByVal e As EditDeviceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DeleteDeviceCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteDeviceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetDeviceLocationCompletedEventHandler(ByVal sender As Object, ByVal e As GetDeviceLocationCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfDeviceLocationsCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfDeviceLocationsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetDeviceInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetDeviceInfoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfBoundariesForFieldCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfBoundariesForFieldCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetBoundaryForFieldCompletedEventHandler(ByVal sender As Object, ByVal e As GetBoundaryForFieldCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub UpdateBoundaryPositionsCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateBoundaryPositionsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub UpdateBoundaryPositionsWithNewFilenameCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateBoundaryPositionsWithNewFilenameCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetJobIdFromSoilSampleIdCompletedEventHandler(ByVal sender As Object, ByVal e As GetJobIdFromSoilSampleIdCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfSoiLSamplePlansForpHMappingByStatusCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfSoiLSamplePlansForpHMappingByStatusCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfSoiLSamplePlansForpHMappingByStatusAndFieldCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfSoiLSamplePlansForpHMappingByStatusAndFieldCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfSoiLSampleSampleResultsForpHCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfSoiLSampleSampleResultsForpHCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfSoiLSampleSampleResultsForPKMgpHCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfSoiLSampleSampleResultsForPKMgpHCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub SetSampleResultsForpHCompletedEventHandler(ByVal sender As Object, ByVal e As SetSampleResultsForpHCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub SetSampleResultsForPKMgpHCompletedEventHandler(ByVal sender As Object, ByVal e As SetSampleResultsForPKMgpHCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfFertProductsCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfFertProductsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfOrganicProductsCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfOrganicProductsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfCropsCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfCropsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetCropsDetailCompletedEventHandler(ByVal sender As Object, ByVal e As GetCropsDetailCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfLimeProductsCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfLimeProductsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AddLimeProductCompletedEventHandler(ByVal sender As Object, ByVal e As AddLimeProductCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub EditLimeProductCompletedEventHandler(ByVal sender As Object, ByVal e As EditLimeProductCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DeleteLimeProductCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteLimeProductCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GetListOfLimeProductRangeCompletedEventHandler(ByVal sender As Object, ByVal e As GetListOfLimeProductRangeCompletedEventArgs)
    
End Namespace
