''' <summary>
''' Holds a layer's name, job GUID and file name. DeviceDisplayName returns Name and Value returns
''' JobGuid.
''' </summary>
Public Class BoundaryLayer
    Public Name As String
    Public JobGuid As String
    Public Filename As String

    Public ReadOnly Property DeviceDisplayName() As String
        Get
            DeviceDisplayName = Name
        End Get
    End Property

    Public ReadOnly Property Value() As String
        Get
            Value = JobGuid
        End Get
    End Property

    Public Sub New(thisName As String, thisJobGuid As String, thisFilename As String)
        Name = thisName
        JobGuid = thisJobGuid
        Filename = thisFilename
    End Sub

    ''' <summary>
    ''' The parameterless constructor leaves all three fields Nothing.
    ''' </summary>
    Public Sub New()

    End Sub

End Class
