' Wraps each web-service call as a small request object: the caller sets its public fields, then
' calls Execute once. Every Execute takes the same path: if the shared UserGuid is empty it logs
' in through LoginNew and stores the result back into UserGuid, then it calls one
' BlackBoxCoreWebService method with APIKey, UserGuid and the object's fields. If UserGuid is
' still empty after the login attempt, the service call is skipped and a sentinel is returned:
' Nothing for arrays and settings, an empty string for the log, False for booleans and -1 for
' counts. The download requests write the returned bytes to disk, and the zip variants also unpack
' them beside OutputFilename.
Imports System.IO
Imports Clipper2Lib

Partial Public Class BBCoreWSHelper


    'Shape Files
    Friend Class ShapeVrtFileListRequest
        ''' <summary>
        ''' Identifies the device whose ShapeVRT folder is listed, and it must be set before Execute
        ''' is called.
        ''' </summary>
        Public DeviceId As String
        ''' <summary>
        ''' Returns the array from the service unchanged, or Nothing when no UserGuid could be
        ''' obtained, so callers must check for Nothing before iterating.
        ''' </summary>
        Function Execute() As String()

            ' UserGuid is one value shared by every request class here. Once any request has
            ' logged in, later requests reuse that value and skip LoginNew, and a non-empty value
            ' is never re-validated in this code.
            If UserGuid = "" Then
                'log in if user guid is blank/doesnt exist
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If

            ' This is tested again after the login attempt because LoginNew may have returned an
            ' empty string, and in that case the service call must not be made.
            If UserGuid <> "" Then


                Dim files() As String = BlackBoxCoreWebService.GetListOfFilesFromDeviceFolderShapeVRT(APIKey, UserGuid, DeviceId)

                Return files

            Else
                Return Nothing
            End If

        End Function

    End Class
    ''' <summary>
    ''' Takes the same login-then-call path as ShapeVrtFileListRequest, but lists the completed
    ''' folder of the device.
    ''' </summary>
    Friend Class CompletedFileListRequest
        Public DeviceId As String
        Function Execute() As String()

            If UserGuid = "" Then
                'log in if user guid is blank/doesnt exist
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If

            If UserGuid <> "" Then


                Dim files() As String = BlackBoxCoreWebService.GetListOfFilesFromDeviceFolderCompleted(APIKey, UserGuid, DeviceId)

                Return files

            Else
                Return Nothing
            End If

        End Function

    End Class
    ''' <summary>
    ''' Takes the same login-then-call path as the other device listings, but reads the archive
    ''' folder of the device.
    ''' </summary>
    Friend Class ArchiveFileListRequest
        Public DeviceId As String
        Function Execute() As String()

            If UserGuid = "" Then
                'log in if user guid is blank/doesnt exist
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If

            If UserGuid <> "" Then


                Dim files() As String = BlackBoxCoreWebService.GetListOfFilesFromDeviceFolderArchive(APIKey, UserGuid, DeviceId)

                Return files

            Else
                Return Nothing
            End If

        End Function

    End Class
    ''' <summary>
    ''' Lists a server folder given by name rather than a device folder, and Folder is passed to the
    ''' service unchanged.
    ''' </summary>
    Friend Class FileListRequest
        Public Folder As String
        Function Execute() As String()

            If UserGuid = "" Then
                'log in if user guid is blank/doesnt exist
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If

            If UserGuid <> "" Then


                Dim files() As String = BlackBoxCoreWebService.GetListOfFiles(APIKey, UserGuid, Folder)

                Return files

            Else
                Return Nothing
            End If

        End Function

    End Class
    ''' <summary>
    ''' Downloads one file from a named server folder and writes its bytes to OutputFilename as they
    ''' are, without unpacking anything.
    ''' </summary>
    Friend Class NonZipFileDownloadRequest
        Public FolderName As String
        Public FileName As String
        Public OutputFilename As String
        Sub Execute()

            ' Starts at -1, so the file is written only when sts is 0 after the service call; any
            ' other value, including an untouched -1, leaves the disk as it was.
            Dim sts As Short = -1
            ' Is handed to the service along with sts, but this method never reads it or passes it
            ' on to the caller.
            Dim serr As String = ""

            If UserGuid = "" Then
                'log in if user guid is blank/doesnt exist
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If

            ' When login fails, the Sub returns without writing anything and without reporting the
            ' failure.
            If UserGuid <> "" Then

                Dim content As Byte() = BlackBoxCoreWebService.DownloadNonZipFileFromFolder(APIKey, UserGuid, FileName, FolderName, sts, serr)

                If sts = 0 Then

                    ' FileMode.Create replaces any existing file at OutputFilename, and WriteTo
                    ' copies the whole buffer, so the file ends up holding exactly the downloaded
                    ' bytes.
                    Dim memstream As MemoryStream = New MemoryStream(content)
                    Dim filestream As FileStream = New FileStream(OutputFilename, FileMode.Create)
                    memstream.WriteTo(filestream)
                    memstream.Close()
                    filestream.Close()

                End If

            End If

        End Sub

    End Class
    ''' <summary>
    ''' Downloads a zipped file from a named server folder, saves it as a temporary .zip file,
    ''' expands it into the directory of OutputFilename and then deletes the temporary file.
    ''' </summary>
    Friend Class ZipFileDownloadRequest
        Public OutputFilename As String
        Public FolderName As String
        Public FileName As String
        Sub Execute()

            Dim sts As Short = -1
            Dim serr As String = ""
            If UserGuid = "" Then
                'log in if user guid is blank/doesnt exist
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If

            If UserGuid <> "" Then

                ' Replaces the last three characters with "zip", so C:\data\field.shp becomes
                ' C:\data\field.zip. OutputFilename therefore needs at least three characters. A
                ' name with a four-letter extension gets clipped, so field.json gives field.jzip.
                Dim TempZipFilename = Left(OutputFilename, OutputFilename.Length - 3) & "zip"
                Dim content As Byte() = BlackBoxCoreWebService.DownloadFileFromFolder(APIKey, UserGuid, FileName, FolderName, sts, serr)
                ' Everything after this point, including the extraction and the deletion, runs
                ' only when the service sets sts to 0.
                If sts = 0 Then

                    Dim memstream As MemoryStream = New MemoryStream(content)
                    ' The temporary zip is opened with FileMode.Create, so any existing file with
                    ' the same name is overwritten before extraction.
                    Dim filestream As FileStream = New FileStream(TempZipFilename, FileMode.Create)
                    memstream.WriteTo(filestream)
                    memstream.Close()
                    filestream.Close()

                    Dim zip As C1ZipUtil = New C1ZipUtil
                    Dim tempZip As FileInfo = New FileInfo(TempZipFilename)
                    ' Extracts into the directory of OutputFilename with a trailing backslash
                    ' added, so C:\data\field.shp gives C:\data\. In this method OutputFilename is
                    ' used only to derive this directory and the temporary name.
                    zip.ExpandAllFiles(TempZipFilename, System.IO.Path.GetDirectoryName(OutputFilename) + "\")
                    ' The temporary zip is removed only after ExpandAllFiles returns, so if
                    ' extraction throws an exception, the .zip file stays on disk.
                    FileHelper.DeleteFile(TempZipFilename)

                End If

            End If

        End Sub

    End Class
    ''' <summary>
    ''' Downloads the defs file, which needs no device or folder. It is written unzipped to
    ''' OutputFilename, overwriting any existing file, but only when sts comes back as 0.
    ''' </summary>
    Friend Class DefsFileDownloadRequest
        Public OutputFilename As String
        Sub Execute()

            Dim sts As Short = -1
            Dim serr As String = ""

            If UserGuid = "" Then
                'log in if user guid is blank/doesnt exist
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If

            If UserGuid <> "" Then

                Dim content As Byte() = BlackBoxCoreWebService.DownloadDefsFile(APIKey, UserGuid, sts, serr)

                If sts = 0 Then

                    Dim memstream As MemoryStream = New MemoryStream(content)
                    Dim filestream As FileStream = New FileStream(OutputFilename, FileMode.Create)
                    memstream.WriteTo(filestream)
                    memstream.Close()
                    filestream.Close()

                End If

            End If

        End Sub

    End Class
    ''' <summary>
    ''' Works like ZipFileDownloadRequest, except that the file comes from the device folder named
    ''' by DeviceId instead of a named server folder.
    ''' </summary>
    Friend Class DeviceZipFileDownloadRequest
        Public OutputFilename As String
        Public DeviceId As String
        Public FileName As String
        Sub Execute()

            Dim sts As Short = -1
            Dim serr As String = ""

            If UserGuid = "" Then
                'log in if user guid is blank/doesnt exist
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If

            If UserGuid <> "" Then

                ' Applies the same three-character extension swap, so OutputFilename must end in a
                ' three-letter extension for the temporary name to come out as intended.
                Dim TempZipFilename = Left(OutputFilename, OutputFilename.Length - 3) & "zip"
                Dim content As Byte() = BlackBoxCoreWebService.DownloadFileFromDeviceFolder(APIKey, UserGuid, FileName, DeviceId, sts, serr)

                If sts = 0 Then

                    Dim memstream As MemoryStream = New MemoryStream(content)
                    Dim filestream As FileStream = New FileStream(TempZipFilename, FileMode.Create)
                    memstream.WriteTo(filestream)
                    memstream.Close()
                    filestream.Close()

                    Dim zip As C1ZipUtil = New C1ZipUtil
                    Dim tempZip As FileInfo = New FileInfo(TempZipFilename)
                    ' The extracted files go into the directory of OutputFilename, and the
                    ' temporary zip is deleted afterwards, exactly as in ZipFileDownloadRequest.
                    zip.ExpandAllFiles(TempZipFilename, System.IO.Path.GetDirectoryName(OutputFilename) + "\")
                    FileHelper.DeleteFile(TempZipFilename)

                End If

            End If

        End Sub

    End Class
    ''' <summary>
    ''' Removes the named XML VRT job from a device. Nothing is returned, so a skipped call after a
    ''' failed login cannot be seen by the caller.
    ''' </summary>
    Friend Class RemoveXmlVrtJobRequest
        Public DeviceId As String
        Public JobName As String
        Sub Execute()

            If UserGuid = "" Then
                'log in if user guid is blank/doesnt exist
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If

            If UserGuid <> "" Then


                BlackBoxCoreWebService.RemoveXMLVRTJobFromDevice(APIKey, UserGuid, DeviceId, JobName)

            End If

        End Sub

    End Class
    ''' <summary>
    ''' Removes the named BBA VRT job from a device, with the same silent skip when login fails.
    ''' </summary>
    Friend Class RemoveBbaVrtJobRequest
        Public DeviceId As String
        Public JobName As String
        Sub Execute()

            If UserGuid = "" Then
                'log in if user guid is blank/doesnt exist
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If

            If UserGuid <> "" Then

                BlackBoxCoreWebService.RemoveBBAVRTJobFromDevice(APIKey, UserGuid, DeviceId, JobName)

            End If

        End Sub

    End Class
    ''' <summary>
    ''' Removes the named shape VRT job from a device. It follows the same login rule and also
    ''' reports nothing back.
    ''' </summary>
    Friend Class RemoveShapeVrtJobRequest
        Public DeviceId As String
        Public JobName As String
        Sub Execute()

            If UserGuid = "" Then
                'log in if user guid is blank/doesnt exist
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If

            If UserGuid <> "" Then

                BlackBoxCoreWebService.RemoveShapeVRTJobFromDevice(APIKey, UserGuid, DeviceId, JobName)

            End If

        End Sub

    End Class
    ''' <summary>
    ''' Removes the named completed job from a device, and nothing is reported to the caller.
    ''' </summary>
    Friend Class RemoveCompletedJobRequest
        Public DeviceId As String
        Public JobName As String
        Sub Execute()

            If UserGuid = "" Then
                'log in if user guid is blank/doesnt exist
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If

            If UserGuid <> "" Then

                BlackBoxCoreWebService.RemoveCompletedJobFromDevice(APIKey, UserGuid, DeviceId, JobName)

            End If

        End Sub

    End Class
    ''' <summary>
    ''' Asks the service to archive the named completed job for the device. ArchiveFileListRequest
    ''' lists the folder where the result can be checked.
    ''' </summary>
    Friend Class ArchiveCompletedJobRequest
        Public DeviceId As String
        Public JobName As String
        Sub Execute()

            If UserGuid = "" Then
                'log in if user guid is blank/doesnt exist
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If

            If UserGuid <> "" Then

                BlackBoxCoreWebService.ArchiveCompletedJobForDevice(APIKey, UserGuid, DeviceId, JobName)

            End If

        End Sub

    End Class
    ''' <summary>
    ''' Reverses ArchiveCompletedJobRequest for the named job, and like it, this request returns no
    ''' result.
    ''' </summary>
    Friend Class UnArchiveCompletedJobRequest
        Public DeviceId As String
        Public JobName As String
        Sub Execute()

            If UserGuid = "" Then
                'log in if user guid is blank/doesnt exist
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If

            If UserGuid <> "" Then

                BlackBoxCoreWebService.UnArchiveCompletedJobForDevice(APIKey, UserGuid, DeviceId, JobName)

            End If

        End Sub

    End Class
    ''' <summary>
    ''' Sends ScoutConfig for DeviceId as given, without checking here for Nothing or for its
    ''' contents.
    ''' </summary>
    Friend Class SaveScoutSettingsRequest
        Public DeviceId As String
        Public ScoutConfig As BBCoreWS.ScoutSettings
        Sub Execute()

            If UserGuid = "" Then
                'log in if user guid is blank/doesnt exist
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If

            If UserGuid <> "" Then

                BlackBoxCoreWebService.SaveScoutSettings(APIKey, UserGuid, DeviceId, ScoutConfig)

            End If

        End Sub

    End Class
    ''' <summary>
    ''' Returns the settings object from the service, or Nothing after a failed login, so callers
    ''' must handle Nothing before reading fields.
    ''' </summary>
    Friend Class ReadScoutSettingsRequest
        Public DeviceId As String
        Function Execute() As BBCoreWS.ScoutSettings

            If UserGuid = "" Then
                'log in if user guid is blank/doesnt exist
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If

            If UserGuid <> "" Then

                Return BlackBoxCoreWebService.ReadScoutSettings(APIKey, UserGuid, DeviceId)

            Else
                Return Nothing
            End If

        End Function

    End Class
    ''' <summary>
    ''' Asks the service for the log status of a device. ReadLastLogRequest is the separate call
    ''' that reads a log back.
    ''' </summary>
    Friend Class LogStatusRequest
        Public DeviceId As String
        Sub Execute()

            If UserGuid = "" Then
                'log in if user guid is blank/doesnt exist
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If

            If UserGuid <> "" Then

                BlackBoxCoreWebService.RequestLogStatus(APIKey, UserGuid, DeviceId)

            End If

        End Sub

    End Class
    ''' <summary>
    ''' Returns an empty string rather than Nothing when login fails, so an empty result does not
    ''' tell a failed login apart from an empty log.
    ''' </summary>
    Friend Class ReadLastLogRequest
        Public DeviceId As String
        Function Execute() As String

            If UserGuid = "" Then
                'log in if user guid is blank/doesnt exist
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If

            If UserGuid <> "" Then

                Return BlackBoxCoreWebService.ReadLastLog(APIKey, UserGuid, DeviceId)

            Else
                Return ""
            End If

        End Function

    End Class
    ''' <summary>
    ''' Returns False both after a failed login and when the service itself returns False, and this
    ''' code cannot tell the two cases apart.
    ''' </summary>
    Friend Class ProcessScoutDataRequest
        Public DeviceId As String
        Function Execute() As Boolean

            If UserGuid = "" Then
                'log in if user guid is blank/doesnt exist
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If

            If UserGuid <> "" Then

                Return BlackBoxCoreWebService.ProcessDeviceCompletedScoutData(APIKey, UserGuid, DeviceId)

            Else
                Return False
            End If

        End Function

    End Class
    ''' <summary>
    ''' Passes through the job count from the service, or returns -1 when no login was possible, so
    ''' a real count of 0 is not confused with that failure.
    ''' </summary>
    Friend Class FieldJobCountRequest
        Public FieldId As String
        Function Execute() As Integer

            If UserGuid = "" Then
                'log in if user guid is blank/doesnt exist
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If

            If UserGuid <> "" Then

                Return BlackBoxCoreWebService.GetNumOfJobsForField(APIKey, UserGuid, FieldId)

            Else
                Return -1
            End If

        End Function

    End Class
    ''' <summary>
    ''' Deleting a field returns False either when login fails or when the service result is False.
    ''' </summary>
    Friend Class DeleteFieldRequest
        Public FieldId As String
        Function Execute() As Boolean

            If UserGuid = "" Then
                'log in if user guid is blank/doesnt exist
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If

            If UserGuid <> "" Then

                Return BlackBoxCoreWebService.DeleteField(APIKey, UserGuid, FieldId)

            Else
                Return False
            End If

        End Function

    End Class
    ''' <summary>
    ''' Renames the field to NewName, which is sent as given with no trimming or empty check here.
    ''' </summary>
    Friend Class EditFieldRequest
        Public FieldId As String
        Public NewName As String
        Function Execute() As Boolean

            If UserGuid = "" Then
                'log in if user guid is blank/doesnt exist
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If

            If UserGuid <> "" Then

                Return BlackBoxCoreWebService.EditField(APIKey, UserGuid, FieldId, NewName)

            Else
                Return False
            End If

        End Function

    End Class
    ''' <summary>
    ''' Renames the farm to NewName, and it returns False on a failed login just as the field
    ''' version does.
    ''' </summary>
    Friend Class EditFarmRequest
        Public FarmId As String
        Public NewName As String
        Function Execute() As Boolean

            If UserGuid = "" Then
                'log in if user guid is blank/doesnt exist
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If

            If UserGuid <> "" Then

                Return BlackBoxCoreWebService.EditFarm(APIKey, UserGuid, FarmId, NewName)

            Else
                Return False
            End If

        End Function

    End Class
    ''' <summary>
    ''' Renames the customer to NewName, with the same False sentinel on a failed login.
    ''' </summary>
    Friend Class EditCustomerRequest
        Public CustomerId As String
        Public NewName As String
        Function Execute() As Boolean

            If UserGuid = "" Then
                'log in if user guid is blank/doesnt exist
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If

            If UserGuid <> "" Then

                Return BlackBoxCoreWebService.EditCustomer(APIKey, UserGuid, CustomerId, NewName)

            Else
                Return False
            End If

        End Function

    End Class
    ''' <summary>
    ''' Counting jobs for a farm needs both CustomerId and FarmId. As with the other counts, -1
    ''' marks a failed login.
    ''' </summary>
    Friend Class FarmJobCountRequest
        Public CustomerId As String
        Public FarmId As String
        Function Execute() As Integer

            If UserGuid = "" Then
                'log in if user guid is blank/doesnt exist
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If

            If UserGuid <> "" Then

                Return BlackBoxCoreWebService.GetNumOfJobsForFarm(APIKey, UserGuid, CustomerId, FarmId)

            Else
                Return -1
            End If

        End Function

    End Class
    ''' <summary>
    ''' Deletes the farm by FarmId and returns the service result, or False when login fails.
    ''' </summary>
    Friend Class DeleteFarmRequest
        Public FarmId As String
        Function Execute() As Boolean

            If UserGuid = "" Then
                'log in if user guid is blank/doesnt exist
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If

            If UserGuid <> "" Then

                Return BlackBoxCoreWebService.DeleteFarm(APIKey, UserGuid, FarmId)

            Else
                Return False
            End If

        End Function

    End Class
    ''' <summary>
    ''' Counts the jobs for a customer, and -1 means no login was possible.
    ''' </summary>
    Friend Class CustomerJobCountRequest
        Public CustomerId As String
        Function Execute() As Integer

            If UserGuid = "" Then
                'log in if user guid is blank/doesnt exist
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If

            If UserGuid <> "" Then

                Return BlackBoxCoreWebService.GetNumOfJobsForCustomer(APIKey, UserGuid, CustomerId)

            Else
                Return -1
            End If

        End Function

    End Class
    ''' <summary>
    ''' Deletes the customer by CustomerId and returns the service result, or False when login
    ''' fails.
    ''' </summary>
    Friend Class DeleteCustomerRequest
        Public CustomerId As String
        Function Execute() As Boolean

            If UserGuid = "" Then
                'log in if user guid is blank/doesnt exist
                UserGuid = BlackBoxCoreWebService.LoginNew(APIKey, Settings.username, Settings.password, expired, badapi)
            End If

            If UserGuid <> "" Then

                Return BlackBoxCoreWebService.DeleteCustomer(APIKey, UserGuid, CustomerId)

            Else
                Return False
            End If

        End Function

    End Class
    Partial Friend NotInheritable Class RequestArguments
        ''' <summary>
        ''' Six positional string slots, Argument1 to Argument6, all starting as Nothing; this part
        ''' of the class gives them no particular meaning or checks.
        ''' </summary>
        Public Argument1 As String
        Public Argument2 As String
        Public Argument3 As String
        Public Argument4 As String
        Public Argument5 As String
        Public Argument6 As String
    End Class

End Class
