''' <summary>
''' One entry of the local user list (Users): the sign-in name, its password and a friendly name.
''' The list box shows DeviceDisplayName and keys on Value.
''' </summary>
Public Class User
    Public Username As String = ""
    Public Password As String = ""
    Public Name As String = ""

    ''' <summary>
    ''' The friendly name, or the sign-in name while no friendly name is set.
    ''' </summary>
    Public ReadOnly Property DeviceDisplayName() As String
        Get
            If String.IsNullOrEmpty(Name) Then Return Username
            Return Name
        End Get
    End Property

    Public ReadOnly Property Value() As String
        Get
            Return Username
        End Get
    End Property
End Class
