Partial Public Class BBCoreWSHelper

    ''' <summary>
    ''' Authenticates with the stored username and password instead of UserGuid, so this works
    ''' before any lazy login has set UserGuid.
    ''' </summary>
    Public Shared Sub DownloadBoundaryForField(fieldguid As String)
        ' Now is read twice, so the two time arguments can differ by a few ticks.
        Call ConnectionErrorUtil.withConnection(Sub() BlackBoxCoreWebService.AddBoundariesForFieldToWebTrack(APIKey, Settings.username, Settings.password, fieldguid, Now, Now))
    End Sub

    ''' <summary>
    ''' Like DownloadBoundaryForField, this sends the stored username and password rather than
    ''' UserGuid.
    ''' </summary>
    Public Shared Function SetPrimaryBoundary(FieldGuid As String, BoundaryJobGuid As String) As String
        ' Settings.username and Settings.password are read when the lambda runs inside
        ' withConnection, not when SetPrimaryBoundary is entered. The credentials in Settings at
        ' that moment are the ones sent. The field and boundary job GUIDs pass through unchanged.
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.SetPrimaryBoundary(APIKey, Settings.username, Settings.password, FieldGuid, BoundaryJobGuid))
    End Function

    ''' <summary>
    ''' Parameters with no modifier are ByVal by default in Visual Basic, so mixing plain and ByVal
    ''' parameters here makes no difference. None of the eleven values can be changed for the
    ''' caller.
    ''' </summary>
    Public Shared Function AddCustomer(CompanyName As String, ContactName As String, Telephone As String, Mobile As String,
                                ByVal Email As String, Address1 As String, Address2 As String, _
                                ByVal City As String, _
                                ByVal County As String, _
                                ByVal Country As String, _
                                ByVal Postcode As String) As Boolean
        ' UserGuid is sent as it stands, with no lazy login, so a customer added before anything
        ' has set UserGuid reaches the service with an empty or Nothing user. The eleven contact
        ' values keep their parameter order after APIKey and UserGuid.
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.AddCustomer(APIKey, UserGuid, CompanyName, ContactName, Telephone, Mobile,
                               Email, Address1, Address2,
                                City, County, Country, Postcode))
    End Function

    ''' <summary>
    ''' Returns whatever string the service's AddFarm gives back, with no check made on it here.
    ''' </summary>
    Public Shared Function AddFarm(CustomerGuid As String, FarmName As String) As String
        ' The BBCoreWSHelper. prefix names the same Shared members that the other methods use
        ' unqualified, so this call reads the same APIKey and UserGuid.
        Return ConnectionErrorUtil.withConnection(Function() BBCoreWSHelper.BlackBoxCoreWebService.AddFarm(BBCoreWSHelper.APIKey, BBCoreWSHelper.UserGuid, CustomerGuid, FarmName))
    End Function

    Public Shared Function AddField(FarmGuid As String, FieldName As String) As String
        ' Only the farm GUID and field name are sent. Unlike AddBoundaryJobToWT3DB, no customer
        ' GUID goes with the request.
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.AddField(APIKey, UserGuid, FarmGuid, FieldName))
    End Function

    ''' <summary>
    ''' Clears the sync flag for every customer of the current user, logging in first if UserGuid is
    ''' empty.
    ''' </summary>
    Public Shared Function ClearSync() As String
        ' LoginNew sits inside the lambda, so a failure during login goes through withConnection
        ' just as a failure in the clear call does. The other lazy-login methods in this class
        ' place their login the same way.
        Return ConnectionErrorUtil.withConnection(Function()
                                                      ' An empty UserGuid triggers LoginNew here. VB
                                                      ' string equality treats Nothing as "", so a
                                                      ' UserGuid that was never set also triggers it. The
                                                      ' result is stored in the Shared field, so later
                                                      ' calls from any method reuse it.
                                                      If UserGuid = "" Then UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
                                                      ' If LoginNew also gives back an empty string, the
                                                      ' service is not called and False is returned
                                                      ' instead.
                                                      If UserGuid <> "" Then
                                                          ' Reached with either the GUID from the login just
                                                          ' above or one that an earlier call left in
                                                          ' UserGuid.
                                                          Return BlackBoxCoreWebService.ClearSyncFlagForAllCustomers(APIKey, UserGuid)
                                                      Else
                                                          Return False
                                                      End If
                                                  End Function)
    End Function

    Public Shared Function SyncCustomer(CustomerGuid As String, CustomerSync As Boolean) As String
        ' CustomerSync is sent as given, so the same method both sets and clears the flag for one
        ' customer. ClearSync clears it for all of the user's customers in one call.
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.SetCustomerSync(BBCoreWSHelper.APIKey, BBCoreWSHelper.UserGuid, CustomerGuid, CustomerSync))
    End Function

    Public Shared Function SyncFarm(FarmGuid As String, FarmSync As Boolean) As String
        ' Same pattern as SyncCustomer, applied to one farm GUID with the Boolean passed through
        ' unchanged.
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.SetFarmSync(BBCoreWSHelper.APIKey, BBCoreWSHelper.UserGuid, FarmGuid, FarmSync))
    End Function

    Public Shared Function SyncField(FieldGuid As String, FieldSync As Boolean) As String
        ' Same pattern as SyncCustomer, applied to one field GUID with the Boolean passed through
        ' unchanged.
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.SetFieldSync(BBCoreWSHelper.APIKey, BBCoreWSHelper.UserGuid, FieldGuid, FieldSync))
    End Function

    ''' <summary>
    ''' Only the API key goes with the search, so this works without a logged-in user.
    ''' </summary>
    Public Shared Function GetLatLngFromSearch(SearchString As String) As PointF
        ' GetLocationFromSearch is called inside the lambda, so the search itself runs under
        ' withConnection. SearchString is handed on unchanged.
        Return ConnectionErrorUtil.withConnection(Function() GetLocationFromSearch(SearchString))
    End Function

    Public Shared Function GetFarmLatLng(CustomerGuid As String) As PointF
        ' The argument is a customer GUID, not a farm GUID. It goes straight to
        ' GetFarmLocationFromCustomerPostcode.
        Return ConnectionErrorUtil.withConnection(Function() GetFarmLocationFromCustomerPostcode(CustomerGuid))
    End Function

    Public Shared Sub AddBoundaryJobToWT3DB(CustomerGuid As String, FarmGuid As String, FieldGuid As String, Filename As String, FieldSize As Double)
        ' Being a Sub, this passes nothing back. AddBoundaryJobToWT3DBReturnJobGUID returns the
        ' service's string and also sends a LayerName that this method does not.
        Call ConnectionErrorUtil.withConnection(Sub() BlackBoxCoreWebService.AddBoundaryJobToWT3DB(APIKey, UserGuid, CustomerGuid, FarmGuid, FieldGuid, Filename, FieldSize))
    End Sub

    Public Shared Function AddBoundaryJobToWT3DBReturnJobGUID(CustomerGuid As String, FarmGuid As String, FieldGuid As String, Filename As String, FieldSize As Double, LayerName As String) As String
        ' Takes the same arguments as AddBoundaryJobToWT3DB plus LayerName, and hands the
        ' service's string result back to the caller.
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.AddBoundaryJobToWT3DBReturnJobGUID(APIKey, UserGuid, CustomerGuid, FarmGuid, FieldGuid, Filename, FieldSize, LayerName))
    End Function

    Public Shared Sub AddJobToWT3DB(CustomerGuid As String, FarmGuid As String, FieldGuid As String, Filename As String, FieldSize As Double, JobTypeId As Long, JobType As String, LayerName As String)
        ' JobTypeId, a Long, and JobType, a String, are both sent side by side. Nothing here
        ' checks that they agree.
        Call ConnectionErrorUtil.withConnection(Sub() BlackBoxCoreWebService.AddJobToWT3DB(APIKey, UserGuid, CustomerGuid, FarmGuid, FieldGuid, Filename, FieldSize, JobTypeId, JobType, LayerName))
    End Sub

    Public Shared Function AddJobToWT3DBReturnJobGUID(CustomerGuid As String, FarmGuid As String, FieldGuid As String, Filename As String, FieldSize As Double, JobTypeId As Long, JobType As String, LayerName As String) As String
        ' The returning counterpart of AddJobToWT3DB, with identical arguments.
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.AddJobToWT3DBReturnJobGUID(APIKey, UserGuid, CustomerGuid, FarmGuid, FieldGuid, Filename, FieldSize, JobTypeId, JobType, LayerName))
    End Function

    Public Shared Function GetListOfDatesForField(FieldGuid As String) As List(Of Date)
        ' ToList copies the returned array into a new list. If the service returns Nothing, ToList
        ' throws, and the exception is raised inside withConnection.
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.GetListOfDatesForField(APIKey, UserGuid, FieldGuid).ToList())
    End Function

    Public Shared Sub GetListOfJobsAfterDate(FieldGuid As String, FromDate As Date, ToDate As Date)
        ' Being a Sub, this passes no result back, so whatever GetListOfJobsForFieldAfterDate
        ' yields is dropped here. FromDate and ToDate are both sent as given.
        Call ConnectionErrorUtil.withConnection(Sub() BlackBoxCoreWebService.GetListOfJobsForFieldAfterDate(APIKey, UserGuid, FieldGuid, FromDate, ToDate))
    End Sub

    Public Shared Sub GetListOfJobs(FieldGuid As String)
        ' Same as GetListOfJobsAfterDate but without a date range. The service result is likewise
        ' not returned.
        Call ConnectionErrorUtil.withConnection(Sub() BlackBoxCoreWebService.GetListOfJobsForField(APIKey, UserGuid, FieldGuid))
    End Sub

    Public Shared Sub GetListOfJobsForThisDate(StartDate As Date, EndDate As Date)
        ' Not tied to a field. Besides the user, the date range is the only filter sent.
        Call ConnectionErrorUtil.withConnection(Sub() BlackBoxCoreWebService.GetListOfJobsForThisDate(APIKey, UserGuid, StartDate, EndDate))
    End Sub

    Public Shared Sub GetListOfJobsForThisDateNew(StartDate As Date, EndDate As Date)
        ' Same arguments as GetListOfJobsForThisDate, sent to the service's New variant instead.
        Call ConnectionErrorUtil.withConnection(Sub() BlackBoxCoreWebService.GetListOfJobsForThisDateNew(APIKey, UserGuid, StartDate, EndDate))
    End Sub

    ''' <summary>
    ''' Returns the number of files in the user's inbox, logging in first if UserGuid is empty.
    ''' </summary>
    Public Shared Function GetNumFilesInInbox() As Long
        ' Because the failure marker is -1, a count of 0 from the service stays distinct from a
        ' failed call.
        Return ConnectionErrorUtil.withConnection(Function()
                                                      ' Same lazy login as ClearSync. The count is
                                                      ' requested only once UserGuid is non-empty.
                                                      If UserGuid = "" Then UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
                                                      ' Only the count call below is guarded by the local
                                                      ' Try. The LoginNew call above it is not, so a login
                                                      ' failure still reaches withConnection.
                                                      If UserGuid <> "" Then
                                                          ' An exception from the count call is caught here,
                                                          ' so it never reaches the connection handling in
                                                          ' withConnection. The caller only sees -1.
                                                          Try
                                                              Return BlackBoxCoreWebService.GetNoOfFilesInInbox(APIKey, UserGuid)
                                                          Catch ex As Exception

                                                          End Try
                                                      End If
                                                      ' -1 covers both an empty UserGuid after login and a
                                                      ' count call that threw. Callers must test for it
                                                      ' before treating the value as a file count.
                                                      Return -1
                                                  End Function)
    End Function

    ''' <summary>
    ''' JobGuids must not be Nothing. ToArray runs inside the wrapped call, so a Nothing list fails
    ''' there. All GUIDs go to the service in one request.
    ''' </summary>
    Public Shared Sub DeleteJobs(JobGuids As List(Of String))
        ' ToArray takes a snapshot of the list when the lambda runs, so changes to JobGuids after
        ' that point do not reach this request. An empty list sends an empty array.
        Call ConnectionErrorUtil.withConnection(Sub() BlackBoxCoreWebService.DeleteJob(APIKey, UserGuid, JobGuids.ToArray()))
    End Sub

    Public Shared Sub CopyJobWithDeviceArchiveFolder(JobGuid As String, DeviceGuid As String)
        ' JobGuid and DeviceGuid go to CopyJobToDeviceArchive in that order, and no result is
        ' passed back.
        Call ConnectionErrorUtil.withConnection(Sub() BlackBoxCoreWebService.CopyJobToDeviceArchive(APIKey, UserGuid, JobGuid, DeviceGuid))
    End Sub

    Public Shared Function GetListOfFilesBBA(DeviceGuid As String) As String()
        ' BBA, Planned, ShapeVRT, Completed and Archive each have their own service method, called
        ' with the same APIKey, UserGuid and DeviceGuid. This wrapper does no processing of its
        ' own on the returned array.
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.GetListOfFilesFromDeviceFolderBBA(APIKey, UserGuid, DeviceGuid))
    End Function

    Public Shared Function GetListOfFilesPlanned(DeviceGuid As String) As String()
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.GetListOfFilesFromDeviceFolderPlanned(APIKey, UserGuid, DeviceGuid))
    End Function

    Public Shared Function GetListOfFilesShapeVRT(DeviceGuid As String) As String()
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.GetListOfFilesFromDeviceFolderShapeVRT(APIKey, UserGuid, DeviceGuid))
    End Function

    Public Shared Function GetListOfFilesCompleted(DeviceGuid As String) As String()
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.GetListOfFilesFromDeviceFolderCompleted(APIKey, UserGuid, DeviceGuid))
    End Function

    Public Shared Function GetListOfFilesArchive(DeviceGuid As String) As String()
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.GetListOfFilesFromDeviceFolderArchive(APIKey, UserGuid, DeviceGuid))
    End Function

    Public Shared Function GetListOfFilesFromFolder(Folder As String) As String()
        ' Takes a folder name instead of a device GUID, which makes it the one file listing here
        ' not tied to a device.
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.GetListOfFiles(APIKey, UserGuid, Folder))
    End Function

    Public Shared Sub DownloadNonZipFile(ByVal FullFilename As String, ShortFilename As String, Folder As String)
        ' The New ... With expression builds the request and sets its properties when
        ' DownloadNonZipFile runs. AddressOf then hands that object's Execute method to
        ' withConnection as the delegate. FullFilename becomes OutputFilename, and ShortFilename
        ' becomes FileName.
        ConnectionErrorUtil.withConnection(AddressOf New NonZipFileDownloadRequest With {.OutputFilename = FullFilename, .FileName = ShortFilename, .FolderName = Folder}.Execute)
    End Sub

    Public Shared Sub DownloadFile(ByVal FullFilename As String, ShortFilename As String, Folder As String)
        ' Same setup as DownloadNonZipFile but with ZipFileDownloadRequest, so the caller chooses
        ' zip or non-zip handling by which method it calls.
        ConnectionErrorUtil.withConnection(AddressOf New ZipFileDownloadRequest With {.OutputFilename = FullFilename, .FileName = ShortFilename, .FolderName = Folder}.Execute)
    End Sub

    Public Shared Sub DownloadDefsFile(Filename As String)
        ' Only OutputFilename is set. No file or folder name is supplied to the request from this
        ' side.
        Call ConnectionErrorUtil.withConnection(AddressOf New DefsFileDownloadRequest With {.OutputFilename = Filename}.Execute)
    End Sub

    Public Shared Sub DownloadDeviceFile(Fullfilename As String, ShortFilename As String, DeviceGuid As String)
        ' DeviceGuid is set as DeviceId and takes the place of the FolderName used by
        ' DownloadFile. Fullfilename and ShortFilename map as they do there.
        ConnectionErrorUtil.withConnection(AddressOf New DeviceZipFileDownloadRequest With {.OutputFilename = Fullfilename, .FileName = ShortFilename, .DeviceId = DeviceGuid}.Execute)
    End Sub

    Public Shared Sub RemoveXMLVRTFileFromDeviceFolder(JobFilename As String, DeviceGuid As String)
        ' The removal methods below share one shape: a job file name and a device GUID go to one
        ' service method per device folder, and nothing is returned to the caller.
        ConnectionErrorUtil.withConnection(Sub() BlackBoxCoreWebService.RemoveXMLVRTJobFromDevice(APIKey, UserGuid, JobFilename, DeviceGuid))
    End Sub

    Public Shared Sub RemoveBBAVRTFileFromDeviceFolder(JobFilename As String, DeviceGuid As String)
        ConnectionErrorUtil.withConnection(Sub() BlackBoxCoreWebService.RemoveBBAVRTJobFromDevice(APIKey, UserGuid, JobFilename, DeviceGuid))
    End Sub

    Public Shared Sub RemoveShapeVRTFileFromDeviceFolder(JobFilename As String, DeviceGuid As String)
        ConnectionErrorUtil.withConnection(Sub() BlackBoxCoreWebService.RemoveShapeVRTJobFromDevice(APIKey, UserGuid, JobFilename, DeviceGuid))
    End Sub

    Public Shared Sub RemoveCompletedFileFromDeviceFolder(JobFilename As String, DeviceGuid As String)
        ConnectionErrorUtil.withConnection(Sub() BlackBoxCoreWebService.RemoveCompletedJobFromDevice(APIKey, UserGuid, JobFilename, DeviceGuid))
    End Sub

    Public Shared Sub ArchiveFileFromDeviceFolder(JobFilename As String, DeviceGuid As String)
        ' Takes the same JobFilename and DeviceGuid pair as UnArchiveFileFromDeviceFolder, which
        ' calls the matching UnArchive service method.
        ConnectionErrorUtil.withConnection(Sub() BlackBoxCoreWebService.ArchiveCompletedJobForDevice(APIKey, UserGuid, JobFilename, DeviceGuid))
    End Sub

    Public Shared Sub UnArchiveFileFromDeviceFolder(JobFilename As String, DeviceGuid As String)
        ConnectionErrorUtil.withConnection(Sub() BlackBoxCoreWebService.UnArchiveCompletedJobForDevice(APIKey, UserGuid, JobFilename, DeviceGuid))
    End Sub

    Public Shared Sub SaveScoutSettings(DeviceGuid As String, ScoutDeviceSettings As BBCoreWS.ScoutSettings)
        ' ScoutDeviceSettings is handed to the service as the object given. ReadScoutSettings
        ' fetches a BBCoreWS.ScoutSettings for the same DeviceGuid.
        Call ConnectionErrorUtil.withConnection(Sub() BlackBoxCoreWebService.SaveScoutSettings(APIKey, UserGuid, DeviceGuid, ScoutDeviceSettings))
    End Sub

    Public Shared Function ReadScoutSettings(DeviceGuid As String) As BBCoreWS.ScoutSettings
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.ReadScoutSettings(APIKey, UserGuid, DeviceGuid))
    End Function

    Public Shared Sub RequestLogCommand(DeviceGuid As String)
        ' Calls RequestLogStatus and returns nothing. RequestLastLog reads through ReadLastLog in
        ' a separate call, and nothing here links the two or waits between them.
        Call ConnectionErrorUtil.withConnection(Sub() BlackBoxCoreWebService.RequestLogStatus(APIKey, UserGuid, DeviceGuid))
    End Sub

    Public Shared Function RequestLastLog(DeviceGuid As String) As String
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.ReadLastLog(APIKey, UserGuid, DeviceGuid))
    End Function

    Public Shared Function ProcessScoutDataForThisDevice(DeviceGuid As String) As Boolean
        ' The per-device counterpart of ProcessScoutDataForAllDevices. Unlike that method, it does
        ' not log in first and sends UserGuid as it stands.
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.ProcessDeviceCompletedScoutData(APIKey, UserGuid, DeviceGuid))
    End Function

    ''' <summary>
    ''' Processes scout data for all devices of the current user, logging in first if UserGuid is
    ''' empty.
    ''' </summary>
    Public Shared Function ProcessScoutDataForAllDevices() As Boolean
        Return ConnectionErrorUtil.withConnection(Function()
                                                      ' Same lazy login as ClearSync. False means either
                                                      ' that no user could be logged in or that the
                                                      ' service itself returned False.
                                                      If UserGuid = "" Then UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
                                                      If UserGuid <> "" Then
                                                          Return BlackBoxCoreWebService.ProcessAllScoutDevices(APIKey, UserGuid)
                                                      Else
                                                          Return False
                                                      End If
                                                  End Function)
    End Function

    Public Shared Function GetNumJobsForThisField(FieldGuid As String) As Long
        ' Counting and deleting are separate calls. DeleteField does not consult this count, so
        ' any check of jobs before deleting is left to the caller.
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.GetNumOfJobsForField(APIKey, UserGuid, FieldGuid))
    End Function

    Public Shared Function DeleteField(FieldGuid As String) As Boolean
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.DeleteField(APIKey, UserGuid, FieldGuid))
    End Function

    Public Shared Function EditField(FieldGuid As String, FieldName As String) As Boolean
        ' Only the new name is sent with the field GUID. EditFarm and EditCustomer follow the same
        ' pattern one level up.
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.EditField(APIKey, UserGuid, FieldGuid, FieldName))
    End Function

    Public Shared Function EditFarm(FarmGuid As String, FarmName As String) As Boolean
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.EditFarm(APIKey, UserGuid, FarmGuid, FarmName))
    End Function

    Public Shared Function EditCustomer(CustomerGuid As String, CustomerName As String) As Boolean
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.EditCustomer(APIKey, UserGuid, CustomerGuid, CustomerName))
    End Function

    Public Shared Function GetNumJobsForThisFarm(CustomerGuid As String, FarmGuid As String) As Long
        ' Unlike DeleteFarm, the farm count needs the customer GUID as well as the farm GUID.
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.GetNumOfJobsForFarm(APIKey, UserGuid, CustomerGuid, FarmGuid))
    End Function

    Public Shared Function DeleteFarm(FarmGuid As String) As Boolean
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.DeleteFarm(APIKey, UserGuid, FarmGuid))
    End Function

    Public Shared Function GetNumJobsForThisCustomer(CustomerGuid As String) As Long
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.GetNumOfJobsForCustomer(APIKey, UserGuid, CustomerGuid))
    End Function

    Public Shared Function DeleteCustomer(CustomerGuid As String) As Boolean
        ' Like DeleteField and DeleteFarm, this does not look at GetNumJobsForThisCustomer before
        ' sending the delete.
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.DeleteCustomer(APIKey, UserGuid, CustomerGuid))
    End Function

    Public Shared Function MoveJobs(OldCustomerGuid As String, OldFarmGuid As String, OldFieldGuid As String, NewCustomerGuid As String, NewFarmGuid As String, NewFieldGuid As String) As Boolean
        ' The three old GUIDs come before the three new ones, in parameter order. Swapping the
        ' groups would ask for the move the other way round.
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.MoveJobsToNewField(APIKey, UserGuid, OldCustomerGuid, OldFarmGuid, OldFieldGuid, NewCustomerGuid, NewFarmGuid, NewFieldGuid))
    End Function

    Public Shared Function RequestStealthLogFile(DeviceGuid As String, Filename As String) As String
        ' RequestStealthLogFile and DeleteStealthLogFile take the same DeviceGuid and Filename
        ' pair, and deletion is its own separate call.
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.ReadStealthLogFile(APIKey, UserGuid, DeviceGuid, Filename))
    End Function

    Public Shared Function DeleteStealthLogFile(DeviceGuid As String, Filename As String) As String
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.DeleteLogFile(APIKey, UserGuid, DeviceGuid, Filename))
    End Function

    Public Shared Function EditJobDetails(JobGuid As String, VehicleName As String, ImplementName As String, OperatorName As String, JobType As String, Width As Double, LayerName As String, FillColour As String) As Boolean
        Return ConnectionErrorUtil.withConnection(Function() BBCoreWSHelper.BlackBoxCoreWebService.EditJobDetails(BBCoreWSHelper.APIKey, BBCoreWSHelper.UserGuid, JobGuid, VehicleName, OperatorName, ImplementName, JobType, Width, LayerName, FillColour))
    End Function

    ''' <summary>
    ''' Identifies the destination by customer, farm and field names. MoveListOfJobs takes GUIDs
    ''' instead.
    ''' </summary>
    Public Shared Function MoveJob(JobGuid As String, CustomerName As String, FarmName As String, FieldName As String) As Boolean
        ' The destination names are sent as text, and no GUID lookup happens in this method.
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.MoveJobToField(BBCoreWSHelper.APIKey, BBCoreWSHelper.UserGuid, JobGuid, CustomerName, FarmName, FieldName))
    End Function

    ''' <summary>
    ''' Returns the master record file names, logging in first if UserGuid is empty.
    ''' </summary>
    Public Shared Function GetListOfMasterRecordFiles() As String()
        Return ConnectionErrorUtil.withConnection(Function()
                                                      ' LoginNew also receives the Shared fields expired
                                                      ' and badapi along with the stored credentials. The
                                                      ' GUID it returns stays in UserGuid for later calls.
                                                      If UserGuid = "" Then UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
                                                      If UserGuid <> "" Then
                                                          Dim RetString As String = BlackBoxCoreWebService.GetListOfMasterRecordFiles(APIKey, UserGuid)
                                                          ' The service returns one string with names joined
                                                          ' by "|". For example, "a.xml|b.xml" gives {"a.xml",
                                                          ' "b.xml"}, and an empty reply gives a one-element
                                                          ' array holding "".
                                                          Return RetString.Split("|"c)
                                                      Else
                                                          ' Nothing, not an empty array, comes back when no
                                                          ' user could be logged in, so callers must check
                                                          ' before indexing.
                                                          Return Nothing
                                                      End If
                                                  End Function)
    End Function

    ''' <summary>
    ''' Returns the URL of the user's job zip file, logging in first if UserGuid is empty.
    ''' </summary>
    Public Shared Function GetJobListUrl() As String
        ' Returns "" when no user can be logged in, whereas GetListOfMasterRecordFiles returns
        ' Nothing in that case.
        Return ConnectionErrorUtil.withConnection(Function()
                                                      ' Same lazy login as ClearSync. An empty URL means
                                                      ' no user could be logged in.
                                                      If UserGuid = "" Then UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
                                                      If UserGuid <> "" Then
                                                          ' The service's URL string is returned unchanged.
                                                          Return BlackBoxCoreWebService.GetJobZipFileUrl(APIKey, UserGuid)
                                                      Else
                                                          Return ""
                                                      End If
                                                  End Function)
    End Function

    Public Shared Function UpdateBoundaryFile(oldXMLFilename As String, newXMlFilename As String, PositionString As String) As Boolean
        ' The old and new XML file names travel with PositionString in one request, so the rename
        ' and the new positions are sent together.
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.UpdateBoundaryPositionsWithNewFilename(APIKey, UserGuid, oldXMLFilename, newXMlFilename, PositionString))
    End Function

    Public Shared Function MoveListOfJobs(JobGuid As String, CustomerGuid As String, FarmGuid As String, FieldGuid As String) As Boolean
        ' Moves one JobGuid per call, with the destination given by customer, farm and field
        ' GUIDs. To move a list, call this once per job.
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.MoveSingleJobToNewField(APIKey, UserGuid, JobGuid, CustomerGuid, FarmGuid, FieldGuid))
    End Function

    Public Shared Function GetSoilSampleJobIdFromSampleJobId(SampleId As Long) As Long
        ' The sample ID goes in as a Long, and the soil sample job ID comes back as a Long.
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.GetSoilSampleJobIdFromSampleJobId(BBCoreWSHelper.APIKey, BBCoreWSHelper.UserGuid, SampleId))
    End Function

    Public Shared Sub GetListOfSamplePlans(FieldGuid As String)
        ' Only the field GUID is passed to GetSoiLSamplePlansByStatusAndField. Being a Sub, this
        ' gives the caller nothing back.
        Call ConnectionErrorUtil.withConnection(Sub() GetSoiLSamplePlansByStatusAndField(FieldGuid))
    End Sub

    Public Shared Function AddpHResult(SoilSampleJobId As Long, FieldGuid As String, SampleRef As String, phValue As Single) As Boolean
        ' Sends one pH value per call, identified by SoilSampleJobId, FieldGuid and SampleRef.
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.SetSampleResultsForpH(APIKey, UserGuid, SoilSampleJobId, FieldGuid, SampleRef, phValue))
    End Function

    Public Shared Function GetListOfpHValues(SoilSampleJobId As Long) As Long
        ' The If operator runs GetSampleResultsForpH first and reads
        ' CustomerData.SampleResults.Count only when it returns True. For example, True with 12
        ' results gives 12, and False gives 0 without touching the collection. The Integer count
        ' widens to the Long return type.
        Return ConnectionErrorUtil.withConnection(Function() If(GetSampleResultsForpH(SoilSampleJobId), CustomerData.SampleResults.Count, 0))
    End Function

    Public Shared Function AddPKMgpHResult(SoilSampleJobId As Long, FieldGuid As String, SampleRef As String, pValue As Single, kValue As Single, mgValue As Single, phValue As Single) As Boolean
        ' pValue, kValue, mgValue and phValue go to the service in that order, after the sample
        ' reference.
        Return ConnectionErrorUtil.withConnection(Function() BlackBoxCoreWebService.SetSampleResultsForPKMgpH(APIKey, UserGuid, SoilSampleJobId, FieldGuid, SampleRef, pValue, kValue, mgValue, phValue))
    End Function

    Public Shared Function GetListOfPKMgpHValues(SoilSampleJobId As Long) As Long
        ' Same pattern as GetListOfpHValues, but with GetSampleResultsForpHMgK. Both read the same
        ' CustomerData.SampleResults, so the count is whatever that collection holds after this
        ' loader returns True.
        Return ConnectionErrorUtil.withConnection(Function() If(GetSampleResultsForpHMgK(SoilSampleJobId), CustomerData.SampleResults.Count, 0))
    End Function

End Class
