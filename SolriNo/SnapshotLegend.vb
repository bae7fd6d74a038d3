Imports System.Globalization
Imports System.IO

''' <summary>
''' The legend of a map or job: parallel lists of colours, labels and (for rate maps) the value
''' each colour stands for. Kept in a ".leg" file beside the job file, one entry a line:
''' "AARRGGBB|value|text" (value empty when the entry has none), invariant culture.
''' </summary>
Public Class SnapshotLegend
    Public colors As New List(Of Color)
    Public text As New List(Of String)
    Public values As New List(Of Double)

    ''' <summary>
    ''' An empty legend. The flag is not used.
    ''' </summary>
    Public Sub New(ByVal readNow As Boolean)
    End Sub

    ''' <summary>
    ''' The legend of the given job or map file, read from its ".leg" file when there is one.
    ''' </summary>
    Public Sub New(ByVal filename As String)
        If Not String.IsNullOrEmpty(filename) Then
            ReadLegend(LegendFileNameFromFilename(filename))
        End If
    End Sub

    Public Function LegendFileNameFromFilename(ByVal filename As String) As String
        Return Path.ChangeExtension(filename, ".leg")
    End Function

    Public Sub ClearAll()
        colors.Clear()
        text.Clear()
        values.Clear()
    End Sub

    Public Sub AddNewTextAndColor(ByVal label As String, ByVal colour As Color)
        colors.Add(colour)
        text.Add(label)
    End Sub

    Public Sub AddNewTextValueAndColour(ByVal label As String, ByVal value As Double, ByVal colour As Color)
        colors.Add(colour)
        text.Add(label)
        values.Add(value)
    End Sub

    Public Function GetNumColours() As Integer
        Return colors.Count
    End Function

    Public Function FindValue(ByVal value As Double) As Boolean
        Return values.Contains(value)
    End Function

    ''' <summary>
    ''' The colour of the entry with this value as "RRGGBB" hex, as job files hold polygon colours;
    ''' "000000" when the legend has no such value.
    ''' </summary>
    Public Function GetColourForValue(ByVal value As Double) As String
        Dim index As Integer = values.IndexOf(value)
        If index < 0 OrElse index >= colors.Count Then Return "000000"
        Return colors(index).R.ToString("X2") & colors(index).G.ToString("X2") & colors(index).B.ToString("X2")
    End Function

    ''' <summary>
    ''' Orders the value entries by value, lowest first, keeping colour, label and value together.
    ''' </summary>
    Public Sub SortTextValues()
        Dim count As Integer = Math.Min(values.Count, Math.Min(colors.Count, text.Count))
        Dim entries = Enumerable.Range(0, count).Select(Function(i) New With {.Colour = colors(i), .Label = text(i), .Value = values(i)}).OrderBy(Function(e) e.Value).ToList()
        For i As Integer = 0 To count - 1
            colors(i) = entries(i).Colour
            text(i) = entries(i).Label
            values(i) = entries(i).Value
        Next
    End Sub

    ''' <summary>
    ''' Writes the legend beside the given file (a job file name or the ".leg" name itself).
    ''' </summary>
    Public Sub WriteLegendFile(ByVal filename As String)
        Dim inv As CultureInfo = CultureInfo.InvariantCulture
        Using writer As New StreamWriter(LegendFileNameFromFilename(filename), False)
            For i As Integer = 0 To colors.Count - 1
                Dim value As String = If(i < values.Count, values(i).ToString("R", inv), "")
                Dim label As String = If(i < text.Count AndAlso text(i) IsNot Nothing, text(i).Replace(vbCr, " ").Replace(vbLf, " "), "")
                writer.WriteLine(colors(i).ToArgb().ToString("X8") & "|" & value & "|" & label)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Replaces the entries with those in the legend file. Returns False (legend left empty) when
    ''' the file is missing or unreadable.
    ''' </summary>
    Public Function ReadLegend(ByVal legendFilename As String) As Boolean
        ClearAll()
        If Not File.Exists(legendFilename) Then Return False
        Dim inv As CultureInfo = CultureInfo.InvariantCulture
        For Each line In File.ReadAllLines(legendFilename)
            If line = "" Then Continue For
            Dim parts() As String = line.Split(New Char() {"|"c}, 3)
            Dim argb As Integer
            If parts.Length < 3 OrElse Not Integer.TryParse(parts(0), NumberStyles.HexNumber, inv, argb) Then
                ClearAll()
                Return False
            End If
            colors.Add(Color.FromArgb(argb))
            If parts(1) <> "" Then values.Add(Double.Parse(parts(1), inv))
            text.Add(parts(2))
        Next
        Return True
    End Function
End Class
