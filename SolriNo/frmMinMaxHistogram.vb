' Lets the user choose minimum and maximum value ranges for the Shallow, Deep and Altitude columns
' of a scan job before conductivity maps are built. On load, ReadValues reads the job XML and
' builds a whole-unit histogram for each column. It plots each histogram, sets each range slider
' and computes automatic Z filter bounds; the two map displays are then created and the job points
' are drawn, filtered by the current slider ranges. Slider and radio changes redraw the filtered
' job points, while Preview writes a trimmed job file and a closed boundary file to scratch paths
' and runs the contouring step to show coloured contours. Build stores the chosen ranges, size
' filter and map choices in histogramResult and closes the dialog with OK.
Imports System.Drawing
Imports System.Windows.Forms.DataVisualization.Charting
Imports Alriria.Libraries
Imports Alriria.BlackBoxAPI.Client.Model
Imports System.Windows.Forms


''' <summary>
''' jobXMLFilename and boundaryXMLFilename must be set before the form loads, because the Load
''' handler reads the job and draws both maps from them; histogramResult holds the outcome only
''' after Build closes the dialog with OK.
''' </summary>
Public Class frmMinMaxHistogram
    Public jobXMLFilename As String 'Saved file name for the scan file
    Public boundaryXMLFilename As String 'Saved file name for the boundary file

    ''' <summary>
    ''' Scratch paths inside GStatFolder that Preview reads; they are fixed names, so each preview
    ''' overwrites the previous files, and the preview click handler deletes them first.
    ''' </summary>
    Private tempJobFilename = FileHelper.GStatFolder & "sample.xml"
    Private tempBoundaryFilename = FileHelper.GStatFolder & "boundary.xml"
    ''' <summary>
    ''' Set by FindColumn inside the Process functions during ReadValues, and -1 when the named
    ''' column is absent; DrawMap, the Update functions and BuildXmlFileForJob reuse them
    ''' afterwards.
    ''' </summary>
    Public ShallowColumn, DeepColumn, AltitudeColumn As Integer 'Column number for shallow, deep and altitude
    ''' <summary>
    ''' Automatic filter bounds, filled by BuildZFilter through its ByRef parameters; the automatic
    ''' radio handlers copy them into the sliders.
    ''' </summary>
    Private MinZShallow As Double
    Private MaxZShallow As Double
    Private MinZDeep As Double
    Private MaxZDeep As Double
    Private MinZAltitude As Double
    Private MaxZAltitude As Double


    'Display Maps
    Private WithEvents ShallowMapDisplay As New MapFarmReport
    ''' <summary>
    ''' Two separate displays drawn from the same job and boundary, one filtered on the Shallow
    ''' column and one on the Deep column.
    ''' </summary>
    Private WithEvents DeepMapDisplay As New MapFarmReport

    ' Starting location / zoom for the maps when they are created.
    Private startPoint As New GMap.NET.PointLatLng
    ''' <summary>
    ''' Set only through InitMap, and read in Load so both map displays start on the same view.
    ''' </summary>
    Private startZoom As Double

    ' Results of the Histogram process. Maintains the settings required to generate the Conductivity Flow
    Public histogramResult As New HistogramResults

    ' Control class for modal Dialog
    Public dialog As ModalHelper = New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}


    ''' <summary>
    ''' The order matters: ReadValues must run first because it sets the column indices, slider
    ''' ranges and filter bounds that the radio handlers and DrawMap read. Setting the automatic
    ''' radios raises their CheckedChanged handlers when the state changes, and those handlers copy
    ''' the computed bounds into the sliders. Both displays are then sized to their panels, anchored
    ''' so they resize with them, and drawn.
    ''' </summary>
    Private Sub frmMinMaxHistogram_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        Call ReadValues()

        radAutoAgressiveShallow.Checked = True
        radAutoAgressiveDeep.Checked = True


        ' Set the start position and zoom to the main form 
        Dim addressBounds = frmMain.MainLayout1.mainView.MainMapDisplay.Map.ViewArea
        ' Both maps start at the centre and zoom of the main window's current map view, so the
        ' dialog opens on the same area.
        InitMap(addressBounds.LocationMiddle, frmMain.MainLayout1.mainView.MainMapDisplay.Map.Zoom)


        ShallowMapDisplay.StartPos = startPoint
        ShallowMapDisplay.StartZoom = CInt(startZoom)
        ShallowMapDisplay.InitEvents()
        ShallowMapDisplay.Init(ShallowMapPanel.Width, ShallowMapPanel.Height, MapType.Satellite, True)
        ShallowMapDisplay.Map.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        ShallowMapPanel.Controls.Add(ShallowMapDisplay.Map)

        DeepMapDisplay.StartPos = startPoint
        DeepMapDisplay.StartZoom = CInt(startZoom)
        DeepMapDisplay.InitEvents()
        DeepMapDisplay.Init(DeepMapPanel.Width, DeepMapPanel.Height, MapType.Satellite, True)
        DeepMapDisplay.Map.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        DeepMapPanel.Controls.Add(DeepMapDisplay.Map)

        ' Draw the Maps 
        DrawMap()

        ' Build stays disabled until a preview has run; PreviewMapsButton_Click enables it.
        ButtonHelper.UpdateBlueEnabledButtonStyle(PreviewMapsButton)
        ButtonHelper.UpdateBlueDisabledButtonStyle(BuildMapsButton)

        dialog.UpdateSizeAndPosition()


    End Sub

#Region "Line1"
    ''' <summary>
    ''' Copies the coordinates field by field into startPoint; startZoom is later converted with
    ''' CInt when it is handed to the displays.
    ''' </summary>
    Public Sub InitMap(ByVal startP As GMap.NET.PointLatLng, ByVal startZ As Double)
        startPoint.Lat = startP.Lat
        startPoint.Lng = startP.Lng
        startZoom = startZ
    End Sub
