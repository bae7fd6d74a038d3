Imports System.Xml.Serialization

Namespace Global.Alriria.Libraries.IsoXml.Win32
    ''' <summary>
    ''' LSG: a line string; type 1 is a polygon's exterior ring.
    ''' </summary>
    Public Class Linestring
        <XmlAttribute("A")> Public LinestringType As String
        <XmlElement("PNT")> Public Points() As Point
    End Class
End Namespace
