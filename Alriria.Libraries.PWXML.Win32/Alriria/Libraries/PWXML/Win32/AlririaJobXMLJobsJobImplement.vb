' Describes one implement with a name, a width, a switch status and an id; width is the only typed
' value, and switch status stays raw text with no set of values enforced.
Imports System.Xml.Serialization

Namespace Global.Alriria.Libraries.PWXML.Win32

Public Class AlririaJobXMLJobsJobImplement

    Private nameField As String

    ''' <summary>
    ''' With no widthSpecified companion, width is always written, so an implement whose width was
    ''' never set writes 0.
    ''' </summary>
    Private widthField As Decimal

    Private switchStatusField As String

    Private idField As String

    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

    Public Property width() As Decimal
        Get
            Return Me.widthField
        End Get
        Set(ByVal value As Decimal)
            Me.widthField = value
        End Set
    End Property

    Public Property switchStatus() As String
        Get
            Return Me.switchStatusField
        End Get
        Set(ByVal value As String)
            Me.switchStatusField = value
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
