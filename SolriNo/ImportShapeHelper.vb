' Picks display colours for DBF rate values. BuildColorList fills a fixed palette of 23 colours.
' CalcNumberOfColors collects a column's distinct trimmed values into Rates and chooses ColorMode.
' GetColorForRate returns the palette colour at a rate's position in Rates as six hex digits, so
' BuildColorList must run first. CalcMinMaxAvgOfDBFColumn gives a column's range and mean from
' ImportHelper.DBaseObject.
Imports System.Drawing
Imports System.Drawing.Drawing2D


Public Class ImportShapeHelper

    ''' <summary>
    ''' Stays ActualRates while Rates holds at most 23 values, one per palette colour, and becomes
    ''' RangeRates beyond that.
    ''' </summary>
    Public Shared ColorMode As ColorModes

    Public Shared Colors As New List(Of Color)
    ''' <summary>
    ''' Holds distinct values as trimmed strings. CalcNumberOfColors appends without clearing, so
    ''' values from earlier calls remain and count toward the 23 limit.
    ''' </summary>
    Public Shared Rates As New List(Of String)



    Public Shared Sub BuildColorList()
        Colors.Clear()
        Colors.Add(Color.Orange)
        Colors.Add(Color.Purple)
        Colors.Add(Color.Blue)
        Colors.Add(Color.Red)
        Colors.Add(Color.Yellow)
        Colors.Add(Color.Green)
        Colors.Add(Color.SandyBrown)
        Colors.Add(Color.Chartreuse)
        Colors.Add(Color.BlueViolet)
        Colors.Add(Color.Brown)
        Colors.Add(Color.Gold)
        Colors.Add(Color.LawnGreen)
        Colors.Add(Color.DarkGreen)
        Colors.Add(Color.RoyalBlue)
        Colors.Add(Color.PowderBlue)
        Colors.Add(Color.SlateBlue)
        Colors.Add(Color.YellowGreen)
        Colors.Add(Color.Orchid)
        Colors.Add(Color.DarkOrchid)
        Colors.Add(Color.Plum)
        Colors.Add(Color.Magenta)
        Colors.Add(Color.Lime)
        Colors.Add(Color.OrangeRed)

    End Sub

    ''' <summary>
    ''' Reads ImportHelper.DBaseObject. Duplicates are found by exact string comparison after
    ''' trimming, so "10" and "10.0" become two entries. The search is linear: n records with k
    ''' distinct values cost about n × k comparisons.
    ''' </summary>
    Public Shared Sub CalcNumberOfColors(ByVal SelectedColumn As Short)
        Dim i, j As Integer
        Dim ColorFound As Boolean
        ColorMode = ColorModes.ActualRates
        For i = 0 To ImportHelper.DBaseObject.DBFRecords.Count - 1
            ColorFound = False
            For j = 0 To Rates.Count - 1
                If Rates(j) = Trim(ImportHelper.DBaseObject.DBFRecords(i).DBFRecordField(SelectedColumn)) Then
                    ColorFound = True
                    Exit For
                End If
            Next
            If ColorFound = False Then
                Rates.Add(Trim(ImportHelper.DBaseObject.DBFRecords(i).DBFRecordField(SelectedColumn)))
            End If
        Next

        If Rates.Count > 23 Then
            ColorMode = ColorModes.RangeRates
        End If
    End Sub
    ''' <summary>
    ''' Same as the overload above, but reads the given table instead of ImportHelper.DBaseObject.
    ''' </summary>
    Public Shared Sub CalcNumberOfColors(ByVal SelectedColumn As Short, ByVal dbfFile As PWDBase)
        Dim i, j As Integer
        Dim ColorFound As Boolean
        ColorMode = ColorModes.ActualRates
        For i = 0 To dbfFile.DBFRecords.Count - 1
            ColorFound = False
            For j = 0 To Rates.Count - 1
                If Rates(j) = Trim(dbfFile.DBFRecords(i).DBFRecordField(SelectedColumn)) Then
                    ColorFound = True
                    Exit For
                End If
            Next
            If ColorFound = False Then
                Rates.Add(Trim(dbfFile.DBFRecords(i).DBFRecordField(SelectedColumn)))
            End If
        Next

        If Rates.Count > 23 Then
            ColorMode = ColorModes.RangeRates
        End If
    End Sub

    ''' <summary>
    ''' Matches numerically, so "10" finds an entry stored as "10.0", and the first match's index
    ''' picks the colour. No match returns "000000".
    ''' </summary>
    Public Shared Function GetColorForRate(ByVal Rate As String) As String
        Dim i As Integer
        For i = 0 To Rates.Count - 1
            If Convert.ToDouble(Rates(i), Globalization.CultureInfo.InvariantCulture) = Convert.ToDouble(Rate) Then
                Return ConvertColorToString(i)
            End If
        Next

        Return "000000"
    End Function

    ''' <summary>
    ''' Hex gives no leading zero, so each channel is padded to two digits: Orange (255, 165, 0)
    ''' gives FF, A5, 0, which becomes "FFA500". Index must fall within the palette.
    ''' </summary>
    Public Shared Function ConvertColorToString(ByVal Index As Short) As String
        Dim R, G, B As String
        R = Hex(Colors(Index).R())
        G = Hex(Colors(Index).G())
        B = Hex(Colors(Index).B())
        If R.Length < 2 Then
            R = "0" & R
        End If
        If G.Length < 2 Then
            G = "0" & G
        End If
        If B.Length < 2 Then
            B = "0" & B
        End If
        Return R & G & B
    End Function
    ''' <summary>
    ''' Makes a single pass over ImportHelper.DBaseObject: the first record seeds min and max, and
    ''' each record adds to the total. Example: 4, 10 and 7 give min 4, max 10, average 7. A
    ''' negative column index changes nothing. With no records, min and max keep their incoming
    ''' values and the average is NaN from 0 / 0.
    ''' </summary>
    Public Shared Sub CalcMinMaxAvgOfDBFColumn(ByVal columnIndex As Long, ByRef MinVal As Double, ByRef MaxVal As Double, ByRef AvgVal As Double)
        Dim currentRate As Double
        Dim totalOfRates As Double = 0
        Dim countOfRates As Long = 0

        If columnIndex >= 0 Then
            For i As Integer = 0 To ImportHelper.DBaseObject.DBFRecords.Count - 1
                currentRate = Convert.ToDouble(ImportHelper.DBaseObject.DBFRecords(i).DBFRecordField(columnIndex))
                If i = 0 Then
                    MinVal = currentRate
                    MaxVal = currentRate
                Else
                    MinVal = Math.Min(MinVal, currentRate)
                    MaxVal = Math.Max(MaxVal, currentRate)
                End If
                totalOfRates += currentRate
                countOfRates += 1
            Next
            AvgVal = totalOfRates / countOfRates

        End If


    End Sub

End Class
