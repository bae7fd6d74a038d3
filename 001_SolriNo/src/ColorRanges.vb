Imports System.Globalization
Imports System.IO

''' <summary>
''' The colour schemes in use, kept in ColorRangeList and saved to a text file. The file holds
''' one block per scheme: a line "RANGE|name|decimals|standard deviation|show percentage|method|
''' colours", then one line per band "ARGB hex|lower|upper|text", lowest band first. Numbers use
''' the invariant culture.
''' </summary>
Public Module ColorRanges
    Public ColorRangeList As New List(Of ColorRangeType)

    ''' <summary>
    ''' Index of the first scheme with this name (case-insensitive), or -1.
    ''' </summary>
    Public Function FindColorRangeByName(ByVal name As String) As Short
        For i As Integer = 0 To ColorRangeList.Count - 1
            If String.Equals(ColorRangeList(i).Name, name, StringComparison.OrdinalIgnoreCase) Then
                Return CShort(i)
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' The colour of the band holding the value. A value below the lowest band takes the lowest
    ''' band's colour and one above the highest takes the highest's. An unknown scheme or a scheme
    ''' with no bands gives Color.Empty.
    ''' </summary>
    Public Function GetColorForValue(ByVal colorRangeIndex As Integer, ByVal value As Double) As Color
        If colorRangeIndex < 0 OrElse colorRangeIndex >= ColorRangeList.Count Then Return Color.Empty
        Dim bands As List(Of IndicyType) = ColorRangeList(colorRangeIndex).IndicyValues
        If bands.Count = 0 Then Return Color.Empty
        For Each band In bands
            If value >= band.LowerValue AndAlso value <= band.UpperValue Then
                Return band.RangeColor
            End If
        Next
        Dim lowest As IndicyType = bands.OrderBy(Function(b) b.LowerValue).First()
        If value < lowest.LowerValue Then Return lowest.RangeColor
        ' Between two bands (a gap such as 24.99 to 25) the band starting below the value wins.
        Dim below = bands.Where(Function(b) b.LowerValue <= value).OrderByDescending(Function(b) b.LowerValue).FirstOrDefault()
        Return If(below IsNot Nothing, below.RangeColor, lowest.RangeColor)
    End Function

    ''' <summary>
    ''' Saves under the program's data folder.
    ''' </summary>
    Public Sub SaveColorRanges(ByVal filename As String)
        SaveColorRangesWithFullPath(Path.Combine(FileHelper.DataFolder, filename))
    End Sub

    Public Sub SaveColorRangesWithFullPath(ByVal fullPath As String)
        Dim inv As CultureInfo = CultureInfo.InvariantCulture
        Using writer As New StreamWriter(fullPath, False)
            For Each range In ColorRangeList
                writer.WriteLine(String.Join("|", "RANGE", Clean(range.Name), range.NumDecimals.ToString(inv),
                                             range.StandardDeviation.ToString("R", inv), range.ShowPercentageInResults.ToString(),
                                             CInt(range.ColorRangeMethod).ToString(inv), range.NumColors.ToString(inv)))
                For Each band In range.IndicyValues
                    writer.WriteLine(String.Join("|", band.RangeColor.ToArgb().ToString("X8"), band.LowerValue.ToString("R", inv),
                                                 band.UpperValue.ToString("R", inv), Clean(band.Text)))
                Next
            Next
        End Using
    End Sub

    Private Function Clean(ByVal text As String) As String
        If text Is Nothing Then Return ""
        Return text.Replace("|", "/").Replace(vbCr, " ").Replace(vbLf, " ")
    End Function
End Module
