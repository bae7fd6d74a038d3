' Pairs a vehicle name and id with a list of strings written under a vehiclelist element as item
' children, laid out the same way as the operator class.
Imports System.Xml.Serialization

Namespace Global.Alriria.Libraries.PWXML.Win32

Public Class AlririaJobXMLJobsJobVehicle

    Private nameField As String

    Private vehiclelistField As List(Of String)

    Private idField As String

    Public Sub New()
        ' Created here so entries can be added at once; an empty list writes an empty vehiclelist
        ' element, while Nothing writes none.
        Me.vehiclelistField = New List(Of String)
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
    Public Property vehiclelist() As List(Of String)
        Get
            Return Me.vehiclelistField
        End Get
        Set(ByVal value As List(Of String))
            Me.vehiclelistField = value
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
