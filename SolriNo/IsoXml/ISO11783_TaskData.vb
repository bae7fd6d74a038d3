Imports System.Xml.Serialization

Namespace Global.Alriria.Libraries.IsoXml.Win32
    ''' <summary>
    ''' The ISO11783_TaskData root element with the records the export fills.
    ''' </summary>
    <XmlRoot("ISO11783_TaskData")>
    Public Class ISO11783_TaskData
        ''' <summary>
        ''' Each header value is written as an attribute of the root element under its own name, and
        ''' a field left Nothing is left out of the file.
        ''' </summary>
        <XmlAttribute("VersionMajor")> Public VersionMajor As String
        <XmlAttribute("VersionMinor")> Public VersionMinor As String
        <XmlAttribute("ManagementSoftwareManufacturer")> Public ManagementSoftwareManufacturer As String
        <XmlAttribute("ManagementSoftwareVersion")> Public ManagementSoftwareVersion As String
        <XmlAttribute("DataTransferOrigin")> Public DataTransferOrigin As String
        ''' <summary>
        ''' XmlElement on an array writes one CTR, FRM, PFD, TSK or VPN element per item directly
        ''' under the root, with no wrapping element. An array left Nothing writes none.
        ''' </summary>
        <XmlElement("CTR")> Public Customers() As Customer
        <XmlElement("FRM")> Public Farms() As Farm
        <XmlElement("PFD")> Public Partfields() As Partfield
        <XmlElement("TSK")> Public Tasks() As Task
        <XmlElement("VPN")> Public ValuePresentations() As ValuePresentation
    End Class
End Namespace
