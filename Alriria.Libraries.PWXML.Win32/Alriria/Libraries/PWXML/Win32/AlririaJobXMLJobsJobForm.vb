' Models a form as an id plus a list of form items. Each item carries a name, a type, two flags,
' an order byte and a list of choice strings, and both lists are created in the constructors so
' they can be filled with Add.
Imports System.Xml.Serialization

Namespace Global.Alriria.Libraries.PWXML.Win32

Public Class AlririaJobXMLJobsJobForm

    Private formItemField As List(Of AlririaJobXMLJobsJobFormFormItem)

    Private idField As String

    Public Sub New()
        ' formItem has no array attributes, so the serializer uses its default list mapping and
        ' names each entry element after the item class; renaming that class changes the XML.
        Me.formItemField = New List(Of AlririaJobXMLJobsJobFormFormItem)
    End Sub

    Public Property formItem() As List(Of AlririaJobXMLJobsJobFormFormItem)
        Get
            Return Me.formItemField
        End Get
        Set(ByVal value As List(Of AlririaJobXMLJobsJobFormFormItem))
            Me.formItemField = value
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

Public Class AlririaJobXMLJobsJobFormFormItem

    Private nameField As String

    Private typeField As String

    ''' <summary>
    ''' rememberLastValue and required are raw strings, not Booleans, so whatever text the XML holds
    ''' passes through and callers must interpret it.
    ''' </summary>
    Private rememberLastValueField As String

    Private requiredField As String

    ''' <summary>
    ''' As a Byte, order only accepts 0 to 255; a larger or negative value in the XML makes
    ''' deserialization throw instead of truncating.
    ''' </summary>
    Private orderField As Byte

    Private itemsField As List(Of String)

    Private idField As String

    Public Sub New()
        Me.itemsField = New List(Of String)
    End Sub

    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

    Public Property type() As String
        Get
            Return Me.typeField
        End Get
        Set(ByVal value As String)
            Me.typeField = value
        End Set
    End Property

    Public Property rememberLastValue() As String
        Get
            Return Me.rememberLastValueField
        End Get
        Set(ByVal value As String)
            Me.rememberLastValueField = value
        End Set
    End Property

    Public Property required() As String
        Get
            Return Me.requiredField
        End Get
        Set(ByVal value As String)
            Me.requiredField = value
        End Set
    End Property

    Public Property order() As Byte
        Get
            Return Me.orderField
        End Get
        Set(ByVal value As Byte)
            Me.orderField = value
        End Set
    End Property

    ''' <summary>
    ''' An empty list still writes an empty items element, while Nothing writes none; IsNullable
    ''' False leaves Nothing entries out instead of writing nil elements.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayAttribute(), _
     System.Xml.Serialization.XmlArrayItemAttribute("itemName", IsNullable:=False)> _
    Public Property items() As List(Of String)
        Get
            Return Me.itemsField
        End Get
        Set(ByVal value As List(Of String))
            Me.itemsField = value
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
