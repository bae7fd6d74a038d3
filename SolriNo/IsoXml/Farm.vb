Imports System.Xml.Serialization

Namespace Global.Alriria.Libraries.IsoXml.Win32
    ''' <summary>
    ''' FRM: a farm, linked to its customer by I.
    ''' </summary>
    Public Structure Farm
        <XmlAttribute("A")> Public FarmId As String
        <XmlAttribute("B")> Public FarmDesignator As String
        <XmlAttribute("I")> Public CustomeridRef As String
    End Structure
End Namespace
