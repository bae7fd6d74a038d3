Imports System.Xml.Serialization

Namespace Global.Alriria.Libraries.IsoXml.Win32
    ''' <summary>
    ''' PNT: a WGS84 position; type 2 is a field border point.
    ''' </summary>
    Public Class Point
        <XmlAttribute("A")> Public PointType As String
        <XmlAttribute("C")> Public PositionNorth As Double
        <XmlAttribute("D")> Public PositionEast As Double
    End Class
End Namespace
