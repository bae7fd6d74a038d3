Imports System.Xml.Serialization

Namespace Global.Alriria.Libraries.IsoXml.Win32
    ''' <summary>
    ''' PDV: a process data value (DDI in hex, value as an integer) shown through a value
    ''' presentation.
    ''' </summary>
    Public Class ProcessDataVariable
        <XmlAttribute("A")> Public ProcessDataDDI As String
        <XmlAttribute("B")> Public ProcessDataValue As String
        <XmlAttribute("E")> Public ValuePresentationIdRef As String
    End Class
End Namespace
