' Holds one note answer: an id, the byte id of the note group item it answers, and the answer
' itself as the element's text content rather than as a child element.
Imports System.Xml.Serialization

Namespace Global.Alriria.Libraries.PWXML.Win32

Public Class AlririaJobXMLJobsJobNoteResult

    Private idField As String

    ''' <summary>
    ''' The Byte type limits the item id to 0 to 255; any value outside that range fails
    ''' deserialization.
    ''' </summary>
    Private noteGroupItemIdField As Byte

    Private valueField As String

    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set(ByVal value As String)
            Me.idField = value
        End Set
    End Property

    Public Property noteGroupItemId() As Byte
        Get
            Return Me.noteGroupItemIdField
        End Get
        Set(ByVal value As Byte)
            Me.noteGroupItemIdField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            Me.valueField = value
        End Set
    End Property
End Class

End Namespace
