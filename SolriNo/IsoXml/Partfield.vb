Imports System.Xml.Serialization

Namespace Global.Alriria.Libraries.IsoXml.Win32
    ''' <summary>
    ''' PFD: a field with its area in square metres and its boundary polygons.
    ''' </summary>
    Public Structure Partfield
        <XmlAttribute("A")> Public PartfieldId As String
        <XmlAttribute("C")> Public PartfieldDesignator As String
        <XmlAttribute("D")> Public PartfieldArea As String
        <XmlAttribute("E")> Public CustomerIdRef As String
        <XmlAttribute("F")> Public FarmIdRef As String
        <XmlElement("PLN")> Public Polygons() As Polygon
    End Structure
End Namespace
