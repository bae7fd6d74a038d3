Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO
Imports Alriria.Libraries.PWXML.Win32

''' <summary>
''' Draws job and map files (PWXML) to PNG images in Web Mercator, fitted to the image with a
''' margin, and writes the ".ext" extents file beside each image. Contour and VRT polygons are
''' filled with their own colours (a VRT rate found in the file's legend takes the legend colour),
''' zones and boundaries are outlined, and points are drawn as dots.
''' </summary>
Public Class Snapshot

    Public Shared Function SnapShotFileNameFromFilename(ByVal filename As String) As String
        ' Bitmap(filename) hands the path to GDI+, which takes backslashes literally.
        Return Path.ChangeExtension(filename, ".png").Replace("\"c, Path.DirectorySeparatorChar)
    End Function

    ''' <summary>
    ''' Draws a job or map file, with the points of sampleFilename (when given) on top. With
    ''' transparent set the background is left clear and the sample points take colour; otherwise
    ''' the background is painted in colour and the sample points are black. The samples (lab
    ''' results) are drawn as dots labelled with their result. The image goes to outputFilename,
    ''' or beside the file when that is empty.
    ''' </summary>
    Public Shared Sub CreateSnapshotFromPWXMLUsingMercator(ByVal filename As String, ByVal sampleFilename As String, ByVal width As Integer, ByVal height As Integer, ByVal transparent As Boolean, ByVal columnName As String, ByVal colour As Color, ByVal outputFilename As String, ByVal samples As List(Of ReportSamplesDTO))
        Dim scene As New SnapshotScene(width, height)
        scene.Background = If(transparent, Color.Transparent, colour)
        If Not scene.AddFile(filename, SnapshotScene.LayerStyle.Filled) Then Return
        If Not String.IsNullOrEmpty(sampleFilename) Then
            scene.AddFile(sampleFilename, SnapshotScene.LayerStyle.Points, If(transparent, colour, Color.Black))
        End If
        AddSamples(scene, samples, Function(s) s.Result.ToString())
        Save(scene, filename, outputFilename)
    End Sub

    Public Shared Sub CreateSnapshotFromPWXMLUsingMercatorForLime(ByVal filename As String, ByVal boundaryFilename As String, ByVal width As Integer, ByVal height As Integer, ByVal showSamples As Boolean, ByVal samples As List(Of ReportSamplesDTO))
        CreateWithBoundary(filename, boundaryFilename, width, height, If(showSamples, samples, Nothing), Function(s) s.Result.ToString("0.0"))
    End Sub

    Public Shared Sub CreateSnapshotFromPWXMLUsingMercatorForNutrientWithpH(ByVal filename As String, ByVal width As Integer, ByVal height As Integer, ByVal showSamples As Boolean, ByVal samples As List(Of ReportSamplesDTO), ByVal boundaryFilename As String)
        CreateWithBoundary(filename, boundaryFilename, width, height, If(showSamples, samples, Nothing), Function(s) s.Result.ToString("0.0"))
    End Sub

    ''' <summary>
    ''' Samples are labelled with their result (asPPM) or their index (asIndicies); with neither
    ''' no samples are drawn.
    ''' </summary>
    Public Shared Sub CreateSnapshotFromPWXMLUsingMercatorForNutrientWithPPM(ByVal filename As String, ByVal width As Integer, ByVal height As Integer, ByVal asPPM As Boolean, ByVal asIndicies As Boolean, ByVal nutrient As String, ByVal samples As List(Of ReportSamplesDTO), ByVal boundaryFilename As String)
        If asPPM Then
            CreateWithBoundary(filename, boundaryFilename, width, height, samples, Function(s) s.Result.ToString())
        ElseIf asIndicies Then
            CreateWithBoundary(filename, boundaryFilename, width, height, samples, Function(s) s.Index)
        Else
            CreateWithBoundary(filename, boundaryFilename, width, height, Nothing, Nothing)
        End If
    End Sub

    Public Shared Function CreateSnapshotFromPWXMLUsingMercatorForPCNSpecies(ByVal boundaryFilename As String, ByVal zoneFilename As String, ByVal width As Integer, ByVal height As Integer, ByVal resultPoints As List(Of Alriria.BlackBoxAPI.Client.Model.ResultPointDTO)) As Bitmap
        Return RenderResultPoints(boundaryFilename, zoneFilename, width, height, resultPoints)
    End Function

    Public Shared Function CreateSnapshotFromPWXMLUsingMercatorForClubRoot(ByVal boundaryFilename As String, ByVal zoneFilename As String, ByVal width As Integer, ByVal height As Integer, ByVal resultPoints As List(Of Alriria.BlackBoxAPI.Client.Model.ResultPointDTO)) As Bitmap
        Return RenderResultPoints(boundaryFilename, zoneFilename, width, height, resultPoints)
    End Function

    Public Shared Sub CreateSnapshotFromPWXMLUsingMercatorForPCNNoZoneMap(ByVal boundaryFilename As String, ByVal width As Integer, ByVal height As Integer, ByVal result As PCNResult, ByVal outputFilename As String)
        Dim bitmap As Bitmap = RenderResultPoints(boundaryFilename, Nothing, width, height, result?.ResultPoints)
        If bitmap IsNot Nothing Then
            ' Saved through a managed stream: GDI+ would take the folder's backslashes literally.
            Using stream As New IO.FileStream(outputFilename, IO.FileMode.Create)
                bitmap.Save(stream, ImageFormat.Png)
            End Using
            bitmap.Dispose()
        End If
    End Sub

    Public Shared Sub CreateSnapshotFromPWXMLUsingMercatorForPCN(ByVal zoneFilename As String, ByVal width As Integer, ByVal height As Integer, ByVal result As PCNResult, ByVal outputFilename As String, ByVal boundaryFilename As String)
        Dim bitmap As Bitmap = RenderResultPoints(boundaryFilename, zoneFilename, width, height, result?.ResultPoints)
        If bitmap IsNot Nothing Then
            Using stream As New IO.FileStream(outputFilename, IO.FileMode.Create)
                bitmap.Save(stream, ImageFormat.Png)
            End Using
            bitmap.Dispose()
        End If
    End Sub

    Private Shared Sub CreateWithBoundary(ByVal filename As String, ByVal boundaryFilename As String, ByVal width As Integer, ByVal height As Integer, ByVal samples As List(Of ReportSamplesDTO), ByVal label As Func(Of ReportSamplesDTO, String))
        Dim scene As New SnapshotScene(width, height)
        scene.Background = Color.Transparent
        If Not scene.AddFile(filename, SnapshotScene.LayerStyle.Filled) Then Return
        If Not String.IsNullOrEmpty(boundaryFilename) Then
            scene.AddFile(boundaryFilename, SnapshotScene.LayerStyle.Outline)
        End If
        AddSamples(scene, samples, label)
        Save(scene, filename, "")
    End Sub

    Private Shared Function RenderResultPoints(ByVal boundaryFilename As String, ByVal zoneFilename As String, ByVal width As Integer, ByVal height As Integer, ByVal resultPoints As List(Of Alriria.BlackBoxAPI.Client.Model.ResultPointDTO)) As Bitmap
        Dim scene As New SnapshotScene(width, height)
        scene.Background = Color.White
        Dim loaded As Boolean = False
        If Not String.IsNullOrEmpty(zoneFilename) Then loaded = scene.AddFile(zoneFilename, SnapshotScene.LayerStyle.Outline)
        If Not String.IsNullOrEmpty(boundaryFilename) Then loaded = scene.AddFile(boundaryFilename, SnapshotScene.LayerStyle.Outline) OrElse loaded
        If resultPoints IsNot Nothing Then
            For Each point In resultPoints
                scene.AddLabelledPoint(point.Longitude, point.Latitude, point.PointValue, Color.Black)
            Next
        End If
        If Not loaded AndAlso (resultPoints Is Nothing OrElse resultPoints.Count = 0) Then Return Nothing
        Return scene.Render()
    End Function

    Private Shared Sub AddSamples(ByVal scene As SnapshotScene, ByVal samples As List(Of ReportSamplesDTO), ByVal label As Func(Of ReportSamplesDTO, String))
        If samples Is Nothing OrElse label Is Nothing Then Return
        For Each sample In samples
            scene.AddLabelledPoint(sample.Longitude, sample.Latitude, label(sample), Color.Black)
        Next
    End Sub

    Private Shared Sub Save(ByVal scene As SnapshotScene, ByVal filename As String, ByVal outputFilename As String)
        Dim target As String = If(String.IsNullOrEmpty(outputFilename), SnapShotFileNameFromFilename(filename), outputFilename)
        ' Saved through a managed stream: GDI+ would take the folder's backslashes literally.
        Using image As Bitmap = scene.Render(), stream As New IO.FileStream(target, IO.FileMode.Create)
            image.Save(stream, ImageFormat.Png)
        End Using
        Dim extents As New SnapshotExtents With {.MinX = scene.MinLon, .MinY = scene.MinLat, .MaxX = scene.MaxLon, .MaxY = scene.MaxLat}
        extents.WriteExtentsFile(filename)
    End Sub
End Class
