' Holds an area's name and id as plain strings that XmlSerializer maps to child elements of the
' same names; neither value is parsed or checked.
Imports System.Xml.Serialization

Namespace Global.Alriria.Libraries.PWXML.Win32

Public Class AlririaJobXMLJobsJobArea

    Private nameField As String

    Private idField As String

    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set(ByVal value As String)
            Me.idField = value
        End Set
    End Property
End Class
End Namespace
