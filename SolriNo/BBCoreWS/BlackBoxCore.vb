Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace BBCoreWS
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="BlackBoxCoreSoap", [Namespace]:="http://tempuri.org/")>  _
    Partial Public Class BlackBoxCore
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each private SendOrPostCallback field pairs with the public event declared further down.
        ''' "OperationCompleted" at the end of the field name becomes "Completed" in the event name,
        ''' so EditFieldOperationCompleted goes with EditFieldCompleted. When an operation is added
        ''' or removed, change both lists together so every field keeps a matching event.
        ''' </summary>
        Private EditFieldOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' None of these fields has an initializer, and they hold a delegate type, so each one
        ''' starts as Nothing. Invoking a callback before it has been assigned throws a
        ''' NullReferenceException, so code that posts through a field must assign it first or test
        ''' it for Nothing.
        ''' </summary>
        Private GetNumOfJobsForFarmOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The fields are instance members, not Shared. Two BlackBoxCore objects therefore never
        ''' share a callback, and a field set on one instance has no effect on operations run
        ''' through another.
        ''' </summary>
        Private DeleteFarmOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' SendOrPostCallback takes one Object argument and returns nothing. Whatever a completion
        ''' needs to pass on has to travel inside that single state argument.
        ''' </summary>
        Private GetNumOfJobsForCustomerOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' DeleteCustomerOperationCompleted, DeleteFarmOperationCompleted above and
        ''' DeleteFieldOperationCompleted further down are three separate fields. Assigning a
        ''' callback to the customer one leaves the farm and field ones untouched, so code that must
        ''' react to all three deletions has to set each field on its own.
        ''' </summary>
        Private DeleteCustomerOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' MoveSingleJobToNewField, MoveJobsToNewField and MoveJobToField differ only by the word
        ''' "Single", one plural "s" and the word "New". A field, event and handler type for one
        ''' operation must carry exactly the same stem, so check the spelling letter by letter when
        ''' pairing these three.
        ''' </summary>
        Private MoveSingleJobToNewFieldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MoveJobsToNewFieldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MoveJobToFieldOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Under the Option Strict Off at the top of the file, an Object can be assigned to this
        ''' field without CType. If that object is not a SendOrPostCallback, the conversion fails at
        ''' run time with an InvalidCastException, not at compile time, so a wrong assignment here
        ''' only shows up when the line runs.
        ''' </summary>
        Private GetListOfLogFilesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Besides a named method, a lambda of the form Sub(state) ... End Sub converts to
        ''' SendOrPostCallback and can be stored here. Visual Basic's relaxed delegate conversion
        ''' also accepts AddressOf a Sub with no parameters, in which case the state argument is
        ''' silently dropped.
        ''' </summary>
        Private DeleteLogFileOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' EditJobDetails and EditJobDetailsNew each have their own field and their own event. A
        ''' handler attached to EditJobDetailsCompleted is not raised through
        ''' EditJobDetailsNewCompleted, so code that moves to the other call must move its
        ''' subscription as well.
        ''' </summary>
        Private EditJobDetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EditJobDetailsNewOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetListOfMasterRecordFiles and GetMasterRecordFile further down are two operations, one
        ''' with "ListOf" and a plural and one without. Each has its own field, so a callback meant
        ''' for the list result is not run for the single-file result.
        ''' </summary>
        Private GetListOfMasterRecordFilesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetListOfScoutFiles mirrors GetListOfMasterRecordFiles one line up. The two fields are
        ''' independent, and setting one callback does not make the other list operation report
        ''' anything.
        ''' </summary>
        Private GetListOfScoutFilesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMasterRecordFileOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetScoutFile and GetMasterRecordFile follow the same split as the two list fields above.
        ''' Renaming any of these four means renaming the matching event and handler type too, or
        ''' the stems stop lining up.
        ''' </summary>
        Private GetScoutFileOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' A Visual Basic RaiseEvent statement does nothing when no handler is attached, but
        ''' calling this field directly when it is Nothing throws. That difference is why any code
        ''' that invokes a field like this one has to check it first, while raising the paired event
        ''' needs no such check.
        ''' </summary>
        Private CheckForCorruptZipFilesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The stem of this name is ChecLastLog exactly as spelled. An event or handler type paired
        ''' with it by the naming rule has to use the same stem, ChecLastLogCompleted, or the pair
        ''' no longer lines up.
        ''' </summary>
        Private ChecLastLogFileOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' SetCustomerSync, SetFarmSync and SetFieldSync each keep a separate field. None of these
        ''' fields has an initializer, so their declaration order has no effect on behaviour and
        ''' they can be rearranged freely; only the names matter.
        ''' </summary>
        Private SetCustomerSyncOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetFarmSyncOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetFieldSyncOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' A full worked example of the naming rule: operation SetBoundaryAsPrimary gives field
        ''' SetBoundaryAsPrimaryOperationCompleted, event SetBoundaryAsPrimaryCompleted and handler
        ''' type SetBoundaryAsPrimaryCompletedEventHandler. The field and the event use different
        ''' delegate types, so a handler attached with AddHandler is never stored here and this
        ''' field is never run by RaiseEvent.
        ''' </summary>
        Private SetBoundaryAsPrimaryOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' For each Public Event, Visual Basic creates a hidden field named after the event plus
        ''' "Event", here GetMaxNumberOfFieldNoteLicensesCompletedEvent. A new field given that name
        ''' would clash with the hidden one, so fields keep the "OperationCompleted" ending rather
        ''' than "CompletedEvent".
        ''' </summary>
        Private GetMaxNumberOfFieldNoteLicensesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The naming rule can collide across operations. A future operation called
        ''' TestPathOperation would get an event named TestPathOperationCompleted, which is the same
        ''' identifier as this field and would not compile. New operation names must not end in
        ''' "Operation" while an operation with the shorter stem exists.
        ''' </summary>
        Private TestPathOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' A delegate stored here that points to an instance method holds a reference to that
        ''' method's object. A form whose method is assigned to this field stays reachable for as
        ''' long as this BlackBoxCore instance keeps the reference, unless the field is set back to
        ''' Nothing. Handlers attached to the events behave the same way.
        ''' </summary>
        Private AddLicenseLogOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' ClearSyncFlagForAllCustomers has its own field, apart from SetCustomerSync above. A
        ''' callback set for the single-customer call is not run when the all-customers call
        ''' finishes.
        ''' </summary>
        Private ClearSyncFlagForAllCustomersOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The lime product range names use both "Colours" (this field and
        ''' DeleteAllLimeProductRangeWithColours) and "Colour" (AddLimeProductRangeItemWithColour).
        ''' The singular and plural are different identifiers, so each field must be paired with its
        ''' own exact spelling.
        ''' </summary>
        Private GetListOfLimeProductRangeWithColoursOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' AddLimeProductRangeItem and AddLimeProductRangeItemWithColour are separate operations
        ''' with separate fields and events. A listener on AddLimeProductRangeItemCompleted is not
        ''' raised when the WithColour variant is called.
        ''' </summary>
        Private AddLimeProductRangeItemOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddLimeProductRangeItemWithColourOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' DeleteAllLimeProductRange and DeleteAllLimeProductRangeWithColours are likewise
        ''' independent. Clearing one range through its operation triggers nothing registered for
        ''' the other.
        ''' </summary>
        Private DeleteAllLimeProductRangeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteAllLimeProductRangeWithColoursOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' AddCustomer, AddFarm and AddField each keep a callback of their own, separate from the
        ''' Edit and Delete fields for the same entities. A change to how one entity's additions are
        ''' reported must be made in that entity's field only.
        ''' </summary>
        Private AddCustomerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddFarmOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetLatLngFromSearch and GetFarmLatLngFromCustomerPostcode both end in a position lookup,
        ''' yet they are separate operations with separate fields and events. Code that accepts
        ''' either result needs to subscribe to both Completed events.
        ''' </summary>
        Private GetLatLngFromSearchOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFarmLatLngFromCustomerPostcodeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddFieldOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' A form can also subscribe at compile time by declaring a variable of type BlackBoxCore
        ''' WithEvents and writing Handles variable.AddBoundaryJobToDBCompleted on a method. That
        ''' wiring applies only to the event; this field is set only by assignment inside
        ''' BlackBoxCore.
        ''' </summary>
        Private AddBoundaryJobToDBOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' AddBoundaryJobToDB and AddBoundaryJobToDBReturnGUID are separate operations with
        ''' separate fields and events. Subscribing to one of the two Completed events never
        ''' subscribes to the other.
        ''' </summary>
        Private AddBoundaryJobToDBReturnGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddJobToDBOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' AddJobToDBReturnGUID follows the same rule as the boundary variant. Its event is
        ''' separate from AddJobToDBCompleted, so each caller listens on the event that matches the
        ''' call it makes.
        ''' </summary>
        Private AddJobToDBReturnGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This name uses "NumberOf", while GetNumOfJobsForFarm, GetNumOfJobsForCustomer and
        ''' GetNumOfJobsForField use "NumOf", and GetNoOfFilesInInbox uses "NoOf". A text search for
        ''' one spelling misses the others, so search for all three when looking for every counting
        ''' operation.
        ''' </summary>
        Private GetNumberOfJobsForDayOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetListOfJobsForDay and GetListOfJobsForDayByZip are separate operations. Because the
        ''' shorter name is a prefix of the longer one, a search or replace on GetListOfJobsForDay
        ''' also matches the ByZip field, event and handler, so renames here need care.
        ''' </summary>
        Private GetListOfJobsForDayOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListOfJobsForDayByZipOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetListOfDatesFromFieldId, GetListOfJobsForFieldAfterDate and GetListOfFilesForField
        ''' each have their own field and event. None of them shares a callback with the others.
        ''' </summary>
        Private GetListOfDatesFromFieldIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListOfJobsForFieldAfterDateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListOfFilesForFieldOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetListOfJobsForField is a prefix of GetListOfJobsForFieldWithBoundaries on the next
        ''' line. The same prefix hazard applies: a blind replace of the shorter stem also rewrites
        ''' the WithBoundaries field, event and handler type.
        ''' </summary>
        Private GetListOfJobsForFieldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListOfJobsForFieldWithBoundariesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' AddNewSamplingJob and AddNewSamplingJobFeb2021 are distinct operations. Moving callers
        ''' from one to the other means moving their subscription from AddNewSamplingJobCompleted to
        ''' AddNewSamplingJobFeb2021Completed as well.
        ''' </summary>
        Private AddNewSamplingJobOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddNewSamplingJobFeb2021OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' ProcessMasterRecordsZip and ProcessMasterRecordsTxt differ only in the last word, and so
        ''' do GetNoOfFilesInMasterRecordFolderZip and GetNoOfFilesInMasterRecordFolderTxt below.
        ''' Pair each Zip field with the Zip event and each Txt field with the Txt event.
        ''' </summary>
        Private ProcessMasterRecordsZipOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProcessMasterRecordsTxtOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' ProcessInbox and GetNoOfFilesInInbox further down work on the same named folder but are
        ''' separate operations, each with its own field and event.
        ''' </summary>
        Private ProcessInboxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetNoOfFilesInMasterRecordFolderZipOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetNoOfFilesInMasterRecordFolderTxtOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetNoOfFilesInInboxOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' UploadFileToDeviceFolder, UploadFileToFolder and UploadFileToInbox keep three separate
        ''' callbacks. UploadFileToFolder is also a substring of UploadFileToDeviceFolder once
        ''' "Device" is removed, so match whole names when searching.
        ''' </summary>
        Private UploadFileToDeviceFolderOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UploadFileToFolderOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UploadFileToInboxOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The GetListOfFilesFromDeviceFolder family has five members, BBA, Planned, ShapeVRT,
        ''' Completed and Archive, plus GetListOfFiles further down. Each is its own operation with
        ''' its own field and event, and all six share the GetListOfFiles prefix.
        ''' </summary>
        Private GetListOfFilesFromDeviceFolderBBAOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListOfFilesFromDeviceFolderPlannedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListOfFilesFromDeviceFolderShapeVRTOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The first "Completed" here belongs to the operation name
        ''' GetListOfFilesFromDeviceFolderCompleted. The matching event is therefore
        ''' GetListOfFilesFromDeviceFolderCompletedCompleted, and the doubled word must stay in both
        ''' names for the pair to line up.
        ''' </summary>
        Private GetListOfFilesFromDeviceFolderCompletedOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Archive is the last of the device folder list fields. A caller that needs every folder
        ''' listed must subscribe to each of the five Completed events from this family, since none
        ''' is raised for another.
        ''' </summary>
        Private GetListOfFilesFromDeviceFolderArchiveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetListOfFiles is a prefix of GetListOfFilesForField and of every
        ''' GetListOfFilesFromDeviceFolder name. Search with a whole-word match when locating this
        ''' operation's field and event.
        ''' </summary>
        Private GetListOfFilesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetJobZipFileUrlOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetJobZipFileUrl and ZipXMLFilesForDownload both deal with zip output but are separate
        ''' operations. A listener for one is not told when the other completes.
        ''' </summary>
        Private ZipXMLFilesForDownloadOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The download fields come in near pairs: DownloadFileFromFolder and
        ''' DownloadFileFromFolderAsXML, DownloadDefsFile and DownloadDefsFileForDevice, plus
        ''' DownloadNonZipFileFromFolder and DownloadFileFromDeviceFolder. Each of the six has its
        ''' own field and event.
        ''' </summary>
        Private DownloadFileFromFolderOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DownloadDefsFileForDeviceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DownloadFileFromFolderAsXMLOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DownloadNonZipFileFromFolderOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' DownloadDefsFile is a prefix of DownloadDefsFileForDevice declared above. They share no
        ''' callback, and a rename of the shorter stem must avoid touching the longer one.
        ''' </summary>
        Private DownloadDefsFileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DownloadFileFromDeviceFolderOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' DeleteJobByGuid, DeleteJob and DeleteJobCSV are three separate operations. DeleteJob is
        ''' a prefix of the other two, so the same whole-word care applies when renaming.
        ''' </summary>
        Private DeleteJobByGuidOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteJobOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteJobCSVOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' SyncJobWithDevice and CopyJobToDeviceArchive each keep their own callback. Code that
        ''' runs one after the other and waits for both must listen on both Completed events.
        ''' </summary>
        Private SyncJobWithDeviceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CopyJobToDeviceArchiveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' RemoveXMLVRTJobFromDevice, RemoveBBAVRTJobFromDevice and RemoveShapeVRTJobFromDevice
        ''' below form one family with RemoveCompletedJobFromDevice. All four are separate fields
        ''' and events.
        ''' </summary>
        Private RemoveXMLVRTJobFromDeviceOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' "Completed" in the middle of RemoveCompletedJobFromDevice is part of the operation name,
        ''' not the completion suffix. Only the trailing "OperationCompleted" is replaced when
        ''' deriving the event name RemoveCompletedJobFromDeviceCompleted.
        ''' </summary>
        Private RemoveCompletedJobFromDeviceOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' UnArchiveCompletedJobForDevice on the next line contains this whole name after its "Un"
        ''' prefix. A search for ArchiveCompletedJobForDevice therefore also finds the UnArchive
        ''' field, event and handler.
        ''' </summary>
        Private ArchiveCompletedJobForDeviceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UnArchiveCompletedJobForDeviceOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Here too, "Completed" in EmptyDeviceCompletedFolder is part of the operation name. The
        ''' event is EmptyDeviceCompletedFolderCompleted, and it is distinct from the event for
        ''' EmptyDevicePlannedFolder.
        ''' </summary>
        Private EmptyDeviceCompletedFolderOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EmptyDevicePlannedFolderOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RemoveBBAVRTJobFromDeviceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RemoveShapeVRTJobFromDeviceOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' AddPHSummaryRecord, AddPHSummaryRecordNew and AddPHSummaryRecordFeb2021 are three
        ''' operations with three fields and three events. A subscriber on one is raised only for
        ''' that variant.
        ''' </summary>
        Private AddPHSummaryRecordOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddPHSummaryRecordNewOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddPHSummaryRecordFeb2021OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetFilenameFromJobId and GetFilenameFromJobGUID differ only in the key word at the end.
        ''' Each has its own callback, so a listener on one is not told about lookups made through
        ''' the other.
        ''' </summary>
        Private GetFilenameFromJobIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFilenameFromJobGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetPHSummaryRecordsForThisUser, declared further down, is a prefix of the AndField and
        ''' AndFarm names. The three are separate operations, and renaming the shortest stem must
        ''' not rewrite the other two.
        ''' </summary>
        Private GetPHSummaryRecordsForThisUserAndFieldOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Visual Basic identifiers ignore letter case. A second field that differed from this one
        ''' only in case, such as DeletePHSummaryRecordOperationCompleted, would count as a
        ''' duplicate declaration and stop the build. Any new field must differ by more than case
        ''' from every existing one.
        ''' </summary>
        Private DeletepHSummaryRecordOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPHSummaryRecordsForThisUserAndFarmOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPHSummaryRecordsForThisUserOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' AddPKMgSummaryRecord and GetPKMgSummaryRecordsForThisUserAndFarm are the PKMg
        ''' counterparts of the pH summary fields. Their events are separate from every pH event.
        ''' </summary>
        Private AddPKMgSummaryRecordOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPKMgSummaryRecordsForThisUserAndFarmOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FixBadDataOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' SaveScoutSettings and ReadScoutSettings each keep their own callback. A save followed by
        ''' a read reports through two different events, one per operation.
        ''' </summary>
        Private SaveScoutSettingsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReadScoutSettingsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' RequestLogStatus, ReadLastLog and ReadStealthLogFile further down are three separate log
        ''' operations, each with its own field and event.
        ''' </summary>
        Private RequestLogStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProcessAllScoutDevicesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' ProcessDeviceCompletedScoutData and ProcessAllScoutDevices each keep their own field and
        ''' event. A listener for one is not told when the other finishes.
        ''' </summary>
        Private ProcessDeviceCompletedScoutDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReadLastLogOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReadStealthLogFileOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetNumOfJobsForField completes the "NumOf" set with GetNumOfJobsForFarm and
        ''' GetNumOfJobsForCustomer at the top of the list. All three are separate fields.
        ''' </summary>
        Private GetNumOfJobsForFieldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteFieldOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' EditCustomer and EditFarm sit here, while EditField is the first field in the class.
        ''' They belong to one group but are declared far apart; since declaration order has no
        ''' effect, only the names tie them together.
        ''' </summary>
        Private EditCustomerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EditFarmOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Because Visual Basic names ignore case, a subscriber can write AddHandler
        ''' client.logincompleted or any other casing and still reach LoginCompleted. The same holds
        ''' for DeletepHSummaryRecordCompleted, which can be referenced as
        ''' DeletePHSummaryRecordCompleted.
        ''' </summary>
        Private LoginOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Login and LoginNew have separate fields and separate events. A form that subscribes only
        ''' to LoginCompleted will not be raised when LoginNew is the call that runs.
        ''' </summary>
        Private LoginNewOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' CheckModulesUnlocked, ChangePassword, GetCompanyIdFromUserGuid and CreateNewAccountAPI
        ''' each keep their own callback, separate from both login fields.
        ''' </summary>
        Private CheckModulesUnlockedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ChangePasswordOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCompanyIdFromUserGuidOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateNewAccountAPIOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The three Faster list operations for customers, farms and fields each have a field and
        ''' an event of their own. A screen that loads all three must wait for three separate
        ''' Completed events.
        ''' </summary>
        Private GetListOfCustomersFasterOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListOfFarmsFasterOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListOfFieldsFasterOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetListOfCustomerFarmAndFields is a prefix of GetListOfCustomerFarmAndFieldsWithSync on
        ''' the next line. They are separate operations, so moving to the WithSync call also means
        ''' moving the subscription.
        ''' </summary>
        Private GetListOfCustomerFarmAndFieldsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListOfCustomerFarmAndFieldsWithSyncOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Vehicles, implements, operators and job types each have a group of four fields:
        ''' GetListOf, Add, Edit and Delete. The groups share nothing, so a callback for one entity
        ''' never runs for another.
        ''' </summary>
        Private GetListOfVehiclesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddVehicleOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EditVehicleOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteVehicleOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListOfImplementsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddImplementOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EditImplementOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteImplementOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListOfOperatorsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddOperatorOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EditOperatorOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteOperatorOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListOfJobTypesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddJobTypeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EditJobTypeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteJobTypeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetListOfDevices is a prefix of GetListOfDevicesFieldNote, and GetListOfDeviceTypes and
        ''' GetListOfDeviceModels differ only in the last word. Each of the four has its own field
        ''' and event.
        ''' </summary>
        Private GetListOfDeviceTypesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListOfDeviceModelsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListOfDevicesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListOfDevicesFieldNoteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' A field may hold several targets at once when built with [Delegate].Combine. Invoking it
        ''' runs them in the order they were combined, and an exception from one stops the ones
        ''' after it.
        ''' </summary>
        Private UpdateDeviceUUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAccountExpiryDateOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' AddDevice, EditDevice and DeleteDevice follow the same per-entity pattern as vehicles
        ''' and operators, with one field and one event for each operation.
        ''' </summary>
        Private AddDeviceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EditDeviceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteDeviceOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetDeviceLocation and GetListOfDeviceLocations are separate operations. A listener for
        ''' the single location is not raised for the list.
        ''' </summary>
        Private GetDeviceLocationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListOfDeviceLocationsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDeviceInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetListOfBoundariesForField, GetBoundaryForField, UpdateBoundaryPositions and
        ''' UpdateBoundaryPositionsWithNewFilename keep four separate callbacks, and the last name
        ''' has the third as its prefix.
        ''' </summary>
        Private GetListOfBoundariesForFieldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetBoundaryForFieldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateBoundaryPositionsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateBoundaryPositionsWithNewFilenameOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This name writes "Soil", while the names below write "SoiL". Visual Basic treats both
        ''' spellings as the same word, so they cannot be used to tell two otherwise equal
        ''' identifiers apart.
        ''' </summary>
        Private GetJobIdFromSoilSampleIdOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The case-insensitivity rule applies to these long names too. A new field whose name
        ''' matched this one in everything but letter case would clash with it, even though the
        ''' mixed casing makes the two look different.
        ''' </summary>
        Private GetListOfSoiLSamplePlansForpHMappingByStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListOfSoiLSamplePlansForpHMappingByStatusAndFieldOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetListOfSoiLSampleSampleResultsForpH and GetListOfSoiLSampleSampleResultsForPKMgpH
        ''' differ only in the "PKMg" part. Each has its own field and event, as do the two
        ''' SetSampleResults fields below.
        ''' </summary>
        Private GetListOfSoiLSampleSampleResultsForpHOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListOfSoiLSampleSampleResultsForPKMgpHOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' SetSampleResultsForpH and SetSampleResultsForPKMgpH are separate operations, so saving
        ''' pH results and saving PKMg results report through two different Completed events.
        ''' </summary>
        Private SetSampleResultsForpHOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetSampleResultsForPKMgpHOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetListOfFertProducts, GetListOfOrganicProducts, GetListOfCrops and GetCropsDetail each
        ''' have their own callback. Code that fills a form from several of these lists must handle
        ''' each event separately.
        ''' </summary>
        Private GetListOfFertProductsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListOfOrganicProductsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListOfCropsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCropsDetailOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetListOfLimeProducts, AddLimeProduct and EditLimeProduct form one group, separate from
        ''' the lime product range fields near the top. A change to how range items are reported
        ''' does not affect these three.
        ''' </summary>
        Private GetListOfLimeProductsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddLimeProductOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Because these fields are reference assignments, another thread can set one to Nothing
        ''' between a test and the call. Copying the field to a local variable, testing that local
        ''' and calling it keeps the test and the call on the same value.
        ''' </summary>
        Private EditLimeProductOperationCompleted As System.Threading.SendOrPostCallback
        
        '''<remarks/>
        Public Event SetBoundaryAsPrimaryCompleted As SetBoundaryAsPrimaryCompletedEventHandler
        
        '''<remarks/>
        Public Event GetMaxNumberOfFieldNoteLicensesCompleted As GetMaxNumberOfFieldNoteLicensesCompletedEventHandler
        
        '''<remarks/>
        Public Event TestPathCompleted As TestPathCompletedEventHandler
        
        '''<remarks/>
        Public Event AddLicenseLogCompleted As AddLicenseLogCompletedEventHandler
        
        '''<remarks/>
        Public Event ClearSyncFlagForAllCustomersCompleted As ClearSyncFlagForAllCustomersCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfLimeProductRangeWithColoursCompleted As GetListOfLimeProductRangeWithColoursCompletedEventHandler
        
        '''<remarks/>
        Public Event AddLimeProductRangeItemCompleted As AddLimeProductRangeItemCompletedEventHandler
        
        '''<remarks/>
        Public Event AddLimeProductRangeItemWithColourCompleted As AddLimeProductRangeItemWithColourCompletedEventHandler
        
        '''<remarks/>
        Public Event DeleteAllLimeProductRangeCompleted As DeleteAllLimeProductRangeCompletedEventHandler
        
        '''<remarks/>
        Public Event DeleteAllLimeProductRangeWithColoursCompleted As DeleteAllLimeProductRangeWithColoursCompletedEventHandler
        
        '''<remarks/>
        Public Event AddCustomerCompleted As AddCustomerCompletedEventHandler
        
        '''<remarks/>
        Public Event AddFarmCompleted As AddFarmCompletedEventHandler
        
        '''<remarks/>
        Public Event GetLatLngFromSearchCompleted As GetLatLngFromSearchCompletedEventHandler
        
        '''<remarks/>
        Public Event GetFarmLatLngFromCustomerPostcodeCompleted As GetFarmLatLngFromCustomerPostcodeCompletedEventHandler
        
        '''<remarks/>
        Public Event AddFieldCompleted As AddFieldCompletedEventHandler
        
        '''<remarks/>
        Public Event AddBoundaryJobToDBCompleted As AddBoundaryJobToDBCompletedEventHandler
        
        '''<remarks/>
        Public Event AddBoundaryJobToDBReturnGUIDCompleted As AddBoundaryJobToDBReturnGUIDCompletedEventHandler
        
        '''<remarks/>
        Public Event AddJobToDBCompleted As AddJobToDBCompletedEventHandler
        
        '''<remarks/>
        Public Event AddJobToDBReturnGUIDCompleted As AddJobToDBReturnGUIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetNumberOfJobsForDayCompleted As GetNumberOfJobsForDayCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfJobsForDayCompleted As GetListOfJobsForDayCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfJobsForDayByZipCompleted As GetListOfJobsForDayByZipCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfDatesFromFieldIdCompleted As GetListOfDatesFromFieldIdCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfJobsForFieldAfterDateCompleted As GetListOfJobsForFieldAfterDateCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfFilesForFieldCompleted As GetListOfFilesForFieldCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfJobsForFieldCompleted As GetListOfJobsForFieldCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfJobsForFieldWithBoundariesCompleted As GetListOfJobsForFieldWithBoundariesCompletedEventHandler
        
        '''<remarks/>
        Public Event AddNewSamplingJobCompleted As AddNewSamplingJobCompletedEventHandler
        
        '''<remarks/>
        Public Event AddNewSamplingJobFeb2021Completed As AddNewSamplingJobFeb2021CompletedEventHandler
        
        '''<remarks/>
        Public Event ProcessMasterRecordsZipCompleted As ProcessMasterRecordsZipCompletedEventHandler
        
        '''<remarks/>
        Public Event ProcessMasterRecordsTxtCompleted As ProcessMasterRecordsTxtCompletedEventHandler
        
        '''<remarks/>
        Public Event ProcessInboxCompleted As ProcessInboxCompletedEventHandler
        
        '''<remarks/>
        Public Event GetNoOfFilesInMasterRecordFolderZipCompleted As GetNoOfFilesInMasterRecordFolderZipCompletedEventHandler
        
        '''<remarks/>
        Public Event GetNoOfFilesInMasterRecordFolderTxtCompleted As GetNoOfFilesInMasterRecordFolderTxtCompletedEventHandler
        
        '''<remarks/>
        Public Event GetNoOfFilesInInboxCompleted As GetNoOfFilesInInboxCompletedEventHandler
        
        '''<remarks/>
        Public Event UploadFileToDeviceFolderCompleted As UploadFileToDeviceFolderCompletedEventHandler
        
        '''<remarks/>
        Public Event UploadFileToFolderCompleted As UploadFileToFolderCompletedEventHandler
        
        '''<remarks/>
        Public Event UploadFileToInboxCompleted As UploadFileToInboxCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfFilesFromDeviceFolderBBACompleted As GetListOfFilesFromDeviceFolderBBACompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfFilesFromDeviceFolderPlannedCompleted As GetListOfFilesFromDeviceFolderPlannedCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfFilesFromDeviceFolderShapeVRTCompleted As GetListOfFilesFromDeviceFolderShapeVRTCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfFilesFromDeviceFolderCompletedCompleted As GetListOfFilesFromDeviceFolderCompletedCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfFilesFromDeviceFolderArchiveCompleted As GetListOfFilesFromDeviceFolderArchiveCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfFilesCompleted As GetListOfFilesCompletedEventHandler
        
        '''<remarks/>
        Public Event GetJobZipFileUrlCompleted As GetJobZipFileUrlCompletedEventHandler
        
        '''<remarks/>
        Public Event ZipXMLFilesForDownloadCompleted As ZipXMLFilesForDownloadCompletedEventHandler
        
        '''<remarks/>
        Public Event DownloadFileFromFolderCompleted As DownloadFileFromFolderCompletedEventHandler
        
        '''<remarks/>
        Public Event DownloadDefsFileForDeviceCompleted As DownloadDefsFileForDeviceCompletedEventHandler
        
        '''<remarks/>
        Public Event DownloadFileFromFolderAsXMLCompleted As DownloadFileFromFolderAsXMLCompletedEventHandler
        
        '''<remarks/>
        Public Event DownloadNonZipFileFromFolderCompleted As DownloadNonZipFileFromFolderCompletedEventHandler
        
        '''<remarks/>
        Public Event DownloadDefsFileCompleted As DownloadDefsFileCompletedEventHandler
        
        '''<remarks/>
        Public Event DownloadFileFromDeviceFolderCompleted As DownloadFileFromDeviceFolderCompletedEventHandler
        
        '''<remarks/>
        Public Event DeleteJobByGuidCompleted As DeleteJobByGuidCompletedEventHandler
        
        '''<remarks/>
        Public Event DeleteJobCompleted As DeleteJobCompletedEventHandler
        
        '''<remarks/>
        Public Event DeleteJobCSVCompleted As DeleteJobCSVCompletedEventHandler
        
        '''<remarks/>
        Public Event SyncJobWithDeviceCompleted As SyncJobWithDeviceCompletedEventHandler
        
        '''<remarks/>
        Public Event CopyJobToDeviceArchiveCompleted As CopyJobToDeviceArchiveCompletedEventHandler
        
        '''<remarks/>
        Public Event RemoveXMLVRTJobFromDeviceCompleted As RemoveXMLVRTJobFromDeviceCompletedEventHandler
        
        '''<remarks/>
        Public Event RemoveCompletedJobFromDeviceCompleted As RemoveCompletedJobFromDeviceCompletedEventHandler
        
        '''<remarks/>
        Public Event ArchiveCompletedJobForDeviceCompleted As ArchiveCompletedJobForDeviceCompletedEventHandler
        
        '''<remarks/>
        Public Event UnArchiveCompletedJobForDeviceCompleted As UnArchiveCompletedJobForDeviceCompletedEventHandler
        
        '''<remarks/>
        Public Event EmptyDeviceCompletedFolderCompleted As EmptyDeviceCompletedFolderCompletedEventHandler
        
        '''<remarks/>
        Public Event EmptyDevicePlannedFolderCompleted As EmptyDevicePlannedFolderCompletedEventHandler
        
        '''<remarks/>
        Public Event RemoveBBAVRTJobFromDeviceCompleted As RemoveBBAVRTJobFromDeviceCompletedEventHandler
        
        '''<remarks/>
        Public Event RemoveShapeVRTJobFromDeviceCompleted As RemoveShapeVRTJobFromDeviceCompletedEventHandler
        
        '''<remarks/>
        Public Event AddPHSummaryRecordCompleted As AddPHSummaryRecordCompletedEventHandler
        
        '''<remarks/>
        Public Event AddPHSummaryRecordNewCompleted As AddPHSummaryRecordNewCompletedEventHandler
        
        '''<remarks/>
        Public Event AddPHSummaryRecordFeb2021Completed As AddPHSummaryRecordFeb2021CompletedEventHandler
        
        '''<remarks/>
        Public Event GetFilenameFromJobIdCompleted As GetFilenameFromJobIdCompletedEventHandler
        
        '''<remarks/>
        Public Event GetFilenameFromJobGUIDCompleted As GetFilenameFromJobGUIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetPHSummaryRecordsForThisUserAndFieldCompleted As GetPHSummaryRecordsForThisUserAndFieldCompletedEventHandler
        
        '''<remarks/>
        Public Event DeletepHSummaryRecordCompleted As DeletepHSummaryRecordCompletedEventHandler
        
        '''<remarks/>
        Public Event GetPHSummaryRecordsForThisUserAndFarmCompleted As GetPHSummaryRecordsForThisUserAndFarmCompletedEventHandler
        
        '''<remarks/>
        Public Event GetPHSummaryRecordsForThisUserCompleted As GetPHSummaryRecordsForThisUserCompletedEventHandler
        
        '''<remarks/>
        Public Event AddPKMgSummaryRecordCompleted As AddPKMgSummaryRecordCompletedEventHandler
        
        '''<remarks/>
        Public Event GetPKMgSummaryRecordsForThisUserAndFarmCompleted As GetPKMgSummaryRecordsForThisUserAndFarmCompletedEventHandler
        
        '''<remarks/>
        Public Event FixBadDataCompleted As FixBadDataCompletedEventHandler
        
        '''<remarks/>
        Public Event SaveScoutSettingsCompleted As SaveScoutSettingsCompletedEventHandler
        
        '''<remarks/>
        Public Event ReadScoutSettingsCompleted As ReadScoutSettingsCompletedEventHandler
        
        '''<remarks/>
        Public Event RequestLogStatusCompleted As RequestLogStatusCompletedEventHandler
        
        '''<remarks/>
        Public Event ProcessAllScoutDevicesCompleted As ProcessAllScoutDevicesCompletedEventHandler
        
        '''<remarks/>
        Public Event ProcessDeviceCompletedScoutDataCompleted As ProcessDeviceCompletedScoutDataCompletedEventHandler
        
        '''<remarks/>
        Public Event ReadLastLogCompleted As ReadLastLogCompletedEventHandler
        
        '''<remarks/>
        Public Event ReadStealthLogFileCompleted As ReadStealthLogFileCompletedEventHandler
        
        '''<remarks/>
        Public Event GetNumOfJobsForFieldCompleted As GetNumOfJobsForFieldCompletedEventHandler
        
        '''<remarks/>
        Public Event DeleteFieldCompleted As DeleteFieldCompletedEventHandler
        
        '''<remarks/>
        Public Event EditCustomerCompleted As EditCustomerCompletedEventHandler
        
        '''<remarks/>
        Public Event EditFarmCompleted As EditFarmCompletedEventHandler
        
        '''<remarks/>
        Public Event LoginCompleted As LoginCompletedEventHandler
        
        '''<remarks/>
        Public Event LoginNewCompleted As LoginNewCompletedEventHandler
        
        '''<remarks/>
        Public Event CheckModulesUnlockedCompleted As CheckModulesUnlockedCompletedEventHandler
        
        '''<remarks/>
        Public Event ChangePasswordCompleted As ChangePasswordCompletedEventHandler
        
        '''<remarks/>
        Public Event GetCompanyIdFromUserGuidCompleted As GetCompanyIdFromUserGuidCompletedEventHandler
        
        '''<remarks/>
        Public Event CreateNewAccountAPICompleted As CreateNewAccountAPICompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfCustomersFasterCompleted As GetListOfCustomersFasterCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfFarmsFasterCompleted As GetListOfFarmsFasterCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfFieldsFasterCompleted As GetListOfFieldsFasterCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfCustomerFarmAndFieldsCompleted As GetListOfCustomerFarmAndFieldsCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfCustomerFarmAndFieldsWithSyncCompleted As GetListOfCustomerFarmAndFieldsWithSyncCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfVehiclesCompleted As GetListOfVehiclesCompletedEventHandler
        
        '''<remarks/>
        Public Event AddVehicleCompleted As AddVehicleCompletedEventHandler
        
        '''<remarks/>
        Public Event EditVehicleCompleted As EditVehicleCompletedEventHandler
        
        '''<remarks/>
        Public Event DeleteVehicleCompleted As DeleteVehicleCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfImplementsCompleted As GetListOfImplementsCompletedEventHandler
        
        '''<remarks/>
        Public Event AddImplementCompleted As AddImplementCompletedEventHandler
        
        '''<remarks/>
        Public Event EditImplementCompleted As EditImplementCompletedEventHandler
        
        '''<remarks/>
        Public Event DeleteImplementCompleted As DeleteImplementCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfOperatorsCompleted As GetListOfOperatorsCompletedEventHandler
        
        '''<remarks/>
        Public Event AddOperatorCompleted As AddOperatorCompletedEventHandler
        
        '''<remarks/>
        Public Event EditOperatorCompleted As EditOperatorCompletedEventHandler
        
        '''<remarks/>
        Public Event DeleteOperatorCompleted As DeleteOperatorCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfJobTypesCompleted As GetListOfJobTypesCompletedEventHandler
        
        '''<remarks/>
        Public Event AddJobTypeCompleted As AddJobTypeCompletedEventHandler
        
        '''<remarks/>
        Public Event EditJobTypeCompleted As EditJobTypeCompletedEventHandler
        
        '''<remarks/>
        Public Event DeleteJobTypeCompleted As DeleteJobTypeCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfDeviceTypesCompleted As GetListOfDeviceTypesCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfDeviceModelsCompleted As GetListOfDeviceModelsCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfDevicesCompleted As GetListOfDevicesCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfDevicesFieldNoteCompleted As GetListOfDevicesFieldNoteCompletedEventHandler
        
        '''<remarks/>
        Public Event UpdateDeviceUUIDCompleted As UpdateDeviceUUIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetAccountExpiryDateCompleted As GetAccountExpiryDateCompletedEventHandler
        
        '''<remarks/>
        Public Event AddDeviceCompleted As AddDeviceCompletedEventHandler
        
        '''<remarks/>
        Public Event EditDeviceCompleted As EditDeviceCompletedEventHandler
        
        '''<remarks/>
        Public Event DeleteDeviceCompleted As DeleteDeviceCompletedEventHandler
        
        '''<remarks/>
        Public Event GetDeviceLocationCompleted As GetDeviceLocationCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfDeviceLocationsCompleted As GetListOfDeviceLocationsCompletedEventHandler
        
        '''<remarks/>
        Public Event GetDeviceInfoCompleted As GetDeviceInfoCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfBoundariesForFieldCompleted As GetListOfBoundariesForFieldCompletedEventHandler
        
        '''<remarks/>
        Public Event GetBoundaryForFieldCompleted As GetBoundaryForFieldCompletedEventHandler
        
        '''<remarks/>
        Public Event UpdateBoundaryPositionsCompleted As UpdateBoundaryPositionsCompletedEventHandler
        
        '''<remarks/>
        Public Event UpdateBoundaryPositionsWithNewFilenameCompleted As UpdateBoundaryPositionsWithNewFilenameCompletedEventHandler
        
        '''<remarks/>
        Public Event GetJobIdFromSoilSampleIdCompleted As GetJobIdFromSoilSampleIdCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfSoiLSamplePlansForpHMappingByStatusCompleted As GetListOfSoiLSamplePlansForpHMappingByStatusCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfSoiLSamplePlansForpHMappingByStatusAndFieldCompleted As GetListOfSoiLSamplePlansForpHMappingByStatusAndFieldCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfSoiLSampleSampleResultsForpHCompleted As GetListOfSoiLSampleSampleResultsForpHCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfSoiLSampleSampleResultsForPKMgpHCompleted As GetListOfSoiLSampleSampleResultsForPKMgpHCompletedEventHandler
        
        '''<remarks/>
        Public Event SetSampleResultsForpHCompleted As SetSampleResultsForpHCompletedEventHandler
        
        '''<remarks/>
        Public Event SetSampleResultsForPKMgpHCompleted As SetSampleResultsForPKMgpHCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfFertProductsCompleted As GetListOfFertProductsCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfOrganicProductsCompleted As GetListOfOrganicProductsCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfCropsCompleted As GetListOfCropsCompletedEventHandler
        
        '''<remarks/>
        Public Event GetCropsDetailCompleted As GetCropsDetailCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfLimeProductsCompleted As GetListOfLimeProductsCompletedEventHandler
        
        '''<remarks/>
        Public Event AddLimeProductCompleted As AddLimeProductCompletedEventHandler
        
    End Class
    
End Namespace
