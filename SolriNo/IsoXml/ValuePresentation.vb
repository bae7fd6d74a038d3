Imports System.Xml.Serialization

Namespace Global.Alriria.Libraries.IsoXml.Win32
    ''' <summary>
    ''' VPN: how a value is shown: (value + offset) * scale with the given decimals and unit.
    ''' </summary>
    Public Class ValuePresentation
        <XmlAttribute("A")> Public ValuePresentationId As String
        <XmlAttribute("B")> Public Offset As String
        <XmlAttribute("C")> Public Scale As String
        <XmlAttribute("D")> Public NumberOfDecimals As String
        <XmlAttribute("E")> Public UnitDesignator As String
    End Class
End Namespace
