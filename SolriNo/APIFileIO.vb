' Moves map and job files between a local temp folder, per-name folders under local storage, and
' the remote BlackBoxAPI. Creating a map or job first posts the record, then uploads each temp
' file with its MD5 hash, then moves the files the server lists from the temp folder into local
' storage. Lookups read the LocalStorage\name folder, and an XML lookup that finds no folder
' downloads the files and returns the expected path. Bulk downloads send ids in batches of 25 and
' report progress through the shared status form. Every BlackBoxAPI call is wrapped in a lambda
' passed to ExceptionHandling.HandleRequest.
Imports System.IO
Imports System.Net
Imports Alriria.BlackBoxAPI.Client.Client
Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' Holds only Shared members and no fields, so all state lives in the file system, the server and
''' the status form.
''' </summary>
Public Class APIFileIO
    'Uploads each file and returns the server's response for each one
    Private Shared Function UploadMapFiles(fileNamesToUpload As List(Of String), teamId As Long,
                                           mapId As Long) As List(Of APIResponsePayload(Of MapDTO))
        ' ToList runs the uploads one after another in list order, so the result lines up with the
        ' input and its last element is the last file uploaded, which the public overload relies
        ' on.
        Return fileNamesToUpload.Select(Function(filename) _
                                            APIFileIO.UploadMapFile(teamId, mapId, filename)).ToList
    End Function

    ''' <summary>
    ''' The filename is relative to the temp folder; the MD5 of the file is computed first and sent
    ''' alongside its open stream.
    ''' </summary>
    Public Shared Function UploadMapFile(teamId As Long,
                                          mapId As Long,
                                          filename As String) As APIResponsePayload(Of MapDTO)
        Dim fullFilePath As String = Path.Combine(FileHelper.TempFolder, filename)
        Dim md5Hash As String = FileUtils.getMD5ForFile(fullFilePath)
        ' FileMode.Open throws if the temp file does not exist, and because this happens outside
        ' HandleRequest the exception reaches the caller.
        Dim fileStream As New FileStream(fullFilePath, FileMode.Open)

        Dim result = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.MapControllerApi.UploadMapData(
                                                            teamId,
                                                            mapId,
                                                            md5Hash,
                                                            fileStream), Nothing, True, True)

        ' Closes the temp file after the request returns, so the caller can copy and delete files
        ' in the temp folder.
        fileStream.Close()

        Return result
    End Function

    'Uploads the files and moves the map files returned by the server into local storage
    Public Shared Function UploadMapFiles(filenames As List(Of String), customer As CustomerDTO, mapId As Integer) As Boolean

        ' The Integer mapId widens to the Long the private overload expects.
        Dim response = APIFileIO.UploadMapFiles(filenames, customer.Team.Id, mapId)
        ' Only the last upload's response decides success. An empty filenames list makes Last
        ' throw InvalidOperationException.
        If Not response.Last.getData.UploadCompleted Then
            Return False
        End If

        ' The MapFiles list on the final response, not the local filenames, decides which temp
        ' files get moved.
        Dim map As APIResponsePayload(Of MapDTO) = response.LastOrDefault
        For Each mapFile As MapFileDTO In map.getData.MapFiles
            ' Example: a server FileName of "North.xml" gives filename "North", extension ".xml"
            ' and newFilename "North.xml", copied from TempFolder\North.xml to
            ' LocalStorage\North\North.xml.
            Dim filename As String = Path.GetFileNameWithoutExtension(mapFile.FileName)
            Dim extension As String = Path.GetExtension(mapFile.FileName)
            Dim newFilename As String = String.Format("{0}{1}", filename, extension)

            Dim newFilePath As String = Path.Combine(FileHelper.TempFolder, Path.GetFileName(mapFile.FileName))

            ' The folder is named after each file's base name and joined with & rather than
            ' Path.Combine, so LocalStorage must end with a separator. The lookups read
            ' LocalStorage\map.Name, so they only find these files when base names match the map
            ' name.
            Dim destinationFolder As String = FileHelper.LocalStorage & filename
            Dim destinationFilePath As String = Path.Combine(destinationFolder, newFilename)

            FileHelper.CreateFolder(destinationFolder)

            ' Copy then delete acts as a move; the temp file is removed only after the copy call
            ' returns.
            FileHelper.CopyFile(newFilePath, destinationFilePath)
            FileHelper.DeleteFile(newFilePath)
        Next

        Return True
    End Function

    'Uploads each file and returns the server's response for each one
    Private Shared Function UploadJobFiles(fileNamesToUpload As List(Of String), teamId As Long,
                                           mapId As Long) As List(Of APIResponsePayload(Of JobDTO))
        ' Same sequential upload as for maps, returning job responses in input order.
        Return fileNamesToUpload.Select(Function(filename) _
                                            APIFileIO.UploadJobFile(teamId, mapId, filename)).ToList
    End Function

    ''' <summary>
    ''' Mirrors UploadMapFile but posts to the job endpoint.
    ''' </summary>
    Private Shared Function UploadJobFile(teamId As Long,
                                          mapId As Long,
                                          filename As String) As APIResponsePayload(Of JobDTO)
        Dim fullFilePath As String = Path.Combine(FileHelper.TempFolder, filename)
        Dim md5Hash As String = FileUtils.getMD5ForFile(fullFilePath)
        Dim fileStream As New FileStream(fullFilePath, FileMode.Open)

        Dim result = ExceptionHandling.HandleRequest(Of JobDTO)(Function() BlackBoxAPI.JobControllerApi.UploadJobData(
                                                            teamId,
                                                            mapId,
                                                            md5Hash,
                                                            fileStream), Nothing, True, True)

        fileStream.Close()

        Return result
    End Function

    'Uploads the files and moves the job files returned by the server into local storage
    Public Shared Function UploadJobFiles(filenames As List(Of String), customer As CustomerDTO, jobId As Integer) As Boolean

        ' The jobId passed on is the server id of the job just created.
        Dim response = APIFileIO.UploadJobFiles(filenames, customer.Team.Id, jobId)
        ' As with maps, only the last response's UploadCompleted is checked, and an empty list
        ' throws at Last.
        If Not response.Last.getData.UploadCompleted Then
            Return False
        End If

        Dim job As APIResponsePayload(Of JobDTO) = response.LastOrDefault
        For Each jobFile As JobFileDTO In job.getData.JobFiles
            Dim filename As String = Path.GetFileNameWithoutExtension(jobFile.FileName)
            Dim extension As String = Path.GetExtension(jobFile.FileName)
            Dim newFilename As String = String.Format("{0}{1}", filename, extension)

            Dim newFilePath As String = Path.Combine(FileHelper.TempFolder, Path.GetFileName(jobFile.FileName))

            ' Same naming rule as for maps: each file lands in LocalStorage plus its own base
            ' name.
            Dim destinationFolder As String = FileHelper.LocalStorage & filename
            Dim destinationFilePath As String = Path.Combine(destinationFolder, newFilename)

            FileHelper.CreateFolder(destinationFolder)

            FileHelper.CopyFile(newFilePath, destinationFilePath)
            FileHelper.DeleteFile(newFilePath)
        Next

        Return True
    End Function

    ''' <summary>
    ''' Creates the map record on the server, then uploads and moves its files. If AddMap fails,
    ''' temp files are cleaned up and Nothing is returned. If the upload step reports incomplete,
    ''' Nothing is returned and the temp files and server map stay as they are.
    ''' </summary>
    Public Shared Function AddMapJobAndFiles(customer As CustomerDTO,
                                              field As FieldDTO,
                                              filenames As List(Of String),
                                              mapType As MapDTO.MapTypeEnum,
                                              fieldArea As Single,
                                              uniqueName As String,
                                              Optional mapDescription As String = Nothing,
                                              Optional sourceType As NewMapDTO.SourceTypeForFieldEnum = Nothing) As MapDTO

        ' numFiles is the count of filenames that will be uploaded next; the creator name and
        ' timestamp come from the current session and clock.
        Dim newMap As New NewMapDTO(area:=fieldArea,
                                       createdBy:=CoreSecurity.LoggedInName, createdOn:=Date.Now,
                                       description:=mapDescription,
                                       numFiles:=filenames.Count, mapType:=mapType, name:=uniqueName, sourceForField:=sourceType)
        Dim response As APIResponsePayload(Of MapDTO) = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.MapControllerApi.AddMap(teamId:=customer.Team.Id,
                                                                                     fieldId:=field.Id,
                                                                                     newMap:=newMap))

        ' isSuccessful is checked before getData is read, so a failed request never reaches the
        ' upload step.
        If Not response.isSuccessful Then
            FileHelper.CleanUpTemporaryFiles()
            Return Nothing
        End If

        ' CInt narrows the server's Long id and throws OverflowException for ids beyond Integer
        ' range.
        If Not UploadMapFiles(filenames, customer, CInt(response.getData.Id)) Then
            Return Nothing
        End If
        Return response.getData
    End Function

    ''' <summary>
    ''' Returns full paths of every file in LocalStorage\map.Name, an empty list for an empty
    ''' folder, and Nothing when the folder does not exist; callers treat Nothing as "no local
    ''' copy".
    ''' </summary>
    Public Shared Function GetFilenamesForMap(map As MapDTO) As List(Of String)
        Dim folderPath As String = Path.Combine(FileHelper.LocalStorage, map.Name)
        Try
            Return Directory.GetFiles(folderPath).ToList
        Catch ex As DirectoryNotFoundException
            Return Nothing
        End Try
    End Function

    Public Shared Function GetXMLFilenameForMap(map As MapDTO) As String
        If map Is Nothing Then Return Nothing

        Dim folderPath As String = Path.Combine(FileHelper.LocalStorage, map.Name)

        Try
            ' Returns the first path ending in ".xml" (case-sensitive), or Nothing if the folder
            ' holds none.
            Return Directory.GetFiles(folderPath).ToList.Find(Function(filename) filename.EndsWith(".xml"))
        Catch ex As DirectoryNotFoundException
            ' A missing folder triggers a download for the selected customer in the store state,
            ' and the built path is returned without checking that the file now exists.
            DownloadMapFiles(CustomerStoreAPI.GetState().selectedCustomer, map)
            Return BuildXMLFilenameForMap(map)
        End Try
    End Function

    ''' <summary>
    ''' Example: a map named "North" gives LocalStorage\North\North.xml.
    ''' </summary>
    Public Shared Function BuildXMLFilenameForMap(map As MapDTO) As String
        Dim folderPath As String = Path.Combine(FileHelper.LocalStorage, map.Name)
        Return Path.Combine(folderPath, map.Name & ".xml")
    End Function

    ''' <summary>
    ''' Same lookup as for maps, using the job name as the folder and falling back to
    ''' DownloadJobFiles.
    ''' </summary>
    Public Shared Function GetXMLFilenameForJob(job As JobDTO) As String
        If job Is Nothing Then Return Nothing

        Dim folderPath As String = Path.Combine(FileHelper.LocalStorage, job.Name)

        Try
            Return Directory.GetFiles(folderPath).ToList.Find(Function(filename) filename.EndsWith(".xml"))
        Catch ex As DirectoryNotFoundException
            DownloadJobFiles(CustomerStoreAPI.GetState().selectedCustomer, job)
            Return BuildXMLFilenameForJob(job)
        End Try
    End Function

    ''' <summary>
    ''' Example: a job named "Spray1" gives LocalStorage\Spray1\Spray1.xml.
    ''' </summary>
    Public Shared Function BuildXMLFilenameForJob(job As JobDTO) As String
        Dim folderPath As String = Path.Combine(FileHelper.LocalStorage, job.Name)
        Return Path.Combine(folderPath, job.Name & ".xml")
    End Function

    ''' <summary>
    ''' Nothing means the job folder is missing; an empty list means the folder exists but is empty.
    ''' </summary>
    Public Shared Function GetFilenamesForJob(job As JobDTO) As List(Of String)
        Dim folderPath As String = Path.Combine(FileHelper.LocalStorage, job.Name)
        Try
            Return Directory.GetFiles(folderPath).ToList
        Catch ex As DirectoryNotFoundException
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Sends the bare local filenames to the server and returns its boolean answer. Any exception
    ''' gives False, including the NullReferenceException raised when the map folder is missing and
    ''' localFilenames is Nothing.
    ''' </summary>
    Public Shared Function CheckForLatest(customer As CustomerDTO, map As MapDTO) As Boolean
        Try
            Dim localFilenames = GetFilenamesForMap(map)

            Dim mapFileCheck As New MapFileCheckDTO(localFilenames.Select(Function(filename) Path.GetFileName(filename)).ToList)

            Return ExceptionHandling.HandleRequest(Function() BlackBoxAPI.MapControllerApi.CheckHasLatestFiles(
                                                       customer.Team.Id, map.Id, mapFileCheck), Nothing, True, True).getData
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Shared Function GetMissingMaps(maps As List(Of MapDTO)) As List(Of MapDTO)

        ' Maps the list to either the map (files missing) or Nothing (up to date), then drops the
        ' Nothing entries.
        Return maps.Select(Function(map)
                               Dim filenames As List(Of String) = GetFilenamesForMap(map)

                               'No local files for the map
                               If filenames Is Nothing Then Return map

                               Dim strippedFilenames = filenames.Select(Function(filePath) Path.GetFileName(filePath)).ToList()
                               ' Fewer local files than the server lists always counts as missing.
                               If strippedFilenames.Count < map.MapFiles.Count Then Return map

                               'Check that all local files are known on the server
                               Dim remoteFilePaths = map.MapFiles.Select(Function([file]) [file].FileName).ToList
                               ' Folders cannot hold duplicate names, so when the local count is
                               ' at least the server count and every local name is on the server
                               ' list, the local set equals the server set.
                               Dim allFilesPresent = strippedFilenames.All(Function(localFile) remoteFilePaths.Contains(localFile))
                               ' Extra local files not known to the server are tolerated only when
                               ' an .xml, a .leg and an .ext file are all present. Example: server
                               ' lists three files and the folder holds a.xml, a.leg, a.ext and
                               ' a.bak; a.bak is unknown, but all three extensions are present, so
                               ' the map is not missing.
                               If Not allFilesPresent Then
                                   'Otherwise the xml, leg and ext files must be present
                                   If strippedFilenames.Find(Function(filename) filename.EndsWith(".xml")) IsNot Nothing Then
                                       If strippedFilenames.Find(Function(filename) filename.EndsWith(".leg")) IsNot Nothing Then
                                           If strippedFilenames.Find(Function(filename) filename.EndsWith(".ext")) IsNot Nothing Then
                                               Return Nothing
                                           End If
                                       End If
                                   End If
                                   Return map
                               End If

                               Return Nothing
                           End Function).Where(Function(map) map IsNot Nothing).ToList
    End Function

    Public Shared Function GetMissingJobs(jobs As List(Of JobDTO)) As List(Of JobDTO)

        Return jobs.Select(Function(job)
                               Dim filenames As List(Of String) = GetFilenamesForJob(job)

                               'No local files for the job
                               If filenames Is Nothing Then Return job

                               Dim strippedFilenames = filenames.Select(Function(filePath) Path.GetFileName(filePath)).ToList()
                               ' Unlike maps, jobs have no extension fallback: any local file not
                               ' on the server list marks the job missing.
                               If strippedFilenames.Count < job.JobFiles.Count Then Return job

                               Dim remoteFilePaths = job.JobFiles.Select(Function([file]) [file].FileName).ToList
                               Dim allFilesPresent = strippedFilenames.All(Function(localFile) remoteFilePaths.Contains(localFile))
                               If allFilesPresent Then Return Nothing

                               Return job
                           End Function).Where(Function(job) job IsNot Nothing).ToList
    End Function

    ''' <summary>
    ''' Requests each map file by id in list order and stops at the first unsuccessful response,
    ''' skipping the remaining files.
    ''' </summary>
    Public Shared Sub DownloadMapFiles(customer As CustomerDTO, map As MapDTO)

        For Each mapFile As MapFileDTO In map.MapFiles
            Dim response As APIResponsePayload(Of System.IO.Stream) =
                ExceptionHandling.HandleRequest(Function() BlackBoxAPI.MapControllerApi.DownloadMapData(
                                                    customer.Team.Id,
                                                    map.Id,
                                                    mapFile.Id), Nothing, True, True)

            If Not response.isSuccessful Then
                Return
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same per-file loop for jobs, stopping at the first failed response.
    ''' </summary>
    Public Shared Sub DownloadJobFiles(customer As CustomerDTO, job As JobDTO)

        For Each jobFile As JobFileDTO In job.JobFiles
            Dim response = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.JobControllerApi.DownloadJobData(
                                                               customer.Team.Id,
                                                               job.Id,
                                                               jobFile.Id), Nothing, True, True)

            If Not response.isSuccessful Then
                Return
            End If
        Next
    End Sub

    Public Shared Sub DownloadZipFileForMaps(customer As CustomerDTO, maps As List(Of MapDTO))
        Dim mapIds As New List(Of Long)
        Dim count As Integer = 0
        Const MAX_DOWNLOADS As Integer = 25
        ' "/" divides as Double, so Ceiling rounds up: 60 maps give 3 batches (25, 25, then 10
        ' after the loop). With 0 maps this is 0 and the method returns before the form is shown.
        Dim downloadForms As Long = Math.Ceiling(maps.Count / MAX_DOWNLOADS)
        Dim downloadsCompleted = 0

        If maps.Count = 0 Then Return

        frmStatus.TopMost = True
        frmStatus.Show()
        frmStatus.UpdateProgressText("Downloading maps")
        ' CShort throws OverflowException if the batch count exceeds 32767.
        frmStatus.SetProgressBarCount(CShort(downloadForms))

        For I = 0 To maps.Count - 1
            mapIds.Add(maps(I).Id)
            count += 1

            ' Each full batch of 25 ids is sent as one zip request, then the list and counter are
            ' reset to start the next batch.
            If count >= MAX_DOWNLOADS Then
                If mapIds.Count = 0 Then
                    frmStatus.Hide()
                    Return
                End If

                ExceptionHandling.HandleRequest(Function() BlackBoxAPI.MapControllerApi.DownloadMapDataAsZip(
                                                                 customer.Team.Id,
                                                                 mapIds, Nothing), Nothing, True, True)
                downloadsCompleted += 1
                ' Progress counts completed batches, matching the bar size set from downloadForms.
                frmStatus.SetProgressValue(CShort(downloadsCompleted))
                mapIds.Clear()
                count = 0
            End If
        Next

        ' An exact multiple of 25 leaves no ids after the loop, so the form is hidden without
        ' another request: 50 maps give exactly two requests.
        If mapIds.Count = 0 Then
            frmStatus.Hide()
            Return
        End If

        ' Sends the final partial batch, then advances the bar to its last step and hides the
        ' form.
        ExceptionHandling.HandleRequest(Function() BlackBoxAPI.MapControllerApi.DownloadMapDataAsZip(
                                         customer.Team.Id,
                                        mapIds,
                                        Nothing), Nothing, True, True)
        downloadsCompleted += 1
        frmStatus.SetProgressValue(CShort(downloadsCompleted))
        frmStatus.Hide()
    End Sub

    Public Shared Sub DownloadZipFileForJobs(customer As CustomerDTO, jobs As List(Of JobDTO))
        Dim jobIds As New List(Of Long)
        Dim count As Integer = 0
        Const MAX_DOWNLOADS As Integer = 25
        ' Same batching as for maps: 26 jobs give 2 batches, one of 25 and one of 1.
        Dim downloadForms As Long = Math.Ceiling(jobs.Count / MAX_DOWNLOADS)
        Dim downloadsCompleted = 0

        If jobs.Count = 0 Then Return

        frmStatus.TopMost = True
        frmStatus.Show()
        frmStatus.UpdateProgressText("Downloading jobs")
        frmStatus.SetProgressBarCount(CShort(downloadForms))

        For I = 0 To jobs.Count - 1
            jobIds.Add(jobs(I).Id)
            count += 1

            If count >= MAX_DOWNLOADS Then
                If jobIds.Count = 0 Then
                    frmStatus.Hide()
                    Return
                End If

                ExceptionHandling.HandleRequest(Function() BlackBoxAPI.JobControllerApi.DownloadJobDataAsZip(
                                                                 customer.Team.Id,
                                                                 jobIds), Nothing, True, True)
                downloadsCompleted += 1
                frmStatus.SetProgressValue(CShort(downloadsCompleted))
                jobIds.Clear()
                count = 0
            End If
        Next

        ' Nothing left over means every batch was already sent inside the loop.
        If jobIds.Count = 0 Then
            frmStatus.Hide()
            Return
        End If

        ExceptionHandling.HandleRequest(Function() BlackBoxAPI.JobControllerApi.DownloadJobDataAsZip(
                                         customer.Team.Id,
                                        jobIds), Nothing, True, True)
        downloadsCompleted += 1
        frmStatus.SetProgressValue(CShort(downloadsCompleted))
        frmStatus.Hide()
    End Sub

    ''' <summary>
    ''' Recursively deletes LocalStorage\map.Name and everything in it; does nothing if the folder
    ''' is absent.
    ''' </summary>
    Public Shared Sub DeleteMapDirectory(map As MapDTO)
        Dim directoryToDelete As String = Path.Combine(FileHelper.LocalStorage, map.Name)
        If Directory.Exists(directoryToDelete) Then
            Directory.Delete(directoryToDelete, True)
        End If
    End Sub

    ''' <summary>
    ''' Recursively deletes LocalStorage\job.Name; does nothing if the folder is absent.
    ''' </summary>
    Public Shared Sub DeleteJobDirectory(job As JobDTO)
        Dim directoryToDelete As String = Path.Combine(FileHelper.LocalStorage, job.Name)
        If Directory.Exists(directoryToDelete) Then
            Directory.Delete(directoryToDelete, True)
        End If
    End Sub

    ''' <summary>
    ''' Any download failure is shown as a message box and not rethrown; the Using block disposes
    ''' the WebClient either way.
    ''' </summary>
    Public Shared Sub DownloadLogo(logoUrl As String, logoDestination As String)
        Using client As New WebClient
            Try
                client.DownloadFile(logoUrl, logoDestination)
            Catch ex As Exception
                MsgBox("Unable to download the logo")
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Creates the job record with its map and job associations, then uploads and moves its files.
    ''' A failed create cleans up temp files and returns Nothing; a failed upload returns Nothing
    ''' with the job left on the server.
    ''' </summary>
    Public Shared Function AddJobAndFiles(customer As CustomerDTO,
                                        field As FieldDTO,
                                        filenames As List(Of String),
                                        jobType As JobDTO.JobTypeEnum,
                                        jobStatus As JobDTO.StatusEnum,
                                        uniqueName As String,
                                        jobDescription As String,
                                        operationId As Long,
                                        operatorId As Long,
                                        associatedMaps As List(Of NewAssociationDTO),
                                        associatedJobs As List(Of NewAssociationDTO)) As JobDTO

        ' The job summary carries only the operator id.
        Dim jobSummary As NewSummaryDTO = New NewSummaryDTO(operatorId:=operatorId)
        Dim newJob = New NewJobDTO(associatedJobs:=associatedJobs,
                                   associatedMaps:=associatedMaps,
                                   createdBy:=CoreSecurity.LoggedInName,
                                   description:=jobDescription,
                                   numFiles:=filenames.Count,
                                   jobType:=jobType,
                                   name:=uniqueName,
                                   startedOn:=Now,
                                   status:=jobStatus,
                                   summary:=jobSummary)

        Dim response As APIResponsePayload(Of JobDTO) = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.JobControllerApi.AddOtherJob(
                                                                     teamId:=customer.Team.Id,
                                                                     fieldId:=field.Id,
                                                                     newJob:=newJob))

        If Not response.isSuccessful Then
            FileHelper.CleanUpTemporaryFiles()
            Return Nothing
        End If

        ' CInt narrows the new job's Long id and throws OverflowException beyond Integer range.
        If Not UploadJobFiles(filenames, customer, CInt(response.getData.Id)) Then
            Return Nothing
        End If
        Return response.getData
    End Function
End Class
