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
End Class
