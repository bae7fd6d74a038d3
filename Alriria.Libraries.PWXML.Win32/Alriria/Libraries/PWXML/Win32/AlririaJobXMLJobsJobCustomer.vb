' Carries a customer name and id as raw strings, so ids with letters or leading zeros pass through
' a read and write unchanged.
Imports System.Xml.Serialization

Namespace Global.Alriria.Libraries.PWXML.Win32

Public Class AlririaJobXMLJobsJobCustomer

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
