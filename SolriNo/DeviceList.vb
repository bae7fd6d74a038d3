''' <summary>
''' Holds a device's drive string together with its GUID string.
''' </summary>
Public Class DeviceList

    Public DeviceDrive As String
    Public DeviceGuid As String

    Public Sub New(Drive As String, Guid As String)
        DeviceDrive = Drive
        DeviceGuid = Guid
    End Sub

End Class
