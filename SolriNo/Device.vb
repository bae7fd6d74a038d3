''' <summary>
''' Plain record of one device's identity, latest position, speed and heading, target and actual
''' rates, and current farm, field, operator, vehicle, implement and job file, all as public fields
''' with no constructor. DeviceDisplayName returns Name and Value returns Guid.
''' </summary>
Public Class Device
    Public Name As String
    Public DeviceType As Int16
    Public DeviceBlackBoxModel As Int16
    Public TrackingEnabled As Int16
    Public Guid As String
    Public Mac As String
    Public Speed As Double
    Public Heading As Double
    Public X As Double
    Public Y As Double
    Public Other As String
    Public LastUpdated As Date
    Public TargetRate As Double
    Public ActualRate As Double
    Public Farm As String
    Public Field As String
    Public OperatorName As String
    Public Vehicle As String
    Public Implement As String
    Public ImplementWidth As Double
    Public JobFilename As String
    Public PositionTrail As String

    Public ReadOnly Property DeviceDisplayName() As String
        Get
            DeviceDisplayName = Name
        End Get
    End Property

    Public ReadOnly Property Value() As String
        Get
            Value = Guid
        End Get
    End Property

End Class
