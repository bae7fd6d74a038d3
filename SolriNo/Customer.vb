''' <summary>
''' Holds one customer and its Farms list, which is created empty with each instance.
''' DeviceDisplayName returns CompanyName and Value returns Guid.
''' </summary>
Public Class Customer
    Public CompanyName As String
    Public Guid As String
    Public farmCount As Integer
    Public Farms As New List(Of Farm)
    Public InCurrentView As Boolean
    Public Sync As Integer
    Public GotFarmsFromServer As Boolean = False
    Public ExternalGUID As String

    Public ReadOnly Property DeviceDisplayName() As String
        Get
            DeviceDisplayName = CompanyName
        End Get
    End Property

    Public ReadOnly Property Value() As String
        Get
            Value = Guid
        End Get
    End Property
End Class
