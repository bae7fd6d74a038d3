Option Compare Text

Imports System.IO

''' <summary>
''' Every function here shares this module's state, so calls must follow the data they need.
''' ReadBoundaryXML sets the grid bounds. A ConvertXML function uses those bounds and sets GridSize.
''' The scripts and BuildGStatGrid use GridSize. ReadResultsFromGStat needs result.txt and the
''' grid's column count.
''' </summary>
Module GStat
#Const realfiltvalues = True

	''' <summary>
	''' One whole-number bin built by the Z filter subs: value holds the integer the bin covers and
	''' count the number of samples whose tenths fell in it.
	''' </summary>
	Structure Histogram
		Dim value As Integer
		Dim count As Integer
	End Structure

    ''' <summary>
    ''' Corners of the boundary box in map units, widened by a margin when the boundary is read;
    ''' every x and y written to data.txt and samples.txt is an offset from GridMinX and GridMinY.
    ''' </summary>
    Dim GridMinX As Double
    Dim GridMinY As Double
    Dim GridMaxX As Double
    Dim GridMaxY As Double
    ''' <summary>
    ''' Edge of one grid cell in map units, always whole because both ConvertXML functions round it;
    ''' BuildGStatGrid steps by it, so it must be above zero before that call.
    ''' </summary>
    Dim GridSize As Double
    ''' <summary>
    ''' Colours(i) is a 0xRRGGBB value paired with the threshold in Range(i); most paths ReDim both
    ''' with upper bound ColourCount, so each then holds ColourCount + 1 entries.
    ''' </summary>
    Public Colours() As Long
    Public Range() As Double

    ''' <summary>
    ''' Decimals of the value slots: BuildZFilter fixes it at 1, giving slots of 0.1, while
    ''' BuildZFilterCustom uses whatever value it holds when called.
    ''' </summary>
    Public NumDecimals As Integer
    Public ColourCount As Integer
    Public ColumnName As String
    ''' <summary>
    ''' Percentage of the sample count that the range builders take as tr and remove twice from the
    ''' total before splitting the rest into bands.
    ''' </summary>
    Public FilterPercentage As Double
    ''' <summary>
    ''' Inclusive value window set by the Z filter subs; ConvertXMLToGStatDataFile writes only
    ''' samples whose value lies inside it.
    ''' </summary>
    Dim FiltMinZ As Double
    Dim FiltMaxZ As Double

    ''' <summary>
    ''' Header fields copied from the most recent point-value file read by either ConvertXML
    ''' function.
    ''' </summary>
    Public CustomerId As String
    Public CustomerName As String
    Public FarmName As String
    Public FarmId As String
    Public FieldName As String
    Public FieldId As String
    Public LayerName As String
    Public OperatorName As String
    Public Crop As String
    Public EndDate As String
    Public RootPathToUse As String

    Const eol As String = vbCrLf

    ''' <summary>
    ''' Stays loaded after a boundary read so that BuildGStatGrid can test each grid node against
    ''' the boundary with InPoly.
    ''' </summary>
    Public myPWXMLBoundary As New Alriria.Libraries.PWXML.Win32.PWXML

    ''' <summary>
    ''' Writes the command file for an inverse distance run: gstat reads x, y and value columns from
    ''' data.txt, predicts at the x, y pairs in samples.txt using up to 50 samples each, and writes
    ''' result.txt for ReadResultsFromGStat.
    ''' </summary>
    Public Function CreateScriptInverseDistance() As Boolean
        Dim strw As StreamWriter

        Try
            ' Every file here is opened by bare name, so it lives in the process's current
            ' directory and each call overwrites the last one.
            strw = New StreamWriter("gstat.cmd")
        Catch ex As Exception
            Return False
        End Try

        Try
            strw.WriteLine("data(data):'data.txt', x=1, y=2, v=3, max=50;")
            strw.WriteLine("data(): 'samples.txt', x=1, y=2;")
            strw.WriteLine("set output = 'result.txt';")
            ' Inverse distance power; a higher value gives nearer samples more weight.
            strw.WriteLine("set idp = 4.0;")
            ' GridSize is whole, so the block size is written with no decimal part.
            strw.WriteLine("blocksize: dx = {0}, dy = {0};", GridSize)
        Catch ex As Exception
            strw.Close()
            Return False
        End Try

        strw.Close()
        Return True
    End Function

    ''' <summary>
    ''' Uses the same files as CreateScriptInverseDistance but asks gstat for kriging with a
    ''' spherical variogram whose starting values are fixed in the script.
    ''' </summary>
    Public Function CreateScriptKriging() As Boolean
        Dim strw As StreamWriter

        Try
            strw = New StreamWriter("gstat.cmd")
        Catch ex As Exception
            Return False
        End Try

        Try
            strw.WriteLine("data(data):'data.txt', x=1, y=2, v=3, average, max=50;")
            strw.WriteLine("variogram(data): 10000 Sph(800);")
            strw.WriteLine("set fit=2;")
            strw.WriteLine("data(): 'samples.txt', x=1, y=2;")
            strw.WriteLine("set output = 'result.txt';")
            strw.WriteLine("blocksize: dx = {0}, dy = {0};", GridSize)
        Catch ex As Exception
            strw.Close()
            Return False
        End Try

        strw.Close()
        Return True
    End Function

    ''' <summary>
    ''' Reads a point-value file, picks the named column, builds a value window from the samples,
    ''' and writes each sample inside that window to data.txt as an offset x, y and value line. It
    ''' then derives GridSize. It returns False if data.txt can't be opened, if the file fails to
    ''' load, or if any step in between throws.
    ''' </summary>
    Public Function ConvertXMLToGStatDataFile(ByVal filename As String, ByVal ColName As String, ByVal ColCount As Integer, ByVal FiltPercentage As Double, ByVal CentralPercentage As Single, ByVal MostAgressiveFilter As Boolean, ByVal CustomZFilter As Boolean, ByRef CustomMinZ As Double, ByRef CustomMaxZ As Double) As Boolean
        Dim mypwxml As New Alriria.Libraries.PWXML.Win32.PWXML
        Dim lngi As Long
        Dim sngx As Double
        Dim sngy As Double
        Dim gridx As Double
        Dim gridy As Double
        Dim column As Integer
        Dim strw As StreamWriter

        ' BuildZFilter and BuildColourSchemeOnResult read these module fields later, so they are
        ' set before either of them runs.
        ColumnName = ColName
        ColourCount = ColCount
        FilterPercentage = FiltPercentage

        Try
            strw = New StreamWriter("data.txt")
        Catch ex As Exception
            Return False
        End Try

        ' If loading fails, data.txt is closed empty, since the writer has already truncated it.
        If mypwxml.LoadXMLFile(filename) Then
            Try
                mypwxml.ReadPointValueJob()
                CustomerId = mypwxml.PWXMLHeader.CustomerId
                CustomerName = mypwxml.PWXMLHeader.CustomerName
                FarmName = mypwxml.PWXMLHeader.FarmName
                FarmId = mypwxml.PWXMLHeader.FarmId
                FieldName = mypwxml.PWXMLHeader.FieldName
                FieldId = mypwxml.PWXMLHeader.FieldId
                Crop = mypwxml.PWXMLHeader.Crop
                EndDate = mypwxml.PWXMLHeader.EndOfJob
                LayerName = mypwxml.PWXMLHeader.OpSubtypename
                OperatorName = mypwxml.PWXMLHeader.OperatorName

                column = mypwxml.FindPointValueColumn(ColumnName)

                ' Both Z filter subs assign GridData.MinZ and MaxZ afresh, so the values passed
                ' here last only until one of them runs.
                mypwxml.CalcMinMaxOfPointValueColumn(GridData.MinZ, GridData.MaxZ, column)

                ' The custom sub takes CustomMinZ and CustomMaxZ as the window; the other derives
                ' a window from the data and hands it back to the caller through these ByRef
                ' arguments.
                If CustomZFilter Then
                    BuildZFilterCustom(mypwxml, column, CentralPercentage, MostAgressiveFilter, CustomMinZ, CustomMaxZ)
                Else
                    BuildZFilter(mypwxml, column, CentralPercentage, MostAgressiveFilter, CustomMinZ, CustomMaxZ)
                End If

                For lngi = 0 To mypwxml.PWXMLPointValues.PointValuesCount - 1
                    ' Both ends are inclusive, so a value equal to FiltMaxZ is written.
                    If mypwxml.PWXMLPointValues.PointValues(lngi).Values(column) >= FiltMinZ And mypwxml.PWXMLPointValues.PointValues(lngi).Values(column) <= FiltMaxZ Then
                        Call GPSUtils.ConvertGPSToMap(mypwxml.PWXMLPointValues.PointValues(lngi).Point.Longitude, mypwxml.PWXMLPointValues.PointValues(lngi).Point.Latitude, sngx, sngy)

                        ' Offsets from the padded corner put the samples in the same frame as the
                        ' nodes BuildGStatGrid writes to samples.txt.
                        gridx = sngx - GridMinX
                        gridy = sngy - GridMinY

                        ' Offsets are rounded to one decimal; the value is written as read.
                        strw.WriteLine("{0} {1} {2}", Math.Round(gridx, 1), Math.Round(gridy, 1), mypwxml.PWXMLPointValues.PointValues(lngi).Values(column))
                    End If
                Next

                mypwxml.ReleaseXMLFile()
            Catch ex As Exception
                strw.Close()
                Return False
            End Try
            strw.Close()
        Else
            strw.Close()
            Return False
        End If

        ' The cell size is 1.25% of the shorter side of the padded box, rounded to whole map
        ' units. For example, a 2000 by 3000 box gives 25. Halving both sides before comparing
        ' does not change which side is shorter.
        If (GridMaxX - GridMinX) * 0.5 / 100 < (GridMaxY - GridMinY) * 0.5 / 100 Then
            GridSize = Math.Round((GridMaxX - GridMinX) * 1.25 / 100, 0)
        Else
            GridSize = Math.Round((GridMaxY - GridMinY) * 1.25 / 100, 0)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Works like ConvertXMLToGStatDataFile but builds no value window and writes every sample, so
    ''' FiltMinZ, FiltMaxZ, Colours and Range keep what they held.
    ''' </summary>
    Public Function ConvertXMLToGStatDataFileInverseDistance(ByVal filename As String, ByVal ColName As String, ByVal ColCount As Integer, ByVal FiltPercentage As Double, ByVal CentralPercentage As Single, ByVal MostAgressiveFilter As Boolean) As Boolean
        Dim mypwxml As New Alriria.Libraries.PWXML.Win32.PWXML
        Dim lngi As Long
        Dim sngx As Double
        Dim sngy As Double
        Dim gridx As Double
        Dim gridy As Double
        Dim column As Integer
        Dim strw As StreamWriter

        ColumnName = ColName
        ColourCount = ColCount
        FilterPercentage = FiltPercentage

        Try
            strw = New StreamWriter("data.txt")
        Catch ex As Exception
            Return False
        End Try

        If mypwxml.LoadXMLFile(filename) Then
            Try
                mypwxml.ReadPointValueJob()
                CustomerId = mypwxml.PWXMLHeader.CustomerId
                CustomerName = mypwxml.PWXMLHeader.CustomerName
                FarmName = mypwxml.PWXMLHeader.FarmName
                FarmId = mypwxml.PWXMLHeader.FarmId
                FieldName = mypwxml.PWXMLHeader.FieldName
                FieldId = mypwxml.PWXMLHeader.FieldId
                Crop = mypwxml.PWXMLHeader.Crop
                EndDate = mypwxml.PWXMLHeader.EndOfJob
                LayerName = mypwxml.PWXMLHeader.OpSubtypename
                OperatorName = mypwxml.PWXMLHeader.OperatorName

                column = mypwxml.FindPointValueColumn(ColumnName)

                mypwxml.CalcMinMaxOfPointValueColumn(GridData.MinZ, GridData.MaxZ, column)

                For lngi = 0 To mypwxml.PWXMLPointValues.PointValuesCount - 1
                    Call GPSUtils.ConvertGPSToMap(mypwxml.PWXMLPointValues.PointValues(lngi).Point.Longitude, mypwxml.PWXMLPointValues.PointValues(lngi).Point.Latitude, sngx, sngy)

                    gridx = sngx - GridMinX
                    gridy = sngy - GridMinY

                    strw.WriteLine("{0} {1} {2}", Math.Round(gridx, 1), Math.Round(gridy, 1), mypwxml.PWXMLPointValues.PointValues(lngi).Values(column))
                Next

                mypwxml.ReleaseXMLFile()
            Catch ex As Exception
                strw.Close()
                Return False
            End Try
            strw.Close()
        Else
            strw.Close()
            Return False
        End If

        ' Same cell-size rule as ConvertXMLToGStatDataFile, applied to the box from the last
        ' boundary read.
        If (GridMaxX - GridMinX) * 0.5 / 100 < (GridMaxY - GridMinY) * 0.5 / 100 Then
            GridSize = Math.Round((GridMaxX - GridMinX) * 1.25 / 100, 0)
        Else
            GridSize = Math.Round((GridMaxY - GridMinY) * 1.25 / 100, 0)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Loads the boundary into myPWXMLBoundary, converts each boundary point and the header's
    ''' corner pair to map units, and pads the box by 100 units on each side. It returns False only
    ''' when loading fails.
    ''' </summary>
    Public Function ReadBoundaryXML(ByVal filename As String) As Boolean
        Dim i As Integer

        If myPWXMLBoundary.LoadXMLFile(filename) Then
            myPWXMLBoundary.ReadBoundaryJob()
            For i = 0 To myPWXMLBoundary.PWXMLPointCount - 1
                ' Each boundary point's GridX and GridY are filled in place; BuildGStatGrid later
                ' passes map-unit node positions to InPoly.
                Call GPSUtils.ConvertGPSToMap(myPWXMLBoundary.PWXMLPoints(i).Longitude, myPWXMLBoundary.PWXMLPoints(i).Latitude, myPWXMLBoundary.PWXMLPoints(i).GridX, myPWXMLBoundary.PWXMLPoints(i).GridY)
            Next
            ' The header's MinX, MinY and MaxX, MaxY pairs are converted as longitude and latitude
            ' corners straight into the module's grid bounds.
            Call GPSUtils.ConvertGPSToMap(myPWXMLBoundary.PWXMLHeader.MinX, myPWXMLBoundary.PWXMLHeader.MinY, GridMinX, GridMinY)
            Call GPSUtils.ConvertGPSToMap(myPWXMLBoundary.PWXMLHeader.MaxX, myPWXMLBoundary.PWXMLHeader.MaxY, GridMaxX, GridMaxY)
            ' Example: a 1000 by 2000 header box becomes 1200 by 2200, so the grid reaches past
            ' the boundary on every side.
            GridMinX = GridMinX - 100
            GridMinY = GridMinY - 100
            GridMaxX = GridMaxX + 100
            GridMaxY = GridMaxY + 100

            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same as ReadBoundaryXML, but converts with ConvertGPSToMapMercator and pads by 10 units per
    ''' side, so a 1000 by 2000 box becomes 1020 by 2020.
    ''' </summary>
    Public Function ReadBoundaryXMLMercator(ByVal filename As String) As Boolean
        Dim i As Integer

        If myPWXMLBoundary.LoadXMLFile(filename) Then
            myPWXMLBoundary.ReadBoundaryJob()
            For i = 0 To myPWXMLBoundary.PWXMLPointCount - 1
                Call GPSUtils.ConvertGPSToMapMercator(myPWXMLBoundary.PWXMLPoints(i).Longitude, myPWXMLBoundary.PWXMLPoints(i).Latitude, myPWXMLBoundary.PWXMLPoints(i).GridX, myPWXMLBoundary.PWXMLPoints(i).GridY)
            Next
            Call GPSUtils.ConvertGPSToMapMercator(myPWXMLBoundary.PWXMLHeader.MinX, myPWXMLBoundary.PWXMLHeader.MinY, GridMinX, GridMinY)
            Call GPSUtils.ConvertGPSToMapMercator(myPWXMLBoundary.PWXMLHeader.MaxX, myPWXMLBoundary.PWXMLHeader.MaxY, GridMaxX, GridMaxY)
            GridMinX = GridMinX - 10
            GridMinY = GridMinY - 10
            GridMaxX = GridMaxX + 10
            GridMaxY = GridMaxY + 10

            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Writes one line per grid node to samples.txt and fills GridData's column and row coordinates
    ''' and per-node flags. It returns False if the file can't be opened or anything throws.
    ''' </summary>
    Public Function BuildGStatGrid() As Boolean
        Dim gridx As Double
        Dim gridy As Double
        Dim strw As StreamWriter
        Dim lngGLI As Integer
        Dim lngColumns As Integer

        Try
            strw = New StreamWriter("samples.txt")
        Catch ex As Exception
            Return False
        End Try

        Try
            ' Both counts restart at zero, so a second call rebuilds the coordinate lists instead
            ' of appending to them.
            GridData.GlnColumnCount = 0
            GridData.GlnRowCount = 0
            ' The flags take GlardV's index, column + row * column count, so count the columns first.
            For gridx = GridMinX To GridMaxX Step GridSize
                ' For a 1200-unit width and a GridSize of 25, this runs 49 times, once for each
                ' node from 0 to 1200 inclusive.
                lngColumns = lngColumns + 1
            Next
            ' Columns form the outer loop, so samples.txt lists all y values for one x before
            ' moving to the next x.
            For gridx = GridMinX To GridMaxX Step GridSize
                GridData.GldColumnCoord(GridData.GlnColumnCount) = Math.Round(gridx, 0)
                GridData.GlnColumnCount = GridData.GlnColumnCount + 1
                ' Index of this column's node in row 0. Adding lngColumns per row gives column +
                ' row * lngColumns; for example, column 3 of row 2 in a 49-column grid is 101.
                lngGLI = GridData.GlnColumnCount - 1

                For gridy = GridMinY To GridMaxY Step GridSize
                    ' Row positions are recorded only on the first column, so each row appears
                    ' once in GldRowCoord.
                    If gridx = GridMinX Then
                        GridData.GldRowCoord(GridData.GlnRowCount) = Math.Round(gridy, 0)
                        GridData.GlnRowCount = GridData.GlnRowCount + 1
                    End If

                    ' These offsets use the frame of data.txt, so the x and y in gstat's result
                    ' are offsets that ReadResultsFromGStat divides by GridSize.
                    strw.WriteLine("{0} {1}", gridx - GridMinX, gridy - GridMinY)

                    ' Every node gets 1 here; GlarnInB records whether the node lies in the
                    ' boundary polygon, and the colour range subs use only nodes where it is True.
                    GridData.GlarnT(lngGLI) = 1
                    If myPWXMLBoundary.InPoly(gridx, gridy) Then
                        GridData.GlarnInB(lngGLI) = True
                    Else
                        GridData.GlarnInB(lngGLI) = False
                    End If
                    lngGLI = lngGLI + lngColumns
                Next
            Next
        Catch ex As Exception
            strw.Close()
            Return False
        End Try

        strw.Flush()
        strw.Close()

        Return True
    End Function

    ''' <summary>
    ''' Reads result.txt and stores each predicted value in GridData at the node its offsets point
    ''' to. It also writes each value, with the node position converted back through
    ''' ConvertMapToGPS, to the .grd file, then builds the colour scheme. It returns False only when
    ''' one of the two files can't be opened.
    ''' </summary>
    Public Function ReadResultsFromGStat(ByVal outputfilename As String, ByVal colorrangefilename As String) As Boolean
        Dim strW As StreamWriter
        Dim strR As StreamReader
        Dim stra() As String
        Dim gldcol As Double
        Dim gldrow As Double
        Dim glnindex As Long
        Dim lnggridcol As Long
        Dim lnggridrow As Long
        Dim xval As Double
        Dim yval As Double
        Dim GridMapX As Double
        Dim GridMapY As Double

        ' Every ".xml" in the name becomes ".grd"; String.Replace matches case exactly despite
        ' Option Compare Text, and a name without ".xml" is used unchanged.
        Dim strCSVoutput As String = outputfilename.Replace(".xml", ".grd")

        Try
            ' gstat.cmd names result.txt as its output, so it is read from the current directory.
            strR = New StreamReader("result.txt")
            'skip the header line
            strR.ReadLine()

        Catch ex As Exception
            Return False
        End Try

        Try
            ' If the output can't be created, result.txt is closed before returning.
            strW = New StreamWriter(strCSVoutput)
        Catch ex As Exception
            strR.Close()
            Return False
        End Try

        GridData.GlnCount = 0
        Do
            Try
                ' Fields are split on single spaces: fields 1 and 2 are the x and y offsets and
                ' field 3 the value. A line that throws anywhere in this block is skipped and not
                ' counted.
                stra = strR.ReadLine.Split(" ")

                ' Example: offsets 250 and 75 with a GridSize of 25 give column 10 and row 3.
                gldcol = stra(1) / GridSize
                gldrow = stra(2) / GridSize

                ' Assigning a Double to Long rounds to the nearest whole number, with halves going
                ' to even, so slight drift in gstat's output still lands on the right node.
                lnggridcol = gldcol
                lnggridrow = gldrow
                ' Uses the same index layout as BuildGStatGrid: 10 + 3 * 49 = 157 in a 49-column
                ' grid.
                glnindex = lnggridcol + lnggridrow * GridData.GlnColumnCount

                ' A later line for the same node overwrites the earlier value.
                GridData.GlardV(glnindex) = CDbl(stra(3))
                GridData.GlarnT(glnindex) = 1

