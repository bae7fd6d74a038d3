' Wraps calls to BlackBoxCoreWebService as shared members of BBCoreWSHelper, and every member
' starts with the same lazy login that stores its result in the shared UserGuid. The remote call
' is made only when that value is non-empty. List fetchers turn the service's delimited string
' replies into objects: rows are split on ';' and fields on ',', except for the date list, which
' uses ',' and '-'. The parsed rows replace the contents of CustomerData.Jobs or
' CustomerData.TemporaryListOfFiles. Upload members read a local file fully into a byte array
' before sending it, and ProcessInbox drives a fixed server-side sequence while reporting progress
' on frmPleaseWait.
Imports System.Data.SqlClient
Imports System.Runtime.CompilerServices
Imports Alriria.BlackBoxAPI
Imports Alriria.CoreSamples

Partial Public Class BBCoreWSHelper

#Region " PLATFORM"

    ''' <summary>
    ''' Returns whatever string the service returns for the new job, or an empty string when no
    ''' login could be obtained, so callers must treat "" as failure.
    ''' </summary>
    Public Shared Function AddJobToDBReturnGUID(ByVal Farm_Field_Guid As String, ByVal CropName As String, ByVal DesiredArea As String, ByVal DesiredRate As String, ByVal TimeTakenSec As Long, ByVal TitleXMLFile As String, ByVal SummaryXMLFile As String) As String
        ' The check is only on emptiness, so once any call has stored a non-empty UserGuid, every
        ' later call in this class reuses it without logging in again.
        If UserGuid = "" Then
            'Do the login
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        ' If LoginNew gave back an empty value, UserGuid stays empty and the next call will try to
        ' log in again.
        If UserGuid <> "" Then
            Return BlackBoxCoreWebService.AddJobToDBReturnGUID(APIKey, UserGuid, Farm_Field_Guid, CropName, DesiredArea, DesiredRate, TimeTakenSec, TitleXMLFile, SummaryXMLFile)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Returns an empty list when login fails, but Nothing when login succeeds and the field guid
    ''' is empty, so callers must handle both.
    ''' </summary>
    Public Shared Function GetListOfDatesFromFieldId(ByVal Farm_Field_Guid As String) As List(Of Date)
        Dim tmpList As New List(Of Date)

        If UserGuid = "" Then
            'Do the login
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            If Farm_Field_Guid = "" Then
                Return Nothing
            End If
            ' The reply is one string of comma-separated dates, each written as three
            ' dash-separated numbers.
            Dim js = BlackBoxCoreWebService.GetListOfDatesFromFieldId(APIKey, UserGuid, Farm_Field_Guid)

            ' Splitting a reply with a trailing comma gives a last empty piece, which the check
            ' below skips.
            Dim list() As String = js.Split(CChar(","))

            For i = 0 To list.Count - 1
                If list(i) <> "" Then
                    Dim FarmFieldRow() As String = list(i).Split(CChar("-"))
                    ' A piece with no '-' splits into one part and is dropped. The parts are read
                    ' in year, month, day order, as New Date expects.
                    If FarmFieldRow.Count > 1 Then
                        tmpList.Add(New Date(CInt(FarmFieldRow(0)), CInt(FarmFieldRow(1)), CInt(FarmFieldRow(2))))
                    End If
                End If
            Next
        End If

        Return tmpList
    End Function


    ''' <summary>
    ''' Replaces CustomerData.Jobs with the field's jobs between the two dates. On an empty field
    ''' guid or a failed login it returns early and leaves the old jobs in place.
    ''' </summary>
    Public Shared Sub GetListOfJobsForFieldAfterDate(ByVal Farm_Field_Guid As String, ByVal StartDate As Date, ByVal EndDate As Date)
        If UserGuid = "" Then
            'Do the login
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            If Farm_Field_Guid = "" Then
                Exit Sub
            End If
            Dim js = BlackBoxCoreWebService.GetListOfJobsForFieldAfterDate(APIKey, UserGuid, Farm_Field_Guid, StartDate, EndDate)

            ' Clearing happens only after the guard checks and just before parsing, so any reply,
            ' even an empty one, replaces the previous list.
            CustomerData.Jobs.Clear()

            Dim list() As String = js.Split(CChar(";"))

            For i = 0 To list.Count - 1
                If list(i) <> "" Then
                    ' Each row must hold at least ten comma-separated fields. Fewer make the
                    ' indexing below throw, and a comma inside a title would shift every later
                    ' field.
                    Dim FarmFieldRow() As String = list(i).Split(CChar(","))

                    ' x walks the fields in the fixed server order: job guid, title, field guid,
                    ' crop, timestamp, duration, area, planned date, inbox filename, device flag.
                    ' Any change in the reply layout means changing this order.
                    Dim x As Integer = 0
                    Dim Job_Guid As String = ""
                    Dim Title As String = ""
                    Dim Farm_Field_Guid1 As String = ""
                    Dim Crop_Name As String = ""
                    Dim Timestamp As Date = Nothing
                    Dim DurationSec As Int64 = CLng(0)
                    Dim Area_Acres As Double = CDbl(0)
                    Dim PlannedDate As Date = Nothing
                    Dim InboxFilename As String = ""
                    Dim Deviceid As Boolean = False

                    Job_Guid = FarmFieldRow(x)
                    x += 1
                    Title = FarmFieldRow(x)
                    x += 1
                    Farm_Field_Guid1 = FarmFieldRow(x)
                    x += 1
                    Crop_Name = FarmFieldRow(x)
                    x += 1
                    ' Both dates here go through DateHelper's UK-to-local conversion, unlike the
                    ' day listings further down, which use Convert.ToDateTime.
                    Timestamp = DateHelper.ConvertUKDateTimeToLocalDateTime(FarmFieldRow(x))
                    x += 1
                    ' Convert.ToInt32 means the duration text must fit in 32 bits, even though it
                    ' is stored in an Int64.
                    DurationSec = Convert.ToInt32(FarmFieldRow(x))
                    x += 1
                    Area_Acres = BBCoreWSHelper.ConvertStringToDouble(FarmFieldRow(x))
                    x += 1
                    PlannedDate = DateHelper.ConvertUKDateTimeToLocalDateTime(FarmFieldRow(x))
                    x += 1
                    InboxFilename = FarmFieldRow(x)
                    x += 1
                    ' The tenth field is turned into the Boolean passed as Deviceid through
                    ' ConvertStringToBoolean.
                    Deviceid = BBCoreWSHelper.ConvertStringToBoolean(FarmFieldRow(x))

                    CustomerData.AddJob(Job_Guid, Farm_Field_Guid1, Title, Crop_Name, Timestamp, DurationSec, Area_Acres, PlannedDate, InboxFilename, Deviceid)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Fills CustomerData.TemporaryListOfFiles with one ListOfFiles per row, reading only the first
    ''' two fields: the job guid and the XML filename. Any further fields are ignored.
    ''' </summary>
    Public Shared Sub GetListOfFilesForField(ByVal Farm_Field_Guid As String)
        If UserGuid = "" Then
            'Do the login
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            If Farm_Field_Guid = "" Then
                Exit Sub
            End If
            Dim js = BlackBoxCoreWebService.GetListOfFilesForField(APIKey, UserGuid, Farm_Field_Guid)

            ' The list is cleared only once the guards pass, so an early exit keeps the earlier
            ' file list.
            CustomerData.TemporaryListOfFiles.Clear()

            Dim list() As String = js.Split(CChar(";"))

            For i = 0 To list.Count - 1
                If list(i) <> "" Then
                    Dim FarmFieldRow() As String = list(i).Split(CChar(","))

                    Dim x As Integer = 0
                    Dim l As New ListOfFiles
                    l.JobGuid = FarmFieldRow(x)
                    x += 1
                    l.XMLFilename = FarmFieldRow(x)

                    CustomerData.TemporaryListOfFiles.Add(l)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same row layout as GetListOfJobsForFieldAfterDate, but without the tenth device field. Nine
    ''' fields are required, and every job is added with True as its last argument.
    ''' </summary>
    Public Shared Sub GetListOfJobsForField(ByVal Farm_Field_Guid As String)
        If UserGuid = "" Then
            'Do the login
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            If Farm_Field_Guid = "" Then
                Exit Sub
            End If
            Dim js = BlackBoxCoreWebService.GetListOfJobsForField(APIKey, UserGuid, Farm_Field_Guid)

            CustomerData.Jobs.Clear()

            Dim list() As String = js.Split(CChar(";"))

            For i = 0 To list.Count - 1
                If list(i) <> "" Then
                    Dim FarmFieldRow() As String = list(i).Split(CChar(","))

                    Dim x As Integer = 0
                    Dim Job_Guid As String = ""
                    Dim Title As String = ""
                    Dim Farm_Field_Guid1 As String = ""
                    Dim Crop_Name As String = ""
                    Dim Timestamp As Date = Nothing
                    Dim DurationSec As Int64 = CLng(0)
                    Dim Area_Acres As Double = CDbl(0)
                    Dim PlannedDate As Date = Nothing
                    Dim InboxFilename As String = ""

                    Job_Guid = FarmFieldRow(x)
                    x += 1
                    Title = FarmFieldRow(x)
                    x += 1
                    Farm_Field_Guid1 = FarmFieldRow(x)
                    x += 1
                    Crop_Name = FarmFieldRow(x)
                    x += 1
                    Timestamp = DateHelper.ConvertUKDateTimeToLocalDateTime(FarmFieldRow(x))
                    x += 1
                    DurationSec = Convert.ToInt32(FarmFieldRow(x))
                    x += 1
                    Area_Acres = BBCoreWSHelper.ConvertStringToDouble(FarmFieldRow(x))
                    x += 1
                    PlannedDate = DateHelper.ConvertUKDateTimeToLocalDateTime(FarmFieldRow(x))
                    x += 1
                    InboxFilename = FarmFieldRow(x)

                    ' The final True is passed for every job in place of a parsed device flag.
                    CustomerData.AddJob(Job_Guid, Farm_Field_Guid1, Title, Crop_Name, Timestamp, DurationSec, Area_Acres, PlannedDate, InboxFilename, True)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Fetches all jobs in the date range page by page: it asks for the total count first, then
    ''' requests pages of 100 records and adds each row with its customer, farm and field names.
    ''' </summary>
    Public Shared Sub GetListOfJobsForDay(ByVal StartDate As Date, ByVal EndDate As Date)
        If UserGuid = "" Then
            'Do the login
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        ' Jobs are cleared before the login result is checked, so a failed login leaves
        ' CustomerData.Jobs empty rather than stale.
        CustomerData.Jobs.Clear()

        If UserGuid <> "" Then
            '2021-4-19 - The current Core can only handle 100 jobs per hit, instead it should really tell us the number of records and how many to request per hit.

            'Check how many records are available.
            Dim NoOfRecords As Long = BlackBoxCoreWebService.GetNumberOfJobsForDay(APIKey, UserGuid, StartDate, EndDate)

            ' A count of zero or less skips all requests, leaving the cleared list empty.
            If NoOfRecords > 0 Then

                Dim RecsPerChunk As Long = 100
                ' Example: 250 records gives Ceiling(2.5) = 3 pages; 100 records gives exactly 1.
                Dim ChunkCount As Long = CType(Math.Ceiling(NoOfRecords / RecsPerChunk), Long)
                Dim ChunkCounter As Long

                For ChunkCounter = 1 To ChunkCount
                    ' Long divided by Long with "/" gives a Double in VB. With 3 pages this shows
                    ' 33, 67 and 100 percent as CInt rounds 33.3 and 66.7.
                    Dim Progress As Integer = CInt(ChunkCounter / ChunkCount * 100)
                    frmPleaseWait.ShowForm("Get job list " & Progress.ToString & "%")
                    ' The page number is 1-based, matching ChunkCounter's start, and the page size
                    ' is the same RecsPerChunk used for the count.
                    Dim js = BlackBoxCoreWebService.GetListOfJobsForDay(APIKey, UserGuid, StartDate, EndDate, RecsPerChunk, ChunkCounter)

                    Dim list() As String = js.Split(CChar(";"))

                    For i = 0 To list.Count - 1
                        If list(i) <> "" Then
                            ' Each row needs twelve comma-separated fields. The order is field
                            ' guid, customer guid, farm guid, customer name, field name, farm
                            ' name, title, timestamp, duration, area, planned date, job guid.
                            Dim FarmFieldRow() As String = list(i).Split(CChar(","))

                            Dim x As Integer = 0
                            Dim CustomerName As String = ""
                            Dim FieldName As String = ""
                            Dim FarmName As String = ""
                            Dim Title As String = ""
                            Dim Timestamp As Date = Nothing
                            Dim DurationSec As Int64 = CLng(0)
                            Dim Area_Acres As Double = CDbl(0)
                            Dim PlannedDate As Date = Nothing
                            Dim Job_Guid As String = ""
                            Dim Farm_Field_Guid As String = ""
                            Dim CustomerGuid As String = ""
                            Dim FarmGuid As String = ""

                            Farm_Field_Guid = FarmFieldRow(x)
                            x += 1
                            CustomerGuid = FarmFieldRow(x)
                            x += 1
                            FarmGuid = FarmFieldRow(x)
                            x += 1
                            CustomerName = FarmFieldRow(x)
                            x += 1
                            FieldName = FarmFieldRow(x)
                            x += 1
                            FarmName = FarmFieldRow(x)
                            x += 1
                            Title = FarmFieldRow(x)
                            x += 1
                            ' Convert.ToDateTime parses with the current culture, so the machine's
                            ' date format decides how these strings are read.
                            Timestamp = Convert.ToDateTime(FarmFieldRow(x))
                            x += 1
                            DurationSec = Convert.ToInt32(FarmFieldRow(x))
                            x += 1
                            Area_Acres = BBCoreWSHelper.ConvertStringToDouble(FarmFieldRow(x))
                            x += 1
                            PlannedDate = Convert.ToDateTime(FarmFieldRow(x))
                            x += 1
                            Job_Guid = FarmFieldRow(x)

                            ' Only the job guid, title, times, area and the three names reach
                            ' CustomerData. The field guid and inbox filename are passed as empty
                            ' strings and the duration as 0.
                            CustomerData.AddJobAndCustomerFarmField(Job_Guid, "", "", Title, Timestamp, 0, Area_Acres, PlannedDate, "", CustomerName, FarmName, FieldName)
                        End If
                    Next
                Next

            End If

        End If
    End Sub

    ''' <summary>
    ''' Loads the same day listing as GetListOfJobsForDay, but chooses between a single sized page
    ''' and the zip request depending on the record count.
    ''' </summary>
    Public Shared Sub GetListOfJobsForDayByZip(ByVal StartDate As Date, ByVal EndDate As Date)
        Dim js As String = ""
        Dim NoOfRecs As Long = 0

        If UserGuid = "" Then
            'Do the login
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        ' As in GetListOfJobsForDay, the job list is cleared before the login result is checked.
        CustomerData.Jobs.Clear()
        If UserGuid <> "" Then
            'Get the number of records in court
            NoOfRecs = BlackBoxCoreWebService.GetNumberOfJobsForDay(APIKey, UserGuid, StartDate, EndDate)
            If NoOfRecs > 0 Then
                ' Under 100 records, one page of exactly NoOfRecs records is requested as page 1.
                ' For example, 42 records gives one request of size 42.
                If NoOfRecs < 100 Then
                    js = BlackBoxCoreWebService.GetListOfJobsForDay(APIKey, UserGuid, StartDate, EndDate, NoOfRecs, 1)
                Else
                    BlackBoxCoreWebService.GetListOfJobsForDayByZip(APIKey, UserGuid, StartDate, EndDate)
                End If
                ' Rows are parsed with the same twelve-field layout as GetListOfJobsForDay and
                ' added in the same way.
                Dim list() As String = js.Split(CChar(";"))

                For i = 0 To list.Count - 1
                    If list(i) <> "" Then
                        Dim FarmFieldRow() As String = list(i).Split(CChar(","))

                        Dim x As Integer = 0
                        Dim CustomerName As String = ""
                        Dim FieldName As String = ""
                        Dim FarmName As String = ""
                        Dim Title As String = ""
                        Dim Timestamp As Date = Nothing
                        Dim DurationSec As Int64 = CLng(0)
                        Dim Area_Acres As Double = CDbl(0)
                        Dim PlannedDate As Date = Nothing
                        Dim Job_Guid As String = ""
                        Dim Farm_Field_Guid As String = ""
                        Dim CustomerGuid As String = ""
                        Dim FarmGuid As String = ""

                        Farm_Field_Guid = FarmFieldRow(x)
                        x += 1
                        CustomerGuid = FarmFieldRow(x)
                        x += 1
                        FarmGuid = FarmFieldRow(x)
                        x += 1
                        CustomerName = FarmFieldRow(x)
                        x += 1
                        FieldName = FarmFieldRow(x)
                        x += 1
                        FarmName = FarmFieldRow(x)
                        x += 1
                        Title = FarmFieldRow(x)
                        x += 1
                        Timestamp = Convert.ToDateTime(FarmFieldRow(x))
                        x += 1
                        DurationSec = Convert.ToInt32(FarmFieldRow(x))
                        x += 1
                        Area_Acres = BBCoreWSHelper.ConvertStringToDouble(FarmFieldRow(x))
                        x += 1
                        PlannedDate = Convert.ToDateTime(FarmFieldRow(x))
                        x += 1
                        Job_Guid = FarmFieldRow(x)

                        CustomerData.AddJobAndCustomerFarmField(Job_Guid, "", "", Title, Timestamp, 0, Area_Acres, PlannedDate, "", CustomerName, FarmName, FieldName)
                    End If
                Next
            End If
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Runs the server-side inbox processing: one inbox pass, then an optional unzip of master
    ''' records, then one txt processing step plus another inbox pass for each counted txt file.
    ''' </summary>
    Public Shared Sub ProcessInbox(ByVal Verbose As Boolean)

        ' SubFolder of -1 and an empty ErrorMessage are handed to the service unchanged on every
        ' ProcessInbox call here.
        Dim SubFolder As Short = -1
        Dim ErrorMessage As String = ""

        If UserGuid = "" Then
            'Do the login
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            ' The wait form is shown and hidden only when Verbose is True, yet UpdateText below is
            ' called in both modes.
            If Verbose = True Then
                frmPleaseWait.ShowForm("Processing inbox")
            End If

            BlackBoxCoreWebService.ProcessInbox(APIKey, UserGuid, SubFolder, ErrorMessage)

            ' The zip count is read after the first inbox pass, so it reflects what that pass left
            ' in the master record folder.
            Dim TotalInZip As Long = BlackBoxCoreWebService.GetNoOfFilesInMasterRecordFolderZip(APIKey, UserGuid)

            If TotalInZip > 0 Then
                frmPleaseWait.UpdateText("Unzipping " & TotalInZip.ToString & " files")
                ' Unzipping happens before the txt count is read, so files extracted from the zip
                ' are included in Total.
                BlackBoxCoreWebService.ProcessMasterRecordsZip(APIKey, UserGuid)
            End If

            Dim Total As Long = BlackBoxCoreWebService.GetNoOfFilesInMasterRecordFolderTxt(APIKey, UserGuid)

            If Total > 0 Then
                ' Total is read once. The loop calls ProcessMasterRecordsTxt and then ProcessInbox
                ' exactly Total times, whatever each call actually handles; for example, 3 txt
                ' files give three rounds.
                For i As Long = 1 To Total
                    frmPleaseWait.UpdateText("Processing " & i.ToString & " of " & Total.ToString)
                    BlackBoxCoreWebService.ProcessMasterRecordsTxt(APIKey, UserGuid)
                    BlackBoxCoreWebService.ProcessInbox(APIKey, UserGuid, SubFolder, ErrorMessage)
                Next
            End If

            If Verbose = True Then
                frmPleaseWait.Hide()
            End If

        End If
    End Sub

