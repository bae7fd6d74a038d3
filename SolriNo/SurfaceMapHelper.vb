' Builds a regular grid of points over the current customer boundary and fills in an altitude for
' each point. BuildGridFromBoundary or Load sets the shared extents, counts and GridPoints that
' every other method here reads, so one of them must run first. For gstat, grid locations go to
' samples.txt, measured SourcePoints to data.txt and commands to gstat.cmd. GStatReadResults
' copies result.txt back in the same row-major order. The filled grid can be saved, reloaded,
' exported as CSV or sampled at a GPS position by inverse-distance weighting.
Imports System.IO
Public Class SurfaceMapHelper
    ''' <summary>
    ''' Map-coordinate extents of the grid, already widened by the buffer; the gstat files use
    ''' GridStartX and GridStartY as their origin.
    ''' </summary>
    Public Shared GridStartX As Double
    Public Shared GridStartY As Double
    Public Shared GridEndX As Double
    Public Shared GridEndY As Double
    Public Shared UTMZone As Integer
    ''' <summary>
    ''' Set by BuildGridFromBoundary or Load; every loop over GridPoints trusts these counts to
    ''' match the list.
    ''' </summary>
    Public Shared NumRows As Long
    Public Shared NumCols As Long
    Public Shared GridSize As Double = 5.0
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    Public Shared Sub BuildGridFromBoundary()
        Dim ThisX As Double
        Dim Thisy As Double
        Dim ThisGPSx As Double
        Dim ThisGPSy As Double
        Dim InBoundary As Boolean = False

        ' Pads the grid on every side: a boundary spanning X 100 to 120 gives a grid from 90 to
        ' 130, which at GridSize 5 is nine columns (90, 95, ..., 130).
        Dim Bufferzone As Double = 10.0

        GridPoints.Clear()
        ' The zone is reset before the extents call and read only after it, so UTMZone holds
        ' whatever zone GPSHelper reports once the extents are computed.
        GPSHelper.ResetUTMZone()

        CustomerData.CalcExtentsOfCurrentBoundaryInGridCoords()

        UTMZone = GPSHelper.GetUTMZone()
        GridStartX = CustomerData.BoundaryGridMinX - Bufferzone
        GridStartY = CustomerData.BoundaryGridMinY - Bufferzone
        GridEndX = CustomerData.BoundaryGridMaxX + Bufferzone
        GridEndY = CustomerData.BoundaryGridMaxY + Bufferzone

        NumRows = 0
        ' ThisY is the same variable as Thisy because names are not case-sensitive; row 0 is the
        ' lowest Y and later rows sit higher in map Y.
        For ThisY = GridStartY To GridEndY Step GridSize
            GridPoints.Add(New SurfaceGridRow)
            ' Reset for each row, so after the loops it holds the column count of the last row;
            ' every row spans the same X range.
            NumCols = 0
            For ThisX = GridStartX To GridEndX Step GridSize
                'check if we are inside the grid or not
                InBoundary = CustomerData.InBoundaryPolygon(ThisX, ThisY)
                GPSHelper.ConvertMapToGPS(ThisX, ThisY, ThisGPSx, ThisGPSy)
                GridPoints(NumRows).Cell.Add(New SurfaceGridPoint(ThisX, ThisY, ThisGPSx, ThisGPSy, 0, InBoundary))
                NumCols = NumCols + 1
            Next
            NumRows = NumRows + 1
        Next


    End Sub

    ''' <summary>
    ''' Converts the GPS position to map coordinates and picks the cell whose lower-left point lies
    ''' below it. With GridStartX 90 and GridSize 5, X 97 gives ceiling(1.4) - 1 = 1. X 95 exactly
    ''' gives 0, so a point on a grid line falls into the cell on its lower side. A point at
    ''' GridStartX gives -1.
    ''' </summary>
    Public Shared Sub CalcRowAndColFromXY(ByVal gpsx As Double, ByVal gpsy As Double, ByRef thiscol As Long, ByRef thisrow As Long)
        Dim ThisX As Double
        Dim Thisy As Double

        GPSHelper.ConvertGPSToMap(gpsx, gpsy, ThisX, Thisy)
        thiscol = Math.Ceiling((ThisX - GridStartX) / GridSize) - 1
        thisrow = Math.Ceiling((Thisy - GridStartY) / GridSize) - 1
    End Sub

    ''' <summary>
    ''' Corner altitudes and distances from the latest CalcHeightFromLocation call, overwritten each
    ''' time.
    ''' </summary>
    Public Shared v1, v2, v3, v4 As Double
    Public Shared d1, d2, d3, d4 As Double
    Public Shared Function CalcHeightFromLocation(ByVal GPSx As Double, ByVal GPSy As Double) As Double
        Dim col As Long
        Dim row As Long
        Dim ThisX As Double
        Dim Thisy As Double

        GPSHelper.ConvertGPSToMap(GPSx, GPSy, ThisX, Thisy)
        ' The row and col found here name the lower-left corner, and the other three corners are
        ' one step right, up, and both. So row must be below NumRows - 1 and col below NumCols -
        ' 1, or the indexing fails.
        CalcRowAndColFromXY(GPSx, GPSy, col, row)

        v1 = GridPoints(row).Cell(col).Altitude
        v2 = GridPoints(row).Cell(col + 1).Altitude
        v3 = GridPoints(row + 1).Cell(col).Altitude
        v4 = GridPoints(row + 1).Cell(col + 1).Altitude

        d1 = GPSHelper.CalcMapDistance(GridPoints(row).Cell(col).X, GridPoints(row).Cell(col).Y, _
            ThisX, Thisy)
        d2 = GPSHelper.CalcMapDistance(GridPoints(row).Cell(col + 1).X, GridPoints(row).Cell(col + 1).Y, _
            ThisX, Thisy)
        d3 = GPSHelper.CalcMapDistance(GridPoints(row + 1).Cell(col).X, GridPoints(row + 1).Cell(col).Y, _
            ThisX, Thisy)
        d4 = GPSHelper.CalcMapDistance(GridPoints(row + 1).Cell(col + 1).X, GridPoints(row + 1).Cell(col + 1).Y, _
            ThisX, Thisy)

        Return InverseDistance(v1, d1, v2, d2, v3, d3, v4, d4)

    End Function

    Private Shared Function InverseDistance(ByVal v1 As Double, ByVal d1 As Double, _
                                            ByVal v2 As Double, ByVal d2 As Double, _
                                            ByVal v3 As Double, ByVal d3 As Double, _
                                            ByVal v4 As Double, ByVal d4 As Double)
        Dim power As Integer = 2

        ' Each corner is weighted by 1 / d^2: values 10, 10, 20, 20 at distances 1, 1, 2, 2 give
        ' (10 + 10 + 5 + 5) / (1 + 1 + 0.25 + 0.25) = 12. A location exactly on a grid point has
        ' distance 0, which makes both sums infinite and the result NaN.
        Return ((v1 / d1 ^ power + v2 / d2 ^ power + v3 / d3 ^ power + v4 / d4 ^ power) / (1 / d1 ^ power + 1 / d2 ^ power + 1 / d3 ^ power + 1 / d4 ^ power))
    End Function

    Public Shared SourcePoints As New List(Of SurfaceSourcePoint)

    ''' <summary>
    ''' Rows are indexed from GridStartY upward, and each row's Cell list is indexed from GridStartX
    ''' rightward.
    ''' </summary>
    Public Shared GridPoints As New List(Of SurfaceGridRow)


