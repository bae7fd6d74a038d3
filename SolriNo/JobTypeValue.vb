''' <summary>
''' The program's own job type, sent as NewJobInfoDTO.JobTypeId. JobInfoMapper maps the service's
''' RecordingWS.JobType onto it; no member is 0, so 0 stands for an unknown type.
''' </summary>
Public Enum JobTypeValue
    PLANTING = 1
    FERTILISER_APPLICATION = 2
    ORGANIC_APPLICATION = 3
    SPRAY_APPLICATION = 4
    HARVESTING = 5
    OTHER = 6
End Enum
