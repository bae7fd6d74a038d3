' Stores a name string and an SByte id; the id must lie between -128 and 127, and any other number
' in the XML makes deserialization throw.
Imports System.Xml.Serialization

Namespace Global.Alriria.Libraries.PWXML.Win32

Public Class AlririaJobXMLJobsJobSiteGroup2

    Private nameField As String

    Private idField As SByte

    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

    Public Property id() As SByte
        Get
            Return Me.idField
        End Get
        Set(ByVal value As SByte)
            Me.idField = value
        End Set
    End Property
End Class
End Namespace
