' Turns a recording-service JobInfoDTO into a JobInfo. Most values, covering timing, operator,
' equipment, weather, seed, water and harvest figures, are copied straight across. The service
' enums for job type, source, status and spray quality go through private Select Case helpers that
' produce display strings, or for job type a JobTypeValue. Each helper has a Case Else fallback,
' so an enum member it does not list yields "-" or zero rather than an error. NewJobInfo sits
' alongside as a plain set of public job fields with no behaviour.
Imports Boxed.Mapping
Imports SolriNo.RecordingWS


Public Class NewJobInfo
    Public status As String
    ''' <summary>
    ''' Nullable so a job can carry no coverage figure at all, which is distinct from zero percent.
    ''' </summary>
    Public percentCovered As Integer?
    Public source As String
    Public croppingFieldId As Long
    Public operatorName As String
    Public jobType As String
    Public subType As String
    Public startDate As DateTime
    Public endDate As DateTime
End Class

Public Class JobInfoMapper
    Implements IMapper(Of RecordingWS.JobInfoDTO, JobInfo)

    Public Sub Map(ByVal source As RecordingWS.JobInfoDTO, ByVal destination As Solrino.JobInfo) Implements IMapper(Of RecordingWS.JobInfoDTO, JobInfo).Map
        destination.id = source.JobInfoId
        destination.jobId = source.JobListId
        destination.croppingFieldId = source.CroppingFieldId
        destination.startDate = source.StartOfJob
        destination.endDate = source.EndOfJob
        destination.percentCovered = source.PercentCovered
        destination.operatorName = source.OperatorName
        destination.vehicleName = source.Vehicle
        destination.implementName = source.Implement
        destination.windDirection = source.WindDirection
        destination.areaCovered = source.AreaCovered
        destination.growthStage = source.GrowthStage
        destination.windSpeed = source.WindSpeed
        destination.temperature = source.Temperature
        destination.humidity = source.Humidity
        destination.notes = source.Notes

        ' The same service JobType feeds two members: jobTypeValue gets the label and jobType gets
        ' the JobTypeValue enum. For example, ORGANIC_FERTILISER gives "Organic Fertiliser" and
        ' JobTypeValue.ORGANIC_APPLICATION. Both helpers need a new case together when a job type
        ' is added.
        destination.jobTypeValue = mapJobTypeValue(source.JobType)
        destination.jobType = mapJobType(source.JobType)
        destination.subType = source.SubJobType
        destination.source = mapSource(source.Source)
        destination.status = mapStatus(source.JobStatus)
        destination.seedReference = source.SeedReference
        destination.seedVariety = source.SeedVariety
        destination.seedRate = source.SeedRate
        destination.seedTotal = source.SeedTotal
        ' The service's WaterVolume is stored under the name waterRate.
        destination.waterRate = source.WaterVolume

        ' Both the raw spray quality enum and its label are kept, so callers can compare the value
        ' and show the text.
        destination.sprayQuality = source.SprayQuality
        destination.sprayQualityValue = mapSprayQualityValue(source.SprayQuality)

        destination.harvestYield = source.HarvestYield
        destination.harvestTotal = source.HarvestTotal
    End Sub
   ''' <summary>
   ''' Case names are used as they stand. For example, MEDIUM_FINE becomes "Medium/Fine", and any
   ''' quality not listed becomes "-".
   ''' </summary>
   Private Function mapSprayQualityValue(ByVal sprayQuality As JobSprayQuality) As String
        Select Case sprayQuality
            Case JobSprayQuality.COURSE
                Return "Course"
            Case JobSprayQuality.COURSE_MEDIUM
                Return "Course/Medium"
            Case JobSprayQuality.MEDIUM
                Return "Medium"
            Case JobSprayQuality.MEDIUM_FINE
                Return "Medium/Fine"
            Case JobSprayQuality.FINE
                Return "Fine"
            Case Else
                Return "-"
        End Select
    End Function
    Private Function mapJobTypeValue(ByVal jobType As RecordingWS.JobType) As String
        Select Case jobType
            Case RecordingWS.JobType.SPRAYING
                Return "Spraying"
            Case RecordingWS.JobType.FERTILISER
                Return "Fertiliser"
            Case RecordingWS.JobType.ORGANIC_FERTILISER
                Return "Organic Fertiliser"
            Case RecordingWS.JobType.HARVESTING
                Return "Harvesting"
            Case RecordingWS.JobType.OTHER
                Return "Other"
            Case RecordingWS.JobType.PLANTING
                Return "Planting"
            Case Else
                Return "-"
        End Select
    End Function

                    
    ''' <summary>
    ''' Unlisted job types return the zero value of JobTypeValue, rather than the "-" label that the
    ''' string helpers give.
    ''' </summary>
    Private Function mapJobType(ByVal jobType As RecordingWS.JobType) As JobTypeValue
        Select Case jobType
            Case RecordingWS.JobType.SPRAYING
                Return JobTypeValue.SPRAY_APPLICATION
            Case RecordingWS.JobType.FERTILISER
                Return JobTypeValue.FERTILISER_APPLICATION
            Case RecordingWS.JobType.ORGANIC_FERTILISER
                Return JobTypeValue.ORGANIC_APPLICATION
            Case RecordingWS.JobType.HARVESTING
                Return JobTypeValue.HARVESTING
            Case RecordingWS.JobType.OTHER
                Return JobTypeValue.OTHER
            Case RecordingWS.JobType.PLANTING
                Return JobTypeValue.PLANTING
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' The parameter is named jobType but holds the job's source. Only GPS and USER_ENTERED get
    ''' labels; every other source gives "-".
    ''' </summary>
    Private Function mapSource(ByVal jobType As JobSourceType) As String
        Select Case jobType
            Case JobSourceType.GPS
                Return "GPS"
            Case JobSourceType.USER_ENTERED
                Return "User Entered"
            Case Else
                Return "-"
        End Select
    End Function

    ''' <summary>
    ''' Only PLANNED and COMPLETED have labels; any other JobStatusType shows as "-".
    ''' </summary>
    Private Function mapStatus(ByVal jobType As JobStatusType) As String
        Select Case jobType
            Case JobStatusType.PLANNED
                Return "Planned"
            Case JobStatusType.COMPLETED
                Return "Completed"
            Case Else
                Return "-"
        End Select
    End Function
End Class
