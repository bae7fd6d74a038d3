''' <summary>
''' Describes one sample plan for a field. DeviceDisplayName returns JobName, and Value returns
''' JobId, a Long converted implicitly to decimal text, so 42 becomes "42".
''' </summary>
Public Class SamplePlan
    Public PlanIndex As Long
    Public FieldGuid As String
    Public Type As Long
    Public JobId As Long
    Public JobDate As Date
    Public JobName As String
    Public NumSamples As Long
    Public ZoneMapJobGuid As String

    Public ReadOnly Property DeviceDisplayName() As String
        Get
            DeviceDisplayName = JobName
        End Get
    End Property

    Public ReadOnly Property Value() As String
        Get
            Value = JobId
        End Get
    End Property

End Class
