Imports System.Xml.Serialization

Namespace Global.Alriria.Libraries.IsoXml.Win32
    ''' <summary>
    ''' TSK: one application task with its treatment zones and prescription grid.
    ''' </summary>
    Public Class Task
        ''' <summary>
        ''' The letters are the TSK attribute codes. C, D and E hold the ids of a customer, farm and
        ''' partfield, and a string left Nothing is not written.
        ''' </summary>
        <XmlAttribute("A")> Public TaskId As String
        <XmlAttribute("B")> Public TaskDesignator As String
        <XmlAttribute("C")> Public CustomerIdRef As String
        <XmlAttribute("D")> Public FarmIdRef As String
        <XmlAttribute("E")> Public PartfieldIdRef As String
        <XmlAttribute("G")> Public TaskStatus As String
        <XmlAttribute("H")> Public DefaultTreatmentZoneCode As String
        <XmlAttribute("I")> Public PositionLostTreatmentZoneCode As String
        <XmlAttribute("J")> Public OutOfFieldTreatmentZoneCode As String
        ''' <summary>
        ''' Each array item becomes a TZN or GRD child of the task, with zones written before grids.
        ''' </summary>
        <XmlElement("TZN")> Public TreatmentZones() As TreatmentZone
        <XmlElement("GRD")> Public Grids() As Grid
    End Class
End Namespace
