''' <summary>
''' The last CSV file read, shared by the whole program: point and boundary files go into
''' CSVDataString (every cell as text), lab result files into CSVData (header in CSVHeaderRow).
''' FindLabColumns then finds which column holds which result. The PCN lab files have their own
''' holder, CSVDataPCN.
''' </summary>
Public Class CSVData
    Public Shared CSVHeaderRow As New CSVHeader
    Public Shared CSVData As New List(Of CSVRow)
    Public Shared CSVDataString As New List(Of CSVRowString)

    ''' <summary>
    ''' Zero-based header positions set by FindLabColumns. A value of -1 means the heading was not
    ''' found.
    ''' </summary>
    Public Shared LabResultSampleRefColumn As Int16 = -1
    Public Shared LabResultFieldRefColumn As Int16 = -1
    Public Shared LabResultpHColumn As Int16 = -1
    Public Shared LabResultPColumn As Int16 = -1
    Public Shared LabResultKColumn As Int16 = -1
    Public Shared LabResultMgColumn As Int16 = -1
    Public Shared LabResultOMColumn As Int16 = -1
    Public Shared LabResultOM2Column As Int16 = -1

    ''' <summary>
    ''' Splits on commas outside double quotes and drops the quotes, so "1,2",3 gives {1,2} and {3}.
    ''' </summary>
    Private Shared Function SplitCSVString(lineData As String) As String()
        Dim fields As New List(Of String)
        Dim current As New System.Text.StringBuilder
        Dim inQuotes As Boolean = False
        For Each c As Char In lineData
            If c = """"c Then
                inQuotes = Not inQuotes
            ElseIf c = ","c AndAlso Not inQuotes Then
                fields.Add(current.ToString())
                current.Clear()
            Else
                current.Append(c)
            End If
        Next
        fields.Add(current.ToString())
        Return fields.ToArray()
    End Function

    Private Shared Function CountQuotes(lineData As String) As Integer
        Return lineData.Count(Function(c) c = """"c)
    End Function

    ''' <summary>
    ''' Reads the next record: a line whose quotes are unbalanced goes on over the following lines,
    ''' joined with a space, until they balance.
    ''' </summary>
    Private Shared Function ReadRecord(sr As IO.StreamReader) As String
        Dim line As String = sr.ReadLine()
        While CountQuotes(line) Mod 2 <> 0 AndAlso Not sr.EndOfStream
            line &= " " & sr.ReadLine()
        End While
        Return line
    End Function

    ''' <summary>
    ''' Keeps every cell as text in CSVDataString. The first line is taken as the header only when
    ''' headerRow is True. Returns False if the file cannot be opened or read.
    ''' </summary>
    Public Shared Function ImportCSVDataWithOptions(filename As String, headerRow As Boolean) As Boolean
        Dim sr As IO.StreamReader
        Try
            sr = New IO.StreamReader(filename)
        Catch
            Return False
        End Try
        Try
            CSVDataString.Clear()
            CSVHeaderRow.Header.Clear()
            If headerRow AndAlso Not sr.EndOfStream Then
                CSVHeaderRow.Header.AddRange(SplitCSVString(ReadRecord(sr)))
            End If
            While Not sr.EndOfStream
                Dim line As String = ReadRecord(sr)
                ' Blank lines and lines of empty cells, as spreadsheets export them, are no records.
                If line.Replace(",", "").Trim() = "" Then Continue While
                Dim row As New CSVRowString
                row.Values.AddRange(SplitCSVString(line))
                CSVDataString.Add(row)
            End While
        Catch ex As Exception
            sr.Close()
            Return False
        End Try
        sr.Close()
        Return True
    End Function

    ''' <summary>
    ''' Reads a lab results file: the first line with any cell filled is the header, every later
    ''' such line a result row (cells kept as text). Lines of empty cells, as spreadsheets export
    ''' them, are skipped. Returns False if the file cannot be opened or read.
    ''' </summary>
    Public Shared Function ImportCSVLabData(filename As String) As Boolean
        Dim sr As IO.StreamReader
        Try
            sr = New IO.StreamReader(filename)
        Catch
            Return False
        End Try
        Try
            CSVData.Clear()
            CSVHeaderRow.Header.Clear()
            Dim isHeaderRow As Boolean = True
            While Not sr.EndOfStream
                Dim line As String = ReadRecord(sr)
                If line.Replace(",", "").Trim() = "" Then Continue While
                Dim cells As String() = SplitCSVString(line)
                If isHeaderRow Then
                    CSVHeaderRow.Header.AddRange(cells)
                    isHeaderRow = False
                Else
                    Dim row As New CSVRow
                    For Each cell In cells
                        row.Values.Add(cell.Trim())
                    Next
                    ' Short rows are padded, so every header column can be read from every row.
                    While row.Values.Count < CSVHeaderRow.Header.Count
                        row.Values.Add("")
                    End While
                    CSVData.Add(row)
                End If
            End While
        Catch ex As Exception
            sr.Close()
            Return False
        End Try
        sr.Close()
        Return True
    End Function

    ''' <summary>
    ''' Finds the lab result columns in the header, by heading (any case, quotes and spaces around
    ''' ignored, a unit in brackets after the name allowed, e.g. "P (mg/l)"). When several headings
    ''' match, the first one wins; a second organic matter column becomes LabResultOM2Column.
    ''' Returns True when at least one of the pH, P, K and Mg columns was found.
    ''' </summary>
    Public Shared Function FindLabColumns() As Boolean
        LabResultSampleRefColumn = -1
        LabResultFieldRefColumn = -1
        LabResultpHColumn = -1
        LabResultPColumn = -1
        LabResultKColumn = -1
        LabResultMgColumn = -1
        LabResultOMColumn = -1
        LabResultOM2Column = -1

        For i As Int16 = 0 To CShort(CSVHeaderRow.Header.Count - 1)
            Dim heading As String = HeadingName(CSVHeaderRow.Header(i))
            Select Case heading
                Case "sampleref", "sample ref", "sample reference", "sample id", "sample no", "sample number", "sample"
                    If LabResultSampleRefColumn = -1 Then LabResultSampleRefColumn = i
                Case "fieldref", "field ref", "field name", "field"
                    If LabResultFieldRefColumn = -1 Then LabResultFieldRefColumn = i
                Case "ph", "soil ph", "ph value"
                    If LabResultpHColumn = -1 Then LabResultpHColumn = i
                Case "p", "phosphorus", "phosphate", "p index"
                    If LabResultPColumn = -1 Then LabResultPColumn = i
                Case "k", "potassium", "potash", "k index"
                    If LabResultKColumn = -1 Then LabResultKColumn = i
                Case "mg", "magnesium", "mg index"
                    If LabResultMgColumn = -1 Then LabResultMgColumn = i
                Case "om", "organic matter", "om%", "om %", "organic matter %", "loi", "organic matter loi", "om loi"
                    If LabResultOMColumn = -1 Then
                        LabResultOMColumn = i
                    ElseIf LabResultOM2Column = -1 Then
                        LabResultOM2Column = i
                    End If
            End Select
        Next

        Return LabResultpHColumn <> -1 OrElse LabResultPColumn <> -1 OrElse
               LabResultKColumn <> -1 OrElse LabResultMgColumn <> -1
    End Function

    ''' <summary>
    ''' "P (mg/l)" and " ""P"" " both give "p".
    ''' </summary>
    Private Shared Function HeadingName(heading As String) As String
        Dim name As String = heading.Replace("""", "").Trim().ToLowerInvariant()
        Dim bracket As Integer = name.IndexOfAny({"("c, "["c})
        If bracket > 0 Then name = name.Substring(0, bracket).Trim()
        Return name
    End Function
End Class
