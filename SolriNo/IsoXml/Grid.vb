Imports System.Xml.Serialization

Namespace Global.Alriria.Libraries.IsoXml.Win32
    ''' <summary>
    ''' GRD: a prescription grid. The cells live in the binary file named by Filename (.BIN),
    ''' row by row from the minimum north and east position: one byte (zone code) per cell for
    ''' grid type 1, a four-byte value for grid type 2.
    ''' </summary>
    Public Class Grid
        <XmlAttribute("A")> Public GridMinimumNorthPosition As Double
        <XmlAttribute("B")> Public GridMinimumEastPosition As Double
        <XmlAttribute("C")> Public GridCellNorthSize As Double
        <XmlAttribute("D")> Public GridCellEastSize As Double
        <XmlAttribute("E")> Public GridMaximumColumn As Long
        <XmlAttribute("F")> Public GridMaximumRow As Long
        <XmlAttribute("G")> Public Filename As String
        <XmlAttribute("H")> Public Filelength As Long
        <XmlAttribute("I")> Public GridType As Integer
        ''' <summary>
        ''' Only grid type 2 names a treatment zone; 0 means none and is not written.
        ''' </summary>
        <XmlAttribute("J")> Public TreatmentCodeZone As Integer

        Public Function ShouldSerializeTreatmentCodeZone() As Boolean
            Return TreatmentCodeZone > 0
        End Function
    End Class
End Namespace
