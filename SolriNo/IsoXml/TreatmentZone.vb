Imports System.Xml.Serialization

Namespace Global.Alriria.Libraries.IsoXml.Win32
    ''' <summary>
    ''' TZN: a treatment zone, the rate a grid cell points to.
    ''' </summary>
    Public Class TreatmentZone
        <XmlAttribute("A")> Public TreatmentZoneCode As String
        <XmlElement("PDV")> Public ProcessDataVariables() As ProcessDataVariable
    End Class
End Namespace
