' Carries an operation type's name, id, data name and tiedToForm value, all as uninterpreted
' strings mapped one to one onto child elements of the same names.
Imports System.Xml.Serialization

Namespace Global.Alriria.Libraries.PWXML.Win32

Public Class AlririaJobXMLJobsJobOperationType

    Private nameField As String

    ''' <summary>
    ''' tiedToForm stays a string, so the XML's text is kept verbatim and reading it as true or
    ''' false is left to callers.
    ''' </summary>
    Private tiedToFormField As String

    Private dataNameField As String

    Private idField As String

    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

    Public Property tiedToForm() As String
        Get
            Return Me.tiedToFormField
        End Get
        Set(ByVal value As String)
            Me.tiedToFormField = value
        End Set
    End Property

    Public Property dataName() As String
        Get
            Return Me.dataNameField
        End Get
        Set(ByVal value As String)
            Me.dataNameField = value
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
