Imports System.Globalization

''' <summary>
''' Conversions between colours and the hex strings stored in job files and product ranges.
''' "AARRGGBB" carries a transparency byte; "RRGGBB" and "#RRGGBB" are opaque.
''' </summary>
Public Class ColourHelper

    ''' <summary>
    ''' "#RRGGBB", as ColorTranslator.FromHtml reads it back.
    ''' </summary>
    Public Shared Function ColorToHexString(ByVal colour As Color) As String
        Return "#" & colour.R.ToString("X2") & colour.G.ToString("X2") & colour.B.ToString("X2")
    End Function

    ''' <summary>
    ''' "AARRGGBB" with the transparency (0 to 255) as the alpha byte.
    ''' </summary>
    Public Shared Function ColorAndTransparencyToHexString(ByVal transparency As Integer, ByVal colour As Color) As String
        Dim alpha As Integer = Math.Max(0, Math.Min(255, transparency))
        Return alpha.ToString("X2") & colour.R.ToString("X2") & colour.G.ToString("X2") & colour.B.ToString("X2")
    End Function

    ''' <summary>
    ''' Reads "AARRGGBB", "RRGGBB" (opaque) or either with a leading "#". Anything else gives
    ''' Color.Transparent.
    ''' </summary>
    Public Shared Function HexStringToARGB(ByVal hex As String) As Color
        If hex Is Nothing Then Return Color.Transparent
        Dim text As String = hex.Trim().TrimStart("#"c)
        Dim value As UInteger
        If Not UInteger.TryParse(text, NumberStyles.HexNumber, CultureInfo.InvariantCulture, value) Then
            Return Color.Transparent
        End If
        If text.Length = 6 Then
            Return Color.FromArgb(255, CInt((value >> 16) And &HFFUI), CInt((value >> 8) And &HFFUI), CInt(value And &HFFUI))
        ElseIf text.Length = 8 Then
            Return Color.FromArgb(CInt((value >> 24) And &HFFUI), CInt((value >> 16) And &HFFUI), CInt((value >> 8) And &HFFUI), CInt(value And &HFFUI))
        End If
        Return Color.Transparent
    End Function

    ''' <summary>
    ''' Splits a hex colour into its transparency (alpha byte) and its opaque colour.
    ''' </summary>
    Public Shared Sub HexStringToARGB(ByVal hex As String, ByRef transparency As Integer, ByRef colour As Color)
        Dim argb As Color = HexStringToARGB(hex)
        transparency = argb.A
        colour = Color.FromArgb(255, argb.R, argb.G, argb.B)
    End Sub

    Private colours As New List(Of Color)

    ''' <summary>
    ''' Fills the palette with distinct colours for rate bands: white for the first (zero) entry,
    ''' then strong colours that stay apart from their neighbours.
    ''' </summary>
    Public Sub NewListOfColor()
        colours = New List(Of Color) From {
            Color.White, Color.Red, Color.Yellow, Color.Lime, Color.Blue, Color.Orange, Color.Cyan,
            Color.Magenta, Color.DarkGreen, Color.Brown, Color.Purple, Color.Gold, Color.Teal,
            Color.Pink, Color.Olive, Color.Navy, Color.Salmon, Color.SkyBlue, Color.Khaki, Color.Gray}
    End Sub

    ''' <summary>
    ''' Fills the palette with steps + 1 blues from very light (entry 0) to dark (entry steps).
    ''' </summary>
    Public Sub NewListOfColorGradiantBlue(ByVal steps As Integer)
        colours = New List(Of Color)
        Dim count As Integer = Math.Max(1, steps)
        For i As Integer = 0 To count
            Dim t As Double = i / count
            colours.Add(Color.FromArgb(CInt(230 - 200 * t), CInt(240 - 180 * t), CInt(255 - 115 * t)))
        Next
    End Sub

    ''' <summary>
    ''' Palette entry index; past the end the palette repeats. An empty palette gives black.
    ''' </summary>
    Public Function GetColor(ByVal index As Integer) As Color
        If colours.Count = 0 Then Return Color.Black
        Return colours(Math.Abs(index) Mod colours.Count)
    End Function
End Class
