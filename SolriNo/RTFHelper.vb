''' <summary>
''' Holds one shared RtfDocument, created once and reachable without an instance.
''' </summary>
Public Class RTFHelper

    Public Shared thisRTF As New ESCommon.Rtf.RtfDocument

End Class