#End Region


#Region "Line4-1"
    ''' <summary>
    ''' Draw the Map to display the job and boundary information
    ''' </summary>
    Private Sub DrawMap()
        Cursor = Cursors.WaitCursor

        ' Both maps zoom to the extents of the boundary result from the shallow display, so they
        ' show the same area; the deep display's own boundary result is not kept.
        Dim boundaryResult = ShallowMapDisplay.AddBoundaryMap(boundaryXMLFilename, MapDTO.MapTypeEnum.WorkingBoundary, "WorkingBoundary", Nothing, True)
        ' Only job points whose chosen column lies within the slider's selected range are drawn.
        ShallowMapDisplay.AddScanJobWithFilter(jobXMLFilename, CShort(ShallowColumn), sliderShallow.SelectedMinimum, sliderShallow.SelectedMaximum)
        ShallowMapDisplay.ZoomToExtents(boundaryResult)

        DeepMapDisplay.AddBoundaryMap(boundaryXMLFilename, MapDTO.MapTypeEnum.WorkingBoundary, "WorkingBoundary", Nothing, True)
        DeepMapDisplay.AddScanJobWithFilter(jobXMLFilename, CShort(DeepColumn), sliderDeep.SelectedMinimum, sliderDeep.SelectedMaximum)
        DeepMapDisplay.ZoomToExtents(boundaryResult)

        Cursor = Cursors.Default
    End Sub
#End Region
#Region "Update Shallow"
    ''' <summary>
    ''' Redraws only the shallow job layer for the current slider range. The overlays named
    ''' JobOverlay and ContourMaps are cleared, removing earlier points and any previewed contours,
    ''' and the view zooms to the newly added points rather than to the boundary. Called from the
    ''' slider's MouseUp handler and from the automatic radio handler.
    ''' </summary>
    Private Sub UpdateShallowMap()

        Cursor = Cursors.WaitCursor

        ShallowMapDisplay.ClearOverlays("JobOverlay")
        ShallowMapDisplay.ClearOverlays("ContourMaps")

        Dim addJobResult = ShallowMapDisplay.AddScanJobWithFilter(jobXMLFilename, CShort(ShallowColumn), sliderShallow.SelectedMinimum, sliderShallow.SelectedMaximum)
        ShallowMapDisplay.ZoomToExtents(addJobResult)

        Cursor = Cursors.Default

    End Sub
#End Region
#Region "Update Deep"
    ''' <summary>
    ''' Same steps as UpdateShallowMap, for the deep display, the deep column and sliderDeep.
    ''' </summary>
    Private Sub UpdateDeepMap()

        Cursor = Cursors.WaitCursor

        DeepMapDisplay.ClearOverlays("JobOverlay")
        DeepMapDisplay.ClearOverlays("ContourMaps")

        Dim addJobResult = DeepMapDisplay.AddScanJobWithFilter(jobXMLFilename, CShort(DeepColumn), sliderDeep.SelectedMinimum, sliderDeep.SelectedMaximum)
        DeepMapDisplay.ZoomToExtents(addJobResult)

        Cursor = Cursors.Default

    End Sub
