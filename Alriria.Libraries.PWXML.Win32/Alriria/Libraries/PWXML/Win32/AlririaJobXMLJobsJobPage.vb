' Keeps a page's content as the element's own text, beside an order child element whose Byte type
' restricts it to 0 to 255; larger numbers fail deserialization.
Imports System.Xml.Serialization

Namespace Global.Alriria.Libraries.PWXML.Win32

Public Class AlririaJobXMLJobsJobPage

    Private orderField As Byte

    Private valueField As String

    Public Property order() As Byte
        Get
            Return Me.orderField
        End Get
        Set(ByVal value As Byte)
            Me.orderField = value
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
