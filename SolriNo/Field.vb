''' <summary>
''' Holds one field's identity, sync value and two area sizes, with Name as display text and Guid as
''' value.
''' </summary>
Public Class Field
    Public Name As String
    Public Guid As String
    Public InCurrentView As Boolean
    Public Sync As Integer
    Public sizeCustomer As Double
    Public sizeCropArea As Double

    ''' <summary>
    ''' Overridable and returns False here, so a derived class can report extra information. It has
    ''' no declared return type, so callers get an Object.
    ''' </summary>
    Public Overridable Function hasMoreInfo()
        Return False
    End Function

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
