' Helpers for the shapefile code: swapping 32-bit values between byte orders by way of hex
' strings, writing zero padding, and cutting or padding strings to a fixed width.
Imports System.IO

Module Utils
    ''' <summary>
    ''' Hex of a negative value widened to Long has 16 digits, so the leading FFFFFFFF is cut to
    ''' keep the low 32 bits; the 8 digits are then reversed by byte, 9994 going from 0000270A to
    ''' 0A270000.
    ''' </summary>
    Public Function ByteSwap32(lngNumber As Long) As Long

        Dim HEX8 As String
        HEX8 = Hex(lngNumber)

        'if hexvalue is over FFFFFFFF then strip leading bytes

        If Left(HEX8, 8).ToLower = "ffffffff" Then HEX8 = Right(HEX8, 8)

        If Len(HEX8) < 8 Then HEX8 = New String("0"c, 8 - Len(HEX8)) + HEX8
        Dim HEX8str As String
        HEX8str = Right(HEX8, 2) + Mid(HEX8, 5, 2) + Mid(HEX8, 3, 2) + Left(HEX8, 2)

        ByteSwap32 = CLng("&H" + HEX8str)

    End Function
    Public Function WriteInt32Swap(ByVal int As Long, ByRef writer As BinaryWriter) As Long
        Dim hexvalue As String
        Dim hexswap As String
        Dim index As Integer

        Try


            hexvalue = Hex(int)
            hexswap = Hex(int)
            ' Pads to 8 hex digits and writes the pairs high byte first, so 9994 (270A) goes out
            ' as 00 00 27 0A.
            For index = hexvalue.Length To 7
                hexswap = "0" + hexswap
            Next
            writer.Write(Convert.ToByte(CInt("&H" + Left(hexswap, 2))))
            writer.Write(Convert.ToByte(CInt("&H" + Mid(hexswap, 3, 2))))
            writer.Write(Convert.ToByte(CInt("&H" + Mid(hexswap, 5, 2))))
            writer.Write(Convert.ToByte(CInt("&H" + Right(hexswap, 2))))

        Catch ex As Exception
            Return Convert.ToInt32(int)
        End Try

    End Function
    Public Sub WriteEmptyBytes(ByRef writer As BinaryWriter, Length As Integer)
        Dim index As Integer
        For index = 1 To Length
            ' Convert.ToByte("0") parses the text, giving a zero byte.
            writer.Write(Convert.ToByte("0"))
        Next
    End Sub
    Public Function GetFixedLengthString(input As String, length As Integer) As String
        Dim fixedLengthString As String = String.Empty

        ' Null or empty input gives length spaces; longer input is cut, shorter is padded on the
        ' right.
        If String.IsNullOrEmpty(input) Then
            fixedLengthString = New String(" "c, length)
        ElseIf input.Length > length Then
            fixedLengthString = input.Substring(0, length)
        Else
            fixedLengthString = input.PadRight(length)
        End If

        Return fixedLengthString
    End Function
End Module