#End Region

    ''' <summary>
    ''' Reads the whole job once and runs the three Process functions on it; each one also sets its
    ''' column index and its slider range as side effects. Each histogram is plotted as value/count
    ''' points, with an X axis interval of 40 when the histogram has more than 200 entries and 10
    ''' otherwise. If the XML file fails to load, nothing is plotted and all column indices and
    ''' bounds keep their defaults.
    ''' </summary>
    Private Sub ReadValues()
        Dim mypwxml As New PWXML.Win32.PWXML ' New PWXML
        If mypwxml.LoadXMLFile(jobXMLFilename) Then
            mypwxml.ReadWholeJob()
            Dim hist As List(Of Histogram)
            hist = ProcessShallow(mypwxml)
            Dim tel As Integer
            ' ProcessShallow runs a second time here, so FindColumn and the slider setup happen
            ' twice; the plotted points come from this second list, which is built the same way as
            ' hist.
            For Each item As Histogram In ProcessShallow(mypwxml)
                tel += 1
                chartShallow.Series("Series1").Points.AddXY(item.value, item.count)
                If hist.Count > 200 Then
                    chartShallow.ChartAreas(0).AxisX.Interval = 40
                    chartShallow.ChartAreas(0).AxisX.Minimum = -10
                Else
                    chartShallow.ChartAreas(0).AxisX.Interval = 10
                    chartShallow.ChartAreas(0).AxisX.Minimum = -10
                End If
            Next
            chartShallow.Series(0).Color = Color.FromArgb(51, 66, 121)
            ' Passing True applies the most aggressive rule, so MaxZShallow may end below the
            ' highest non-empty value; see BuildZFilter.
            BuildZFilter(hist, True, MinZShallow, MaxZShallow)
            hist = ProcessDeep(mypwxml)
            For Each item As Histogram In hist
                tel += 1
                chartDeep.Series("Series1").Points.AddXY(item.value, item.count)
                If hist.Count > 200 Then
                    chartDeep.ChartAreas(0).AxisX.Interval = 40
                    chartDeep.ChartAreas(0).AxisX.Minimum = -10

                Else
                    chartDeep.ChartAreas(0).AxisX.Interval = 10
                    chartDeep.ChartAreas(0).AxisX.Minimum = -10
                End If
            Next
            chartDeep.Series(0).Color = Color.FromArgb(51, 66, 121)
            BuildZFilter(hist, True, MinZDeep, MaxZDeep)


            ' For altitude the filter is built before plotting, because the axis minimum is set
            ' from MinZAltitude inside the loop, whereas the shallow and deep axes start at -10.
            hist = ProcessAltitude(mypwxml)
            BuildZFilter(hist, True, MinZAltitude, MaxZAltitude)
            For Each item As Histogram In hist

                tel += 1
                chartAltitude.Series("Series1").Points.AddXY(item.value, item.count)
                If hist.Count > 200 Then
                    chartAltitude.ChartAreas(0).AxisX.Interval = 40
                    chartAltitude.ChartAreas(0).AxisX.Minimum = MinZAltitude

                Else
                    chartAltitude.ChartAreas(0).AxisX.Interval = 10
                    chartAltitude.ChartAreas(0).AxisX.Minimum = MinZAltitude
                End If
            Next
            chartAltitude.Series(0).Color = Color.FromArgb(51, 66, 121)


        End If

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Returns the zero-based index of the first value name equal to search under the = operator,
    ''' or -1 when no name matches or the job has no value columns.
    ''' </summary>
    Private Function FindColumn(search As String, ByVal mypwxml As PWXML.Win32.PWXML) As Integer

        For tel = 0 To CInt(mypwxml.PWXMLPointValues.ValueCount) - 1
            If mypwxml.PWXMLPointValues.ValueNames(tel) = search Then
                Return tel
            End If
        Next tel
        Return -1
    End Function
    ''' <summary>
    ''' Builds a whole-unit histogram of the Shallow column in two passes. The first pass finds zmin
    ''' and zmax over positive values only, so zero and negative readings never set the range; with
    ''' no positive values both stay 0 and a single bin results. The second pass counts each value
    ''' into a tenth-wide bin, then the bins are folded into whole units and thinned by
    ''' CheckHistogramSize. Any exception while folding returns Nothing. The slider is set to run
    ''' from -10 to zmax, with the whole data range selected.
    ''' </summary>
    Private Function ProcessShallow(ByVal mypwxml As PWXML.Win32.PWXML) As List(Of Histogram)
        Dim zmin As Double
        Dim zmax As Double
        Dim firstValue As Boolean = True
        ShallowColumn = FindColumn("Shallow", mypwxml)

        Dim meetsCriteriaCount As Integer

        For i As Int64 = 0 To mypwxml.PWXMLPointValues.PointValuesCount - 1
            If mypwxml.PWXMLPointValues.PointValues(i).Values(ShallowColumn) > 0 Then
                If firstValue Then
                    zmin = mypwxml.PWXMLPointValues.PointValues(i).Values(ShallowColumn)
                    zmax = mypwxml.PWXMLPointValues.PointValues(i).Values(ShallowColumn)
                    firstValue = False
                Else
                    If mypwxml.PWXMLPointValues.PointValues(i).Values(ShallowColumn) < zmin Then zmin = mypwxml.PWXMLPointValues.PointValues(i).Values(ShallowColumn)
                    If mypwxml.PWXMLPointValues.PointValues(i).Values(ShallowColumn) > zmax Then zmax = mypwxml.PWXMLPointValues.PointValues(i).Values(ShallowColumn)
                End If
            End If
        Next i
        Dim tenthsMultiplier As Short = 1
        ' One bin per tenth, plus one for the top edge: zmin = 3.2 and zmax = 7.5 give CInt(43) +
        ' 1 = 44 bins, and the array declared with upper bound 44 has 45 slots.
        Dim numOfTenths As Integer = CInt((zmax - zmin) * (10 ^ tenthsMultiplier)) + 1

        Dim hist(numOfTenths) As Integer 'Count items in each tenths of zmin to zmax
        Dim tempTenths As Integer
        meetsCriteriaCount = 0

        For i As Int64 = 0 To mypwxml.PWXMLPointValues.PointValuesCount - 1
            ' CInt rounds to the nearest whole number, so a value goes into the bin whose tenth is
            ' closest: 3.57 with zmin 3.2 gives CInt(3.7) = 4. The test below rejects values
            ' outside [zmin, zmax], including the non-positive ones skipped in the first pass.
            tempTenths = CInt((mypwxml.PWXMLPointValues.PointValues(i).Values(ShallowColumn) - zmin) * (10 ^ tenthsMultiplier))
            If mypwxml.PWXMLPointValues.PointValues(i).Values(ShallowColumn) >= zmin And mypwxml.PWXMLPointValues.PointValues(i).Values(ShallowColumn) <= zmax And
                tempTenths >= 0 And tempTenths < numOfTenths Then
                hist(tempTenths) += 1
                meetsCriteriaCount += 1
            End If
        Next i

        Dim histall As New List(Of Histogram)


        Try

            Dim runningCount As Integer = 0
            Dim roundedValue As Double
            Dim lastValue As Double
            For i As Integer = 0 To numOfTenths - 1
                ' Tenths bins are folded into whole units by the floor of their lower edge. An
                ' entry is added when the floor changes, and it is labelled with the unit
                ' just finished. For example, zmin = 3.2 puts bins 0 to 7 (3.2 to 3.9) under floor
                ' 3; at i = 8 the floor becomes 4, so an entry with value 3 is added. The last
                ' unit is added after the loop.
                roundedValue = Math.Floor(zmin + (i / (10)))
                If i = 0 Then lastValue = roundedValue
                If roundedValue = lastValue Then
                    runningCount += hist(i)
                Else
                    Dim hi As New Histogram()

                    ' Labels the finished unit; when the floor rises by one, roundedValue - 1
                    ' equals lastValue.
                    hi.value = CInt(roundedValue - 1)

                    hi.count = runningCount
                    histall.Add(hi)
                    runningCount = hist(i)
                End If
                lastValue = roundedValue
            Next i
            Dim lastHi As New Histogram()
            ' The final unit has no later floor change to trigger it, so it is added here, with
            ' lastValue as its label.
            lastHi.value = CInt(lastValue)
            lastHi.count = runningCount
            histall.Add(lastHi)

        Catch ex As Exception
            Return Nothing
        End Try

        ' Thins the list to about 30 entries when it has 30 or more; the altitude histogram skips
        ' this step.
        histall = CheckHistogramSize(histall)

        sliderShallow.Maximum = zmax
        sliderShallow.Minimum = -10
        sliderShallow.SelectedMaximum = zmax
        sliderShallow.SelectedMinimum = zmin


        Return histall
    End Function
    ''' <summary>
    ''' Same two-pass binning and whole-unit folding as ProcessShallow, applied to the Deep column;
    ''' the result is thinned by CheckHistogramSize and sliderDeep is set to run from -10 to zmax.
    ''' </summary>
    Private Function ProcessDeep(ByVal mypwxml As PWXML.Win32.PWXML) As List(Of Histogram)
        Dim zmin As Double
        Dim zmax As Double
        Dim firstValue As Boolean = True

        DeepColumn = FindColumn("Deep", mypwxml)
        Dim meetsCriteriaCount As Integer
        For i As Int64 = 0 To mypwxml.PWXMLPointValues.PointValuesCount - 1
            If mypwxml.PWXMLPointValues.PointValues(i).Values(DeepColumn) > 0 Then
                If firstValue Then
                    zmin = mypwxml.PWXMLPointValues.PointValues(i).Values(DeepColumn)
                    zmax = mypwxml.PWXMLPointValues.PointValues(i).Values(DeepColumn)
                    firstValue = False
                Else
                    If mypwxml.PWXMLPointValues.PointValues(i).Values(DeepColumn) < zmin Then zmin = mypwxml.PWXMLPointValues.PointValues(i).Values(DeepColumn)
                    If mypwxml.PWXMLPointValues.PointValues(i).Values(DeepColumn) > zmax Then zmax = mypwxml.PWXMLPointValues.PointValues(i).Values(DeepColumn)
                End If
            End If
        Next i
        Dim tenthsMultiplier As Short = 1
        Dim numOfTenths As Integer = CInt((zmax - zmin) * (10 ^ tenthsMultiplier)) + 1

        Dim hist(numOfTenths) As Integer 'Count items in each tenths of zmin to zmax
        Dim tempTenths As Integer
        meetsCriteriaCount = 0

        For i As Int64 = 0 To mypwxml.PWXMLPointValues.PointValuesCount - 1
            tempTenths = CInt((mypwxml.PWXMLPointValues.PointValues(i).Values(DeepColumn) - zmin) * (10 ^ tenthsMultiplier))
            If mypwxml.PWXMLPointValues.PointValues(i).Values(DeepColumn) >= zmin And mypwxml.PWXMLPointValues.PointValues(i).Values(DeepColumn) <= zmax And
                tempTenths >= 0 And tempTenths < numOfTenths Then
                hist(tempTenths) += 1
                meetsCriteriaCount += 1
            End If
        Next i

        Dim histall As New List(Of Histogram)

        Try

            Dim runningCount As Integer = 0
            Dim roundedValue As Double
            Dim lastValue As Double
            For i As Integer = 0 To numOfTenths - 1
                roundedValue = Math.Floor(zmin + (i / (10)))
                If i = 0 Then lastValue = roundedValue
                If roundedValue = lastValue Then
                    runningCount += hist(i)
                Else
                    Dim hi As New Histogram()

                    hi.value = CInt(roundedValue - 1)
                    hi.count = runningCount
                    histall.Add(hi)
                    runningCount = hist(i)
                End If
                lastValue = roundedValue
            Next i
            Dim lastHi As New Histogram()
            lastHi.value = CInt(lastValue)
            lastHi.count = runningCount
            histall.Add(lastHi)

        Catch ex As Exception
            Return Nothing
        End Try

        histall = CheckHistogramSize(histall)

        sliderDeep.Maximum = zmax
        sliderDeep.Minimum = -10
        sliderDeep.SelectedMaximum = zmax
        sliderDeep.SelectedMinimum = zmin
        Return histall
    End Function
    ''' <summary>
    ''' Same binning and folding as ProcessShallow for the Altitude column, but the list is returned
    ''' without CheckHistogramSize. The slider gets five units of margin on each side of the data
    ''' range, so data from 20 to 35 gives slider limits of 15 to 40 with 20 to 35 selected.
    ''' </summary>
    Private Function ProcessAltitude(ByVal mypwxml As PWXML.Win32.PWXML) As List(Of Histogram)
        Dim zmin As Double
        Dim zmax As Double
        Dim firstValue As Boolean = True

        AltitudeColumn = FindColumn("Altitude", mypwxml)
        Dim meetsCriteriaCount As Integer
        For i As Int64 = 0 To mypwxml.PWXMLPointValues.PointValuesCount - 1
            If mypwxml.PWXMLPointValues.PointValues(i).Values(AltitudeColumn) > 0 Then
                If firstValue Then
                    zmin = mypwxml.PWXMLPointValues.PointValues(i).Values(AltitudeColumn)
                    zmax = mypwxml.PWXMLPointValues.PointValues(i).Values(AltitudeColumn)
                    firstValue = False
                Else
                    If mypwxml.PWXMLPointValues.PointValues(i).Values(AltitudeColumn) < zmin Then zmin = mypwxml.PWXMLPointValues.PointValues(i).Values(AltitudeColumn)
                    If mypwxml.PWXMLPointValues.PointValues(i).Values(AltitudeColumn) > zmax Then zmax = mypwxml.PWXMLPointValues.PointValues(i).Values(AltitudeColumn)
                End If
            End If
        Next i

        Dim tenthsMultiplier As Short = 1 ' histogram accuracy (one decimal place)

        Dim numOfTenths As Integer = CInt((zmax - zmin) * (10 ^ tenthsMultiplier)) + 1

        Dim hist(numOfTenths) As Integer 'Count items in each tenths of zmin to zmax
        Dim tempTenths As Integer
        meetsCriteriaCount = 0

        For i As Int64 = 0 To mypwxml.PWXMLPointValues.PointValuesCount - 1
            tempTenths = CInt((mypwxml.PWXMLPointValues.PointValues(i).Values(AltitudeColumn) - zmin) * (10 ^ tenthsMultiplier))
            If mypwxml.PWXMLPointValues.PointValues(i).Values(AltitudeColumn) >= zmin And mypwxml.PWXMLPointValues.PointValues(i).Values(AltitudeColumn) <= zmax And
                tempTenths >= 0 And tempTenths < numOfTenths Then
                hist(tempTenths) += 1
                meetsCriteriaCount += 1
            End If
        Next i

        Dim histall As New List(Of Histogram)

        Try

            Dim runningCount As Integer = 0
            Dim roundedValue As Double
            Dim lastValue As Double
            For i As Integer = 0 To numOfTenths - 1
                roundedValue = Math.Floor(zmin + (i / 10))
                If i = 0 Then lastValue = roundedValue
                If roundedValue = lastValue Then
                    runningCount += hist(i)
                Else
                    Dim hi As New Histogram()

                    hi.value = CInt(roundedValue - 1)
                    hi.count = runningCount
                    histall.Add(hi)
                    runningCount = hist(i)
                End If
                lastValue = roundedValue
            Next i
            Dim lastHi As New Histogram()
            lastHi.value = CInt(lastValue)
            lastHi.count = runningCount
            histall.Add(lastHi)

        Catch ex As Exception
            Return Nothing
        End Try

        sliderAltitude.Maximum = zmax + 5
        sliderAltitude.Minimum = zmin - 5
        sliderAltitude.SelectedMaximum = zmax
        sliderAltitude.SelectedMinimum = zmin
        Return histall
    End Function

    ''' <summary>
    ''' Lists with fewer than 30 entries are returned unchanged. Longer lists are merged into runs
    ''' of about factor = Count / 30 entries, each run keeping the value of its first entry and the
    ''' summed count. Tracing 90 entries: factor is 3, entries 0 and 1 form the first run, and every
    ''' later run takes three entries starting at 2, 5, 8 ... 89, giving 31 entries in all. With
    ''' factor 1.5, counter &lt; 0.5 holds only right after an add, so after the first entry the
    ''' list is merged in pairs: 45 entries become 23.
    ''' </summary>
    Private Function CheckHistogramSize(ByVal hist As List(Of Histogram)) As List(Of Histogram)

        Dim targetSize As Integer = 30
        Dim returnHist As New List(Of Histogram)


        If hist.Count < targetSize Then

            Return hist

        Else

            Dim factor As Double = hist.Count / targetSize

            Dim counter As Integer = 0

            For i As Integer = 0 To hist.Count - 1
                If i = 0 Then 'Always add the first histogram
                    returnHist.Add(hist(i))
                    counter += 1
                ElseIf counter < (factor - 1) Then
                    'This part of the histogram needs to be grouped
                    returnHist.Last.count = returnHist.Last.count + hist(i).count
                    counter += 1
                Else
                    ' the next Histogram entry
                    returnHist.Add(hist(i))
                    counter = 0
                End If

            Next i

        End If

        Return returnHist

    End Function

    ''' <summary>
    ''' Sets MinZ to the value of the first entry with a non-zero count and MaxZ to the last such
    ''' value; when no entry has a count, both keep the values passed in. With the aggressive flag,
    ''' it finds the last entry with at least 10 counts and, scanning forward from it, uses the
    ''' value of the first empty entry as MaxZ, cutting off sparse values above. Example with values
    ''' 2 to 7 and counts 0, 5, 40, 12, 0, 3: MinZ = 3 and MaxZ starts at 7. The last entry with 10
    ''' or more is index 3, and the empty entry at index 4 makes MaxZ = 6.
    ''' </summary>
    Private Sub BuildZFilter(ByVal hist As List(Of Histogram), MostAgressiveFilter As Boolean, ByRef MinZ As Double, ByRef MaxZ As Double)

        For i As Integer = 0 To (hist.Count - 1)
            If hist(i).count >= 1 Then
                MinZ = hist(i).value
                Exit For
            End If
        Next i

        For i As Integer = hist.Count - 1 To 0 Step -1
            If hist(i).count >= 1 Then
                MaxZ = hist(i).value
                Exit For
            End If
        Next i

        ' Stays 0 when no entry reaches 10 counts, so the forward scan then starts at the first
        ' entry.
        Dim MaxMostAgressive As Integer
        If MostAgressiveFilter Then
            For i As Integer = hist.Count - 1 To 0 Step -1
                If hist(i).count >= 10 Then
                    MaxMostAgressive = i
                    Exit For
                End If
            Next i
            ' If no empty entry follows, MaxZ keeps the last non-empty value found above.
            For j As Integer = MaxMostAgressive To hist.Count - 1
                If hist(j).count = 0 Then
                    MaxZ = hist(j).value
                    Exit Sub
                End If
            Next
        End If
    End Sub


    Private Sub radManualShallow_CheckedChanged(sender As Object, e As EventArgs) Handles radManualShallow.CheckedChanged
        ButtonHelper.UpdateBlueEnabledButtonStyle(PreviewMapsButton)
    End Sub

    ''' <summary>
    ''' Switching to automatic restores the bounds from BuildZFilter to the slider and redraws the
    ''' shallow map at once.
    ''' </summary>
    Private Sub radAutoAgressiveShallow_CheckedChanged(sender As Object, e As EventArgs) Handles radAutoAgressiveShallow.CheckedChanged

        sliderShallow.SelectedMinimum = MinZShallow
        sliderShallow.SelectedMaximum = MaxZShallow


        ButtonHelper.UpdateBlueEnabledButtonStyle(PreviewMapsButton)

        UpdateShallowMap()
    End Sub

    Private Sub radManualDeep_CheckedChanged(sender As Object, e As EventArgs) Handles radManualDeep.CheckedChanged

    End Sub

    ''' <summary>
    ''' Deep counterpart of the automatic handler; unlike the shallow one, it does not restyle the
    ''' preview button.
    ''' </summary>
    Private Sub radAutoAgressiveDeep_CheckedChanged(sender As Object, e As EventArgs) Handles radAutoAgressiveDeep.CheckedChanged
        sliderDeep.SelectedMinimum = MinZDeep
        sliderDeep.SelectedMaximum = MaxZDeep

        UpdateDeepMap()
    End Sub

    ''' <summary>
    ''' The altitude chart's X axis follows the selected range, so moving the slider zooms the
    ''' histogram.
    ''' </summary>
    Private Sub sliderAltitude_MinimumValueChanged(sender As Object, e As EventArgs) Handles sliderAltitude.MinimumValueChanged
        chartAltitude.ChartAreas(0).AxisX.Minimum = sliderAltitude.SelectedMinimum
    End Sub

    ''' <summary>
    ''' Tick spacing scales with the upper bound: a selected maximum of 120 gives 10, 300 gives 40
    ''' and 30 gives 5.
    ''' </summary>
    Private Sub sliderAltitude_MaximumValueChanged(sender As Object, e As EventArgs) Handles sliderAltitude.MaximumValueChanged
        chartAltitude.ChartAreas(0).AxisX.Maximum = sliderAltitude.SelectedMaximum
        If sliderAltitude.SelectedMaximum > 200 Then
            chartAltitude.ChartAreas(0).AxisX.Interval = 40
        ElseIf sliderAltitude.SelectedMaximum > 50 Then
            chartAltitude.ChartAreas(0).AxisX.Interval = 10
        Else
            chartAltitude.ChartAreas(0).AxisX.Interval = 5
        End If
    End Sub

    ''' <summary>
    ''' Each slider change zooms the chart to the selection and marks the preview as available
    ''' again.
    ''' </summary>
    Private Sub sliderShallowNew_MinimumValueChanged(sender As Object, e As EventArgs) Handles sliderShallow.MinimumValueChanged
        chartShallow.ChartAreas(0).AxisX.Minimum = sliderShallow.SelectedMinimum
        ButtonHelper.UpdateBlueEnabledButtonStyle(PreviewMapsButton)
    End Sub

    Private Sub sliderShallowNew_MaximumValueChanged(sender As Object, e As EventArgs) Handles sliderShallow.MaximumValueChanged
        chartShallow.ChartAreas(0).AxisX.Maximum = sliderShallow.SelectedMaximum
        If sliderShallow.SelectedMaximum > 200 Then
            chartShallow.ChartAreas(0).AxisX.Interval = 40
        ElseIf sliderShallow.SelectedMaximum > 50 Then
            chartShallow.ChartAreas(0).AxisX.Interval = 10
        Else
            chartShallow.ChartAreas(0).AxisX.Interval = 5
        End If
        ButtonHelper.UpdateBlueEnabledButtonStyle(PreviewMapsButton)
    End Sub

    ''' <summary>
    ''' Any mouse interaction with the slider switches the mode to manual.
    ''' </summary>
    Private Sub sliderShallow_MouseEventHappened(sender As Object, e As EventArgs) Handles sliderShallow.MouseEventHappened
        radManualShallow.Checked = True
        ButtonHelper.UpdateBlueEnabledButtonStyle(PreviewMapsButton)
    End Sub

    Private Sub sliderDeep_MinimumValueChanged(sender As Object, e As EventArgs) Handles sliderDeep.MinimumValueChanged
        chartDeep.ChartAreas(0).AxisX.Minimum = sliderDeep.SelectedMinimum
        ButtonHelper.UpdateBlueEnabledButtonStyle(PreviewMapsButton)
    End Sub

    Private Sub sliderDeep_MaximumValueChanged(sender As Object, e As EventArgs) Handles sliderDeep.MaximumValueChanged
        chartDeep.ChartAreas(0).AxisX.Maximum = sliderDeep.SelectedMaximum
        If sliderDeep.SelectedMaximum > 200 Then
            chartDeep.ChartAreas(0).AxisX.Interval = 40
        ElseIf sliderDeep.SelectedMaximum > 50 Then
            chartDeep.ChartAreas(0).AxisX.Interval = 10
        Else
            chartDeep.ChartAreas(0).AxisX.Interval = 5
        End If
        ButtonHelper.UpdateBlueEnabledButtonStyle(PreviewMapsButton)
    End Sub

    Private Sub sliderDeep_MouseEventHappened(sender As Object, e As EventArgs) Handles sliderDeep.MouseEventHappened
        radManualDeep.Checked = True
        ButtonHelper.UpdateBlueEnabledButtonStyle(PreviewMapsButton)
    End Sub

    ''' <summary>
    ''' Runs the contouring step on the scratch files, so BuildXmlFileForBoundary and
    ''' BuildXmlFileForJob must have written them first. The output goes to a file named output_
    ''' plus the column name in GStatFolder, and the Boolean result of GStatRun is returned. The Z
    ''' range is applied only when CustomFilter is True; the callers here always pass five colours
    ''' and a percentage filter of 0.
    ''' </summary>
    Private Function Preview(ColumnName As String,
                                NumberOfColours As Short,
                                CustomFilter As Boolean,
                                MinZ As Double,
                                MaxZ As Double,
                                PolygonSizeFilter As Double,
                                PercentageFilter As Double) As Boolean

        Dim PWC As New PWContour.Win32.PWContour 'Sets up the new PWContour class
        PWC.BoundaryFile = tempBoundaryFilename ' Sets the boundary file location That was written out before
        PWC.InputFile = tempJobFilename 'Sets the input file location that was written out before
        PWC.FilterPercentage = CSng(PercentageFilter) 'sets the percentage for the filter
        PWC.DataColumn = ColumnName 'Sets the data column to be used in the file
        PWC.ColourCount = CInt(NumberOfColours) 'Sets the colour count for the file
        PWC.SizeFilter = PolygonSizeFilter 'Sets the size filter.
        PWC.Central3ColourPercentage = 0

        ' The contouring step's own aggressive filter is switched off; the range chosen on the
        ' sliders is passed as a custom Z filter instead.
        PWC.MostAgressiveFilter = False
        PWC.OutputFile = FileHelper.GStatFolder & "output_" & ColumnName & ".xml" 'Sets the output file location, with the output file name

        PWC.ColorRangeFileName = ""

        If CustomFilter Then 'Checks to see if the Custom Z filter needs to be used
            PWC.CustomZFilter = True 'Tells the PWContour to use the custom filter
            PWC.MinZ = MinZ 'Sets the minimum Z to use
            PWC.MaxZ = MaxZ 'Sets the maximum Z to use
        End If
        Return PWC.GStatRun(FileHelper.GStatFolder)
    End Function

    ''' <summary>
    ''' Copies the customer, farm and field names into a new boundary job with the Ids set to -1,
    ''' adds each point's longitude and latitude, and writes the result to the scratch boundary
    ''' path. If loading fails, no file is written.
    ''' </summary>
    Public Sub BuildXmlFileForBoundary()
        Dim xmlboundary As New PWXML.Win32.PWXML

        If xmlboundary.LoadXMLFile(boundaryXMLFilename) Then

            xmlboundary.ReadBoundaryJob()

            Dim boundary As New PWXML.Win32.PWXML()
            boundary.PWXMLHeader.CustomerId = CStr(-1)
            boundary.PWXMLHeader.CustomerName = xmlboundary.PWXMLHeader.CustomerName
            boundary.PWXMLHeader.FarmId = CStr(-1)
            boundary.PWXMLHeader.FarmName = xmlboundary.PWXMLHeader.FarmName
            boundary.PWXMLHeader.FieldId = CStr(-1)
            boundary.PWXMLHeader.FieldName = xmlboundary.PWXMLHeader.FieldName
            boundary.PWXMLHeader.OptypeId = 0
            boundary.PWXMLHeader.OpTypeName = "Boundary"
            boundary.PWXMLHeader.OpTypeTiedToForm = True
            For i As Int64 = 0 To xmlboundary.PWXMLPointCount - 1
                boundary.AddPointToJob(xmlboundary.PWXMLPoints(i).Longitude, xmlboundary.PWXMLPoints(i).Latitude, 0, 0, 0, 0, 0, 0, "")
            Next i
            ' Closes the ring: when the last point differs from the first in longitude or
            ' latitude, the first point is appended again.
            If Not (boundary.PWXMLPoints.Last.Longitude = boundary.PWXMLPoints.First.Longitude) Or Not (boundary.PWXMLPoints.Last.Latitude = boundary.PWXMLPoints.First.Latitude) Then
                boundary.AddPointToJob(xmlboundary.PWXMLPoints.First.Longitude, xmlboundary.PWXMLPoints.First.Latitude, 0, 0, 0, 0, 0, 0, "")
            End If
            ' This path is the same as tempBoundaryFilename, which Preview reads.
            boundary.WriteXMLDataToDisk(FileHelper.GStatFolder & "boundary.xml", "BBCore", True, "WT3")
        End If

    End Sub

    ''' <summary>
    ''' Writes a copy of the job to the scratch job path, keeping only points whose value in column
    ''' lies within [minz, maxz], inclusive at both ends.
    ''' </summary>
    Public Sub BuildXmlFileForJob(column As Short, minz As Double, maxz As Double)
        Dim xml As New PWXML.Win32.PWXML
        If xml.LoadXMLFile(jobXMLFilename) Then

            xml.ReadWholeJob()

            Dim list = xml.PWXMLPointValues.PointValues.ToList

            ' Walking backwards keeps RemoveAt from shifting the indices of points not yet
            ' visited.
            For i As Integer = list.Count - 1 To 0 Step -1

                If list(i).Values(column) < minz OrElse list(i).Values(column) > maxz Then
                    list.RemoveAt(i)
                End If
            Next

            xml.PWXMLPointValues.PointValues = list.ToArray
            ' The count is kept in step with the trimmed array before writing.
            xml.PWXMLPointValues.PointValuesCount = list.Count

            xml.WriteXMLDataToDisk(tempJobFilename, "BBCore", True, "WT3")

        End If
    End Sub

    ''' <summary>
    ''' Maps the minimum size slider's stops to a polygon size filter: 25, 50, 75 and 100 give
    ''' 0.0005, 0.001, 0.0015 and 0.002, matching the 5 to 20 sq m labels; any other value,
    ''' including 0, gives 0.
    ''' </summary>
    Private Function ConvertPercentageToSizeFilter(ByVal percentage As Double) As Double
        Dim sizeFilter As Double

        If percentage = 25 Then
            sizeFilter = 0.0005
        ElseIf percentage = 50 Then
            sizeFilter = 0.001
        ElseIf percentage = 75 Then
            sizeFilter = 0.0015
        ElseIf percentage = 100 Then
            sizeFilter = 0.002
        Else
            sizeFilter = 0.0
        End If

        Return sizeFilter
    End Function

    ''' <summary>
    ''' Deletes both scratch files first, so a failed write cannot leave old data for the contouring
    ''' step. The boundary is written once and shared, while the job file is rebuilt for each layer
    ''' because both layers use the same scratch path; hence the second delete before the deep
    ''' layer. A layer's map is replaced only when its Preview returns True, and Build is enabled
    ''' after both attempts, whether or not they succeeded.
    ''' </summary>
    Private Sub PreviewMapsButton_Click(sender As Object, e As EventArgs) Handles PreviewMapsButton.Click
        Cursor = Cursors.WaitCursor
        ButtonHelper.UpdateBlueDisabledButtonStyle(PreviewMapsButton)
        FileHelper.DeleteFile(tempBoundaryFilename)
        FileHelper.DeleteFile(tempJobFilename)

        Call BuildXmlFileForBoundary()


        '' Shallow Layer
        Call BuildXmlFileForJob(ShallowColumn, sliderShallow.SelectedMinimum, sliderShallow.SelectedMaximum)

        If Preview("Shallow", 5, True, sliderShallow.SelectedMinimum, sliderShallow.SelectedMaximum, ConvertPercentageToSizeFilter(MinSizeSlider.Value), 0) Then
            ShallowMapDisplay.ClearAllOverlays()
            Dim conResult = ShallowMapDisplay.AddContourMap(FileHelper.GStatFolder & "output_shallow.xml")
            ShallowMapDisplay.ZoomToExtents(conResult)
        End If


        '' Deep Layer
        FileHelper.DeleteFile(tempJobFilename)
        Call BuildXmlFileForJob(DeepColumn, sliderDeep.SelectedMinimum, sliderDeep.SelectedMaximum)


        If Preview("Deep", 5, True, sliderDeep.SelectedMinimum, sliderDeep.SelectedMaximum, ConvertPercentageToSizeFilter(MinSizeSlider.Value), 0) Then
            DeepMapDisplay.ClearAllOverlays()
            Dim conResult = DeepMapDisplay.AddContourMap(FileHelper.GStatFolder & "output_deep.xml")
            DeepMapDisplay.ZoomToExtents(conResult)
        End If

        Cursor = Cursors.Default

        ButtonHelper.UpdateBlueEnabledButtonStyle(BuildMapsButton)
    End Sub



    ''' <summary>
    ''' Only the five stop values change the label; any other value leaves the previous text.
    ''' </summary>
    Private Sub MinSizeSlider_ValueChanged(sender As Object, e As EventArgs) Handles MinSizeSlider.ValueChanged
        If MinSizeSlider.Value = 0 Then
            MinPolygonLabel.Text = "Disabled"
        End If
        If MinSizeSlider.Value = 25 Then
            MinPolygonLabel.Text = "5 sq m"
        End If
        If MinSizeSlider.Value = 50 Then
            MinPolygonLabel.Text = "10 sq m"
        End If
        If MinSizeSlider.Value = 75 Then
            MinPolygonLabel.Text = "15 sq m"
        End If
        If MinSizeSlider.Value = 100 Then
            MinPolygonLabel.Text = "20 sq m"
        End If
        ButtonHelper.UpdateBlueEnabledButtonStyle(PreviewMapsButton)
    End Sub

    ''' <summary>
    ''' The map is redrawn only when the mouse is released, not on every value change while
    ''' dragging.
    ''' </summary>
    Private Sub sliderShallow_MouseUp(sender As Object, e As MouseEventArgs) Handles sliderShallow.MouseUp
        UpdateShallowMap()
    End Sub

    Private Sub sliderDeep_MouseUp(sender As Object, e As MouseEventArgs) Handles sliderDeep.MouseUp
        UpdateDeepMap()
    End Sub

    ''' <summary>
    ''' Results are stored only if the map selection dialog returns OK; otherwise this form stays
    ''' open with its settings unchanged.
    ''' </summary>
    Private Sub CreateMapsButton_Click(sender As Object, e As EventArgs) Handles BuildMapsButton.Click

        If ConductivityMapSelectionForm.ShowDialog() = DialogResult.OK Then
            histogramResult.ShallowMin = sliderShallow.SelectedMinimum
            histogramResult.ShallowMax = sliderShallow.SelectedMaximum
            histogramResult.DeepMin = sliderDeep.SelectedMinimum
            histogramResult.DeepMax = sliderDeep.SelectedMaximum
            histogramResult.AltitudeMin = sliderAltitude.SelectedMinimum
            histogramResult.AltitudeMax = sliderAltitude.SelectedMaximum
            ' The size filter comes from the same mapping that the preview uses.
            histogramResult.SizeFilter = ConvertPercentageToSizeFilter(MinSizeSlider.Value)

            histogramResult.ShallowMap = ConductivityMapSelectionForm.ShallowCheckBox.Checked
            histogramResult.Shallow3Map = ConductivityMapSelectionForm.Shallow3CheckBox.Checked
            histogramResult.DeepMap = ConductivityMapSelectionForm.DeepCheckBox.Checked
            histogramResult.AltitudeMap = ConductivityMapSelectionForm.AltitudeCheckBox.Checked

            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Switches the form between a wide width of 1373 pixels and a narrow one of 915.
    ''' </summary>
    Private Sub ShowAltitudeCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles ShowAltitudeCheckBox.CheckedChanged
        If ShowAltitudeCheckBox.Checked Then
            Me.Width = 1373
        Else
            Me.Width = 915
        End If

    End Sub
End Class