#If realfiltvalues Then
                'convert values back to grid
                GridMapX = GridMinX + (lnggridcol * GridSize)
                ' The node's map position is rebuilt from its column and row, not taken from
                ' gstat's offsets.
                GridMapY = GridMinY + (lnggridrow * GridSize)

                Call GPSUtils.ConvertMapToGPS(GridMapX, GridMapY, xval, yval)

                strW.WriteLine(xval.ToString + "," + yval.ToString + "," + stra(3))
#End If

                ' GlnCount counts stored results; both CalcEqual subs scan only indices below it.
                GridData.GlnCount = GridData.GlnCount + 1
            Catch ex As Exception
            End Try
        Loop Until strR.EndOfStream

        strW.Close()
        strR.Close()

        ' Colours are built only after every node has its value, because the data-driven schemes
        ' read GlardV.
        BuildColourSchemeOnResult(colorrangefilename)

        Return True
    End Function

    ''' <summary>
    ''' Runs the program at filename, resolved against the current directory, with no shell and no
    ''' window, and blocks until it exits. It returns False only if starting or waiting throws, not
    ''' on a nonzero exit code.
    ''' </summary>
    Public Function launchWithoutShellExec(ByVal filename As String, ByVal Args As String) As Boolean
        Dim myp As New ProcessStartInfo
        Try
            myp.FileName = IO.Path.GetFullPath(filename)
            myp.UseShellExecute = False
            myp.Arguments = Args
            myp.CreateNoWindow = True
            System.Diagnostics.Process.Start(myp).WaitForExit()
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Fills Colours and Range for ColumnName, either from the matching entry in a colour-range
    ''' file when a file name is given, or from built-in tables or the result data. Under Option
    ''' Compare Text every name comparison here ignores case, so "ph" matches "pH".
    ''' </summary>
    Public Sub BuildColourSchemeOnResult(ByVal ColorRangeFilename As String)
        Dim i As Int16
        Dim idxColorRange As Int16
        Dim strHexColor As String = ""

        If ColorRangeFilename <> "" Then
            ColorRanges.LoadColorRanges(ColorRangeFilename)

            'Do we have a color range of this name in the colorranges.xml file
            idxColorRange = ColorRanges.FindColorRangeByName(ColumnName)
            ' With no matching entry, Colours, Range and NumDecimals keep whatever they held
            ' before.
            If idxColorRange <> -1 Then
                NumDecimals = ColorRanges.ColorRangeList(idxColorRange).NumDecimals
                ' An upper bound of Count + 1 gives Count + 2 slots: two leading slots fixed at 0,
                ' plus one slot per entry.
                ReDim Colours(ColorRanges.ColorRangeList(idxColorRange).IndicyValues.Count + 1)
                ReDim Range(ColorRanges.ColorRangeList(idxColorRange).IndicyValues.Count + 1)
                Range(0) = 0
                Range(1) = 0
                Colours(0) = Convert.ToInt32("FF0000", 16)
                Colours(1) = Convert.ToInt32("FF0000", 16)

                ' Range(i) takes the lower value of entry i - 1, but Colours(i) takes the colour
                ' of entry i - 2. With three entries, slot 2 gets entry 1's lower value and entry
                ' 0's colour.
                For i = 2 To ColorRanges.ColorRangeList(idxColorRange).IndicyValues.Count
                    Range(i) = ColorRanges.ColorRangeList(idxColorRange).IndicyValues(i - 1).LowerValue
                    ' Formatting R, G and B as two hex digits each and parsing the result gives
                    ' 0xRRGGBB.
                    strHexColor = String.Format("{0:X2}{1:X2}{2:X2}", ColorRanges.ColorRangeList(idxColorRange).IndicyValues(i - 2).RangeColor.R, ColorRanges.ColorRangeList(idxColorRange).IndicyValues(i - 2).RangeColor.G, ColorRanges.ColorRangeList(idxColorRange).IndicyValues(i - 2).RangeColor.B)
                    Colours(i) = Convert.ToInt32(strHexColor, 16)
                Next

                ' The last slot takes the final entry's colour; masking ToArgb with &HFFFFFF drops
                ' alpha and keeps the 0xRRGGBB layout. Because this reads entry Count - 1, the
                ' range needs at least one entry.
                Colours(ColorRanges.ColorRangeList(idxColorRange).IndicyValues.Count + 1) = ColorRanges.ColorRangeList(idxColorRange).IndicyValues(ColorRanges.ColorRangeList(idxColorRange).IndicyValues.Count - 1).RangeColor.ToArgb() And &HFFFFFF
                ' The top threshold is twice the one below it, for example 40 when the last lower
                ' value is 20.
                Range(ColorRanges.ColorRangeList(idxColorRange).IndicyValues.Count + 1) = Range(ColorRanges.ColorRangeList(idxColorRange).IndicyValues.Count) * 2
            End If
        Else
            ' Built-in schemes show one decimal unless a branch below changes it.
            NumDecimals = 1

            ' The fixed tables write Colours up to index 11, so P, K and Mg need a ColourCount of
            ' at least 11. Their thresholds ignore the data and replace the ranges BuildZFilter
            ' computed.
            If ColumnName = "P" Then
                ReDim Colours(ColourCount)
                ReDim Range(ColourCount)
                Range(0) = 0
                Range(1) = 0
                Range(2) = 1
                Range(3) = 10
                Range(4) = 13
                Range(5) = 16
                Range(6) = 21
                Range(7) = 26
                Range(8) = 36
                Range(9) = 46
                Range(10) = 71
                Colours(0) = Convert.ToInt32("800000", 16)
                Colours(1) = Convert.ToInt32("800000", 16)
                Colours(2) = Convert.ToInt32("800000", 16)
                Colours(3) = Convert.ToInt32("ff0000", 16)
                Colours(4) = Convert.ToInt32("ff8000", 16)
                Colours(5) = Convert.ToInt32("ffff00", 16)
                Colours(6) = Convert.ToInt32("80ff80", 16)
                Colours(7) = Convert.ToInt32("008000", 16)
                Colours(8) = Convert.ToInt32("80ffff", 16)
                Colours(9) = Convert.ToInt32("0000ff", 16)
                Colours(10) = Convert.ToInt32("ff00ff", 16)
                Colours(11) = Convert.ToInt32("800080", 16)
            End If

            If ColumnName = "K" Then
                ReDim Colours(ColourCount)
                ReDim Range(ColourCount)
                Range(0) = 0
                Range(1) = 0
                Range(2) = 1
                Range(3) = 61
                Range(4) = 91
                Range(5) = 121
                Range(6) = 181
                Range(7) = 241
                Range(8) = 321
                Range(9) = 401
                Range(10) = 600
                Colours(0) = Convert.ToInt32("800000", 16)
                Colours(1) = Convert.ToInt32("800000", 16)
                Colours(2) = Convert.ToInt32("800000", 16)
                Colours(3) = Convert.ToInt32("ff0000", 16)
                Colours(4) = Convert.ToInt32("ff8000", 16)
                Colours(5) = Convert.ToInt32("ffff00", 16)
                Colours(6) = Convert.ToInt32("80ff80", 16)
                Colours(7) = Convert.ToInt32("008000", 16)
                Colours(8) = Convert.ToInt32("80ffff", 16)
                Colours(9) = Convert.ToInt32("0000ff", 16)
                Colours(10) = Convert.ToInt32("ff00ff", 16)
                Colours(11) = Convert.ToInt32("800080", 16)
            End If

            If ColumnName = "Mg" Then
                ReDim Colours(ColourCount)
                ReDim Range(ColourCount)
                Range(0) = 0
                Range(1) = 0
                Range(2) = 1
                Range(3) = 26
                Range(4) = 33
                Range(5) = 51
                Range(6) = 76
                Range(7) = 101
                Range(8) = 138
                Range(9) = 176
                Range(10) = 251
                Colours(0) = Convert.ToInt32("800000", 16)
                Colours(1) = Convert.ToInt32("800000", 16)
                Colours(2) = Convert.ToInt32("800000", 16)
                Colours(3) = Convert.ToInt32("ff0000", 16)
                Colours(4) = Convert.ToInt32("ff8000", 16)
                Colours(5) = Convert.ToInt32("ffff00", 16)
                Colours(6) = Convert.ToInt32("80ff80", 16)
                Colours(7) = Convert.ToInt32("008000", 16)
                Colours(8) = Convert.ToInt32("80ffff", 16)
                Colours(9) = Convert.ToInt32("0000ff", 16)
                Colours(10) = Convert.ToInt32("ff00ff", 16)
                Colours(11) = Convert.ToInt32("800080", 16)
            End If

            ' With a ColourCount of 8, pH fills indices 0 to 8; any other count takes the finer
            ' table, which writes up to index 12 and so needs a ColourCount of at least 12.
            If ColourCount = 8 Then
                If ColumnName = "pH" Then
                    ReDim Colours(ColourCount)
                    ReDim Range(ColourCount)
                    Range(0) = 0
                    Range(1) = 0
                    Range(2) = 5
                    Range(3) = 5.5
                    Range(4) = 6
                    Range(5) = 6.6
                    Range(6) = 7.1
                    Range(7) = 7.6
                    Colours(0) = Convert.ToInt32("ff0000", 16)
                    Colours(1) = Convert.ToInt32("ff0000", 16)
                    Colours(2) = Convert.ToInt32("ff0000", 16)
                    Colours(3) = Convert.ToInt32("ff8000", 16)
                    Colours(4) = Convert.ToInt32("ffff00", 16)
                    Colours(5) = Convert.ToInt32("008000", 16)
                    Colours(6) = Convert.ToInt32("80ffff", 16)
                    Colours(7) = Convert.ToInt32("00ffff", 16)
                    Colours(8) = Convert.ToInt32("0000ff", 16)
                End If
            ElseIf ColumnName = "pH" Then
                ReDim Colours(ColourCount)
                ReDim Range(ColourCount)
                Range(0) = 0
                Range(1) = 0
                Range(2) = 5
                Range(3) = 5.2
                Range(4) = 5.4
                Range(5) = 5.6
                Range(6) = 5.8
                Range(7) = 6
                Range(8) = 6.2
                Range(9) = 6.4
                Range(10) = 6.6
                Range(11) = 6.8
                Range(12) = 7
                Colours(0) = Convert.ToInt32("ff0000", 16)
                Colours(1) = Convert.ToInt32("FF0000", 16)
                Colours(2) = Convert.ToInt32("FF0000", 16)
                Colours(3) = Convert.ToInt32("880015", 16)
                Colours(4) = Convert.ToInt32("FF7F27", 16)
                Colours(5) = Convert.ToInt32("B97A57", 16)
                Colours(6) = Convert.ToInt32("FFF200", 16)
                Colours(7) = Convert.ToInt32("808000", 16)
                Colours(8) = Convert.ToInt32("00FF00", 16)
                Colours(9) = Convert.ToInt32("008000", 16)
                Colours(10) = Convert.ToInt32("004000", 16)
                Colours(11) = Convert.ToInt32("00FFFF", 16)
                Colours(12) = Convert.ToInt32("0000FF", 16)
            End If

            ' The data-driven schemes ReDim Colours and Range to ColourCount before the colours
            ' are set, so these names need a ColourCount of at least 5, and Altitude and the yield
            ' columns need 6. Range comes from the in-boundary results.
            If ColumnName = "IBIxIRMI" Then
                CalcEqualNumberOfJumpsOnResult()
                Colours(0) = Convert.ToInt32("FFFF00", 16)
                Colours(1) = Convert.ToInt32("FFFF00", 16)
                Colours(2) = Convert.ToInt32("BFE000", 16)
                Colours(3) = Convert.ToInt32("82BF00", 16)
                Colours(4) = Convert.ToInt32("41A000", 16)
                Colours(5) = Convert.ToInt32("028005", 16)
            End If

            If ColumnName = "IRMI" Then
                CalcEqualNumberOfJumpsOnResult()
                Colours(0) = Convert.ToInt32("FFFF00", 16)
                Colours(1) = Convert.ToInt32("FFFF00", 16)
                Colours(2) = Convert.ToInt32("BFE000", 16)
                Colours(3) = Convert.ToInt32("82BF00", 16)
                Colours(4) = Convert.ToInt32("41A000", 16)
                Colours(5) = Convert.ToInt32("028005", 16)
            End If

            ' IBI alone shows two decimals; the range subs do not read NumDecimals.
            If ColumnName = "IBI" Then
                NumDecimals = 2
                CalcEqualNumberOfJumpsOnResult()
                Colours(0) = Convert.ToInt32("FFFF00", 16)
                Colours(1) = Convert.ToInt32("FFFF00", 16)
                Colours(2) = Convert.ToInt32("BFE000", 16)
                Colours(3) = Convert.ToInt32("82BF00", 16)
                Colours(4) = Convert.ToInt32("41A000", 16)
                Colours(5) = Convert.ToInt32("028005", 16)
            End If

            If ColumnName = "EMI" Then
                CalcEqualNumberOfJumpsOnResult()
                Colours(0) = Convert.ToInt32("fffe00", 16)
                Colours(1) = Convert.ToInt32("fffe00", 16)
                Colours(2) = Convert.ToInt32("cfc600", 16)
                Colours(3) = Convert.ToInt32("9e8e00", 16)
                Colours(4) = Convert.ToInt32("6d5600", 16)
                Colours(5) = Convert.ToInt32("3c1e00", 16)
            End If

            ' Colours are set only for a ColourCount of 5 or 3; any other count leaves the zeros
            ' that the ReDim in the range sub wrote.
            If ColumnName = "Shallow" Or ColumnName = "Deep" Then
                CalcEqualNumberOfJumpsOnResult()
                If ColourCount = 5 Then
                    Colours(0) = Convert.ToInt32("fffe00", 16)
                    Colours(1) = Convert.ToInt32("fffe00", 16)
                    Colours(2) = Convert.ToInt32("cfc600", 16)
                    Colours(3) = Convert.ToInt32("9e8e00", 16)
                    Colours(4) = Convert.ToInt32("6d5600", 16)
                    Colours(5) = Convert.ToInt32("3c1e00", 16)
                End If
                If ColourCount = 3 Then
                    Colours(0) = Convert.ToInt32("fffe00", 16)
                    Colours(1) = Convert.ToInt32("fffe00", 16)
                    Colours(2) = Convert.ToInt32("9e8e00", 16)
                    Colours(3) = Convert.ToInt32("3c1e00", 16)
                End If
            End If

            ' Altitude alone uses equal-width ranges; the other data-driven names use equal-count
            ' ranges.
            If ColumnName = "Altitude" Then
                CalcEqualValueJumpsOnResult()
                Colours(0) = Convert.ToInt32("00ff00", 16)
                Colours(1) = Convert.ToInt32("00ff00", 16)
                Colours(2) = Convert.ToInt32("00cc18", 16)
                Colours(3) = Convert.ToInt32("009932", 16)
                Colours(4) = Convert.ToInt32("00664c", 16)
                Colours(5) = Convert.ToInt32("003366", 16)
                Colours(6) = Convert.ToInt32("000080", 16)
            End If

            If ColumnName = "wetYield" Or ColumnName = "dryYield" Then
                CalcEqualNumberOfJumpsOnResult()
                Colours(0) = Convert.ToInt32("00ff00", 16)
                Colours(1) = Convert.ToInt32("00ff00", 16)
                Colours(2) = Convert.ToInt32("00cc18", 16)
                Colours(3) = Convert.ToInt32("009932", 16)
                Colours(4) = Convert.ToInt32("00664c", 16)
                Colours(5) = Convert.ToInt32("003366", 16)
                Colours(6) = Convert.ToInt32("000080", 16)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Finds the smallest and largest in-boundary result values below GlnCount and splits that span
    ''' into ColourCount ranges of equal width. For example, a minimum of 10, a maximum of 40 and 6
    ''' colours give a jump of 5 and Range values of 10, 15, 20, 25, 30, 35 and 40.
    ''' </summary>
    Private Sub CalcEqualValueJumpsOnResult()
        Dim i As Integer
        Dim jump As Double
        Dim notf = True

        ' If no node is inside the boundary, GridData.MinZ and MaxZ keep their earlier values and
        ' the ranges are built from those.
        For i = 0 To GridData.GlnCount - 1
            If GridData.GlarnInB(i) Then
                If notf Then
                    GridData.MinZ = GridData.GlardV(i)
                    GridData.MaxZ = GridData.GlardV(i)
                    notf = False
                Else
                    GridData.MinZ = Math.Min(GridData.MinZ, GridData.GlardV(i))
                    GridData.MaxZ = Math.Max(GridData.MaxZ, GridData.GlardV(i))
                End If
            End If
        Next

        ' Range(ColourCount) ends at MaxZ. The ReDim also zeroes Colours, so callers set the
        ' colours after this call.
        jump = (GridData.MaxZ - GridData.MinZ) / ColourCount
        ReDim Colours(ColourCount)
        ReDim Range(ColourCount)
        Range(0) = GridData.MinZ

        For i = 1 To ColourCount
            Range(i) = GridData.MinZ + jump * i
        Next
    End Sub

    ''' <summary>
    ''' Sets ColourCount ranges that each hold about the same number of the in-boundary result
    ''' values, as CalcEqualValueJumpsOnResult sets ranges of equal width.
    ''' </summary>
    Private Sub CalcEqualNumberOfJumpsOnResult()
        Dim values As New List(Of Double)
        Dim i As Integer

        For i = 0 To GridData.GlnCount - 1
            If GridData.GlarnInB(i) Then
                values.Add(GridData.GlardV(i))
            End If
        Next
        ' Sorting ascending lets each range bound be read by position.
        values.Sort()

        ReDim Colours(ColourCount)
        ReDim Range(ColourCount)
        ' With no in-boundary values, the arrays stay all zero after the ReDim.
        If values.Count = 0 Then
            Exit Sub
        End If

        Range(0) = values(0)
        For i = 1 To ColourCount
            ' Range(i) is the value at position floor(n * i / ColourCount), and the last position,
            ' which equals n, is clamped to n - 1. For example, 10 values and 5 colours take
            ' positions 0, 2, 4, 6, 8 and 9.
            Range(i) = values(Math.Min(values.Count - 1, CInt(Math.Floor(values.Count * i / ColourCount))))
        Next
    End Sub

    'Build a Z filter
    Private Sub BuildZFilter(ByVal mypwxml As Alriria.Libraries.PWXML.Win32.PWXML, ByVal column As Integer, ByVal CentralPercentage As Single, ByVal MostAgressiveFilter As Boolean, _
        ByRef CustomMinZ As Double, ByRef CustomMaxZ As Double)
        ' Raw minimum, kept to map slot indices back to values because the bin scans below change
        ' GridData.MinZ.
        Dim starting As Double
        Dim lngi As Integer
        Dim notf As Boolean = True
        Dim arraysize As Integer
        Dim arp() As Integer
        Dim idx As Integer
        Dim sum As Integer
        Dim loopa As Integer
        Dim TotalVolAtArray As Integer
        Dim istart As Integer
        Dim HistList As List(Of Histogram)
        Dim myHistogram As Histogram
        Dim lastEntry As Double
        Dim presentEntry As Double
        Dim SumToStartMinZ As Integer
        Dim tr As Integer
        Dim tr1 As Integer
        Dim start As Integer, chunk As Long

        'get min and max of column
        NumDecimals = 1
        ' Only values above zero count toward the span; if none are, both ends stay at 1.
        GridData.MinZ = 1
        GridData.MaxZ = 1
        For lngi = 0 To mypwxml.PWXMLPointValues.PointValuesCount - 1
            If mypwxml.PWXMLPointValues.PointValues(lngi).Values(column) > 0 Then
                If notf Then
                    GridData.MinZ = mypwxml.PWXMLPointValues.PointValues(lngi).Values(column)
                    GridData.MaxZ = mypwxml.PWXMLPointValues.PointValues(lngi).Values(column)
                    notf = False
                Else
                    If mypwxml.PWXMLPointValues.PointValues(lngi).Values(column) < GridData.MinZ Then
                        GridData.MinZ = mypwxml.PWXMLPointValues.PointValues(lngi).Values(column)
                    End If
                    If mypwxml.PWXMLPointValues.PointValues(lngi).Values(column) > GridData.MaxZ Then
                        GridData.MaxZ = mypwxml.PWXMLPointValues.PointValues(lngi).Values(column)
                    End If
                End If
            End If
        Next

        starting = GridData.MinZ

        ' One slot per tenth from the minimum to the maximum inclusive: 12.3 to 15.7 gives
        ' CInt(34) + 1 = 35 slots, and ReDim adds a spare at index arraysize.
        arraysize = CInt((GridData.MaxZ - GridData.MinZ) * 10 ^ NumDecimals) + 1

        ReDim arp(arraysize)

        TotalVolAtArray = 0
        For lngi = 0 To mypwxml.PWXMLPointValues.PointValuesCount - 1
            'create array
            idx = (mypwxml.PWXMLPointValues.PointValues(lngi).Values(column) - GridData.MinZ) * 10 ^ NumDecimals
            ' Assigning to idx rounds to the nearest slot, so 12.36 above a minimum of 12.3 lands
            ' in slot 1. Samples outside the span, including those at zero or below, add nothing
            ' to TotalVolAtArray.
            If mypwxml.PWXMLPointValues.PointValues(lngi).Values(column) >= GridData.MinZ And _
                mypwxml.PWXMLPointValues.PointValues(lngi).Values(column) <= GridData.MaxZ AndAlso _
                idx >= 0 And idx < arraysize Then

                arp(idx) += 1
                TotalVolAtArray = TotalVolAtArray + 1
            End If
        Next

        HistList = New List(Of Histogram)

        'Combine values into whole number bins
        Try
            ' presentEntry is the floor of each slot's value, and loopa / 10 assumes one decimal.
            ' When the floor changes, the finished bin is stored as presentEntry - 1, the integer
            ' just ended. For example, from a minimum of 12.0, slots 0 to 9 sum into bin 12 and
            ' slot 10 starts bin 13.
            sum = 0
            For loopa = 0 To arraysize - 1
                presentEntry = Math.Floor(GridData.MinZ + (loopa / 10))
                If loopa = 0 Then
                    lastEntry = presentEntry
                End If
                If presentEntry = lastEntry Then
                    sum += arp(loopa)
                Else
                    myHistogram.value = presentEntry - 1
                    myHistogram.count = sum
                    HistList.Add(myHistogram)
                    sum = arp(loopa)
                End If
                lastEntry = presentEntry
            Next
            ' The last open bin is added after the loop; if anything throws, the Try leaves
            ' HistList as far as it got.
            myHistogram.value = lastEntry
            myHistogram.count = sum
            HistList.Add(myHistogram)
        Catch ex As Exception
        End Try

        'get the realistic Minimum vol
        For loopa = 0 To HistList.Count - 1
            ' MinZ snaps to the integer of the first bin that holds any sample.
            If HistList(loopa).count >= 1 Then
                GridData.MinZ = HistList(loopa).value
                Exit For
            End If
        Next

        'get the realistic Maximum vol
        For loopa = HistList.Count - 1 To 0 Step -1
            ' MaxZ snaps to the integer of the last bin that holds any sample, so with a raw
            ' maximum of 15.7 it becomes 15, and samples above 15 fall outside FiltMaxZ.
            If HistList(loopa).count >= 1 Then
                GridData.MaxZ = HistList(loopa).value
                Exit For
            End If
        Next

        ' Finds the highest bin with at least 10 samples, then the first empty bin at or above it,
        ' and uses that bin's integer as MaxZ. For example, counts of 40, 25, 0 and 2 for bins 12
        ' to 15 give a MaxZ of 14. If no bin reaches 10, the scan starts at bin 0; if no bin is
        ' empty, MaxZ stays as it was.
        If MostAgressiveFilter Then
            For loopa = HistList.Count - 1 To 0 Step -1
                If HistList(loopa).count >= 10 Then
                    tr = loopa
                    Exit For
                End If
            Next

            For loopa = tr To HistList.Count - 1
                If HistList(loopa).count = 0 Then
                    GridData.MaxZ = HistList(loopa).value
                    Exit For
                End If
            Next
        End If

        ' MinZ never goes below zero.
        If GridData.MinZ < 0 Then
            GridData.MinZ = 0
        End If

        FiltMinZ = GridData.MinZ
        FiltMaxZ = GridData.MaxZ

        ' The ReDim zeroes both arrays; only Range is filled here, and BuildColourSchemeOnResult
        ' sets Colours.
        ReDim Colours(ColourCount)
        ReDim Range(ColourCount)
        ' Three bands: the two outer ones each get (100 - CentralPercentage) / 2 percent of tr1,
        ' the count left after removing tr twice, and the middle band gets CentralPercentage
        ' percent.
        If CentralPercentage <> 0 And ColourCount = 3 Then
            'Create Ranges for a 3 broken profiles
            Range(0) = GridData.MinZ

            'Figure out the actual volume between the filter end points
            tr = TotalVolAtArray * FilterPercentage / 100
            ' Example: 1000 samples with a FilterPercentage of 5 give a tr of 50 and a tr1 of 900.
            ' A CentralPercentage of 50 then gives chunks of 225, 450 and 225, and targets of 225,
            ' 675 and 900.
            tr1 = TotalVolAtArray - tr * 2

            'Derive the increment for the intevening colors
            start = (TotalVolAtArray - tr * 2) / ColourCount
            SumToStartMinZ = 0
            For loopa = 1 To ColourCount
                If loopa = 1 Or loopa = 3 Then
                    chunk = tr1 * (100 - CentralPercentage) / 2 / 100
                End If

                If loopa = 2 Then
                    chunk = tr1 * CentralPercentage / 100
                End If

                ' Targets are cumulative, so each band's upper bound is where the running count
                ' passes all chunks so far.
                SumToStartMinZ = SumToStartMinZ + chunk

                'Add the accumulated volumes to the loopa specified base value
                If loopa = 0 Then
                    sum = tr
                Else
                    sum = 0
                End If
                ' The scan counts from the lowest slot; if the running count never passes the
                ' target, istart ends at arraysize and the bound sits one slot past the span.
                For istart = 0 To arraysize - 1
                    sum = sum + arp(istart)
                    If sum > SumToStartMinZ Then
                        Exit For
                    End If
                Next
                ' Maps a slot index back to a value: slot 34 above a starting value of 12.3 gives
                ' 15.7.
                Range(loopa) = CDbl(istart) / 10 ^ NumDecimals + starting
            Next
        Else
            'Create equal value ranges for normal profile
            Range(0) = GridData.MinZ
            ' Equal-count bands: each bound is where the running count first passes start * loopa.
            ' For example, 1000 samples, a FilterPercentage of 5 and 5 colours give a start of 180
            ' and targets of 180, 360, 540, 720 and 900.
            tr = TotalVolAtArray * FilterPercentage / 100
            start = (TotalVolAtArray - tr * 2) / ColourCount
            For loopa = 1 To ColourCount
                'Add the accumulated volumes to the loopa specified base value
                If loopa = 0 Then
                    sum = tr
                Else
                    sum = 0
                End If
                For istart = 0 To arraysize - 1
                    sum = sum + arp(istart)
                    If sum > (start * loopa) Then
                        Exit For
                    End If
                Next
                ' Range(0) is the snapped MinZ, while these bounds are offsets from the raw
                ' minimum in starting.
                Range(loopa) = CDbl(istart) / 10 ^ NumDecimals + starting
            Next
        End If
        'these are the returned values
        CustomMinZ = GridData.MinZ
        CustomMaxZ = GridData.MaxZ
    End Sub

    'Build a custom Z filter
    Private Sub BuildZFilterCustom(ByVal mypwxml As Alriria.Libraries.PWXML.Win32.PWXML, ByVal column As Integer, ByVal CentralPercentage As Single, ByVal MostAgressiveFilter As Boolean, _
        ByVal CustomMinZ As Double, ByVal CustomMaxZ As Double)
        Dim lngi As Integer
        Dim arraysize As Integer
        Dim arp() As Integer
        Dim idx As Integer
        Dim sum As Integer
        Dim loopa As Integer
        Dim TotalVolAtArray As Integer
        Dim istart As Integer
        Dim HistList As List(Of Histogram)
        Dim myHistogram As Histogram
        Dim lastEntry As Double
        Dim presentEntry As Double
        Dim SumToStartMinZ As Integer
        Dim tr As Integer
        Dim tr1 As Integer
        Dim start As Integer, chunk As Long

        ' The window comes from the caller, not the data. Slot width follows the current
        ' NumDecimals, which this sub does not reset.
        GridData.MinZ = CustomMinZ
        GridData.MaxZ = CustomMaxZ

        ' Example: a window of 0 to 50 at one decimal gives 501 slots.
        arraysize = CInt((GridData.MaxZ - GridData.MinZ) * 10 ^ NumDecimals) + 1

        ReDim arp(arraysize)

        TotalVolAtArray = 0
        For lngi = 0 To mypwxml.PWXMLPointValues.PointValuesCount - 1
            'create array
            idx = (mypwxml.PWXMLPointValues.PointValues(lngi).Values(column) - GridData.MinZ) * 10 ^ NumDecimals
            ' Samples outside the caller's window add nothing, so TotalVolAtArray counts only the
            ' window.
            If mypwxml.PWXMLPointValues.PointValues(lngi).Values(column) >= GridData.MinZ And _
                mypwxml.PWXMLPointValues.PointValues(lngi).Values(column) <= GridData.MaxZ AndAlso _
                idx >= 0 And idx < arraysize Then

                arp(idx) += 1
                TotalVolAtArray = TotalVolAtArray + 1
            End If
        Next

        HistList = New List(Of Histogram)

        'Combine values into whole number bins
        Try
            sum = 0
            For loopa = 0 To arraysize - 1
                presentEntry = Math.Floor(GridData.MinZ + (loopa / 10))
                If loopa = 0 Then
                    lastEntry = presentEntry
                End If
                If presentEntry = lastEntry Then
                    sum += arp(loopa)
                Else
                    myHistogram.value = presentEntry - 1
                    myHistogram.count = sum
                    HistList.Add(myHistogram)
                    sum = 0
                End If
                lastEntry = presentEntry
            Next
        Catch ex As Exception
        End Try

        'get the realistic Minimum vol
        If GridData.MinZ < 0 Then
            GridData.MinZ = 0
        End If

        ' FiltMinZ and FiltMaxZ take the caller's window, with the low end raised to zero if it
        ' was negative.
        FiltMinZ = GridData.MinZ
        FiltMaxZ = GridData.MaxZ

        ReDim Colours(ColourCount)
        ReDim Range(ColourCount)
        ' Uses the same band rules as BuildZFilter, with each bound offset from GridData.MinZ as
        ' it stands after the step above.
        If CentralPercentage <> 0 And ColourCount = 3 Then
            'Create Ranges for a 3 broken profiles
            Range(0) = GridData.MinZ

            'Figure out the actual volume between the filter end points
            tr = TotalVolAtArray * FilterPercentage / 100
            tr1 = TotalVolAtArray - tr * 2

            'Derive the increment for the intevening colors
            start = (TotalVolAtArray - tr * 2) / ColourCount
            SumToStartMinZ = 0
            For loopa = 1 To ColourCount
                If loopa = 1 Or loopa = 3 Then
                    chunk = tr1 * (100 - CentralPercentage) / 2 / 100
                End If

                If loopa = 2 Then
                    chunk = tr1 * CentralPercentage / 100
                End If

                SumToStartMinZ = SumToStartMinZ + chunk

                'Add the accumulated volumes to the loopa specified base value
                If loopa = 0 Then
                    sum = tr
                Else
                    sum = 0
                End If
                For istart = 0 To arraysize - 1
                    sum = sum + arp(istart)
                    If sum > SumToStartMinZ Then
                        Exit For
                    End If
                Next
                Range(loopa) = CDbl(istart) / 10 ^ NumDecimals + GridData.MinZ
            Next
        Else
            'Create equal value ranges for normal profile
            Range(0) = GridData.MinZ
            tr = TotalVolAtArray * FilterPercentage / 100
            start = (TotalVolAtArray - tr * 2) / ColourCount
            For loopa = 1 To ColourCount
                'Add the accumulated volumes to the loopa specified base value
                If loopa = 0 Then
                    sum = tr
                Else
                    sum = 0
                End If
                For istart = 0 To arraysize - 1
                    sum = sum + arp(istart)
                    If sum > (start * loopa) Then
                        Exit For
                    End If
                Next
                Range(loopa) = CDbl(istart) / 10 ^ NumDecimals + GridData.MinZ
            Next
        End If
    End Sub
End Module
