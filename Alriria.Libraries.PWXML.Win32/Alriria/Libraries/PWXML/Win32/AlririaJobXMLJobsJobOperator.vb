' Pairs an operator name and id with a list of strings that the serializer nests under an
' operatorlist element as item children.
Imports System.Xml.Serialization

Namespace Global.Alriria.Libraries.PWXML.Win32

Public Class AlririaJobXMLJobsJobOperator

    Private nameField As String

    Private operatorlistField As List(Of String)

    Private idField As String

    Public Sub New()
        ' The list exists from construction so names can be added directly; assigning Nothing
        ' through the setter brings the null back, and then no operatorlist element is written.
        Me.operatorlistField = New List(Of String)
    End Sub

    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlArrayAttribute(), _
     System.Xml.Serialization.XmlArrayItemAttribute("item", IsNullable:=False)> _
    Public Property operatorlist() As List(Of String)
        Get
            Return Me.operatorlistField
        End Get
        Set(ByVal value As List(Of String))
            Me.operatorlistField = value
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
