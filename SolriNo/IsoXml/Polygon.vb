Imports System.Xml.Serialization

Namespace Global.Alriria.Libraries.IsoXml.Win32
    ''' <summary>
    ''' PLN: a polygon; type 1 is a partfield boundary.
    ''' </summary>
    Public Class Polygon
        <XmlAttribute("A")> Public PolygonType As String
        <XmlElement("LSG")> Public Linestrings() As Linestring
    End Class
End Namespace
