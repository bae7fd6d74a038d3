' Wraps the BlackBoxAPI job endpoints as shared helpers that fetch, update and delete a customer's
' jobs and keep the local job directories managed by APIFileIO in step. Every remote call goes
' through ExceptionHandling.HandleRequest, and a failed response becomes an empty list, Nothing,
' or a skipped step, depending on the method. UpdateJobAndFiles chains a job update, a file upload
' and a fresh fetch through GetJobByJobId. Deletions send the job's _Version and then remove the
' local directory, and two helpers turn job and operation types into display labels.
Imports Alriria.BlackBoxAPI.Client.Model
Imports System.IO
Imports Alriria.BlackBoxAPI.Client
Imports Alriria.BlackBoxAPI.Client.Client

Public Class JobHandler

    Public Shared Function GetAllJobFilesForField(customer As CustomerDTO, field As FieldDTO, Optional jobTypeList As List(Of String) = Nothing) As List(Of JobDTO)

        ' Requests are scoped by customer.Team.Id, and jobTypeList is passed through as given,
        ' including Nothing. A failure returns an empty list, unlike GetSampleJobsForField, which
        ' returns Nothing.
        Dim response = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.JobControllerApi.GetJobsByFieldId(customer.Team.Id, field.Id, jobTypeList))
        If Not response.isSuccessful Then
            Return New List(Of JobDTO)
        End If

        Return response.getData
    End Function

    ''' <summary>
    ''' Without an As clause this returns Object. A SOIL_SAMPLES job that is SCHEDULED is labelled
    ''' "Sample Locations"; any other status gives "Sample Results", plus " (results pending...)"
    ''' when awaitingSampleResults is True.
    ''' </summary>
    Public Shared Function GetJobTypeAsString(ByVal jobType As JobDTO.JobTypeEnum, Optional awaitingSampleResults As Boolean = False, Optional status As JobDTO.StatusEnum = JobDTO.StatusEnum.SCHEDULED)
        If jobType = JobDTO.JobTypeEnum.SOIL_SAMPLES Then
            If status = JobDTO.StatusEnum.SCHEDULED Then
                Return "Sample Locations"
            Else
                Return "Sample Results" & If(awaitingSampleResults, " (results pending...)", "")
            End If

        ElseIf jobType = JobDTO.JobTypeEnum.POINT_VALUE_MAP Then
            Return "Point Values"
        ElseIf jobType = JobDTO.JobTypeEnum.VRT_PLAN Then
            Return "VRT Plan"
        ElseIf jobType = JobDTO.JobTypeEnum.AS_APPLIED_MAP Then
            Return "As Applied"
        Else
            Return "Unknown Job Type"
        End If
    End Function

    Public Shared Function GetOperationTypeAsString(ByVal opType As OperationType)
        If opType = OperationType.SOIL_SAMPLES Then
            Return "Sample Plan"
        Else
            Return "Unknown Job Type"
        End If
    End Function

    ''' <summary>
    ''' Scheduled jobs are dated by StartDate and all others by EndDate, and a missing date yields
    ''' Date.MinValue rather than an error.
    ''' </summary>
    Public Shared Function GetJobDate(job As JobDTO) As Date
        Dim dateString As String() = {}
        If job.Status = JobDTO.StatusEnum.SCHEDULED Then
            If job.StartDate.HasValue Then
                ' Splitting on "Z" keeps only the text before the first "Z", which Date.Parse then
                ' reads.
                dateString = job.StartDate.ToString.Split("Z")
            Else
                Return Date.MinValue
            End If

        Else
            If job.EndDate.HasValue Then
                dateString = job.EndDate.ToString.Split("Z")
            Else
                Return Date.MinValue
            End If
        End If
        If dateString.Length < 1 Then
            Return CDate("")
        End If
        Return Date.Parse(dateString.First)
    End Function
    ''' <summary>
    ''' The job data is deleted on the server using the job's current _Version. The local directory
    ''' is removed whatever the response, because the HandleRequest result is discarded.
    ''' </summary>
    Public Shared Sub ClearJobFiles(customer As CustomerDTO, job As JobDTO)
        Dim deletionPayload = New DeleteJobDataDTO(0, Nothing, job._Version)
        ExceptionHandling.HandleRequest(Function() BlackBoxAPI.JobControllerApi.DeleteJobData(customer.Team.Id, job.Id, deletionPayload))
        APIFileIO.DeleteJobDirectory(job)
    End Sub

    ''' <summary>
    ''' filenames must hold at least one entry, since First throws on an empty list.
    ''' </summary>
    Public Shared Function UpdateJobAndFiles(customer As CustomerDTO, job As JobDTO, filenames As List(Of String), Optional description As String = "", Optional associatedMap As MapDTO = Nothing) As JobDTO

        If job Is Nothing Then
            Return Nothing
        End If
        ' The job name comes from the first file, e.g. "C:\data\north.shp" gives "north".
        Dim jobName = Path.GetFileNameWithoutExtension(filenames.First)
        ' The file count is filenames.Count, both date fields are set to Date.Now, and the version
        ' is taken from the job being updated.
        Dim jobUpdatePayload = New UpdateJobDTO(Nothing, Nothing, description, Date.Now, filenames.Count, 0, jobName, Nothing, Date.Now, job._Version)
        If associatedMap IsNot Nothing Then
            Dim mapAssociation = New NewAssociationDTO(NewAssociationDTO.AssociationTypeEnum.MAP, associatedMap.Id)
            jobUpdatePayload.AssociatedMaps = New List(Of NewAssociationDTO) From {mapAssociation}
        Else
            ' With no map, an empty association list is sent.
            jobUpdatePayload.AssociatedMaps = New List(Of NewAssociationDTO)
        End If
        Dim response = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.JobControllerApi.UpdateJob(customer.Team.Id, job.Id, jobUpdatePayload))
        If Not response.isSuccessful Then
            Return Nothing
        End If

        ' The upload runs only after a successful update, so a failed upload returns Nothing even
        ' though the server job has already changed.
        If Not APIFileIO.UploadJobFiles(filenames, customer, CInt(job.Id)) Then
            Return Nothing
        End If
        ' The job is re-fetched by the id in the update response, so the caller gets the server's
        ' copy, including its new version.
        Return GetJobByJobId(customer, response.getData.Id)

    End Function

    Public Shared Sub GetMissingJobFiles(customer As CustomerDTO, job As JobDTO)
        ' The single job is wrapped in a list to reuse APIFileIO's check, and files are downloaded
        ' only if it reports the job as missing.
        Dim missingJobs = APIFileIO.GetMissingJobs(New List(Of JobDTO) From {job})
        If missingJobs.Count > 0 Then
            APIFileIO.DownloadJobFiles(customer, missingJobs.First)
        End If
    End Sub

    Public Shared Function GetJobByJobId(customer As CustomerDTO, JobId As Long) As JobDTO
        Dim response = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.JobControllerApi.GetJobById(customer.Team.Id, JobId))
        If Not response.isSuccessful Then
            Return Nothing
        End If
        Return response.getData
    End Function

    ''' <summary>
    ''' A Nothing job is ignored. Unlike ClearJobFiles, the local directory is removed only when the
    ''' server delete succeeds.
    ''' </summary>
    Public Shared Sub DeleteJob(customer As CustomerDTO, Job As JobDTO)
        If Job Is Nothing Then
            Exit Sub
        End If
        Dim deletePayload = New DeleteJobDTO(0, Nothing, Job._Version)
        Dim response = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.JobControllerApi.DeleteJob(customer.Team.Id, Job.Id, deletePayload))
        If response.isSuccessful Then
            APIFileIO.DeleteJobDirectory(Job)
        End If
    End Sub

    Public Shared Function GetFilenameForSoilSamplePlan(job As JobDTO) As String
        Dim filenames = APIFileIO.GetFilenamesForJob(job)
        If filenames Is Nothing Then
            Return Nothing
        End If
        ' Find returns the first name ending in ".xml" (a case-sensitive match), or Nothing if
        ' none does.
        Dim xmlFilename As String = filenames.Find(Function(filename) filename.EndsWith(".xml"))
        Dim extents As New MapExtents
        ' Any job that is not SOIL_SAMPLES yields Nothing, even if it has an XML file.
        If job.JobType <> JobDTO.JobTypeEnum.SOIL_SAMPLES Then
            Return Nothing
        End If
        Return xmlFilename
    End Function
    ''' <summary>
    ''' This takes raw team and job ids rather than DTOs and returns an empty list on failure.
    ''' </summary>
    Public Shared Function GetSampleResultsByJobId(ByVal teamId As Long, ByVal jobId As Long) As List(Of SampleResultDTO)
        Dim response = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.sampleResultControllerApi.GetSampleResultsByJobId(teamId, jobId))
        If response.isSuccessful Then
            Return response.getData
        End If
        Return New List(Of SampleResultDTO)
    End Function

    Public Shared Function GetSampleJobsForFarm(customer As CustomerDTO, farm As FarmDTO) As List(Of JobDTO)
        Dim jobTypeList As New List(Of String)
        ' The type filter is sent as the enum's name string built by EnumUtils.getEnumName.
        jobTypeList.Add(EnumUtils.getEnumName(JobDTO.JobTypeEnum.SOIL_SAMPLES))

        Dim response = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.JobControllerApi.GetJobsByFarmId(customer.Team.Id, farm.Id, jobTypeList))
        ' A failure returns Nothing, so callers must check for it before iterating.
        If Not response.isSuccessful Then
            Return Nothing
        End If

        Return response.getData
    End Function

    Public Shared Function GetSampleJobsForField(customer As CustomerDTO, field As FieldDTO) As List(Of JobDTO)
        Dim jobTypeList As New List(Of String)
        jobTypeList.Add(EnumUtils.getEnumName(JobDTO.JobTypeEnum.SOIL_SAMPLES))

        Dim response = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.JobControllerApi.GetJobsByFieldId(customer.Team.Id, field.Id, jobTypeList))
        If Not response.isSuccessful Then
            Return Nothing
        End If

        Return response.getData
    End Function

End Class
