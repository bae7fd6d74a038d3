''' <summary>
''' Holds one farm and its Fields list, which starts empty, while GotFieldsFromServer starts False.
''' DeviceDisplayName returns Name and Value returns Guid.
''' </summary>
Public Class Farm
    Public Name As String
    Public Guid As String
    Public Fields As New List(Of Field)
    Public InCurrentView As Boolean
    Public Sync As Integer
    Public GotFieldsFromServer As Boolean = False
    Public fieldCount As Integer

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
