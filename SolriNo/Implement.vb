''' <summary>
''' Holds one implement's name, width, switch value and GUID. DeviceDisplayName returns Name and
''' Value returns Guid.
''' </summary>
Public Class Implement
    Public Name As String
    Public Width As Single
    Public [Switch] As Int16
    Public Guid As String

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
