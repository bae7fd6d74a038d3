' Sets up and maintains the program's folders under the user's application-data folder, and
' provides file helpers for copying, moving, deleting and reading files and for renaming
' extensions. SetupProgramDirectories must run first: it fills the shared folder paths that almost
' every other method builds on, creates the folders, clears temp and export, copies gstat.exe and
' moves files over from the older data folder. The delete helpers remove a job's or boundary's
' sibling files by swapping the extension text in a path. The local-storage cleanup methods either
' read each job XML header to find matching customer, farm or field ids, or use a file list built
' elsewhere for one field.
Imports System.IO

Public Class FileHelper
    ''' <summary>
    ''' These paths stay empty until SetupProgramDirectories fills them; each ends in a separator,
    ''' so callers append bare file names.
    ''' </summary>
    Public Shared ProgramFolder As String = ""
    Public Shared DataFolder As String = ""
    Public Shared LocalStorage As String = ""
    Public Shared TempFolder As String = ""
    Public Shared GStatFolder As String = ""
    Public Shared ExportFolder As String = ""
    Public Shared TemplateFolder As String = ""

    ''' <summary>
    ''' GetFolderPath returns no trailing separator, so the appended part must begin with one, as
    ''' the older path below does.
    ''' </summary>
    Private Shared Function SetRootDataFolder() As String
        '
        ' Don't touch this code - it points to the folder created by the BBA install
        '
        Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + BuildConfig.DataFolder
    End Function

    ''' <summary>
    ''' Only MigrateOldFiles uses this older root, as the source of files to move into the current
    ''' folders.
    ''' </summary>
    Private Shared Function SetOldRootDataFolder() As String
        '
        ' Don't touch this code - it points to the folder created by the BBA install
        '
        Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\alriria\BlackBoxCore\"
    End Function

    ''' <summary>
    ''' Only paths are built first; folders are created afterwards in parent-first order, with
    ''' DataFolder before the subfolders inside it.
    ''' </summary>
    Public Shared Sub SetupProgramDirectories()
        Try
            ' WebSync sits under this separate root rather than under DataFolder.
            Dim RootFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\calrarix\"

            ' This is the working directory at the time of the call, not necessarily the folder
            ' the executable is in, so gstat.exe is looked for there.
            ' The separator is the platform's: images are loaded from here by native code (libgdiplus).
            ProgramFolder = CurDir() + IO.Path.DirectorySeparatorChar
            DataFolder = SetRootDataFolder()

            LocalStorage = DataFolder + "localstorage\"
            ' The REST client saves downloaded map and job files into this same local storage.
            Alriria.BlackBoxAPI.Client.Client.FileUtils.setFileDownloadLocation(BlackBoxAPI.getApiClient(), LocalStorage)
            ' The separator is the platform's: report pages are saved here and loaded again by native code (libgdiplus).
            TempFolder = (DataFolder + "temp\").Replace("\"c, IO.Path.DirectorySeparatorChar)
            GStatFolder = DataFolder + "gstat\"
            ExportFolder = DataFolder + "export\"
            TemplateFolder = DataFolder + "templates\"

            ' Each check is needed because MkDir raises an error when the folder already exists.
            If Not Directory.Exists(DataFolder) Then
                MkDir(DataFolder)
            End If

            If Not Directory.Exists(LocalStorage) Then
                MkDir(LocalStorage)
            End If

            If Not Directory.Exists(TempFolder) Then
                MkDir(TempFolder)
            End If
            ' Temp is cleared at every start-up, so nothing left there outlives one run.
            EmptyTempFolder()

            If Not Directory.Exists(TemplateFolder) Then
                MkDir(TemplateFolder)
            End If

            If Not Directory.Exists(RootFolder + "WebSync\") Then
                MkDir(RootFolder + "WebSync\")
            End If

            If Not Directory.Exists(RootFolder + "WebSync\Inbox\") Then
                MkDir(RootFolder + "WebSync\Inbox\")
            End If

            If Not Directory.Exists(GStatFolder) Then
                MkDir(GStatFolder)
            End If

            If Not Directory.Exists(ExportFolder) Then
                MkDir(ExportFolder)
            End If
            ' Export is also cleared here, right after the folder is made sure to exist.
            EmptyExportFolder()

            ' gstat.exe is copied only when missing, so a copy already in GStatFolder is kept.
            ' CopyFile returns False instead of raising when ProgramFolder has no gstat.exe.
            If Not File.Exists(GStatFolder + "gstat.exe") Then
                CopyFile(ProgramFolder + "gstat.exe", GStatFolder + "gstat.exe")
            End If

            ' Runs last because it needs TemplateFolder and GStatFolder set and created. An old
            ' gstat.exe stays behind, since the copy above has already put one in the destination.
            MigrateOldFiles()

        Catch ex As Exception
            ' Only the message is carried on, as a plain Exception, so callers lose the original
            ' exception type.
            Throw New Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Moves every file from the old templates and gstat folders into the new ones.
    ''' An old folder that does not exist, as on a fresh install, gives no files. A file whose name already
    ''' exists in the destination fails to copy and stays where it is.
    ''' </summary>
    Public Shared Sub MigrateOldFiles()
        Dim Files As String()
        Dim I As Integer
        Dim Filename As String
        Dim LocalFilename As String

        Files = If(Directory.Exists(SetOldRootDataFolder() + "templates\"), Directory.GetFiles(SetOldRootDataFolder() + "templates\"), New String() {})
        For I = 0 To Files.Length - 1
            Filename = Files(I)

            LocalFilename = Path.GetFileName(Filename)
            MoveFile(Filename, TemplateFolder + LocalFilename)
        Next

        Files = If(Directory.Exists(SetOldRootDataFolder() + "gstat\"), Directory.GetFiles(SetOldRootDataFolder() + "gstat\"), New String() {})
        For I = 0 To Files.Length - 1
            Filename = Files(I)

            LocalFilename = Path.GetFileName(Filename)
            MoveFile(Filename, GStatFolder + LocalFilename)
        Next

    End Sub

    Public Shared Sub EmptyExportFolder()
        EmptyFolder(ExportFolder)
    End Sub

    Public Shared Sub EmptyTempFolder()
        EmptyFolder(TempFolder)
    End Sub

    ''' <summary>
    ''' Drive is expected to end in a separator: for "E:\" the folders become "E:\bbafiles" and so
    ''' on. Returns True even when no company is set (id -1), in which case nothing is written to
    ''' the card.
    ''' </summary>
    Public Shared Function PrepareBlackBoxCard(ByVal Drive As String) As Boolean
        Try
            Dim CompanyID As Long

            CompanyID = CoreSecurity.LoggedInUserContext.Company.Id
            If Not CompanyID = -1 Then
                CreateBBFoldersOnCard(Drive, CompanyID)

                '-- Create an empty file called PWLM.prc
                Dim FileStream As New FileStream(Drive + "\BlackBox\PWLM.prc", FileMode.Create)
                FileStream.Close()
            End If
            Return True

        Catch ex As Exception
            ' Any failure, including one while creating folders, is treated as a missing card.
            MsgBox("Could not find card. Please disconnect then reconnect the card, then try again.", MsgBoxStyle.OkOnly, "Could not find card")
            Return False
        End Try
    End Function

    Private Shared Sub CreateBBFoldersOnCard(ByVal DeviceDiskDrive As String, ByVal CompanyId As Long)
        Try
            ' Makes the card's drive the process's current drive, which later relative paths and
            ' CurDir calls use.
            ChDrive(DeviceDiskDrive)

            If Not Directory.Exists(DeviceDiskDrive + "bbafiles") Then
                MkDir(DeviceDiskDrive + "bbafiles")
            End If

            If Not Directory.Exists(DeviceDiskDrive + "BlackBox") Then
                MkDir(DeviceDiskDrive + "BlackBox")
            End If

            If Not Directory.Exists(DeviceDiskDrive + "BlackBox\Language") Then
                MkDir(DeviceDiskDrive + "BlackBox\Language")
            End If

            If Not Directory.Exists(DeviceDiskDrive + "BlackBox\XmlQuickList") Then
                MkDir(DeviceDiskDrive + "BlackBox\XmlQuickList")
            End If

            If Not Directory.Exists(DeviceDiskDrive + "pwxml") Then
                MkDir(DeviceDiskDrive + "pwxml")
            End If

            If Not Directory.Exists(DeviceDiskDrive + "pwxml\completed") Then
                MkDir(DeviceDiskDrive + "pwxml\completed")
            End If

            If Not Directory.Exists(DeviceDiskDrive + "pwxml\maps") Then
                MkDir(DeviceDiskDrive + "pwxml\maps")
            End If

            If Not Directory.Exists(DeviceDiskDrive + "pwxml\planned") Then
                MkDir(DeviceDiskDrive + "pwxml\planned")
            End If

            If Not Directory.Exists(DeviceDiskDrive + "pwxml\ABLines") Then
                MkDir(DeviceDiskDrive + "pwxml\ABLines")
            End If

            ' The leading separator gives a doubled one, such as "E:\\ShapeVRT", which Windows
            ' treats as "E:\ShapeVRT".
            If Not Directory.Exists(DeviceDiskDrive + "\ShapeVRT") Then
                MkDir(DeviceDiskDrive + "\ShapeVRT")
            End If

            If Not Directory.Exists(DeviceDiskDrive + "minizupg") Then
                MkDir(DeviceDiskDrive + "minizupg")
            End If

            If Not Directory.Exists(DeviceDiskDrive + "upgrade") Then
                MkDir(DeviceDiskDrive + "upgrade")
            End If

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the legacy Dir/Kill loop: Dir with an argument starts the listing and Dir() with none
    ''' returns the next name, then "" when done. On the first failure it stops and returns False,
    ''' and files deleted so far stay deleted.
    ''' </summary>
    Public Shared Function DeleteAllFilesFromDirectory(ByVal directory As String) As Boolean
        On Error GoTo Error_Trap

        Dim Filename As String

        Filename = Dir$(directory + "\*.*", FileAttribute.Normal)
        Do While (Filename <> "")
            Kill(directory + "\" + Filename)
            Filename = Dir()
        Loop
        ' This return keeps a successful run from falling through into Error_Trap.
        Return True
Error_Trap:
        Return False
    End Function

    ''' <summary>
    ''' CreateDirectory also makes missing parent folders and does nothing when the folder exists;
    ''' any other error is ignored.
    ''' </summary>
    Public Shared Sub CreateFolder(ByVal FolderName As String)
        Try
            Directory.CreateDirectory(FolderName)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Deletes only files, not subfolders, and skips any file that cannot be deleted. GetFiles
    ''' raises when the folder does not exist.
    ''' </summary>
    Public Shared Sub EmptyFolder(ByVal FolderName As String)
        Dim fileEntries As String()
        Dim I As Integer

        fileEntries = Directory.GetFiles(FolderName)
        For I = 0 To fileEntries.Count - 1 Step 1
            Try
                File.Delete(fileEntries(I))
            Catch ex As Exception
            End Try
        Next
    End Sub

    Public Shared Function CopyFile(ByVal SourceFilename As String, ByVal DestinationFilename As String) As Boolean
        Try
            ' File.Copy without the overwrite flag fails when the destination exists, and this
            ' returns False.
            File.Copy(SourceFilename, DestinationFilename)

        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    Public Shared Function DeleteFile(ByVal Filename As String) As Boolean
        Try
            File.Delete(Filename)

        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Works as copy then delete, so a move fails and keeps the source when the destination already
    ''' exists. The result of the delete is ignored, so True can come back while the source is still
    ''' there. No return type is declared, so the result is an Object holding a Boolean.
    ''' </summary>
    Public Shared Function MoveFile(ByVal SourceFilename As String, ByVal DestinationFilename As String)
        If CopyFile(SourceFilename, DestinationFilename) = True Then
            DeleteFile(SourceFilename)

            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The text replace works on the whole path, so "bnd" must appear only in the extension; for
    ''' example "f1.bnd" gives "f1.ext".
    ''' </summary>
    Public Shared Sub DeleteLocalGuidBoundary(ByVal Filename As String)
        '-- Delete the BND file
        DeleteFile(Filename)

        '-- Delete the EXT file
        DeleteFile(Filename.Replace("bnd", "ext"))
    End Sub

    ''' <summary>
    ''' As above, "xml" is swapped everywhere in the path, so "job.xml" also removes "job.ext",
    ''' "job.png" and "job.zip". DeleteFile ignores siblings that are missing.
    ''' </summary>
    Public Shared Sub DeleteJobFile(ByVal Filename As String)
        '-- Delete the XML file
        DeleteFile(Filename)

        '-- Delete the EXT file
        DeleteFile(Filename.Replace("xml", "ext"))

        '-- Delete the PNG file
        DeleteFile(Filename.Replace("xml", "png"))

        '-- Delete the ZIP file
        DeleteFile(Filename.Replace("xml", "zip"))
    End Sub

    ''' <summary>
    ''' Fills in the customer only when the job's customer name is empty, and returns True only when
    ''' it rewrites the file; a file that fails to load or already has a name gives False.
    ''' </summary>
    Public Shared Function CheckLocalFileForCustomerDetails(ByVal Fullpath As String, ByVal CustomerName As String, ByVal CustomerGuid As String)
        Dim PWXML As New Alriria.Libraries.PWXML.Win32.PWXML

        If PWXML.LoadXMLFile(Fullpath) Then
            PWXML.ReadWholeJob()
            If PWXML.PWXMLHeader.CustomerName = "" Then
                '-- So this file is missing its customer id and name, so update it
                PWXML.PWXMLHeader.CustomerName = CustomerName
                PWXML.PWXMLHeader.CustomerId = CustomerGuid
                PWXML.WriteXMLDataToDisk(Fullpath, "BBCore", True, "WT3")

                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' An empty string comes back both for an empty file and when the file cannot be opened or
    ''' read, so callers cannot tell these apart.
    ''' </summary>
    Public Shared Function ReadWholeFile(ByVal filename As String) As String
        Dim reader As StreamReader = Nothing
        Dim FileBuffer As String = ""

        Try
            reader = New StreamReader(filename)
        Catch ex As Exception
            Return ""
        End Try

        '-- Read through the whole file
        Try
            FileBuffer = reader.ReadToEnd()
        Catch ex As Exception
            reader.Close()
            Return ""
        End Try

        '-- Close the file
        reader.Close()

        ReadWholeFile = FileBuffer
    End Function

    ''' <summary>
    ''' GetCustomerIndexFromGuid returns -1 when not found; boundaries are then skipped, but jobs
    ''' tagged with the customer id are still deleted below.
    ''' </summary>
    Public Shared Sub DeleteLocalStorageForThisCustomer(ByVal CustomerGuid As String)
        Dim CustomerIndex As Long
        Dim FarmIndex As Long
        Dim FieldIndex As Long

        CustomerIndex = CustomerData.GetCustomerIndexFromGuid(CustomerGuid)
        If Not CustomerIndex = -1 Then
            '-- We have a customer so get their boundary and delete them
            '-- First get a list of ALL FIELDS from ALL FARMS...
            For FarmIndex = 0 To CustomerData.Customers(CustomerIndex).Farms.Count - 1 Step 1
                For FieldIndex = 0 To CustomerData.Customers(CustomerIndex).Farms(FarmIndex).Fields.Count - 1 Step 1
                    BoundaryHelper.DeleteLocalBoundary(CustomerData.Customers(CustomerIndex).Farms(FarmIndex).Fields(FieldIndex).Guid)
                Next FieldIndex
            Next FarmIndex
        End If

        ' Passing only the customer id means job files are matched on customer alone.
        DeletelocalStorageJobs(CustomerGuid, "", "")
    End Sub

    Public Shared Sub DeleteLocalStorageForThisFarm(ByVal CustomerGuid As String, ByVal FarmGuid As String)
        Dim CustomerIndex As Long
        Dim FarmIndex As Long
        Dim FieldIndex As Long

        CustomerIndex = CustomerData.GetCustomerIndexFromGuid(CustomerGuid)
        If Not CustomerIndex = -1 Then
            '-- We have a customer so get their boundary and delete them
            FarmIndex = CustomerData.GetFarmIndexFromGuid(CustomerGuid, FarmGuid)
            If Not FarmIndex = -1 Then
                '-- Loop through every field in this farm and delete the boundary for it
                For FieldIndex = 0 To CustomerData.Customers(CustomerIndex).Farms(FarmIndex).Fields.Count - 1 Step 1
                    BoundaryHelper.DeleteLocalBoundary(CustomerData.Customers(CustomerIndex).Farms(FarmIndex).Fields(FieldIndex).Guid)
                Next FieldIndex
            End If
        End If

        ' Only the farm id is passed, so jobs are matched on farm alone, whichever customer they
        ' carry.
        DeletelocalStorageJobs("", FarmGuid, "")
    End Sub

    ''' <summary>
    ''' An empty id is refused up front, which keeps DeletelocalStorageJobs from being called with
    ''' all three ids empty.
    ''' </summary>
    Public Shared Function DeleteLocalStorageForThisField(ByVal FieldGuid As String) As Boolean
        If FieldGuid = "" Then
            Return False
        End If

        '-- We have a single field guid so delete the boundary
        BoundaryHelper.DeleteLocalBoundary(FieldGuid)

        '-- Delete all files associated with this field
        DeletelocalStorageJobs("", "", FieldGuid)

        Return True
    End Function

    ''' <summary>
    ''' Opens every XML in LocalStorage and reads only its header. A file is deleted when any
    ''' non-empty id given matches the header's id; ids passed as "" never match, so all three empty
    ''' deletes nothing.
    ''' </summary>
    Public Shared Sub DeletelocalStorageJobs(ByVal CustomerGuid As String, ByVal FarmGuid As String, ByVal FieldGuid As String)
        Dim fileEntries As String()
        Dim I As Integer
        Dim PWXML As Alriria.Libraries.PWXML.Win32.PWXML
        Dim DeleteFileFlag As Boolean

        fileEntries = Directory.GetFiles(LocalStorage, "*.xml")
        DeleteFileFlag = False

        UtilHelper.ShowPleaseWait("Scanning all local storage files...")
        For I = 0 To fileEntries.Count - 1 Step 1
            DeleteFileFlag = False
            PWXML = New Alriria.Libraries.PWXML.Win32.PWXML
            If PWXML.LoadXMLFile(fileEntries(I)) Then
                PWXML.ReadXMLHeaderRecord()

                If Not CustomerGuid = "" And PWXML.PWXMLHeader.CustomerId = CustomerGuid Then
                    DeleteFileFlag = True
                End If
                If Not FarmGuid = "" And PWXML.PWXMLHeader.FarmId = FarmGuid Then
                    DeleteFileFlag = True
                End If
                If Not FieldGuid = "" And PWXML.PWXMLHeader.FieldId = FieldGuid Then
                    DeleteFileFlag = True
                End If
            End If
            ' Called for every file, also when loading failed.
            PWXML.ReleaseXMLFile()

            If DeleteFileFlag = True Then
                File.Delete(fileEntries(I))
                ' Also deletes the job's zip; File.Delete does not raise when that file does not
                ' exist.
                File.Delete(fileEntries(I).Replace("xml", "zip"))
            End If
        Next
        UtilHelper.HidePleaseWait()
    End Sub

    'Note: Only call this where field GUID's are NOT duplicated, *eg* NOT test, Demo Mode!
    Public Shared Sub DeleteLocalStorageJobsFaster(ByVal FieldGuid As String)
        ' Skips the header scan above: the file names come from a per-field list instead.
        UtilHelper.ShowPleaseWait("Deleting files for this field...")

        '-- Delete the boundary
        BoundaryHelper.DeleteLocalBoundary(FieldGuid)

        '-- Now get a list of ALL files for this field
        BBCoreWSHelper.GetListOfFilesForField(FieldGuid)

        ' TemporaryListOfFiles is read right after GetListOfFilesForField, which is called just
        ' above. For "a.xml" the loop deletes a.xml, a.zip, a.leg, a.ext, a.grd, a.gdv and a.png
        ' from LocalStorage, ignoring any that fail.
        For I As Integer = 0 To CustomerData.TemporaryListOfFiles.Count - 1 Step 1
            DeleteFile(LocalStorage + CustomerData.TemporaryListOfFiles(I).XMLFilename)
            DeleteFile(LocalStorage + CustomerData.TemporaryListOfFiles(I).XMLFilename.Replace("xml", "zip"))
            DeleteFile(LocalStorage + CustomerData.TemporaryListOfFiles(I).XMLFilename.Replace("xml", "leg"))
            DeleteFile(LocalStorage + CustomerData.TemporaryListOfFiles(I).XMLFilename.Replace("xml", "ext"))
            DeleteFile(LocalStorage + CustomerData.TemporaryListOfFiles(I).XMLFilename.Replace("xml", "grd"))
            DeleteFile(LocalStorage + CustomerData.TemporaryListOfFiles(I).XMLFilename.Replace("xml", "gdv"))
            DeleteFile(LocalStorage + CustomerData.TemporaryListOfFiles(I).XMLFilename.Replace("xml", "png"))
        Next

        UtilHelper.HidePleaseWait()
    End Sub

    ''' <summary>
    ''' Drops the last three characters, so the name must have a three-letter extension: "job.xml"
    ''' with "png" gives "job.png". NewExtention has no dot.
    ''' </summary>
    Public Shared Function ReplaceFileExtention(ByVal Filename As String, ByVal NewExtention As String) As String
        If Not Filename = "" Then
            Return Left(Filename, Filename.Length - 3) + NewExtention
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' An empty DataFolder means setup has not run, and then nothing is touched. All of these are
    ''' fixed-name work files in the data and gstat folders.
    ''' </summary>
    Public Shared Sub CleanUpTemporaryFiles()
        Try
            If Not DataFolder = "" Then
                DeleteFile(DataFolder + "boundary.bgf")
                DeleteFile(DataFolder + "boundary.xml")
                DeleteFile(DataFolder + "map.png")
                DeleteFile(DataFolder + "mapreport.png")
                DeleteFile(DataFolder + "sample.ext")
                DeleteFile(DataFolder + "sample.xml")

                DeleteFile(GStatFolder + "boundary.xml")
                DeleteFile(GStatFolder + "sample.xml")
                DeleteFile(GStatFolder + "data.txt")
                DeleteFile(GStatFolder + "result.txt")
                DeleteFile(GStatFolder + "samples.txt")
                DeleteFile(GStatFolder + "surface.csv")
                DeleteFile(GStatFolder + "surface.srf")

                ' Also removes every gstat file whose name starts with "output".
                Dim fileEntries = Directory.GetFiles(GStatFolder, "output*.*")
                For I As Integer = 0 To fileEntries.Count - 1 Step 1
                    DeleteFile(fileEntries(I))
                Next
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' newExt includes the dot. Every occurrence of the old extension text in the string is
    ''' replaced: "job.xml" with ".leg" gives "job.leg".
    ''' </summary>
    Public Shared Function ChangeFileExtension(ByVal fileName As String, ByVal newExt As String) As String
        Return fileName.Replace(Path.GetExtension(fileName), newExt)
    End Function

    Public Shared Function BuildLocalFilename(ByVal filename As String) As String
        Return LocalStorage + filename
    End Function

    ''' <summary>
    ''' For "job.xml" this gives LocalStorage + "job.leg".
    ''' </summary>
    Public Shared Function BuildLocalLegendFilename(ByVal filename As String) As String
        Return BuildLocalFilename(ChangeFileExtension(filename, ".leg"))
    End Function

    ''' <summary>
    ''' Strips the listed characters instead of replacing them: "a/b.c_d" becomes "abcd".
    ''' </summary>
    Public Shared Function CleanString(ByVal input As String) As String
        Return input.Replace("/", "").Replace("#", "").Replace("[", "").Replace("]", "").Replace("*", "").Replace("?", "").Replace(".", "").Replace("..", "").Replace("_", "")
    End Function
End Class