#Region " Data synchronisation"

    ''' <summary>
    ''' Asks the service to delete one job by its guid. Nothing is returned, so the outcome is not
    ''' visible here.
    ''' </summary>
    Public Shared Sub DeleteJobByGuid(ByVal guid As String)
        If UserGuid = "" Then
            'Do the login
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            BlackBoxCoreWebService.DeleteJobByGuid(APIKey, UserGuid, guid)
        End If
    End Sub

    ''' <summary>
    ''' Sends all guids in one request as an array. A Nothing list throws at ToArray, but only after
    ''' a successful login.
    ''' </summary>
    Public Shared Sub DeleteJob(ByVal guidList As List(Of String))
        If UserGuid = "" Then
            'Do the login
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            BlackBoxCoreWebService.DeleteJob(APIKey, UserGuid, guidList.ToArray)
        End If
    End Sub

    ''' <summary>
    ''' Passes the job guid and device serial number straight to the service; no local data is
    ''' changed.
    ''' </summary>
    Public Shared Sub SyncJobWithDevice(ByVal guid As String, ByVal SerialNo As String)
        If UserGuid = "" Then
            'Do the login
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            BlackBoxCoreWebService.SyncJobWithDevice(APIKey, UserGuid, guid, SerialNo)
        End If
    End Sub

    ''' <summary>
    ''' Passes the job guid and serial number to the service's archive copy; no local data is
    ''' changed.
    ''' </summary>
    Public Shared Sub CopyJobToDeviceArchive(ByVal guid As String, ByVal SerialNo As String)
        If UserGuid = "" Then
            'Do the login
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            BlackBoxCoreWebService.CopyJobToDeviceArchive(APIKey, UserGuid, guid, SerialNo)
        End If
    End Sub

    ''' <summary>
    ''' Reads the whole local file into memory and sends it to the named inbox subfolder with
    ''' SubFolder -1 and an empty ErrorMessage.
    ''' </summary>
    Public Shared Sub UploadFileToInbox(ByVal LocalFilename As String, ByVal SubFolderName As String)
        If UserGuid = "" Then
            'Do the login
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            Try
                Dim SubFolder As Short = -1
                Dim ErrorMessage As String = ""

                Dim myfs As System.IO.FileStream = Nothing

                myfs = System.IO.File.Open(LocalFilename, IO.FileMode.Open, IO.FileAccess.Read)

                ' The upper bound is Length - 1, so an empty file gives a zero-length array and an
                ' N-byte file an array of exactly N bytes.
                Dim myfilefromdatabase((myfs.Length - 1)) As Byte

                ' CInt limits the read to files under 2 GB; a larger length overflows here.
                myfs.Read(myfilefromdatabase, 0, CInt(myfs.Length))
                myfs.Close()
                BlackBoxCoreWebService.UploadFileToInbox(APIKey, UserGuid, SubFolderName, myfilefromdatabase, SubFolder, ErrorMessage)

            Catch ex As Exception
                ' Throw without an argument rethrows the same exception with its stack intact, so
                ' callers see the original file or service error.
                Throw
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same read-and-send pattern as UploadFileToInbox, but the bytes go to FolderName under
    ''' RemoteFilename rather than the local name.
    ''' </summary>
    Public Shared Sub UploadFileToFolder(ByVal LocalFilename As String, ByVal RemoteFilename As String, ByVal FolderName As String)
        If UserGuid = "" Then
            'Do the login
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            Try
                Dim SubFolder As Short = -1
                Dim ErrorMessage As String = ""

                Dim myfs As System.IO.FileStream = Nothing

                myfs = System.IO.File.Open(LocalFilename, IO.FileMode.Open, IO.FileAccess.Read)

                Dim myfilefromdatabase((myfs.Length - 1)) As Byte

                myfs.Read(myfilefromdatabase, 0, CInt(myfs.Length))
                myfs.Close()
                BlackBoxCoreWebService.UploadFileToFolder(APIKey, UserGuid, RemoteFilename, myfilefromdatabase, FolderName, SubFolder, ErrorMessage)

            Catch ex As Exception
                Throw
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Uploads to the folder of the device given by SerialNo. The string subFolder names the target
    ''' folder, while tempSubFolder is the -1 Short the other uploads also pass.
    ''' </summary>
    Public Shared Sub UploadFileToDeviceFolder(ByVal LocalFilename As String, ByVal DeviceFolderFilename As String, ByVal subFolder As String, ByVal SerialNo As String)
        If UserGuid = "" Then
            'Do the login
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            Try
                Dim tempSubFolder As Short = -1
                Dim ErrorMessage As String = ""

                Dim myfs As System.IO.FileStream = Nothing

                myfs = System.IO.File.Open(LocalFilename, IO.FileMode.Open, IO.FileAccess.Read)

                ' The array is sized from the stream length exactly as in the other uploads, so
                ' zero-byte files give an empty array.
                Dim myfilefromdatabase((myfs.Length - 1)) As Byte

                myfs.Read(myfilefromdatabase, 0, CInt(myfs.Length))
                myfs.Close()

                BlackBoxCoreWebService.UploadFileToDeviceFolder(APIKey, UserGuid, SerialNo, DeviceFolderFilename, myfilefromdatabase, subFolder, tempSubFolder, ErrorMessage)

            Catch ex As Exception
                Throw
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns the service's file name array for the device's BBA folder, or Nothing when no login
    ''' could be obtained.
    ''' </summary>
    Public Shared Function GetListOfFilesFromDeviceFolderBBA(ByVal serialNumber As String) As String()
        If UserGuid = "" Then
            'Do the login
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            Return BlackBoxCoreWebService.GetListOfFilesFromDeviceFolderBBA(APIKey, UserGuid, serialNumber)
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Same as GetListOfFilesFromDeviceFolderBBA but for the device's Planned folder; a failed
    ''' login again yields Nothing.
    ''' </summary>
    Public Shared Function GetListOfFilesFromDeviceFolderPlanned(ByVal serialNumber As String) As String()
        If UserGuid = "" Then
            'Do the login
            UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
        End If

        If UserGuid <> "" Then
            Return BlackBoxCoreWebService.GetListOfFilesFromDeviceFolderPlanned(APIKey, UserGuid, serialNumber)
        End If

        Return Nothing
    End Function

#End Region

End Class
