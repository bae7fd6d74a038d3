Imports System.IO
Imports System.Globalization
Imports Alriria.Libraries.PWXML.Win32
Imports Alriria.Libraries.PWContour.Win32

''' <summary>
''' The interpolation paths of PWContour: gstat (the stand-in program, started as the code starts
''' it) and the native Kriging and Distance libraries.
''' </summary>
Public Class GriddingTests

    
    ''' <summary>A 400 m square boundary with twelve conductivity samples rising along a line across it.</summary>
    Private Shared Function MakeContour(dir As String) As PWContour
        ' Every file below (boundary, samples, the contour output and the gstat run files) goes in
        ' this folder, so each caller passes a fresh GUID-named one and runs never share files.
        Directory.CreateDirectory(dir)
        ' 400 m in degrees, with the same per-metre factors as Fields: 400 / 111250 ≈ 0.0036° of
        ' latitude, and 400 / (111320 × cos 52° ≈ 68535) ≈ 0.00584° of longitude.
        Dim dLat As Double = 400 / 111250.0
        Dim dLon As Double = 400 / (111320.0 * Math.Cos(52 * Math.PI / 180))
        Dim boundary As New PWXML
        ' AddPointToJob takes longitude first; the corners go SW, SE, NE, NW.
        boundary.AddPointToJob(-1.0, 52.0)
        boundary.AddPointToJob(-1.0 + dLon, 52.0)
        boundary.AddPointToJob(-1.0 + dLon, 52.0 + dLat)
        boundary.AddPointToJob(-1.0, 52.0 + dLat)
        boundary.WriteXMLDataToDisk(Path.Combine(dir, "boundary.xml"), "Core", True, "WT3")
        Dim samples As New PWXML
        samples.AddPointValueColumn("Shallow")
        ' The samples sit on the east-west midline at 0.06, 0.14, … 0.94 of the width, 32 m apart.
        ' Their values are 5.0, 5.2, … 7.2 (i = 11 gives 0.94 and 7.2), so the value rises
        ' strictly from west to east, which CheckSurface relies on.
        For i As Integer = 0 To 11
            Dim p As Long = samples.AddPointValuePoint(-1.0 + dLon * (0.06 + 0.08 * i), 52.0 + dLat * 0.5)
            ' Value column 0 is the "Shallow" column added above.
            samples.SetPointValueValue(p, 0, 5.0 + 0.2 * i)
        Next
        samples.WriteXMLDataToDisk(Path.Combine(dir, "samples.xml"), "Core", True, "WT3")
        Dim contour As New PWContour
        contour.BoundaryFile = Path.Combine(dir, "boundary.xml")
        contour.InputFile = Path.Combine(dir, "samples.xml")
        contour.OutputFile = Path.Combine(dir, "output.xml")
        contour.DataColumn = "Shallow"
        contour.ColourCount = 5
        contour.ColorRangeFileName = ""
        ' A 60 × 60 grid over 400 m puts nodes about 6.7 m apart, so the node nearest any sample
        ' lies well within the 32 m sample spacing.
        contour.ColumnCount = 60
        contour.RowCount = 60
        contour.InvDistPower = 2
        ' This range appears as Sph(800) in the gstat command file that the kriging run checks.
        contour.KrigingRangeInMeters = 800
        Return contour
    End Function

    ''' <summary>The prediction nearest each sample is about its value; halfway between two lies between them.</summary>
    Private Shared Sub CheckSurface(points As List(Of Double()), samples As List(Of Double()))
        ' Returns the whole {x, y, value} row of the grid point with the least squared distance in
        ' degrees. On a tie, the first in list order wins because OrderBy is stable.
        Dim nearest = Function(x As Double, y As Double) points.OrderBy(Function(p) (p(0) - x) ^ 2 + (p(1) - y) ^ 2).First()
        Assert.True(samples.Count >= 3)
        For Each s In samples
            ' A sample of 5.2 passes if its nearest node predicts from 4.95 to 5.45.
            Assert.InRange(nearest(s(0), s(1))(2), s(2) - 0.25, s(2) + 0.25)
        Next
        ' Sorting by longitude puts the rising samples in value order, so samples(i)(2) is the
        ' lower bound of each pair and InRange gets low ≤ high.
        samples = samples.OrderBy(Function(s) s(0)).ToList()
        For i As Integer = 0 To samples.Count - 2
            ' For samples at 0.06 and 0.14 of the width, the node nearest 0.10 must predict
            ' between 5.0 and 5.2.
            Dim mid = nearest((samples(i)(0) + samples(i + 1)(0)) / 2, (samples(i)(1) + samples(i + 1)(1)) / 2)(2)
            Assert.InRange(mid, samples(i)(2), samples(i + 1)(2))
        Next
    End Sub

    ''' <summary>
    ''' Splits each line on spaces and parses every field with the invariant culture, so "5.2" reads
    ''' the same in any locale. skip drops header lines, and any non-numeric field left makes
    ''' Double.Parse throw.
    ''' </summary>
    Private Shared Function ReadColumns(fileName As String, skip As Integer) As List(Of Double())
        Return File.ReadAllLines(fileName).Skip(skip).Select(Function(l) l.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(f) Double.Parse(f, CultureInfo.InvariantCulture)).ToArray()).ToList()
    End Function

    <Fact>
    Public Sub GStatInverseDistanceAndKrigingPredictTheSamples()
        ' Both methods run in turn through the same checks, each in its own folder.
        For Each kriging In {False, True}
            Dim dir As String = Path.Combine(Path.GetTempPath(), "gstatrun_" & Guid.NewGuid().ToString("N"))
            Dim contour = MakeContour(dir)
            ' gstat.exe is copied beside the inputs from the test output folder, since both Run
            ' methods take dir as their working folder.
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "gstat.exe"), Path.Combine(dir, "gstat.exe"))
            Assert.True(If(kriging, contour.GStatRun(dir), contour.GStatRunInverseDistance(dir)))
            ' The command file written into dir shows which method ran.
            Assert.Contains(If(kriging, "Sph(800)", "idp = 4.0"), File.ReadAllText(Path.Combine(dir, "gstat.cmd")))
            ' result.txt has one header line to skip; data.txt holds the samples as passed to
            ' gstat.
            CheckSurface(ReadColumns(Path.Combine(dir, "result.txt"), 1), ReadColumns(Path.Combine(dir, "data.txt"), 0))
            ' Kriging's filter keeps the samples of the top whole-number bin (7.0).
            If kriging Then Assert.Contains(7.0, ReadColumns(Path.Combine(dir, "data.txt"), 0).Select(Function(s) s(2)))
            ' Both methods also write the output file set in MakeContour.
            Assert.True(File.Exists(contour.OutputFile))
        Next
    End Sub

    <Fact>
    Public Sub NativeInverseDistanceAndKrigingFillTheGrid()
        For Each kriging In {False, True}
            Dim contour = MakeContour(Path.Combine(Path.GetTempPath(), "native_" & Guid.NewGuid().ToString("N")))
            ' The Start calls return before the grid is done; the status loop below waits for
            ' completion.
            If kriging Then contour.KrigingStart() Else contour.InvDistanceStart()
            ' Polls every 20 ms for at most 30 s, so a stuck run fails the test instead of hanging
            ' it.
            Dim deadline = DateTime.Now.AddSeconds(30)
            While Not If(kriging, contour.KrigingGetStatus(), contour.InvDistanceGetStatus())
                Assert.True(DateTime.Now < deadline)
                Threading.Thread.Sleep(20)
            End While
            Dim points As New List(Of Double())
            ' The finished grid is read from the shared GridData. Values are row-major at c + r ×
            ' GlnColumnCount, so row 1, column 0 of a 60-column grid is index 60.
            For r As Integer = 0 To GridData.GlnRowCount - 1
                For c As Integer = 0 To GridData.GlnColumnCount - 1
                    points.Add({GridData.GldColumnCoord(c), GridData.GldRowCoord(r), GridData.GlardV(c + r * GridData.GlnColumnCount)})
                Next
            Next
            Dim samples As New List(Of Double())
            ' The samples are read from GridData too, GlnCount of them, so the check uses the
            ' points the library actually gridded.
            For i As Integer = 0 To GridData.GlnCount - 1
                samples.Add({GridData.GlardX(i), GridData.GlardY(i), GridData.GlardZ(i)})
            Next
            CheckSurface(points, samples)
            ' Finalise is called only after the grid and samples have been copied out of GridData.
            If kriging Then contour.KrigingFinalise() Else contour.InvDistanceFinalise()
        Next
    End Sub

End Class
