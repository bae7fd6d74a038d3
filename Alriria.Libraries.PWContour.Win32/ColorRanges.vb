Imports System.Globalization
Imports System.IO

''' <summary>
''' One colour band of a colour range: values from LowerValue to UpperValue take RangeColor.
''' </summary>
Public Class IndicyType
    Public LowerValue As Double
    Public UpperValue As Double
    Public RangeColor As Color
    Public Text As String = ""

    Public Sub New()
    End Sub

    Public Sub New(ByVal rangeColor As Color, ByVal lowerValue As Double, ByVal upperValue As Double, ByVal text As String)
        Me.RangeColor = rangeColor
        Me.LowerValue = lowerValue
        Me.UpperValue = upperValue
        Me.Text = text
    End Sub
End Class

''' <summary>
''' A named set of colour bands, lowest band first.
''' </summary>
Public Class ColorRangeType
    Public Name As String = ""
    Public NumDecimals As Integer
    Public StandardDeviation As Double
    Public ShowPercentageInResults As Boolean
    Public ColorRangeMethod As ColorRangeMethodType
    Public NumColors As Integer
    Public IndicyValues As New List(Of IndicyType)
End Class

''' <summary>
''' The colour ranges in use, and their file. The file is text, one line per range
''' (RANGE|name|decimals|standard deviation|show percentage|method|colour count) followed by one
''' line per band (BAND|lower|upper|RRGGBB|text), numbers in invariant form.
''' </summary>
Public Module ColorRanges

    Public ColorRangeList As New List(Of ColorRangeType)

    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

    ''' <summary>
    ''' Replaces ColorRangeList with the ranges in the file. Returns False when it can't be read.
    ''' </summary>
    Public Function LoadColorRanges(ByVal filename As String) As Boolean
        Dim lines() As String
        Try
            lines = File.ReadAllLines(filename)
        Catch ex As Exception
            Return False
        End Try
        ColorRangeList.Clear()
        Dim current As ColorRangeType = Nothing
        For Each line As String In lines
            Dim parts() As String = line.Split("|"c)
            If parts(0) = "RANGE" AndAlso parts.Length >= 7 Then
                current = New ColorRangeType
                current.Name = parts(1)
                current.NumDecimals = Integer.Parse(parts(2), Inv)
                current.StandardDeviation = Double.Parse(parts(3), Inv)
                current.ShowPercentageInResults = Boolean.Parse(parts(4))
                current.ColorRangeMethod = CType(Integer.Parse(parts(5), Inv), ColorRangeMethodType)
                current.NumColors = Integer.Parse(parts(6), Inv)
                ColorRangeList.Add(current)
            ElseIf parts(0) = "BAND" AndAlso parts.Length >= 4 AndAlso current IsNot Nothing Then
                Dim band As New IndicyType
                band.LowerValue = Double.Parse(parts(1), Inv)
                band.UpperValue = Double.Parse(parts(2), Inv)
                band.RangeColor = Color.FromArgb(255, Color.FromArgb(Integer.Parse(parts(3), NumberStyles.HexNumber, Inv)))
                If parts.Length > 4 Then band.Text = parts(4)
                current.IndicyValues.Add(band)
            End If
        Next
        Return True
    End Function

    Public Function SaveColorRangesWithFullPath(ByVal filename As String) As Boolean
        Try
            Using w As New StreamWriter(filename, False)
                For Each range As ColorRangeType In ColorRangeList
                    w.WriteLine(String.Join("|", "RANGE", range.Name, range.NumDecimals.ToString(Inv), range.StandardDeviation.ToString("R", Inv),
                                            range.ShowPercentageInResults.ToString(), CInt(range.ColorRangeMethod).ToString(Inv), range.NumColors.ToString(Inv)))
                    For Each band As IndicyType In range.IndicyValues
                        w.WriteLine(String.Join("|", "BAND", band.LowerValue.ToString("R", Inv), band.UpperValue.ToString("R", Inv),
                                                (band.RangeColor.ToArgb() And &HFFFFFF).ToString("X6"), If(band.Text, "").Replace("|", " ")))
                    Next
                Next
            End Using
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Saves to filename in the current folder.
    ''' </summary>
    Public Function SaveColorRanges(ByVal filename As String) As Boolean
        Return SaveColorRangesWithFullPath(Path.Combine(Directory.GetCurrentDirectory(), filename))
    End Function

    ''' <summary>
    ''' The index of the range with this name (case ignored), or -1.
    ''' </summary>
    Public Function FindColorRangeByName(ByVal name As String) As Short
        For i As Integer = 0 To ColorRangeList.Count - 1
            If String.Equals(ColorRangeList(i).Name, name, StringComparison.OrdinalIgnoreCase) Then Return CShort(i)
        Next
        Return -1
    End Function

    ''' <summary>
    ''' The RRGGBB colour of the band holding value: the highest band whose LowerValue is at most
    ''' value; the lowest band below that. "" when the range does not exist or has no bands.
    ''' </summary>
    Public Function GetColorForValue(ByVal rangeIndex As Integer, ByVal value As Double) As String
        If rangeIndex < 0 OrElse rangeIndex >= ColorRangeList.Count Then Return ""
        Dim bands As List(Of IndicyType) = ColorRangeList(rangeIndex).IndicyValues
        If bands.Count = 0 Then Return ""
        Dim found As IndicyType = bands(0)
        For Each band As IndicyType In bands
            If value >= band.LowerValue Then found = band
        Next
        Return (found.RangeColor.ToArgb() And &HFFFFFF).ToString("X6")
    End Function

End Module