#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
    ''' <summary>
    ''' Writes a header of seven pipe-separated values (extents, NumCols, NumRows, UTMZone), then
    ''' one line per point, row by row, in the layout Load expects. Returns False if the file cannot
    ''' be opened or a write fails.
    ''' </summary>
    Public Shared Function Save(ByVal filename As String) As Boolean
        Dim writer As StreamWriter
        Try
            writer = New StreamWriter(filename)
        Catch ex As Exception
            Return False
        End Try

        Try
            writer.WriteLine("{0}|{1}|{2}|{3}|{4}|{5}|{6}", GridStartX, GridStartY, GridEndX, GridEndY, NumCols, NumRows, UTMZone)
            For i As Long = 0 To NumRows - 1
                For j As Long = 0 To NumCols - 1
                    writer.WriteLine("{0}|{1}|{2}|{3}|{4}|{5}", GridPoints(i).Cell(j).X, GridPoints(i).Cell(j).Y, _
                                     GridPoints(i).Cell(j).GpsX, GridPoints(i).Cell(j).GpsY, _
                                     GridPoints(i).Cell(j).Altitude, GridPoints(i).Cell(j).InBoundary)
                Next j
            Next i
        Catch ex As Exception
            writer.Close()
            Return False
        End Try

        writer.Flush()
        writer.Close()
        Return True
    End Function

    ''' <summary>
    ''' Reads the Save layout back. GridPoints is cleared first, so a failure part-way leaves a
    ''' partial grid and returns False. A header without seven fields keeps the previous extents and
    ''' counts, and a point line without six fields is skipped, leaving that row one point short.
    ''' </summary>
    Public Shared Function Load(ByVal filename As String) As Boolean
        Dim reader As StreamReader
        Dim inputline() As String

        Try
            reader = New StreamReader(filename)
        Catch ex As Exception
            Return False
        End Try

        Try
            GridPoints.Clear()
            ' ReadLine returns Nothing at end of file, so calling Split on a missing line throws
            ' and lands in the Catch.
            inputline = reader.ReadLine.Split("|")
            If inputline.Count = 7 Then
                GridStartX = Convert.ToDouble(inputline(0))
                GridStartY = Convert.ToDouble(inputline(1))
                GridEndX = Convert.ToDouble(inputline(2))
                GridEndY = Convert.ToDouble(inputline(3))
                NumCols = Convert.ToInt32(inputline(4))
                NumRows = Convert.ToInt32(inputline(5))
                UTMZone = Convert.ToInt32(inputline(6))
            End If
            For i As Long = 0 To NumRows - 1
                GridPoints.Add(New SurfaceGridRow)
                For j As Long = 0 To NumCols - 1
                    inputline = reader.ReadLine.Split("|")
                    If inputline.Count = 6 Then
                        Dim NewPoint As New SurfaceGridPoint
                        NewPoint.X = Convert.ToDouble(inputline(0))
                        NewPoint.Y = Convert.ToDouble(inputline(1))
                        NewPoint.GpsX = Convert.ToDouble(inputline(2))
                        NewPoint.GpsY = Convert.ToDouble(inputline(3))
                        NewPoint.Altitude = Convert.ToDouble(inputline(4))
                        NewPoint.InBoundary = Convert.ToBoolean(inputline(5))
                        GridPoints(i).Cell.Add(NewPoint)
                    End If
                Next
            Next
        Catch ex As Exception
            reader.Close()
            Return False
        End Try

        reader.Close()
        Return True
    End Function
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths

    Public Shared Sub ImportCSVSourceData(ByVal filename As String)

    End Sub

    ''' <summary>
    ''' Writes one CSV line per row, last row first so the highest Y comes first. Cells outside the
    ''' boundary are written as 0, and every line ends with a trailing comma. Failures are rethrown
    ''' rather than returned as False.
    ''' </summary>
    Public Shared Sub ExportCSVGridData(ByVal filename As String)
        Dim Writer As StreamWriter
        Try
            Writer = New StreamWriter(filename)
        Catch ex As Exception
            Throw
        End Try

        Try
            For i As Long = NumRows - 1 To 0 Step -1
                For j As Long = 0 To NumCols - 1
                    If GridPoints(i).Cell(j).InBoundary = True Then
                        Writer.Write("{0},", GridPoints(i).Cell(j).Altitude)
                    Else
                        Writer.Write("0,")
                    End If
                Next
                Writer.WriteLine("")
            Next
        Catch ex As Exception
            Writer.Close()
            Throw
        End Try
        Writer.Flush()
        Writer.Close()
    End Sub

    ''' <summary>
    ''' Writes each grid point's offset from GridStartX and GridStartY as "x y", row by row; a point
    ''' at X 95 with GridStartX 90 becomes 5. GStatReadResults relies on this order when reading
    ''' predictions back.
    ''' </summary>
    Public Shared Function GStatBuildGStatGrid() As Boolean
        Dim GridX As Long
        Dim GridY As Long

        Dim Writer As StreamWriter
        Try
            Writer = New StreamWriter(FileHelper.GStatFolder & "samples.txt")
        Catch ex As Exception
            Return False
        End Try

        Try
            For GridY = 0 To NumRows - 1
                For GridX = 0 To NumCols - 1
                    Writer.WriteLine("{0} {1}", GridPoints(GridY).Cell(GridX).X - GridStartX, _
                                     GridPoints(GridY).Cell(GridX).Y - GridStartY)
                Next GridX
            Next GridY
        Catch ex As Exception
            Writer.Close()
            Return False
        End Try

        Writer.Flush()
        Writer.Close()
        Return True
    End Function

    ''' <summary>
    ''' The script takes data.txt columns as x, y and value, predicts at the samples.txt locations
    ''' with a fixed spherical variogram, and writes to result.txt using blocks of GridSize on each
    ''' side.
    ''' </summary>
    Public Shared Function GStatCreateScriptKriging() As Boolean
        Dim Writer As StreamWriter
        Try
            Writer = New StreamWriter(FileHelper.GStatFolder & "gstat.cmd")
        Catch ex As Exception
            Return False
        End Try

        Try
            Writer.WriteLine("data(data):'data.txt', x=1, y=2, v=3, average, max=50;")
            Writer.WriteLine("variogram(data): 10000 Sph(800);")
            Writer.WriteLine("set fit=2;")
            Writer.WriteLine("data(): 'samples.txt', x=1, y=2;")
            Writer.WriteLine("set output = 'result.txt';")
            Writer.WriteLine("blocksize: dx = {0}, dy = {0};", GridSize)
        Catch ex As Exception
            Writer.Close()
            Return False
        End Try
        Writer.Close()
        Return True
    End Function

    ''' <summary>
    ''' Same inputs and output as the kriging script but with no variogram, so gstat interpolates by
    ''' inverse distance with power 8, unlike the power 2 that InverseDistance uses here.
    ''' </summary>
    Public Shared Function GStatCreateScriptInverseDistance() As Boolean
        Dim Writer As StreamWriter
        Try
            Writer = New StreamWriter(FileHelper.GStatFolder & "gstat.cmd")
        Catch ex As Exception
            Return False
        End Try

        Try
            Writer.WriteLine("data(data):'data.txt', x=1, y=2, v=3, average, max=50;")
            Writer.WriteLine("data(): 'samples.txt', x=1, y=2;")
            Writer.WriteLine("set output = 'result.txt';")
            Writer.WriteLine("set idp = 8.0;")
            Writer.WriteLine("blocksize: dx = {0}, dy = {0};", GridSize)

        Catch ex As Exception
            Writer.Close()
            Return False
        End Try
        Writer.Close()
        Return True
    End Function

    ''' <summary>
    ''' Writes each SourcePoint as "x y altitude", offset by the same origin as samples.txt so both
    ''' files share coordinates; the extents must be set first.
    ''' </summary>
    Public Shared Function GStatBuildSampleFile() As Boolean
        Dim Writer As StreamWriter
        Try
            Writer = New StreamWriter(FileHelper.GStatFolder & "data.txt")
        Catch ex As Exception
            Return False
        End Try

        Try
            Dim SamplePoint As Long
            Dim X As Double
            Dim Y As Double

            For SamplePoint = 0 To SourcePoints.Count - 1
                X = SourcePoints(SamplePoint).MapX - GridStartX
                Y = SourcePoints(SamplePoint).MapY - GridStartY
                Writer.WriteLine("{0} {1} {2}", X, Y, SourcePoints(SamplePoint).Altitude)
            Next
        Catch ex As Exception
            Writer.Close()
            Return False
        End Try
        Writer.Close()
        Return True
    End Function

    ''' <summary>
    ''' Skips one header line, then reads one line per grid point in the order samples.txt was
    ''' written. The fourth space-separated token becomes that point's altitude, converted from
    ''' text.
    ''' </summary>
    Public Shared Function GStatReadResults() As Boolean
        Dim Reader As StreamReader
        Try
            Reader = New StreamReader(FileHelper.GStatFolder & "result.txt")
            Reader.ReadLine()
        Catch ex As Exception
            Return False
        End Try

        Try
            Dim ThisLine() As String

            ' Here x counts rows and y counts columns.
            For x = 0 To NumRows - 1
                For y = 0 To NumCols - 1
                    ThisLine = Reader.ReadLine.Split(" ")
                    GridPoints(x).Cell(y).Altitude = ThisLine(3)
                Next
            Next
        Catch ex As Exception
            Reader.Close()
            Return False
        End Try
        Reader.Close()
        Return True
    End Function

End Class
