''' <summary>
''' Classifies a numeric value into one of five severity bands, each carrying a short label, a
''' display label and a background and text colour. The band list is shared by all callers and
''' filled on the first lookup that finds it empty. PCNSpeciesColourRange pairs a text value with a
''' colour.
''' </summary>
Public Class PCNValueBuilder

    Public Shared PCNSeverityList As New List(Of PCNSeverity)

    Public Shared Sub Init()
        PCNSeverityList.Add(New PCNSeverity(-10, 0, "NF", "0 (None Found)", Color.Green, Color.White))
        PCNSeverityList.Add(New PCNSeverity(0, 10, "Low", "1-10 (Low)", Color.Yellow, Color.Black))
        PCNSeverityList.Add(New PCNSeverity(10, 30, "Mod", "11-30 (Moderate)", Color.Orange, Color.White))
        PCNSeverityList.Add(New PCNSeverity(30, 60, "High", "31-60 (High)", Color.DarkRed, Color.White))
        PCNSeverityList.Add(New PCNSeverity(60, 1000, "V High", "60+ (Very High)", Color.Red, Color.White))
    End Sub

    Public Shared Function GetPCNSeverity(ByVal value As Double) As PCNSeverity

        ' Init appends, so it runs only when the list is empty, to avoid a second copy of each
        ' band.
        If PCNSeverityList.Count = 0 Then
            Init()
        End If

        For Each ns As PCNSeverity In PCNSeverityList
            ' Bands are open below and closed above: 0 gives NF, 10 gives Low, 10.5 gives Mod.
            ' Values at or below -10 or above 1000 match no band and return Nothing.
            If (value > ns.MinimumValue) AndAlso (value <= ns.MaximumValue) Then Return ns
        Next
        Return Nothing
    End Function

End Class

Public Class PCNSpeciesColourRange
    Public Value As String
    Public Colour As Color

    Public Sub New(ByVal newValue As String, ByVal newColour As Color)
        Value = newValue
        Colour = newColour
    End Sub

    Public Sub New()

    End Sub
End Class
