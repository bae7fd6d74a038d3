' Loads CSV files and comma-separated NMEA logs into class-level row lists, then turns those lists
' into PWXML jobs. Each import function clears its target list and may replace CSVHeaderRow:
' CSVData holds numeric or lab rows and CSVDataString holds text rows. Each Convert function reads
' those shared lists, so an import must run before the matching conversion, and a later import
' overwrites what an earlier one loaded. Helper functions split lines on commas outside double
' quotes and count characters. FindLabColumns records which header columns hold each lab result.
Imports Alriria.Libraries.PWXML.Win32

Public Class CSVDataPCN
    ''' <summary>
    ''' Header names from the most recent import that read a header; imports that skip headers leave
    ''' earlier names in place.
    ''' </summary>
    Public Shared CSVHeaderRow As New CSVHeader
    ''' <summary>
    ''' Rows filled by ImportCSVData and ImportCSVLabData and read by the Boundary, SoilSamples,
    ''' PointData and Conductivity conversions.
    ''' </summary>
    Public Shared CSVData As New List(Of CSVRow)
    ''' <summary>
    ''' Text rows filled by ImportCSVDataWithOptions and ImportCSVGPSLogData and read by
    ''' ConvertCSVDataToGPSLogPwxml.
    ''' </summary>
    Public Shared CSVDataString As New List(Of CSVRowString)

    ''' <summary>
    ''' Returns False if the file can't be opened or any line fails; on failure CSVData keeps the
    ''' rows added before the error.
    ''' </summary>
    Public Shared Function ImportCSVData(Filename As String) As Boolean
        Dim sr As IO.StreamReader
        Try
            sr = New IO.StreamReader(Filename)
        Catch
            Return False
        End Try
        Dim CSVDataParts() As String = Nothing
        Try
            ' Only the rows are cleared, so a file with no header line keeps the header names from
            ' a previous import.
            CSVData.Clear()
            While sr.EndOfStream = False
                ' Plain comma split with no quote handling, so a quoted field that holds a comma
                ' becomes two fields.
                CSVDataParts = sr.ReadLine().Split(",")
                ' A line whose first field is not numeric is taken as a header and replaces the
                ' names, including a blank line, whose single empty field is not numeric, so a
                ' trailing blank line leaves a one-entry empty header.
                If IsNumeric(CSVDataParts(0)) = False Then
                    CSVHeaderRow.Header.Clear()
                    For a = 0 To CSVDataParts.Count - 1
                        CSVHeaderRow.Header.Add(CSVDataParts(a))
                    Next
                Else
                    Dim NewCSVRow As New CSVRow
                    For a = 0 To CSVDataParts.Count - 1
                        ' Non-numeric cells become 0 so each row keeps one value per column:
                        ' "1.5,abc,2" gives 1.5, 0, 2.
                        If IsNumeric(CSVDataParts(a)) Then
                            NewCSVRow.Values.Add(Convert.ToDouble(CSVDataParts(a)))
                        Else
                            NewCSVRow.Values.Add(Convert.ToDouble(0))
                        End If
                    Next
                    CSVData.Add(NewCSVRow)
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
    ''' A double quote toggles the quoted state, commas inside quotes stay in the field, and all
    ''' quotes are removed: a,"b,c",d gives a | b,c | d. Empty middle fields are kept, but a
    ''' trailing empty field is dropped, since the last field is added only when non-empty, so
    ''' "a,b," gives a | b.
    ''' </summary>
    Private Shared Function SplitCSVString(lineData As String) As String()
        Dim returnStringList As New List(Of String)
        Dim newString As String = ""
        Dim inComment As Boolean = False
        For i = 0 To lineData.Count - 1
            If lineData.Chars(i) = Chr(34) Then
                inComment = Not inComment
            End If
            If lineData.Chars(i) = "," And inComment = False Then
                returnStringList.Add(newString.Replace(Chr(34), ""))
                newString = ""
            Else
                newString &= lineData.Chars(i)
            End If
        Next
        If newString <> "" Then
            returnStringList.Add(newString.Replace(Chr(34), ""))
        End If
        Return returnStringList.ToArray
    End Function

    ''' <summary>
    ''' Counts the characters equal to characterToCheck; the importers use it with a double quote to
    ''' spot a quoted field that carries on to the next line.
    ''' </summary>
    Private Shared Function CountChars(lineData As String, characterToCheck As String) As Int16
        Dim returnInt16 As Int16 = 0
        For i = 0 To lineData.Count - 1
            If lineData.Chars(i) = characterToCheck Then
                returnInt16 += 1
            End If
        Next
        Return returnInt16
    End Function

    ''' <summary>
    ''' Counts the characters that differ from characterToCheck; ImportCSVLabData uses a zero result
    ''' to skip empty lines and lines made only of commas.
    ''' </summary>
    Private Shared Function CountNonChars(lineData As String, characterToCheck As String) As Int16
        Dim returnInt16 As Int16 = 0
        For i = 0 To lineData.Count - 1
            If lineData.Chars(i) <> characterToCheck Then
                returnInt16 += 1
            End If
        Next
        Return returnInt16
    End Function

    ''' <summary>
    ''' Text-only import into CSVDataString; when headerRow is True the first line becomes the
    ''' header, otherwise every line becomes a data row.
    ''' </summary>
    Public Shared Function ImportCSVDataWithOptions(filename As String, headerRow As Boolean) As Boolean
        Dim CSVDataPartString As String() = Nothing
        Dim sr As IO.StreamReader
        Try
            sr = New IO.StreamReader(filename)
        Catch
            Return False
        End Try
        Try
            CSVDataString.Clear()
            If headerRow = True Then
                ' The header line is split with quote handling but never joined with following
                ' lines; an empty file gives Nothing here, which makes the split throw and the
                ' function return False.
                Dim CSVLineString As String = sr.ReadLine()
                CSVDataPartString = SplitCSVString(CSVLineString)
                CSVHeaderRow.Header.Clear()
                For a = 0 To CSVDataPartString.Count - 1
                    CSVHeaderRow.Header.Add(CSVDataPartString(a))
                Next
            End If
            While sr.EndOfStream = False
                Dim CSVLineString As String = sr.ReadLine()
                ' Exactly one quote means a quoted field goes on across lines, so later lines are
                ' appended with a space until one holding any quote is read; two or three quotes
                ' on a line do not start joining. Running out of lines inside this loop gives
                ' Nothing, which makes CountChars throw and the import return False.
                If CountChars(CSVLineString, Chr(34)) = 1 Then
                    Dim additionalLineString As String
                    Do
                        additionalLineString = sr.ReadLine()
                        CSVLineString &= " " & additionalLineString
                    Loop Until CountChars(additionalLineString, Chr(34)) > 0
                End If
                CSVDataPartString = SplitCSVString(CSVLineString)
                Dim NewCSVRow As New CSVRowString
                For a = 0 To CSVDataPartString.Count - 1
                    NewCSVRow.Values.Add(CSVDataPartString(a))
                Next
                CSVDataString.Add(NewCSVRow)
            End While
        Catch ex As Exception
            sr.Close()
            Return False
        End Try
        sr.Close()
        Return True
    End Function

    ''' <summary>
    ''' Reads every line, header included, as plain comma-split text with no quote handling, and
    ''' leaves CSVHeaderRow untouched.
    ''' </summary>
    Public Shared Function ImportCSVGPSLogData(Filename As String) As Boolean
        Dim sr As IO.StreamReader
        Try
            sr = New IO.StreamReader(Filename)
        Catch
            Return False
        End Try
        Dim CSVDataParts() As String = Nothing
        Try
            CSVDataString.Clear()
            While sr.EndOfStream = False
                CSVDataParts = sr.ReadLine().Split(",")

                Dim NewCSVRow As New CSVRowString
                For a = 0 To CSVDataParts.Count - 1
                    NewCSVRow.Values.Add(CSVDataParts(a))
                Next
                CSVDataString.Add(NewCSVRow)

            End While
        Catch ex As Exception
            sr.Close()
            Return False
        End Try
        sr.Close()
        Return True
    End Function

    ''' <summary>
    ''' Fills CSVData from a lab results file: the first line with any character other than a comma
    ''' becomes the header, and each later such line becomes a row.
    ''' </summary>
    Public Shared Function ImportCSVLabData(Filename As String) As Boolean
        Dim CSVDataPartString As String() = Nothing
        Dim sr As IO.StreamReader
        Try
            sr = New IO.StreamReader(Filename)
        Catch
            Return False
        End Try
        Dim CSVLineString As String
        Dim additionalLineString As String
        Dim isHeaderRow As Boolean = True
        Try
            ' Only CSVData is cleared here; the header is replaced when the first non-blank line
            ' is read.
            CSVData.Clear()
            While sr.EndOfStream = False
                CSVLineString = sr.ReadLine()
                ' Empty or comma-only lines are skipped, so they neither become the header nor add
                ' rows.
                If CountNonChars(CSVLineString, ",") > 0 Then
                    Dim countDoubleQuotes = CountChars(CSVLineString, Chr(34))
                    ' An odd number of quotes means a quoted field is still open; later lines are
                    ' appended with a space until one holds any quote, so a line with 3 quotes
                    ' followed by a line with 1 gives one joined line with 4.
                    If countDoubleQuotes = 1 OrElse countDoubleQuotes Mod 2 <> 0 Then
                        Do
                            additionalLineString = sr.ReadLine()
                            CSVLineString &= " " & additionalLineString
                        Loop Until CountChars(additionalLineString, Chr(34)) > 0
                    End If
                    CSVDataPartString = SplitCSVString(CSVLineString)
                    If isHeaderRow = True Then
                        CSVHeaderRow.Header.Clear()
                        For Each Item In CSVDataPartString
                            CSVHeaderRow.Header.Add(Item)
                        Next
                        isHeaderRow = False
                    Else
                        Dim NewCSVRow As New CSVRow
                        For Each Item In CSVDataPartString
                            NewCSVRow.Values.Add(Item)
                        Next
                        CSVData.Add(NewCSVRow)
                    End If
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
    ''' Builds a boundary job from CSVData: each row with at least two values adds a point from its
    ''' first two values, and the area is computed only after every point is in.
    ''' </summary>
    Public Shared Function ConvertCSVDataToBoundaryPwxml() As PWXML
        Dim PWXMLData As New PWXML
        PWXMLData.PWXMLHeader.OptypeId = 0
        PWXMLData.PWXMLHeader.OpTypeName = "Boundary"

        PWXMLData.PWXMLHeader.JobId = "-1"
        PWXMLData.PWXMLHeader.FarmId = "-1"
        PWXMLData.PWXMLHeader.FieldId = "-1"
        PWXMLData.PWXMLHeader.ImplementId = "-1"
        PWXMLData.PWXMLHeader.ImplementWidth = 24.0
        PWXMLData.PWXMLHeader.VehicleId = "-1"
        PWXMLData.PWXMLHeader.FormId = "-1"
        PWXMLData.PWXMLHeader.OperatorId = "-1"
        PWXMLData.PWXMLHeader.OperatorName = "From CSV File"
        PWXMLData.PWXMLHeader.Units = 1
        PWXMLData.PWXMLHeader.Country = 0

        PWXMLData.PWXMLHeader.StartOfJob = PWXMLData.ConvertNowToISODateandTime()
        PWXMLData.PWXMLHeader.EndOfJob = PWXMLData.ConvertNowToISODateandTime()

        For i = 0 To CSVData.Count - 1
            If CSVData(i).Values.Count > 1 Then
                PWXMLData.AddPointToJob(CSVData(i).Values(0), CSVData(i).Values(1))
            End If
        Next
        ' JobSizeHa is the polygon area rounded to one decimal place, so 12.36 is stored as 12.4.
        PWXMLData.PWXMLHeader.JobSizeHa = Math.Round(PWXMLData.CalcAreaOfPolygon, 1)
        PWXMLData.CalcExtents()
        Return PWXMLData
    End Function

    ''' <summary>
    ''' Builds a soil-sample point job from CSVData, one point per row with at least two values,
    ''' labelled by its third value or by a running number.
    ''' </summary>
    Public Shared Function ConvertCSVDataToSoilSamplesPwxml() As PWXML
        Dim PWXMLData As New PWXML
        PWXMLData.PWXMLHeader.OptypeId = OperationType.SOIL_SAMPLES
        PWXMLData.PWXMLHeader.OpTypeName = "PointJob"

        PWXMLData.PWXMLHeader.JobId = "-1"
        PWXMLData.PWXMLHeader.FarmId = "-1"
        PWXMLData.PWXMLHeader.FieldId = "-1"
        PWXMLData.PWXMLHeader.ImplementId = "-1"
        PWXMLData.PWXMLHeader.ImplementWidth = 24.0
        PWXMLData.PWXMLHeader.VehicleId = "-1"
        PWXMLData.PWXMLHeader.FormId = "-1"
        PWXMLData.PWXMLHeader.OperatorId = "-1"
        PWXMLData.PWXMLHeader.OperatorName = "From CSV File"
        PWXMLData.PWXMLHeader.Units = 1
        PWXMLData.PWXMLHeader.Country = 0

        PWXMLData.PWXMLHeader.StartOfJob = PWXMLData.ConvertNowToISODateandTime()
        PWXMLData.PWXMLHeader.EndOfJob = PWXMLData.ConvertNowToISODateandTime()
        ' Running label for rows without a third value; it advances only on those rows, so rows
        ' [x,y,A], [x,y], [x,y] get labels A, 1, 2.
        Dim count As Int16 = 1
        For i = 0 To CSVData.Count - 1
            If CSVData(i).Values.Count > 1 Then
                If CSVData(i).Values.Count > 2 Then
                    ' The third value, as text, goes in as the ninth argument, and the arguments
                    ' between are left out.
                    PWXMLData.AddPointToJob(CSVData(i).Values(0), CSVData(i).Values(1), , , , , , , CSVData(i).Values(2).ToString())
                Else
                    PWXMLData.AddPointToJob(CSVData(i).Values(0), CSVData(i).Values(1), , , , , , , count.ToString())
                    count += 1
                End If
            End If
        Next
        PWXMLData.CalcExtents()
        Return PWXMLData
    End Function

    ''' <summary>
    ''' Turns CSVData into a point-values job: the header names from index 2 on become value
    ''' columns, and the first two values of each row give the point position.
    ''' </summary>
    Public Shared Function ConvertCSVDataToPointDataPwxml(Filename As String) As PWXML
        Dim PWXMLData As New PWXML
        PWXMLData.PWXMLHeader.OptypeId = PWXMLOperationType.POINTVALUES
        PWXMLData.PWXMLHeader.OpTypeName = "PointValues"

        PWXMLData.PWXMLHeader.JobId = "-1"
        PWXMLData.PWXMLHeader.FarmId = "-1"
        PWXMLData.PWXMLHeader.FieldId = "-1"
        PWXMLData.PWXMLHeader.ImplementId = "-1"
        PWXMLData.PWXMLHeader.ImplementWidth = 24.0
        PWXMLData.PWXMLHeader.VehicleId = "-1"
        PWXMLData.PWXMLHeader.FormId = "-1"
        PWXMLData.PWXMLHeader.OperatorId = "-1"
        PWXMLData.PWXMLHeader.OperatorName = "From CSV File"
        PWXMLData.PWXMLHeader.OpSubtypename = Filename

        PWXMLData.PWXMLHeader.StartOfJob = PWXMLData.ConvertNowToISODateandTime()
        PWXMLData.PWXMLHeader.EndOfJob = PWXMLData.ConvertNowToISODateandTime()

        ' Header columns 0 and 1 are the position, so value column k matches header column k + 2.
        For i = 2 To CSVHeaderRow.Header.Count - 1
            PWXMLData.AddPointValueColumn(CSVHeaderRow.Header(i))
        Next

        For i = 0 To CSVData.Count - 1
            If CSVData(i).Values.Count > 1 Then
                Dim PointValueID As Long = PWXMLData.AddPointValuePoint(CSVData(i).Values(0), CSVData(i).Values(1))
                For a = 2 To CSVData(i).Values.Count - 1
                    ' Row value a goes to column a - 2: with header X,Y,pH,P, a row's value at
                    ' index 3 is stored in column 1 (P).
                    PWXMLData.SetPointValueValue(PointValueID, a - 2, CSVData(i).Values(a))
                Next
            End If

        Next
        PWXMLData.CalcExtents()
        Return PWXMLData
    End Function

    ''' <summary>
    ''' Takes zero-based column indexes into CSVData rows; every row with at least two values is
    ''' read at all five indexes, so each such row needs them all.
    ''' </summary>
    Public Shared Function ConvertCSVDataToPointDataConductivityPwxml(LongitudeColumn As Int16, LatitudeColumn As Int16, ShallowColumn As Int16, DeepColumn As Int16, AlititudeColumn As Int16) As PWXML
        Dim PWXMLData As New PWXML
        PWXMLData.PWXMLHeader.OptypeId = PWXMLOperationType.POINTVALUES
        PWXMLData.PWXMLHeader.OpTypeName = "PointValues"

        PWXMLData.PWXMLHeader.JobId = "-1"
        PWXMLData.PWXMLHeader.FarmId = "-1"
        PWXMLData.PWXMLHeader.FieldId = "-1"
        PWXMLData.PWXMLHeader.ImplementId = "-1"
        PWXMLData.PWXMLHeader.ImplementWidth = 24.0
        PWXMLData.PWXMLHeader.VehicleId = "-1"
        PWXMLData.PWXMLHeader.FormId = "-1"
        PWXMLData.PWXMLHeader.OperatorId = "-1"
        PWXMLData.PWXMLHeader.OperatorName = "From CSV File"
        PWXMLData.PWXMLHeader.OpSubtypename = "EC Data"

        PWXMLData.PWXMLHeader.StartOfJob = PWXMLData.ConvertNowToISODateandTime()
        PWXMLData.PWXMLHeader.EndOfJob = PWXMLData.ConvertNowToISODateandTime()

        ' The order of these calls fixes the value indexes used below: Shallow 0, Deep 1, Altitude
        ' 2.
        PWXMLData.AddPointValueColumn("Shallow")
        PWXMLData.AddPointValueColumn("Deep")
        PWXMLData.AddPointValueColumn("Altitude")

        For i = 0 To CSVData.Count - 1
            If CSVData(i).Values.Count > 1 Then
                Dim PointValueID As Long = PWXMLData.AddPointValuePoint(CSVData(i).Values(LongitudeColumn), CSVData(i).Values(LatitudeColumn))
                PWXMLData.SetPointValueValue(PointValueID, 0, CSVData(i).Values(ShallowColumn))
                PWXMLData.SetPointValueValue(PointValueID, 1, CSVData(i).Values(DeepColumn))
                PWXMLData.SetPointValueValue(PointValueID, 2, CSVData(i).Values(AlititudeColumn))
            End If

        Next
        PWXMLData.CalcExtents()
        Return PWXMLData
    End Function

    ''' <summary>
    ''' Builds a point job from CSVDataString, which ImportCSVGPSLogData fills; only positions are
    ''' stored and no value columns are added.
    ''' </summary>
    Public Shared Function ConvertCSVDataToGPSLogPwxml(Filename As String) As PWXML
        Dim PWXMLData As New PWXML
        PWXMLData.PWXMLHeader.OptypeId = PWXMLOperationType.POINTVALUES
        PWXMLData.PWXMLHeader.OpTypeName = "PointValues"

        PWXMLData.PWXMLHeader.JobId = "-1"
        PWXMLData.PWXMLHeader.FarmId = "-1"
        PWXMLData.PWXMLHeader.FieldId = "-1"
        PWXMLData.PWXMLHeader.ImplementId = "-1"
        PWXMLData.PWXMLHeader.ImplementWidth = 24.0
        PWXMLData.PWXMLHeader.VehicleId = "-1"
        PWXMLData.PWXMLHeader.FormId = "-1"
        PWXMLData.PWXMLHeader.OperatorId = "-1"
        PWXMLData.PWXMLHeader.OperatorName = "From GPS Log File"
        PWXMLData.PWXMLHeader.OpSubtypename = Filename

        PWXMLData.PWXMLHeader.StartOfJob = PWXMLData.ConvertNowToISODateandTime()
        PWXMLData.PWXMLHeader.EndOfJob = PWXMLData.ConvertNowToISODateandTime()

        For i = 0 To CSVDataString.Count - 1
            If CSVDataString(i).Values.Count > 1 Then
                ' Only $GPGGA sentences with at least six fields are used, and the length checks
                ' leave the converters at least one character after the two or three degree digits
                ' they cut off.
                If CSVDataString(i).Values(0) = "$GPGGA" AndAlso CSVDataString(i).Values.Count > 5 AndAlso CSVDataString(i).Values(2).Length > 2 AndAlso CSVDataString(i).Values(4).Length > 3 Then
                    ' Fields 2 and 3 hold the latitude and its hemisphere, and fields 4 and 5 the
                    ' longitude and its hemisphere; the point ID returned below is not kept.
                    Dim Lat As Double = ConvertNMEALatToDecDeg(CSVDataString(i).Values(2), CSVDataString(i).Values(3))
                    Dim Lon As Double = ConvertNMEALonToDecDeg(CSVDataString(i).Values(4), CSVDataString(i).Values(5))
                    PWXMLData.AddPointValuePoint(Lon, Lat)
                End If

            End If

        Next
        PWXMLData.CalcExtents()
        Return PWXMLData
    End Function


    ''' <summary>
    ''' Expects ddmm.mmmm. For example, "5130.1234" with "N" gives 51 + 30.1234 / 60 = 51.50206.
    ''' Parsing uses the invariant culture, so the decimal separator is a dot.
    ''' </summary>
    Public Shared Function ConvertNMEALatToDecDeg(Lat As String, Direction As String) As Double
        Dim deg As Double = Convert.ToDouble(Left(Lat, 2), System.Globalization.CultureInfo.InvariantCulture)
        Dim min As Double = Convert.ToDouble(Right(Lat, Lat.Length - 2), System.Globalization.CultureInfo.InvariantCulture) / 60
        Dim retDeg As Double = deg + min
        ' Only an exact uppercase "S" makes the result negative; any other direction, an empty one
        ' included, leaves it positive.
        If Direction = "S" Then
            retDeg *= -1
        End If
        Return retDeg
    End Function

    ''' <summary>
    ''' Expects dddmm.mmmm with three degree digits: "00012.5000" with "W" gives 0 + 12.5 / 60 =
    ''' 0.208333, negated to -0.208333. Only an exact "W" negates the result.
    ''' </summary>
    Public Shared Function ConvertNMEALonToDecDeg(Lon As String, Direction As String) As Double
        Dim deg As Double = Convert.ToDouble(Left(Lon, 3), System.Globalization.CultureInfo.InvariantCulture)
        Dim min As Double = Convert.ToDouble(Right(Lon, Lon.Length - 3), System.Globalization.CultureInfo.InvariantCulture) / 60
        Dim retDeg As Double = deg + min
        If Direction = "W" Then
            retDeg *= -1
        End If
        Return retDeg
    End Function

    ''' <summary>
    ''' Zero-based header indexes set by FindLabColumns, or -1 when the header has no matching
    ''' column.
    ''' </summary>
    Public Shared LabResultPCNEggsGColumn As Int16
    Public Shared LabResultDeadCysts100gColumn As Int16
    Public Shared LabResultFullCysts100gColumn As Int16
    Public Shared LabResultHalfFullCysts100gColumn As Int16
    Public Shared LabResultTotalCysts100gColumn As Int16

    Public Shared LabResultDeadCysts200gColumn As Int16
    Public Shared LabResultFullCysts200gColumn As Int16
    Public Shared LabResultHalfFullCysts200gColumn As Int16
    Public Shared LabResultTotalCysts200gColumn As Int16

    Public Shared LabResultGloboderaViableColumn As Int16
    Public Shared LabResultGloboderaNonviableColumn As Int16
    Public Shared LabResultHeteroderaViableColumn As Int16
    Public Shared LabResultHeteroderaNonviableColumn As Int16
    Public Shared LabResultClubRootColumn As Int16

    Public Shared LabResultFieldRefColumn As Int16

    ''' <summary>
    ''' Resets every column index to -1 and then scans CSVHeaderRow, so it must follow an import
    ''' that reads a header, such as ImportCSVLabData.
    ''' </summary>
    Public Shared Function FindLabColumns() As Boolean
        LabResultPCNEggsGColumn = -1
        LabResultDeadCysts100gColumn = -1
        LabResultFullCysts100gColumn = -1
        LabResultHalfFullCysts100gColumn = -1
        LabResultTotalCysts100gColumn = -1
        LabResultDeadCysts200gColumn = -1
        LabResultFullCysts200gColumn = -1
        LabResultHalfFullCysts200gColumn = -1
        LabResultTotalCysts200gColumn = -1
        LabResultGloboderaViableColumn = -1
        LabResultGloboderaNonviableColumn = -1
        LabResultHeteroderaViableColumn = -1
        LabResultHeteroderaNonviableColumn = -1
        LabResultClubRootColumn = -1
        LabResultFieldRefColumn = -1

        For i = 0 To CSVHeaderRow.Header.Count - 1
            ' Each search is a case-insensitive substring match checked against every header, so
            ' when several headers match, the last one wins. "globodera viable cysts" is not
            ' inside "globodera non-viable cysts", so the viable and non-viable searches stay
            ' apart.
            If LCase(CSVHeaderRow.Header(i)).Contains(LCase("PCN Eggs per Gram")) = True Then
                LabResultPCNEggsGColumn = i
            End If
            If LCase(CSVHeaderRow.Header(i)).Contains(LCase("PCN Dead Cysts per 100g")) = True Then
                LabResultDeadCysts100gColumn = i
            End If
            If LCase(CSVHeaderRow.Header(i)).Contains(LCase("PCN Full Cysts per 100g")) = True Then
                LabResultFullCysts100gColumn = i
            End If
            If LCase(CSVHeaderRow.Header(i)).Contains(LCase("PCN Half Full per 100g")) = True Then
                LabResultHalfFullCysts100gColumn = i
            End If
            If LCase(CSVHeaderRow.Header(i)).Contains(LCase("PCN Total Cysts per 100g")) = True Then
                LabResultTotalCysts100gColumn = i
            End If
            If LCase(CSVHeaderRow.Header(i)).Contains(LCase("PCN Dead Cysts per 200g")) = True Then
                LabResultDeadCysts200gColumn = i
            End If
            If LCase(CSVHeaderRow.Header(i)).Contains(LCase("PCN Full Cysts per 200g")) = True Then
                LabResultFullCysts200gColumn = i
            End If
            If LCase(CSVHeaderRow.Header(i)).Contains(LCase("PCN Half Full per 200g")) = True Then
                LabResultHalfFullCysts200gColumn = i
            End If
            If LCase(CSVHeaderRow.Header(i)).Contains(LCase("PCN Total Cysts per 200g")) = True Then
                LabResultTotalCysts200gColumn = i
            End If
            If LCase(CSVHeaderRow.Header(i)).Contains(LCase("Globodera viable cysts")) = True Then
                LabResultGloboderaViableColumn = i
            End If
            If LCase(CSVHeaderRow.Header(i)).Contains(LCase("Globodera non-viable cysts")) = True Then
                LabResultGloboderaNonviableColumn = i
            End If
            If LCase(CSVHeaderRow.Header(i)).Contains(LCase("Heterodera viable cysts")) = True Then
                LabResultHeteroderaViableColumn = i
            End If
            If LCase(CSVHeaderRow.Header(i)).Contains(LCase("Heterodera non-viable cysts")) = True Then
                LabResultHeteroderaNonviableColumn = i
            End If
            If LCase(CSVHeaderRow.Header(i)).Contains(LCase("Club Root")) = True Then
                LabResultClubRootColumn = i
            End If
            ' The field reference column needs an exact match, after quotes are removed, of
            ' "fieldref" or "field name".
            If LCase(CSVHeaderRow.Header(i)).Replace(Chr(34), "") = "fieldref" Or LCase(CSVHeaderRow.Header(i)).Replace(Chr(34), "") = LCase("Field Name") Then
                LabResultFieldRefColumn = i
            End If
        Next

        ' Always returns True, even when no column is found, so callers must check each index for
        ' -1.
        Return True
    End Function
End Class
