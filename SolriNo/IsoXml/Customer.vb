Imports System.Xml.Serialization

Namespace Global.Alriria.Libraries.IsoXml.Win32
    ''' <summary>
    ''' CTR: a customer. A value type, so a slot added by ReDim Preserve can be filled in place.
    ''' </summary>
    Public Structure Customer
        <XmlAttribute("A")> Public CustomerId As String
        <XmlAttribute("B")> Public CustomerDesignator As String
    End Structure
End Namespace
