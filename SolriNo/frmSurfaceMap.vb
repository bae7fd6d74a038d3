' Lets the user build and inspect an interpolated surface over the currently selected field. On
' each activation the shared surface map control is moved into Panel1, redrawn with the field
' boundary and zoomed to the current extents, and the field's jobs are listed. Picking a job lists
' its value columns, and picking a column loads that job's points into
' SurfaceMapHelper.SourcePoints. After the grid is built, "build map" runs the GStat kriging
' pipeline as an external process and reads its results back, while mouse movement reports the
' grid cell and interpolated height under the cursor. State lives in shared helper members
' (SurfaceMapHelper, MapHelper, CustomerData) rather than on the form.
Imports System.Drawing.Drawing2D
Imports GMap.NET.WindowsForms
Imports GMap.NET
Imports GMap.NET.WindowsForms.Markers
Imports Alriria.Libraries.PWXML.Win32
Public Class frmSurfaceMap
    Public SelectedBoundaryFilename As String = ""
    Public SelectedSurfaceFilename As String = ""
    ''' <summary>
    ''' Created when the form is constructed, so frmMain.MainLayout1 must already exist at that
    ''' point; the Load handler uses it to size and place the form.
    ''' </summary>
    Public dialog As ModalHelper = New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}
    ''' <summary>
    ''' Runs on every activation, so each step below is written to be repeatable without stacking
    ''' handlers or overlays.
    ''' </summary>
    Private Sub frmSurfaceMap_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Dim f As Field = CustomerStore.GetState().selectedField
        ' Removing before adding keeps exactly one MouseMove subscription however many times the
        ' form is activated.
        RemoveHandler MapHelper.SurfaceMap.MouseMove, AddressOf Map_MouseMove
        AddHandler MapHelper.SurfaceMap.MouseMove, AddressOf Map_MouseMove
        ' The map control is shared, so it is re-parented into this form's panel and resized to
        ' fill it each time.
        Panel1.Controls.Add(MapHelper.SurfaceMap)
        MapHelper.SurfaceMap.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        MapHelper.SurfaceMap.Size = New Size(Panel1.Width, Panel1.Height)
        ' Old boundary and grid overlays are cleared first so only the selected field's boundary
        ' is drawn.
        MapHelper.ClearBoundaryOverlaysFromSurfaceMap()
        MapHelper.ClearSurfaceGridOverlays()
        MapHelper.AddFieldBoundaryOverlay(f.Guid, True, MapHelper.SurfaceMap, False, Color.FromArgb(25, 255, 0, 0), Color.Blue, 3)
        ' X is treated as longitude and Y as latitude; e.g. X 10 to 10.02 and Y 50 to 50.01 give a
        ' 0.02 by 0.01 rectangle with top-left corner (lat 50.01, lng 10).
        Dim lngWidth As Double = CustomerData.CurrentMaxX - CustomerData.CurrentMinX
        Dim lngHeight As Double = CustomerData.CurrentMaxY - CustomerData.CurrentMinY
        ' A zero width or height, as with a single point or no extents, skips the zoom and leaves
        ' the map view unchanged.
        If lngWidth <> 0 And lngHeight <> 0 Then
            MapHelper.SurfaceMap.SetZoomToFitRect(New RectLatLng(CustomerData.CurrentMaxY, CustomerData.CurrentMinX, lngWidth, lngHeight))
        End If
        PopulateJobList()
    End Sub
    Private Sub Map_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim llatlng As PointLatLng = MapHelper.SurfaceMap.FromLocalToLatLng(e.X, e.Y)
        lblCurrentPosX.Text = "This GpsX: " & llatlng.Lng.ToString
        lblCurrentPosY.Text = "This GpsY: " & llatlng.Lat.ToString
        Dim lngCol As Long
        Dim lngRow As Long
        ' Col and row are filled in by the call; they may fall outside the grid when the cursor is
        ' off the surface.
        SurfaceMapHelper.CalcRowAndColFromXY(llatlng.Lng, llatlng.Lat, lngCol, lngRow)
        lblThisCol.Text = "This Col: " & lngCol.ToString
        lblThisRow.Text = "This Row: " & lngRow.ToString
        ' Cell details are only read for indexes within 0..NumCols-1 and 0..NumRows-1; outside the
        ' grid these labels keep their previous text.
        If lngCol >= 0 And lngCol <= SurfaceMapHelper.NumCols - 1 And lngRow >= 0 And lngRow <= SurfaceMapHelper.NumRows - 1 Then
            lblInBoundary.Text = "In Boundary: " & SurfaceMapHelper.GridPoints(CInt(lngRow)).Cell(CInt(lngCol)).InBoundary.ToString
            lblAltitude.Text = "Altitude: " & SurfaceMapHelper.GridPoints(CInt(lngRow)).Cell(CInt(lngCol)).Altitude.ToString
        End If
        Try
            ' The corner values v1..v4 and d1..d4 are read after this call, so they show what it
            ' left behind; if it throws, every label in this block keeps its old text.
            Dim dblAltitude As Double = SurfaceMapHelper.CalcHeightFromLocation(llatlng.Lng, llatlng.Lat)
            lblIDWAltitude.Text = dblAltitude.ToString
            lblValue.Text = Math.Round(dblAltitude, 2).ToString
            lblBL.Text = Math.Round(SurfaceMapHelper.v1, 2).ToString
            lblBR.Text = Math.Round(SurfaceMapHelper.v2, 2).ToString
            lblTL.Text = Math.Round(SurfaceMapHelper.v3, 2).ToString
            lblTR.Text = Math.Round(SurfaceMapHelper.v4, 2).ToString
            lblD1.Text = Math.Round(SurfaceMapHelper.d1, 2).ToString
            lblD2.Text = Math.Round(SurfaceMapHelper.d2, 2).ToString
            lblD3.Text = Math.Round(SurfaceMapHelper.d3, 2).ToString
            lblD4.Text = Math.Round(SurfaceMapHelper.d4, 2).ToString
        Catch ex As Exception

        End Try
    End Sub
    Private Sub btnBuildGrid_Click(sender As Object, e As EventArgs) Handles btnBuildGrid.Click
        SurfaceMapHelper.BuildGridFromBoundary()
        ' Centre of the current extents, e.g. MinX 10 and MaxX 10.02 give (0.02 / 2) + 10 = 10.01.
        Dim currentX As Double = ((CustomerData.CurrentMaxX - CustomerData.CurrentMinX) / 2) + CustomerData.CurrentMinX
        Dim currentY As Double = ((CustomerData.CurrentMaxY - CustomerData.CurrentMinY) / 2) + CustomerData.CurrentMinY
        MapHelper.AddSurfaceMapGridPoints(currentX, currentY)
        lblNumRows.Text = "Num Rows: " & SurfaceMapHelper.NumRows.ToString
        lblNumCols.Text = "Num Cols: " & SurfaceMapHelper.NumCols.ToString
    End Sub
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub frmSurfaceMap_Resize(sender As Object, e As EventArgs) Handles Me.Resize
    End Sub
    ''' <summary>
    ''' GetListOfJobs is called for its effect of refilling CustomerData.Jobs; each dropdown index
    ''' then equals the Jobs index, which both selection handlers rely on.
    ''' </summary>
    Private Sub PopulateJobList()
        BBCoreWSHelper.GetListOfJobs(CustomerStore.GetState().selectedField.Guid)
        drpJobs.Items.Clear()
        For lngLoop As Integer = 0 To CustomerData.Jobs.Count - 1
            drpJobs.Items.Add(CustomerData.Jobs(lngLoop).OperationType & " - " & CustomerData.Jobs(lngLoop).LayerName)
        Next
    End Sub
    Private Sub drpJobs_SelectedIndexChanged(sender As Object, e As EventArgs) Handles drpJobs.SelectedIndexChanged
        If drpJobs.SelectedIndex < 0 Then Exit Sub
        Dim strTempFile As String
        strTempFile = CustomerData.Jobs(drpJobs.SelectedIndex).XMLFilename
        ' Ensures the job's XML file is present in local storage before it is opened from there.
        WebSync.CheckLocalFileAndDownload(strTempFile, False)
        drpColumns.Items.Clear()
        Dim xml As Alriria.Libraries.PWXML.Win32.PWXML = New Alriria.Libraries.PWXML.Win32.PWXML
        If xml.LoadXMLFile(FileHelper.LocalStorage & strTempFile) Then 'Loads header info
            xml.ReadWholeJob()
            ' For point-value jobs the column names are added in ValueNames order, so a column's
            ' dropdown index matches its position in each point's Values.
            If xml.PWXMLHeader.OptypeId = PWXMLOperationType.POINTVALUES Then
                For i As Integer = 0 To xml.PWXMLPointValues.ValueCount - 1
                    drpColumns.Items.Add(xml.PWXMLPointValues.ValueNames(i))
                Next
            End If
            ' Jobs with operation type id 15 offer a single "Altitude" column.
            If xml.PWXMLHeader.OptypeId = 15 Then
                drpColumns.Items.Add("Altitude")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the job file chosen in drpJobs and replaces SourcePoints with one entry per point,
    ''' carrying the chosen column's value.
    ''' </summary>
    Private Sub drpColumns_SelectedIndexChanged(sender As Object, e As EventArgs) Handles drpColumns.SelectedIndexChanged
        If drpColumns.SelectedIndex < 0 Then Exit Sub
        Dim strTempFile As String
        strTempFile = CustomerData.Jobs(drpJobs.SelectedIndex).XMLFilename
        WebSync.CheckLocalFileAndDownload(strTempFile, False)
        Dim xml As Alriria.Libraries.PWXML.Win32.PWXML = New Alriria.Libraries.PWXML.Win32.PWXML
        If xml.LoadXMLFile(FileHelper.LocalStorage & strTempFile) Then 'Loads header info
            xml.ReadWholeJob()
            If xml.PWXMLHeader.OptypeId = PWXMLOperationType.POINTVALUES Then
                SurfaceMapHelper.SourcePoints.Clear()
                For i As Long = 0 To xml.PWXMLPointValues.PointValuesCount - 1
                    GPSHelper.ConvertGPSToMap(xml.PWXMLPointValues.PointValues(CInt(i)).Point.Longitude, xml.PWXMLPointValues.PointValues(CInt(i)).Point.Latitude, xml.PWXMLPointValues.PointValues(CInt(i)).Point.MapX, xml.PWXMLPointValues.PointValues(CInt(i)).Point.MapY)
                    ' The source point combines the longitude and latitude with the MapX and MapY
                    ' that were just passed through ConvertGPSToMap.
                    SurfaceMapHelper.SourcePoints.Add(New SurfaceSourcePoint(xml.PWXMLPointValues.PointValues(CInt(i)).Point.Longitude, xml.PWXMLPointValues.PointValues(CInt(i)).Point.Latitude, xml.PWXMLPointValues.PointValues(CInt(i)).Point.MapX, xml.PWXMLPointValues.PointValues(CInt(i)).Point.MapY, xml.PWXMLPointValues.PointValues(CInt(i)).Values(drpColumns.SelectedIndex)))
                Next
            End If
            If xml.PWXMLHeader.OptypeId = 15 Then
                SurfaceMapHelper.SourcePoints.Clear()
                ' For type 15 jobs the point's own Altitude is the value, so the selected column
                ' index is not used.
                For i As Long = 0 To xml.PWXMLPointCount - 1
                    GPSHelper.ConvertGPSToMap(xml.PWXMLPoints(CInt(i)).Longitude, xml.PWXMLPoints(CInt(i)).Latitude, xml.PWXMLPoints(CInt(i)).GridX, xml.PWXMLPoints(CInt(i)).GridY)
                    SurfaceMapHelper.SourcePoints.Add(New SurfaceSourcePoint(xml.PWXMLPoints(CInt(i)).Longitude, xml.PWXMLPoints(CInt(i)).Latitude, xml.PWXMLPoints(CInt(i)).GridX, xml.PWXMLPoints(CInt(i)).GridY, xml.PWXMLPoints(CInt(i)).Altitude))
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Steps run in order: grid, sample file, kriging script, then gstat itself; results are read
    ''' only if the process could be started.
    ''' </summary>
    Private Sub btnBuildMap_Click(sender As Object, e As EventArgs) Handles btnBuildMap.Click
        SurfaceMapHelper.GStatBuildGStatGrid()
        SurfaceMapHelper.GStatBuildSampleFile()
        SurfaceMapHelper.GStatCreateScriptKriging()
        ' Changing directory makes both "gstat.exe" and the relative "gstat.cmd" argument resolve
        ' inside the GStat folder.
        ChDir(FileHelper.GStatFolder)
        If launchWithoutShellExec("gstat.exe", "gstat.cmd") Then
            SurfaceMapHelper.GStatReadResults()
        End If
    End Sub
    ''' <summary>
    ''' Returns False only when starting or waiting throws; a process that starts and exits gives
    ''' True whatever its exit code.
    ''' </summary>
    Public Function launchWithoutShellExec(ByVal filename As String, ByVal Args As String) As Boolean
        Dim StartInfo As New ProcessStartInfo()
        Try
            StartInfo.FileName = filename
            StartInfo.UseShellExecute = False
            StartInfo.Arguments = Args
            StartInfo.CreateNoWindow = True
            ' WaitForExit blocks the calling thread, so the form stays unresponsive until gstat
            ' finishes.
            Process.Start(StartInfo).WaitForExit()
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Exports the grid as CSV to a fixed file name in the GStat folder, overwriting nothing else.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        SurfaceMapHelper.ExportCSVGridData(FileHelper.GStatFolder & "surface.csv")
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Save and Load below use the same fixed path, so Load restores whatever surface was last
        ' saved there.
        SurfaceMapHelper.Save(FileHelper.GStatFolder & "surface.srf")
    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' After loading, the grid points are redrawn and the row and column counts refreshed,
        ' matching what btnBuildGrid_Click does after building a grid.
        SurfaceMapHelper.Load(FileHelper.GStatFolder & "surface.srf")
        Dim currentX As Double = ((CustomerData.CurrentMaxX - CustomerData.CurrentMinX) / 2) + CustomerData.CurrentMinX
        Dim currentY As Double = ((CustomerData.CurrentMaxY - CustomerData.CurrentMinY) / 2) + CustomerData.CurrentMinY
        MapHelper.AddSurfaceMapGridPoints(currentX, currentY)
        lblNumRows.Text = "Num Rows: " & SurfaceMapHelper.NumRows.ToString
        lblNumCols.Text = "Num Cols: " & SurfaceMapHelper.NumCols.ToString

    End Sub

    ''' <summary>
    ''' Size and position are set through the ModalHelper created with this form, against the main
    ''' view given as its anchor scope.
    ''' </summary>
    Private Sub frmSurfaceMap_Load(sender As Object, e As EventArgs) Handles Me.Load
        dialog.UpdateSizeAndPosition()
    End Sub
End Class
