' Reads a text file of checksummed lines into one string, each accepted line followed by "¬". A
' line passes when its last two characters equal the XOR of every character before its last four,
' as two upper-case hex digits; failing lines are dropped, and passing ones lose those four
' characters. Lines starting with "H" get an empty third "|" field filled in.
Imports System.IO

Public Class PWTxtFile
    Shared Function ReadTxtFile(Filename As String) As String
        'reads in a txt file and transformes it into a ASCII0 format optimised for psate
        Dim outstring As String = ""
        Dim LineSep As String = "¬"
        Dim linedata As String = ""
        Dim sr As StreamReader
        Try
            ' A failure to open, or any exception while reading, gives an empty string rather than
            ' partial output.
            sr = New StreamReader(Filename)
        Catch
            Return ""
        End Try


        Try
            Do
                linedata = CheckCheckSum(sr.ReadLine)
                If Not linedata = ("") Then
                    If Left(linedata, 1) = "H" Then linedata = CheckVehicleName(linedata)
                    outstring += linedata + LineSep
                End If
            Loop Until sr.EndOfStream
        Catch
            sr.Close()
            Return ""
        End Try
        sr.Close()
        Return outstring
    End Function

    Private Shared Function CheckCheckSum(linedata As String) As String

        Dim index As Short
        Dim cksum As Byte
        Dim cksumstr As String
        Dim StrSum As String = ""

        ' For "AB**03", A xor B is 03, which matches, so "AB" is returned.
        For index = 0 To linedata.Count - 5
            cksum = cksum Xor Convert.ToByte(linedata(index))
        Next
        cksumstr = Hex(cksum)
        If cksumstr.Length = 1 Then cksumstr = "0" & cksumstr
        If Right(linedata, 2) = cksumstr Then
            StrSum = Left(linedata, linedata.Length - 4)
        End If
        Return StrSum
    End Function
    Private Shared Function CheckVehicleName(linedata As String) As String

        Dim SplitString() As String
        Dim outstring As String = ""

        SplitString = linedata.Split("|")
        ' A line with fewer than three fields throws, which ReadTxtFile turns into an empty
        ' result.
        If SplitString(2) = "" Then SplitString(2) = "Unknown Vehicle"

        For index = 0 To SplitString.Count - 1
            If Not index = 0 Then outstring += "|"
            outstring += SplitString(index)
        Next
        ' ReadTxtFile adds its own separator as well, so these lines end with two.
        outstring += "¬"
        Return outstring
    End Function
End Class
