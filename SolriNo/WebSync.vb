Imports SolriNo.Settings
Imports SolriNo.FileHelper
Imports System.IO

''' <summary>
''' Shared helpers that move job files between local folders, a removable device drive and the
''' remote web service, keeping no per-call state apart from the shared fields below, so calls are
''' not isolated from one another.
''' </summary>
Public Class WebSync
    ''' <summary>
    ''' Holds the size of the file currently being uploaded by either upload loop; each iteration
    ''' overwrites it, and nothing in this class reads it back.
    ''' </summary>
    Private Shared Size As Long
    ''' <summary>
    ''' DeviceDiskDrives, DeviceGuidsFound and DeviceNamesFound are filled together by
    ''' BuildListOfAvailableDevices, so the same index in each list describes one detected device.
    ''' </summary>
    Public Shared DeviceDiskDrives As New List(Of String)
    Public Shared DeviceGuidsFound As New List(Of String)
    Public Shared DeviceNamesFound As New List(Of String)

    ''' <summary>
    ''' Returns True at once when the file already exists in LocalStorage; otherwise it tries to
    ''' fetch it from the processed server folder and reports whether it exists afterwards. An empty
    ''' name returns False without any lookup.
    ''' </summary>
    Shared Function CheckLocalFileAndDownload(ByVal Filename As String, Optional ByVal showPleaseWait As Boolean = False) As Boolean
        If Filename = "" Then
            Return False
        Else
            If System.IO.File.Exists(LocalStorage & Filename) Then
                Return True
            Else
                ' The please-wait form is shown only for the download path, so callers asking for
                ' it see nothing when the file is already local.
                If showPleaseWait Then frmPleaseWait.ShowForm("Checking for files")

                Dim files = New List(Of String)
                files.Add(LocalStorage & Filename)
                ' For an XML job its two companion files are requested too, made by replacing
                ' "xml" in the name: "job.xml" also asks for "job.leg" and "job.ext". The test
                ' here is case-sensitive, so "JOB.XML" fetches only itself.
                If Right(Filename, 3) = "xml" Then files.Add(LocalStorage & Filename.Replace("xml", "leg")) : files.Add(LocalStorage & Filename.Replace("xml", "ext"))
                ' Full local paths are passed, but DownloadListOfFiles keeps only the file name of
                ' each and rebuilds the target under LocalStorage.
                DownloadListOfFiles(files.ToArray, ServerFolder.Processed)

                If showPleaseWait Then frmPleaseWait.Hide() : Application.DoEvents()
                ' DownloadListOfFiles swallows its own errors, so the existence check after it is
                ' the only signal of whether the download worked.
                Return System.IO.File.Exists(LocalStorage & System.IO.Path.GetFileName(Filename))
            End If
        End If
    End Function

    ''' <summary>
    ''' Downloads each named file from one server folder into LocalStorage, keeping its file name.
    ''' Any exception ends the loop silently, so files after a failing one are not fetched and the
    ''' caller gets no error.
    ''' </summary>
    Shared Sub DownloadListOfFiles(ByVal [Files]() As String, ByVal Folder As ServerFolder)


        Try

            Dim x As Long
            Dim tempPlace As String = ""

            ' A company id of -1 is treated as a failed connection: a message box is shown and
            ' nothing is downloaded.
            If BBCoreWSHelper.GetCompanyId() <> -1 Then

                ' Maps the folder enum to the folder name the service expects; any other enum
                ' value leaves the name empty.
                If Folder = ServerFolder.Processed Then tempPlace = "processed"
                If Folder = ServerFolder.Inbox Then tempPlace = "inbox"
                If Folder = ServerFolder.Maps Then tempPlace = "maps"

                Dim copyTo As String = LocalStorage

                If Files.Count > 0 Then
                    For x = 0 To Files.Count - 1


                        Dim copyFrom = System.IO.Path.GetFileName(Files(x))
                        ' Names ending in "xml" (any case) go through DownloadFile, all other
                        ' names through DownloadNonZipFile; the helper chosen decides how the
                        ' server payload is written to disk.
                        If Strings.LCase(Strings.Right(copyFrom, 3)) = "xml" Then
                            BBCoreWSHelper.DownloadFile(copyTo & copyFrom, copyFrom, tempPlace)
                        Else
                            BBCoreWSHelper.DownloadNonZipFile(copyTo & copyFrom, copyFrom, tempPlace)
                        End If
                    Next
                End If
            Else
                MsgBox("Connection to WebTrack has failed")
            End If
        Catch ex As Exception


        End Try
    End Sub

    ''' <summary>
    ''' Fetches the complete job list from a URL supplied by the service as a zip into DataFolder
    ''' and extracts its entries into LocalStorage. Connection problems and download exceptions are
    ''' shown in a message box; extraction errors are ignored.
    ''' </summary>
    Public Shared Sub DownloadBigList()

        Try
            Dim downloadUrl As String = ""
            ' The zip keeps a fixed name, so each call replaces the previous download.
            Dim downloadTo As String = DataFolder & "joblist.zip"
            If BBCoreWSHelper.GetCompanyId() <> -1 Then

                ' The old zip is deleted before downloading so that the File.Exists check below is
                ' true only for a file written by this call.
                downloadUrl = BBCoreWSHelper.GetJobListUrl()

                'Need to download this as zip and then unzip
                DeleteFile(downloadTo)

                Dim client As New Net.WebClient
                Using client
                    client.DownloadFile(downloadUrl, downloadTo)
                End Using
                ' If DownloadFile throws, the outer handler shows the message and extraction never
                ' runs.
                If File.Exists(downloadTo) Then
                    'unzip it
                    Dim c1zip As New C1.C1Zip.C1ZipFile()
                    ' An entry that fails to extract ends the loop but still closes the archive,
                    ' leaving entries already extracted in place.
                    Try
                        Dim FileWithFullPath As String = ""
                        c1zip.Open(downloadTo)
                        For x = 0 To c1zip.Entries.Count - 1
                            FileWithFullPath = LocalStorage & c1zip.Entries(x).FileName
                            ' Each entry path is LocalStorage plus the name stored in the zip;
                            ' entries that resolve outside LocalStorage, such as "..\other\a.xml",
                            ' are skipped and not written.
                            If Not IsWithinLocalStorage(FileWithFullPath) Then Continue For
                            c1zip.Entries.Extract(x, FileWithFullPath)
                        Next
                        c1zip.Close()
                    Catch ex As Exception
                        'just ignore errors.
                        c1zip.Close()
                    End Try
                End If
            Else
                MsgBox("Connection to WebTrack has failed")
            End If
        Catch ex As Exception
            MsgBox("Download from WebTrack has failed - " & ex.Message)
        End Try
        ' Exit Sub at the end changes nothing; the routine would return here anyway.
        Exit Sub

    End Sub
    ''' <summary>
    ''' Asks the service to zip the files named in FileList and returns a download URL, then fetches
    ''' and extracts that zip into LocalStorage the same way DownloadBigList does. The Folder
    ''' argument is not used by the shown code.
    ''' </summary>
    Public Shared Sub DownloadFiles(ByVal FileList As String, ByVal Folder As String)

        Dim downloadUrl As String = ""
        ' The fixed name means each call overwrites the previous download.zip in DataFolder.
        Dim downloadTo As String = DataFolder & "download.zip"

        Try
            If BBCoreWSHelper.GetCompanyId() <> -1 Then

                ' The whole FileList string is passed as given; how it is split is up to the
                ' service.
                downloadUrl = BBCoreWSHelper.ZipXMLFilesForDownload(FileList)

                'Need to download this as zip and then unzip
                DeleteFile(downloadTo)

                Dim client As New Net.WebClient
                Using client
                    client.DownloadFile(downloadUrl, downloadTo)
                End Using
                If File.Exists(downloadTo) Then
                    'unzip it
                    Dim c1zip As New C1.C1Zip.C1ZipFile()
                    Try
                        Dim FileWithFullPath As String = ""
                        c1zip.Open(downloadTo)
                        For x = 0 To c1zip.Entries.Count - 1
                            FileWithFullPath = LocalStorage & c1zip.Entries(x).FileName
                            ' Same containment rule as in DownloadBigList: entries whose full path
                            ' leaves LocalStorage are dropped.
                            If Not IsWithinLocalStorage(FileWithFullPath) Then Continue For
                            c1zip.Entries.Extract(x, FileWithFullPath)
                        Next
                        c1zip.Close()
                    Catch ex As Exception
                        'just ignore errors.
                        c1zip.Close()
                    End Try
                End If
            Else
                MsgBox("Connection to WebTrack has failed")
            End If

        Catch ex As Exception
            MsgBox("Download from WebTrack has failed - " & ex.Message)
        End Try
        Exit Sub
    End Sub

    ''' <summary>
    ''' Resolves target to a full path and reports whether it begins with the full LocalStorage
    ''' path, ignoring case. With LocalStorage "C:\Data\" an entry "a.xml" gives "C:\Data\a.xml" and
    ''' returns True, while "..\a.xml" gives "C:\a.xml" and returns False.
    ''' </summary>
    Private Shared Function IsWithinLocalStorage(ByVal target As String) As Boolean
        Try
            Dim basePath As String
            ' When LocalStorage is empty the current directory is the base; a trailing separator
            ' is forced so that "C:\App" does not also match "C:\AppOther".
            If String.IsNullOrEmpty(LocalStorage) Then
                basePath = Path.GetFullPath(".").TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
            Else
                ' A non-empty LocalStorage is used as given, so the prefix test depends on whether
                ' it ends with a separator.
                basePath = Path.GetFullPath(LocalStorage)
            End If
            Return Path.GetFullPath(target).StartsWith(basePath, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            ' Any path that GetFullPath rejects counts as outside, so the caller skips that entry.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Uploads every completed XML job from the device's pwxml\completed folder to the service
    ''' inbox, then moves each file to CopyDirectory. Errors outside the per-file copy step are
    ''' rethrown with the method name in front.
    ''' </summary>
    Public Shared Sub UploadBlackBoxData(ByVal DeviceDiskDrive As String, ByVal lblUpload As Label, ByVal progUpload As ProgressBar)

        Dim FileName = ""
        Dim myList As FileList()
        Dim counter As Long, counter2 As Long
        Dim percent As Double

        Dim progupcount As Integer
        Dim progupindex As Integer
        progupcount = 0
        progupindex = 0

        Try
            Dim ourCompanyId As String = CompanyId.ToString

            'Does this workstation have files, then load them to web service
            FileName = Dir(DeviceDiskDrive & "pwxml\completed\*.xml", FileAttribute.Normal)
            counter = 0
            Do While FileName <> ""
                counter = counter + 1
                ' ReDim Preserve grows the array on each match while keeping earlier entries;
                ' counter holds the number of names collected.
                ReDim Preserve myList(counter)
                myList(counter - 1).fileName = FileName
                myList(counter - 1).size = FileLen(DeviceDiskDrive & "pwxml\completed\" & FileName)
                FileName = Dir()
            Loop

            If counter > 0 Then
                progUpload.Maximum = 100
                lblUpload.Text = "Uploading Files..."
                Application.DoEvents()
                ' Per file, the order is: date fix, server-side removal of a matching sample job,
                ' then upload; both checks may rewrite or act on the file before it is sent.
                For counter2 = 0 To counter - 1
                    progupcount = counter
                    Size = myList(counter2).size
                    progupindex = progupindex + 1
                    'Need to check the date and time of this file
                    CheckPWXMLFileDateAndTime(DeviceDiskDrive & "pwxml\completed\" & myList(counter2).fileName)

                    CheckSampleJobForJobIdAndRemoveOldJob(DeviceDiskDrive & "pwxml\completed\" & myList(counter2).fileName)

                    BBCoreWSHelper.UploadFileToInbox(DeviceDiskDrive & "pwxml\completed\" & myList(counter2).fileName, myList(counter2).fileName)

                    ' Progress is the share of files handled so far; with 3 files the bar shows
                    ' 33, 67 and then 100.
                    percent = (progupindex / progupcount) * 100
                    progUpload.Value = percent
                    progUpload.PerformStep()

                    'We will copy this file back to the workstation, this time to a copy directory
                    'Then we will delete it from the SD card

                    Try
                        ' The file is copied to CopyDirectory first and removed from the device
                        ' only when the copy does not throw; a failing copy or delete is ignored,
                        ' and the file stays on the device.
                        FileCopy(DeviceDiskDrive & "pwxml\completed\" & myList(counter2).fileName, CopyDirectory & myList(counter2).fileName)
                        Kill(DeviceDiskDrive & "\pwxml\completed\" & myList(counter2).fileName)
                    Catch ex As Exception
                        'just ignore any errors here
                    End Try
                Next
            End If

            lblUpload.Text = "Uploading Complete..."
            Application.DoEvents()

        Catch ex As Exception
            ' Wraps any failure with a method prefix; the original exception is not kept as an
            ' inner exception.
            Throw New Exception("UploadBBData() - " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as UploadBlackBoxData but for pwtxt\completed\*.txt files, which are converted to
    ''' a string by PWTxtFile.ReadTxtFile and sent through a different upload helper. No date fix or
    ''' sample-job check is applied to these files.
    ''' </summary>
    Public Shared Sub UploadBlackBoxTxtData(ByVal DeviceDiskDrive As String, ByVal lblUpload As Label, ByVal progUpload As ProgressBar)

        Dim FileName = ""
        Dim myList As FileList()
        Dim counter As Long, counter2 As Long
        Dim percent As Double

        Dim progupcount As Integer
        Dim progupindex As Integer
        progupcount = 0
        progupindex = 0
        Dim XmlData As String = ""

        Try
            Dim ourCompanyId As String = CompanyId.ToString

            'Does this workstation have files, then load them to web service
            FileName = Dir(DeviceDiskDrive & "pwtxt\completed\*.txt", FileAttribute.Normal)
            counter = 0
            Do While FileName <> ""
                counter = counter + 1
                ReDim Preserve myList(counter)
                myList(counter - 1).fileName = FileName
                myList(counter - 1).size = FileLen(DeviceDiskDrive & "pwtxt\completed\" & FileName)
                FileName = Dir()
            Loop

            If counter > 0 Then
                progUpload.Maximum = 100
                lblUpload.Text = "Uploading Files..."
                Application.DoEvents()
                For counter2 = 0 To counter - 1
                    progupcount = counter
                    Size = myList(counter2).size
                    progupindex = progupindex + 1

                    XmlData = PWTxtFile.ReadTxtFile(DeviceDiskDrive & "pwtxt\completed\" & myList(counter2).fileName)
                    ' A file whose read returns an empty string is not uploaded, yet it is still
                    ' copied and removed from the device below.
                    If XmlData <> "" Then
                        BlackBoxWSHelper.UploadAndroidTxtFile(XmlData, myList(counter2).fileName)
                    End If

                    ' Same progress formula as the XML upload: files handled divided by files
                    ' found, times 100.
                    percent = (progupindex / progupcount) * 100
                    progUpload.Value = percent
                    progUpload.PerformStep()

                    'We will copy this file back to the workstation, this time to a copy directory
                    'Then we will delete it from the SD card

                    Try
                        FileCopy(DeviceDiskDrive & "pwtxt\completed\" & myList(counter2).fileName, CopyDirectory & myList(counter2).fileName)
                        Kill(DeviceDiskDrive & "\pwtxt\completed\" & myList(counter2).fileName)
                    Catch ex As Exception
                        'just ignore any errors here
                    End Try
                Next
            End If

            lblUpload.Text = "Uploading Complete..."
            Application.DoEvents()

        Catch ex As Exception
            Throw New Exception("UploadBBTxtData() - " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Uploads each given file to the chosen server folder under its own file name, optionally
    ''' deleting the local copy after each upload. Failures in the upload loop are reported in a
    ''' message box, which ends the loop at that file.
    ''' </summary>
    Public Shared Sub UploadListOfFiles(ByVal [Files]() As String, ByVal Folder As ServerFolder, ByVal DeleteAfter As Boolean)

        Try

            Dim x As Long
            Dim tempPlace As String = ""

            If BBCoreWSHelper.GetCompanyId() <> -1 Then

                If Folder = ServerFolder.Processed Then tempPlace = "processed"
                If Folder = ServerFolder.Inbox Then tempPlace = "inbox"
                If Folder = ServerFolder.Maps Then tempPlace = "maps"

                If Files.Count > 0 Then
                    For x = 0 To Files.Count - 1

                        ' Splits the path into directory plus "\" and file name; the file name
                        ' doubles as the remote name.
                        Dim copyFrom As String = System.IO.Path.GetDirectoryName(Files(x)) & "\"
                        Dim FileGuid As String = System.IO.Path.GetFileName(Files(x))

                        BBCoreWSHelper.UploadFileToFolder(copyFrom & FileGuid, FileGuid, tempPlace)
                        ' A failed delete is ignored, so DeleteAfter does not guarantee the local
                        ' file is gone.
                        If DeleteAfter Then
                            Try
                                Kill(copyFrom & FileGuid)
                            Catch ex As Exception
                            End Try
                        End If
                    Next
                End If
            Else
                MsgBox("Connection to WebTrack has failed")
            End If
        Catch ex As Exception
            MsgBox("Upload to WebTrack has failed - " & ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Refreshes a device drive from the service in a fixed order: clears the map, BBA and shape
    ''' folders, replaces the defs file, then downloads maps, planned jobs, BBA files and shape
    ''' files, rebuilding the map and plan quick lists after their downloads. Any exception stops
    ''' the sequence and is rethrown with only its message.
    ''' </summary>
    Public Shared Sub DownloadBBData(ByVal DeviceDiskDrive As String, ByVal DeviceGuid As String, ByVal lblDownloadMaps As Label, ByVal progDownloadMaps As ProgressBar, ByVal lblDownloadPlans As Label, ByVal progDownloadPlans As ProgressBar, ByVal lblDownloadBBA As Label, ByVal progDownloadBBA As ProgressBar, ByVal lblDownloadShapeVRT As Label, ByVal progDownloadShapeVRT As ProgressBar)

        Dim counter As Long

        Dim percent As Double
        Dim progdowncount As Integer
        Dim progdownindex As Integer

        progdowncount = 0
        progdownindex = 0

        Try
            'We need to delete all these files
            'pwxml\maps
            'bbafiles
            'shapevrt

            FileHelper.DeleteAllFilesFromDirectory(DeviceDiskDrive & "pwxml\maps")
            FileHelper.DeleteAllFilesFromDirectory(DeviceDiskDrive & "bbafiles")
            FileHelper.DeleteAllFilesFromDirectory(DeviceDiskDrive & "shapevrt")

            Dim ourCompanyId As String = CompanyId.ToString
            Dim filesMaps() As String
            Dim filesPlanned() As String
            Dim filesBBA() As String
            Dim filesShapeVRT() As String

            'Needs to copy the PWXMLDefs.xml file to the base station
            Try
                ' The old defs file is removed first; a failed delete is ignored and
                ' DownloadDefsFile then writes to the same path.
                File.Delete(DeviceDiskDrive & "pwxml\pwxmldefs.xml")
            Catch ex As Exception
            End Try
            BBCoreWSHelper.DownloadDefsFile(DeviceDiskDrive & "pwxml\pwxmldefs.xml")

            ' Map files come from the shared "maps" folder, while the later lists are fetched per
            ' device GUID.
            filesMaps = BBCoreWSHelper.GetListOfFilesFromFolder("maps")

            Dim FileCount As Integer
            Dim FileIndex As Integer

            FileCount = 0
            FileIndex = 0

            ' A list whose first element is an empty string is treated as empty, as well as a list
            ' with no elements.
            If filesMaps.Count > 0 AndAlso filesMaps(0) <> "" Then

                FileCount = filesMaps.Count

                progDownloadMaps.Maximum = 100
                lblDownloadMaps.Text = "Downloading Maps..."
                Application.DoEvents()

                For counter = 0 To filesMaps.Count - 1
                    ' Only missing files are downloaded; after the clear above every map is
                    ' missing unless the list repeats a name.
                    If Not System.IO.File.Exists(DeviceDiskDrive & "pwxml\maps\" & filesMaps(counter)) Then
                        FileIndex += 1
                        BBCoreWSHelper.DownloadFile(DeviceDiskDrive & "pwxml\maps\" & filesMaps(counter), filesMaps(counter), "maps")

                        ' FileCount is the full list length but FileIndex counts only files
                        ' actually downloaded, so skipped files keep the bar below 100: with 4
                        ' plans and 1 already present it stops at 75.
                        percent = (FileIndex / FileCount) * 100
                        progDownloadMaps.Value = percent
                        progDownloadMaps.PerformStep()

                    End If
                Next
            End If
            ' The quick list is rebuilt from whatever is now in pwxml\maps, even when no maps were
            ' downloaded.
            BuildQuickListMaps(DeviceDiskDrive)
            lblDownloadMaps.Text = "Download Maps Complete"
            Application.DoEvents()

            ' Counters are reset before each category so its progress bar starts from zero.
            FileCount = 0
            FileIndex = 0
            percent = 0

            ' The label is set before the check, so "Downloading Plans..." appears even when no
            ' plans are listed.
            filesPlanned = BBCoreWSHelper.GetListOfFilesPlanned(DeviceGuid)
            lblDownloadPlans.Text = "Downloading Plans..."
            Application.DoEvents()
            If filesPlanned.Count > 0 AndAlso filesPlanned(0) <> "" Then

                FileCount = filesPlanned.Count

                progDownloadPlans.Maximum = 100
                For counter = 0 To filesPlanned.Count - 1
                    If Not System.IO.File.Exists(DeviceDiskDrive & "pwxml\planned\" & filesPlanned(counter)) Then
                        FileIndex += 1
                        BBCoreWSHelper.DownloadDeviceFile(DeviceDiskDrive & "pwxml\planned\" & filesPlanned(counter), filesPlanned(counter), DeviceGuid)

                        percent = (FileIndex / FileCount) * 100
                        progDownloadPlans.Value = percent
                        progDownloadPlans.PerformStep()

                    End If
                Next
            End If
            ' The plan quick list covers every plan in the folder, including ones kept from
            ' earlier runs.
            BuildQuickListPlans(DeviceDiskDrive)
            lblDownloadPlans.Text = "Download Plans Complete"
            Application.DoEvents()

            FileCount = 0
            FileIndex = 0
            percent = 0

            'bbafiles
            filesBBA = BBCoreWSHelper.GetListOfFilesBBA(DeviceGuid)
            ' Unlike plans, the BBA label changes only when there is something to download.
            If filesBBA.Count > 0 AndAlso filesBBA(0) <> "" Then
                lblDownloadBBA.Text = "Downloading BBA Files..."
                Application.DoEvents()
                FileCount = filesBBA.Count

                progDownloadBBA.Maximum = 100
                For counter = 0 To filesBBA.Count - 1
                    ' The existence check and the download target differ only in case, which on
                    ' Windows drive paths resolve to the same folder.
                    If Not System.IO.File.Exists(DeviceDiskDrive & "BBAFiles\" & filesBBA(counter)) Then
                        FileIndex += 1
                        BBCoreWSHelper.DownloadDeviceFile(DeviceDiskDrive & "bbafiles\" & filesBBA(counter), filesBBA(counter), DeviceGuid)

                        percent = (FileIndex / FileCount) * 100
                        progDownloadBBA.Value = percent
                        progDownloadBBA.PerformStep()

                    End If
                Next
            End If
            lblDownloadBBA.Text = "Download BBA Complete"
            Application.DoEvents()

            FileCount = 0
            FileIndex = 0
            percent = 0

            'shapevrt
            filesShapeVRT = BBCoreWSHelper.GetListOfFilesShapeVRT(DeviceGuid)
            ' Shape files follow the same skip-existing pattern as BBA files, saved under
            ' ShapeVRT.
            If filesShapeVRT.Count > 0 AndAlso filesShapeVRT(0) <> "" Then

                FileCount = filesShapeVRT.Count

                progDownloadShapeVRT.Maximum = 100
                lblDownloadShapeVRT.Text = "Downloading Shape Files..."
                For counter = 0 To filesShapeVRT.Count - 1
                    If Not System.IO.File.Exists(DeviceDiskDrive & "ShapeVRT\" & filesShapeVRT(counter)) Then
                        FileIndex += 1
                        BBCoreWSHelper.DownloadDeviceFile(DeviceDiskDrive & "ShapeVRT\" & filesShapeVRT(counter), filesShapeVRT(counter), DeviceGuid)

                        percent = (FileIndex / FileCount) * 100
                        progDownloadShapeVRT.Value = percent
                        progDownloadShapeVRT.PerformStep()

                    End If
                Next
            End If
            lblDownloadShapeVRT.Text = "Download Shape Complete"
            Application.DoEvents()

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the three device lists by scanning every logical drive except C:\ for a BlackBox
    ''' folder holding pwlm.prc and ".id" files at the drive root, keeping only IDs that
    ''' CustomerData knows. Any exception is rethrown with only its message, leaving the lists
    ''' partly filled.
    ''' </summary>
    Public Shared Sub BuildListOfAvailableDevices()
        Try
            ' The lists are cleared together first so their indexes stay aligned for the entries
            ' added below.
            DeviceDiskDrives.Clear()
            DeviceGuidsFound.Clear()
            DeviceNamesFound.Clear()
            Dim Drives As String()
            Drives = Directory.GetLogicalDrives
            Dim counter As Integer
            Dim DeviceGuid As String = ""
            For counter = 0 To Drives.Length - 1
                ' The comparison is on the upper-cased root, so "c:\" is excluded as well.
                If Drives(counter).ToUpper <> "C:\" Then
                    If Directory.Exists(Drives(counter) & "BlackBox") Then
                        Dim foundPrc As String() = Directory.GetFiles(Drives(counter) & "BlackBox", "pwlm.prc")
                        If foundPrc.Length > 0 Then
                            'We have found the pwlm.prc file. Now check that the ID file exists
                            Dim foundIds As String() = Directory.GetFiles(Drives(counter), "*.id")
                            If foundIds.Count > 0 Then
                                For i As Integer = 0 To foundIds.Count - 1
                                    ' Drops the three-character drive root and the three-character
                                    ' ".id" suffix: "E:\abc.id" becomes "abc.id" and then "abc".
                                    DeviceGuid = Right(foundIds(i), foundIds(i).Length - 3)
                                    DeviceGuid = Left(DeviceGuid, DeviceGuid.Length - 3)
                                    'Test whether this GUID is registered as a valid device in WebTrack
                                    If CustomerData.FindDeviceIndexByGuid(DeviceGuid) <> -1 Then
                                        DeviceDiskDrives.Add(Drives(counter))
                                        DeviceGuidsFound.Add(DeviceGuid)
                                        DeviceNamesFound.Add(CustomerData.FindDeviceNameByGuid(DeviceGuid))
                                    End If
                                Next
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites the start and end times of a completed XML job before upload. When both are
    ''' present, any whose first ten characters equal the fixed date compared below is set to the
    ''' current time and the file is saved only if something changed; when either is empty both are
    ''' set to now and the file is always saved.
    ''' </summary>
    Private Shared Sub CheckPWXMLFileDateAndTime(ByVal filename As String)

        'Very bad hack
        If username <> "user@company.example" Then
            ' For every other signed-in user the file is left untouched.
            Exit Sub
        End If


        'Checks that the file has a valid start and end of job
        Dim myPwXml As New Alriria.Libraries.PWXML.Win32.PWXML
        Dim found As Boolean = False
        ' A file that fails to load is uploaded unchanged.
        If myPwXml.LoadXMLFile(filename) Then
            'Now check the start and end times of this XML file
            myPwXml.ReadWholeJob()
            ' And evaluates both sides, which is harmless here because both are plain string
            ' comparisons.
            If myPwXml.PWXMLHeader.StartOfJob <> "" And myPwXml.PWXMLHeader.EndOfJob <> "" Then
                If Left(myPwXml.PWXMLHeader.StartOfJob, 10) = "2020-01-01" Then
                    'We need to change this time for now
                    myPwXml.PWXMLHeader.StartOfJob = myPwXml.ConvertNowToISODateandTime()
                    found = True
                End If
                If Left(myPwXml.PWXMLHeader.EndOfJob, 10) = "2020-01-01" Then
                    'We need to change this time for now
                    myPwXml.PWXMLHeader.EndOfJob = myPwXml.ConvertNowToISODateandTime()
                    found = True
                End If

                If found Then
                    ' The file is overwritten in place, so the later upload sends the adjusted
                    ' times.
                    myPwXml.WriteXMLDataToDisk(filename, "", True, "WT3")
                End If
            Else
                myPwXml.PWXMLHeader.StartOfJob = myPwXml.ConvertNowToISODateandTime()
                myPwXml.PWXMLHeader.EndOfJob = myPwXml.ConvertNowToISODateandTime()
                myPwXml.WriteXMLDataToDisk(filename, "", True, "WT3")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Before a soil-sample job is uploaded, any job on the service with the same JobId is deleted,
    ''' so the upload replaces it rather than adding a second copy. Other operation types and jobs
    ''' without a JobId are left alone.
    ''' </summary>
    Private Shared Sub CheckSampleJobForJobIdAndRemoveOldJob(ByVal filename As String)
        Dim myPwXml As New Alriria.Libraries.PWXML.Win32.PWXML
        Dim found As Boolean = False
        If myPwXml.LoadXMLFile(filename) Then
            myPwXml.ReadWholeJob()

            If myPwXml.PWXMLHeader.OptypeId = OperationType.SOIL_SAMPLES And myPwXml.PWXMLHeader.JobId <> "" Then
                'This is a sample job with a JobId set
                'We need to delete it from the Web Service
                BBCoreWSHelper.DeleteJobByGuid(myPwXml.PWXMLHeader.JobId)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the device's map quick-list text file, nine lines per readable map: farm, field, a
    ''' 1-based position, a fixed "1", the device-side path, then MinX, MinY, MaxX and MaxY rounded
    ''' to six decimals.
    ''' </summary>
    Private Shared Sub BuildQuickListMaps(ByVal diskdrive As String)



        ' load information from XMLMaps.txx file into the quick list
        Dim filename As String = diskdrive & "\BlackBox\XmlQuickList\XMLMaps.txt"
        Dim mapsdirectory As String = diskdrive & "\pwxml\maps\"
        ' If the list file cannot be opened for writing the method returns quietly, leaving any
        ' previous list in place.
        Dim sw As System.IO.StreamWriter = Nothing

        Try
            ' StreamWriter with only a path truncates an existing file, so the list is rebuilt
            ' from scratch each time.
            sw = New System.IO.StreamWriter(filename)
        Catch ex As Exception
            Exit Sub
        End Try

        'Now we can loop through all the maps found in the directory
        Try
            Dim mapPath As String
            Dim mapFile As String
            Dim FarmName As String
            Dim FieldName As String
            Dim PWXMLFile As Alriria.Libraries.PWXML.Win32.PWXML

            ' GetFiles returns names in no guaranteed order, and the numbering below follows that
            ' order.
            Dim maps As String() = System.IO.Directory.GetFiles(mapsdirectory, "*.xml")
            For counter As Integer = 0 To maps.Count - 1
                PWXMLFile = New Alriria.Libraries.PWXML.Win32.PWXML

                mapPath = maps(counter)
                mapFile = System.IO.Path.GetFileName(maps(counter))
                If PWXMLFile.LoadXMLFile(maps(counter)) = True Then
                    ' Only the boundary part of the job is read, which is enough for the header
                    ' names and extents written below.
                    PWXMLFile.ReadBoundaryJob()
                    sw.WriteLine(PWXMLFile.PWXMLHeader.FarmName)
                    sw.WriteLine(PWXMLFile.PWXMLHeader.FieldName)
                    ' The number is the position in the GetFiles result, so a skipped unreadable
                    ' map leaves a gap: if the second of three fails, the others are numbered 1
                    ' and 3.
                    sw.WriteLine((counter + 1).ToString)
                    sw.WriteLine("1")   'This should be the optype id
                    ' The path is written as the device sees it, not the workstation drive path.
                    sw.WriteLine("\SD Card\pwxml\maps\" & mapFile)
                    sw.WriteLine(System.Math.Round(PWXMLFile.PWXMLHeader.MinX, 6).ToString)
                    sw.WriteLine(System.Math.Round(PWXMLFile.PWXMLHeader.MinY, 6).ToString)
                    sw.WriteLine(System.Math.Round(PWXMLFile.PWXMLHeader.MaxX, 6).ToString)
                    sw.WriteLine(System.Math.Round(PWXMLFile.PWXMLHeader.MaxY, 6).ToString)
                Else
                    'just skip this one - we don't care about bad files here
                End If
            Next
            sw.Close()
        Catch ex As Exception
            ' On error the writer is closed so that lines already written are flushed and the file
            ' is released.
            sw.Close()
            'Just ignore any errors that are thrown here
        End Try

    End Sub

    ''' <summary>
    ''' Writes the plan quick-list text file with seven lines per soil-sample plan: farm, field,
    ''' 1-based position, operation type name, device-side path, JobId and a fixed "1". Plans of
    ''' other operation types are left out but still use up a position number.
    ''' </summary>
    Private Shared Sub BuildQuickListPlans(ByVal diskdrive As String)

        Dim filename As String = diskdrive & "\BlackBox\XmlQuickList\XMLPlans.txt"
        Dim plansdirectory As String = diskdrive & "\pwxml\planned\"
        Dim sw As System.IO.StreamWriter = Nothing

        Try
            ' As with maps, an unopenable list file makes the method return quietly, and opening
            ' truncates any previous list.
            sw = New System.IO.StreamWriter(filename)
        Catch ex As Exception
            Exit Sub
        End Try

        'Now we can loop through all the plans found in the directory
        Try
            Dim planPath As String
            Dim planFile As String
            Dim FarmName As String
            Dim FieldName As String
            Dim PWXMLFile As Alriria.Libraries.PWXML.Win32.PWXML

            Dim plans As String() = System.IO.Directory.GetFiles(plansdirectory, "*.xml")
            For counter As Integer = 0 To plans.Count - 1
                PWXMLFile = New Alriria.Libraries.PWXML.Win32.PWXML

                planPath = plans(counter)
                planFile = System.IO.Path.GetFileName(plans(counter))
                If PWXMLFile.LoadXMLFile(plans(counter)) = True Then
                    ' The whole job is read because the operation type and JobId are needed, not
                    ' only the boundary.
                    PWXMLFile.ReadWholeJob()
                    If PWXMLFile.PWXMLHeader.OptypeId = OperationType.SOIL_SAMPLES Then
                        sw.WriteLine(PWXMLFile.PWXMLHeader.FarmName)
                        sw.WriteLine(PWXMLFile.PWXMLHeader.FieldName)
                        sw.WriteLine((counter + 1).ToString)
                        sw.WriteLine(PWXMLFile.PWXMLHeader.OpTypeName)
                        sw.WriteLine("\SD Card\pwxml\planned\" & planFile)
                        sw.WriteLine(PWXMLFile.PWXMLHeader.JobId)
                        sw.WriteLine("1")
                    End If
                Else
                    'just skip this one - we don't care about bad files here
                End If
            Next
            ' Closing flushes the writer; the catch closes it on failure too, keeping what was
            ' written so far.
            sw.Close()
        Catch ex As Exception
            sw.Close()
            'Just ignore any errors that are thrown here
        End Try

    End Sub

    ''' <summary>
    ''' Imports the defs file chosen on the command line into the service as customers, farms and
    ''' fields, each linked by its external id. Each level is added only when its parent was created
    ''' or already existed, so a failing customer skips its farm and fields.
    ''' </summary>
    Public Shared Sub ImportDefsFile()
        frmPleaseWait.ShowForm("Importing Customer\Farm\Fields ...")
        Application.DoEvents()

        ' A missing file or one that fails to load simply skips the import; the please-wait form
        ' is still hidden at the end.
        Dim Filepath = CommandLineStore.GetSelectedDefsFile()

        If System.IO.File.Exists(Filepath) Then
            Dim pwdefs As New Alriria.Libraries.PWXML.Win32.PWDefsXML
            If pwdefs.LoadXMLFile(Filepath) Then
                pwdefs.ReadSitesandAreas()
                For Each item In pwdefs.PWXMLSites
                    Dim pwCustomerId = item.Id
                    Dim Customer = item.Name
                    Dim KnowledgeBaseCustomerId As String = item.CustomerId

                    ' Each site yields one customer keyed by its CustomerId; sites with the same
                    ' CustomerId rely on the service returning RECORD_ALREADY_EXISTS with the
                    ' existing customer.
                    Dim customerResponse = CustomerInfoWS.AddCustomerWithExternalId(item.CustomerName, KnowledgeBaseCustomerId)

                    ' RECORD_ALREADY_EXISTS counts as success so reruns continue with the existing
                    ' record's GUID instead of stopping.
                    If customerResponse.err = RecordingWS.WebServiceHelperEnum.SUCCESS Or customerResponse.err = RecordingWS.WebServiceHelperEnum.RECORD_ALREADY_EXISTS Then
                        Dim Farm = item.Name
                        ' The farm is named after the site and tied to the site Id as its external
                        ' id, under the customer GUID returned above.
                        Dim FarmResponse = FarmInfoWS.AddFarmWithExternalId(customerResponse.data.CustomerGuid, Farm, pwCustomerId)
                        If FarmResponse.err = RecordingWS.WebServiceHelperEnum.SUCCESS Or FarmResponse.err = RecordingWS.WebServiceHelperEnum.RECORD_ALREADY_EXISTS Then
                            For Each field In item.Areas
                                ' Field results are not checked, so one failing area does not stop
                                ' the others.
                                FieldInfoWS.AddFieldWithExternalId(FarmResponse.data.FarmGuid, field.Name, field.Id)
                            Next
                        End If
                    End If

                Next

            End If

        End If
        frmPleaseWait.Hide()
        Application.DoEvents()
    End Sub
End Class
