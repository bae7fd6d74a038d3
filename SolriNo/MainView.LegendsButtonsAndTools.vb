' Drives the job grid's selection tools in the main view: it collects the ticked rows of JobGrid
' (column 0 is the tick box, and one column holds a kind tag while another holds the map, job or
' type object), decides which toolbar buttons may be enabled, opens legends, and runs the delete,
' transfer, zoom and print commands. Most checks read the customer store's current selection (farm
' or field) and the point and zone-edit modes of NewPointJob and ZoneMapHelper. Legends share
' frmLegend, whose colour and text lists stay parallel by index. Commands that change data reload
' the grid and toolbar afterwards.
Imports Alriria.BlackBoxAPI.Client.Model
Imports Alriria.CoreMap
Imports Alriria.Drawing

Partial Public Class MainView
    Inherits System.Windows.Forms.UserControl

#Region "Private Properties"
    ''' <summary>
    ''' Collects the ticked map-type rows when a farm is selected. Here the tag is read from column
    ''' 6 and the object from column 5, the reverse of the field-level methods below.
    ''' </summary>
    Private Function getSelectedMapTypesForFarm() As List(Of FarmMapTypeDTO)

        Dim selectedMapTypes As List(Of FarmMapTypeDTO)

        ' Any selection other than a farm gives an empty list rather than Nothing, so callers can
        ' always loop over the result.
        If CustomerStoreAPI.GetState().getSelectedType <> CustomerSelectedAPIType.FARM Then
            selectedMapTypes = New List(Of FarmMapTypeDTO)
            Return selectedMapTypes
        End If

        'this is to only return map types for the selected farm (i.e. Only types set up at the farm level,
        'Not the ones set at the organisation level as these are just templates
        'we won't copy these to the customer level
        Dim farm As FarmDTO = CustomerStoreAPI.GetState().selectedFarm

        selectedMapTypes = New List(Of FarmMapTypeDTO)

        For Each theRow As DataGridViewRow In JobGrid.Rows
            If theRow.Cells(0).Value = True AndAlso
                theRow.Cells(6).Value.Equals("MAP") Then

                Dim theMapType As FarmMapTypeDTO = CType(theRow.Cells(5).Value, FarmMapTypeDTO)
                ' A missing Description is set to "" on the object taken from the cell, so callers
                ' get a non-null string.
                If theMapType.Description Is Nothing Then
                    theMapType.Description = ""
                End If

                selectedMapTypes.Add(theMapType)
            End If
        Next


        Return selectedMapTypes
    End Function

    ''' <summary>
    ''' Gathers the ticked job rows for the selected field; the tag "Job" is in column 5 and the
    ''' JobDTO in column 6.
    ''' </summary>
    Public Function GetSelectedJobsForField() As List(Of AlriRia.BlackBoxAPI.Client.Model.JobDTO)

        Dim selectedFarmJobs As New List(Of AlriRia.BlackBoxAPI.Client.Model.JobDTO)

        ' Returns the empty list when no field is selected, so farm-level grids never yield jobs
        ' here.
        If CustomerStoreAPI.GetState().getSelectedType <> CustomerSelectedAPIType.FIELD Then
            Return selectedFarmJobs
        End If

        For Each theRow As DataGridViewRow In JobGrid.Rows
            If theRow.Cells(0).Value = True AndAlso
                theRow.Cells(5).Value.Equals("Job") Then

                Dim theJob As JobDTO = CType(theRow.Cells(6).Value, JobDTO)

                selectedFarmJobs.Add(theJob)
            End If
        Next

        Return selectedFarmJobs
    End Function

    ''' <summary>
    ''' Same pattern as the map-type collector, but for rows tagged "JOB"; the cell value is
    ''' converted to FarmJobTypeDTO by an implicit cast.
    ''' </summary>
    Private Function getSelectedJobTypesForFarm() As List(Of FarmJobTypeDTO)

        Dim selectJobTypes As List(Of FarmJobTypeDTO)

        If CustomerStoreAPI.GetState().getSelectedType <> CustomerSelectedAPIType.FARM Then
            selectJobTypes = New List(Of FarmJobTypeDTO)
            Return selectJobTypes
        End If

        'this is to only return job types for the selected farm (i.e. Only types set up at the farm level,
        'Not the ones set at the organisation level as these are just templates
        'we won't copy these to the customer level
        Dim farm As FarmDTO = CustomerStoreAPI.GetState().selectedFarm

        selectJobTypes = New List(Of FarmJobTypeDTO)

        For Each theRow As DataGridViewRow In JobGrid.Rows
            If theRow.Cells(0).Value = True AndAlso
                theRow.Cells(6).Value.Equals("JOB") Then

                Dim theJobType As FarmJobTypeDTO = theRow.Cells(5).Value
                selectJobTypes.Add(theJobType)
            End If
        Next

        Return selectJobTypes
    End Function
    ''' <summary>
    ''' Rechecks each passed row for the "Map" tag and a tick, and shows a legend for every contour
    ''' map. Each ShowLegend call overwrites the shared frmLegend lists, so with several contour
    ''' maps the lists end up holding the last one's legend.
    ''' </summary>
    Private Sub ShowContourLegend(selectedMapRows As List(Of DataGridViewRow))
        For Each theRow As DataGridViewRow In selectedMapRows
            If theRow.Cells(5).Value = "Map" AndAlso theRow.Cells(0).Value Then
                Dim thisMap As MapDTO = theRow.Cells(6).Value
                If thisMap.MapType = MapType.Contour Then
                    ShowLegend(thisMap)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Job counterpart of ShowContourLegend: only PolyVRT jobs get a legend.
    ''' </summary>
    Private Sub ShowVRTLegend(selectedJobRows As List(Of DataGridViewRow))
        For Each theRow As DataGridViewRow In selectedJobRows
            If theRow.Cells(5).Value = "Job" AndAlso theRow.Cells(0).Value Then
                Dim thisJob As JobDTO = theRow.Cells(6).Value
                If thisJob.JobType = JobDTO.JobTypeEnum.PolyVRT Then
                    ShowLegend(thisJob)
                End If
            End If
        Next
    End Sub
#End Region

#Region "Activation/Deactivation of Button Enabling"


    ''' <summary>
    ''' The delete button needs at least one ticked job or non-boundary map, and must be off while a
    ''' new point job or a zone map is being edited.
    ''' </summary>
    Private Function EnableDeleteMapOrJobButton(selectedMapNotBoundaryRows As List(Of DataGridViewRow),
                                            selectedJobRows As List(Of DataGridViewRow)) As Boolean
        ' Or on the two mode values combines them, so a True in either mode blocks the button.
        Dim inModeWhereNewPointJobParamAreNotEditable = CBool(NewPointJob.CurrentPointMode Or
                                                             ZoneMapHelper.CurrentEditZoneMapMode)

        If (selectedJobRows.Count > 0 Or selectedMapNotBoundaryRows.Count > 0) _
        AndAlso inModeWhereNewPointJobParamAreNotEditable = False Then

            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Unlike delete, transfer is also offered when the selected field already has a boundary or
    ''' headland map, even if nothing is ticked.
    ''' </summary>
    Private Function EnableTransferMapOrJobButton(selectedMapNotBoundaryRows As List(Of DataGridViewRow),
                                            selectedJobRows As List(Of DataGridViewRow)) As Boolean
        Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim field As FieldDTO = CustomerStoreAPI.GetState().selectedField
        Dim mapList As List(Of MapDTO) = MapHandler.GetLatestBoundaryMapFilesForField(customer, field)
        ' Find returns Nothing when no map of that type exists; the checks below treat the result
        ' only as present or absent.
        Dim hasBoundayMap = mapList.Find(Function(map) map.MapType = MapDTO.MapTypeEnum.Boundary)

        Dim hasWorkingMap = mapList.Find(Function(map) map.MapType = MapDTO.MapTypeEnum.Headland)
        Dim inModeWhereNewPointJobParamAreNotEditable = CBool(NewPointJob.CurrentPointMode Or
                                                             ZoneMapHelper.CurrentEditZoneMapMode)

        If (selectedJobRows.Count > 0 OrElse selectedMapNotBoundaryRows.Count > 0 OrElse
            hasBoundayMap IsNot Nothing OrElse hasWorkingMap IsNot Nothing) AndAlso
         Not inModeWhereNewPointJobParamAreNotEditable Then

            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Editing needs one of the pH, PK or conductivity contexts, and is refused while new-point
    ''' mode is active.
    ''' </summary>
    Private Function CanEditJob(job As JobDTO) As Boolean
        If Not (CoreSecurity.PHMappingContext Or CoreSecurity.PKMappingContext Or CoreSecurity.ConductivityContext) Then Return False
        Dim inModeWhereNewPointJobParamAreNotEditable = CBool(NewPointJob.CurrentPointMode)
        If Not inModeWhereNewPointJobParamAreNotEditable Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Loads the job's local XML file and allows the edit only if the file loads and its first
    ''' point type carries no core samples.
    ''' </summary>
    Private Function CanEditSampleJobWithCoreSamples(job As JobDTO) As Boolean
        'Adding a check for sample job validity after the edition
        'Check if there is coresamples
        Dim xmlFileName As String = APIFileIO.GetXMLFilenameForJob(job)
        Dim pwxmlFile As New Alriria.Libraries.PWXML.Win32.PWXML

        If Not pwxmlFile.LoadXMLFile(xmlFileName) Then
            Return False
        End If
        pwxmlFile.ReadWholeJob()
        ' Only the first point type of the whole job is checked for core samples.
        Dim currentPointType As Alriria.Libraries.PWXML.Win32.PWXMLPointType = pwxmlFile.PWXMLPoints.ToList().First

        If currentPointType.CoreSamples IsNot Nothing Then
            Return False
        End If
        Return True
    End Function


    ''' <summary>
    ''' Only conductivity users may allocate, and only jobs whose Status is 1.
    ''' </summary>
    Private Function CanAllocateScannedJob(job As JobDTO) As Boolean
        If Not CoreSecurity.ConductivityContext Then Return False

        Dim hasGreenScan As Boolean = (job.Status = 1)  'Scanned (status 1) can be allocated
        Return hasGreenScan
    End Function

    ''' <summary>
    ''' Needs the pH or PK context, a boundary map, exactly one selected map row, and zone-edit mode
    ''' off. For example, two ticked maps give False even with a boundary present.
    ''' </summary>
    Private Function EnableConvertZoneToSampleButton(hasBoundaryMap As Boolean, selectedMapRows As List(Of DataGridViewRow)) As Boolean
        If Not (CoreSecurity.PHMappingContext Or CoreSecurity.PKMappingContext) Then Return False
        Dim inModeWhereNewPointJobParamAreNotEditable = CBool(ZoneMapHelper.CurrentEditZoneMapMode)

        If hasBoundaryMap And selectedMapRows.Count = 1 And Not inModeWhereNewPointJobParamAreNotEditable Then Return True

        Return False

    End Function

    ''' <summary>
    ''' Same rule as the convert button, but it requires a zone map instead of a boundary map.
    ''' </summary>
    Private Function EnableZoneEditButtons(hasZoneMap As Boolean, selectedMapRows As List(Of DataGridViewRow)) As Boolean
        If Not (CoreSecurity.PHMappingContext Or CoreSecurity.PKMappingContext) Then Return False
        Dim inModeWhereNewPointJobParamAreNotEditable = CBool(ZoneMapHelper.CurrentEditZoneMapMode)

        If hasZoneMap And selectedMapRows.Count = 1 And Not inModeWhereNewPointJobParamAreNotEditable Then Return True

        Return False
    End Function

    ''' <summary>
    ''' Export is possible as soon as any one exportable item exists.
    ''' </summary>
    Private Function EnableExportButton(hasFieldBoundary As Boolean, hasWorkingBoundary As Boolean, hasZonemapjob As Boolean, hasSelectedSampleJob As Boolean, hasVRTmapjob As Boolean) As Boolean
        If hasFieldBoundary OrElse hasWorkingBoundary OrElse hasZonemapjob _
        OrElse hasSelectedSampleJob OrElse hasVRTmapjob Then
            Return True
        End If

        Return False
    End Function
#End Region

    ''' <summary>
    ''' Builds the legend from the map's XML file and opens the shared legend dialog; a map with no
    ''' local file shows nothing.
    ''' </summary>
    Private Sub ShowLegend(thisMap As MapDTO)
        Dim filename = APIFileIO.GetXMLFilenameForMap(thisMap)
        If filename Is Nothing Then Return
        Dim legend As New SnapshotLegend(filename)
        frmLegend.legendColours = legend.colors
        frmLegend.legendTextValues = legend.text
        frmLegend.dialog.Open(Me)
    End Sub

    ''' <summary>
    ''' For PolyVRT jobs the legend is cut down to the colours actually drawn by the job's polygons.
    ''' </summary>
    Private Sub ShowLegend(thisJob As JobDTO)
        Dim filename As String = APIFileIO.GetXMLFilenameForJob(thisJob)
        Dim legend As New SnapshotLegend(filename)
        frmLegend.legendColours = legend.colors
        frmLegend.legendTextValues = legend.text
        If thisJob.JobType = JobDTO.JobTypeEnum.PolyVRT Then
            Dim pwxmlFile As New Alriria.Libraries.PWXML.Win32.PWXML
            If Not pwxmlFile.LoadXMLFile(filename) Then Exit Sub
            pwxmlFile.ReadWholeJob()
            ' Walks backwards so that RemoveAt does not shift entries still to be checked. For
            ' example, with colours A, B, C where only A and C are used, index 1 (B) is removed
            ' and A and C keep their indexes.
            For i = frmLegend.legendColours.Count - 1 To 0 Step -1
                Dim theColour = frmLegend.legendColours(i)
                ' The colour and its text are removed together so that the two lists keep matching
                ' by index.
                If pwxmlFile.PWXMLPolyVRTPolygons.Where(Function(k) k.PWXMLPolyLine.ColorRGB.GetWinColor() = theColour).ToList.Count = 0 Then
                    frmLegend.legendColours.RemoveAt(i)
                    frmLegend.legendTextValues.RemoveAt(i)
                End If
            Next
        End If
        frmLegend.dialog.Open(Me)
    End Sub

    ''' <summary>
    ''' Closes the shared legend dialog opened by either ShowLegend overload.
    ''' </summary>
    Public Sub HideLegend()
        frmLegend.dialog.Close(True)
    End Sub

    ''' <summary>
    ''' Passes the ticked jobs and maps to the delete dialog, and then either moves to the field
    ''' recording screen or reloads the view.
    ''' </summary>
    Private Sub toolJobDeleteLayer_Click(sender As Object, e As EventArgs) Handles DeleteSelectedToolStripMenuItem.Click
        'need to delete selected job and maps
        Dim selectedJobList As List(Of JobDTO) = (From row As DataGridViewRow In JobGrid.Rows Where
                                                              CBool(row.Cells(0).Value) = True AndAlso row.Cells(5).Value = "Job" Select row.Cells(6).Value).Cast(Of JobDTO)().ToList

        Dim selectedMapList As List(Of MapDTO) = (From row As DataGridViewRow In JobGrid.Rows Where
                                                              CBool(row.Cells(0).Value) = True AndAlso row.Cells(5).Value = "Map" Select row.Cells(6).Value).Cast(Of MapDTO)().ToList

        Dim deleteDialog As New JobMapDeleteDialog(selectedJobList, selectedMapList)

        Dim result As DialogResult = deleteDialog.ShowDialog(Me)
        ' A cancel can still ask for navigation, through the dialog's navigateToFieldRecordScreen
        ' flag.
        If result = DialogResult.Cancel Then
            If deleteDialog.navigateToFieldRecordScreen Then
                navigateToFieldRecordScreen()
            End If
        Else
            'reload the form
            UpdateJobGrid()
            ' Reloads the field and the toolbar as well as the grid, so that button states match
            ' the data left after the delete.
            UpdateField()
            UpdateJobToolBar()
        End If

    End Sub

    Private Sub TransferSelectedToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TransferSelectedToolStripMenuItem.Click
        ' The ticked maps and jobs of the grid go to the dialog, which moves them to the field chosen
        ' there, reloads the customer tree and closes.
        Dim selectedJobList As List(Of JobDTO) = (From row As DataGridViewRow In JobGrid.Rows Where
                                                              CBool(row.Cells(0).Value) = True AndAlso row.Cells(5).Value = "Job" Select row.Cells(6).Value).Cast(Of JobDTO)().ToList

        Dim selectedMapList As List(Of MapDTO) = (From row As DataGridViewRow In JobGrid.Rows Where
                                                              CBool(row.Cells(0).Value) = True AndAlso row.Cells(5).Value = "Map" Select row.Cells(6).Value).Cast(Of MapDTO)().ToList

        Dim state As CustomerAPIState = CustomerStoreAPI.GetState()
        Dim moveDialog As New MoveJobsandMapsDialog(state.selectedCustomer, state.selectedFarm, state.selectedField, selectedMapList, selectedJobList)
        moveDialog.ShowDialog(Me)

        'reload the grid and toolbar
        UpdateJobGrid()
        ' The grid and toolbar are reloaded whatever the dialog returned.
        UpdateJobToolBar()
    End Sub

    ''' <summary>
    ''' Switches to the field records tab and opens the boundary drawing screen.
    ''' </summary>
    Private Sub navigateToFieldRecordScreen()  'would like to do something better with MVP
        'check fields exist
        Dim tp As TabPage = frmMain.MainLayout1.mainView.tabFieldRecords
        ' The tab changes even when no field is selected; only the drawing screen needs a field.
        frmMain.MainLayout1.mainView.tabMain.SelectedTab = tp
        'Set boundary recording screen
        'Changing list to prevent exception
        If CustomerStoreAPI.GetState().selectedField Is Nothing Then Return

        ' Expects the tab's first control to be a RecordingLayout that contains a
        ' FieldRecordingView; First fails if none is found.
        Dim listTopControl = CType(tp.Controls(0), RecordingLayout).Controls.Find("FieldRecordingView", True)

        Dim recordingView As FieldRecordingView = CType(listTopControl.First, FieldRecordingView)
        recordingView.ShowDrawBoundaryScreen()

    End Sub

    ''' <summary>
    ''' Decides whether a job may be deleted, using the locally loaded CustomerData.
    ''' </summary>
    Private Function canDeleteJobCheck(jobGUID As String, ByRef messageToReturn As String) As Boolean
        Dim idx As Integer = CInt(CustomerData.FindJobIndexByGuid(jobGUID))
        ' A job that is not found locally (index -1) is treated as deletable.
        If idx = -1 Then
            Return True
        Else
            If CustomerData.Jobs(idx).CanIBeDeleted Then
                Return True
            Else
                ' messageToReturn is set only on refusal, as "date - operation - layer" ending in
                ' a newline, so that callers can join several refusals into one message.
                messageToReturn = CustomerData.Jobs(idx).EndOfJob.ToShortDateString _
          & " - " & CustomerData.Jobs(idx).OperationType & " - " & CustomerData.Jobs(idx).LayerName & vbNewLine

                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Zooms the main map to the extents of the first ticked row's file; later ticked rows are
    ''' ignored.
    ''' </summary>
    Private Sub toolJobZoomLayer_Click(sender As System.Object, e As System.EventArgs) Handles toolJobZoomLayer.Click
        Dim fileName As String = ""
        Dim s As Integer
        For s = 0 To JobGrid.Rows.Count - 1 Step 1
            If JobGrid.Rows(s).Cells(0).Value = True Then
                Dim item As Object = JobGrid.Rows(s).Cells(6).Value
                fileName = If(TypeOf item Is JobDTO, APIFileIO.GetXMLFilenameForJob(item), APIFileIO.GetXMLFilenameForMap(item))
                Exit For
            End If
        Next

        ' An empty file name means nothing was ticked, so there is nothing to zoom to.
        If fileName = "" Then Exit Sub
        Dim mypwxml As New Alriria.Libraries.PWXML.Win32.PWXML
        If Not mypwxml.LoadXMLFile(fileName) Then Exit Sub
        mypwxml.ReadWholeJob()
        ' The min and max values must be calculated before the header extents are read.
        mypwxml.CalMinMaxOfPoints()
        MapTablePanel.MainMapDisplay.ZoomToExtents(New MapExtents(mypwxml.PWXMLHeader.MinX, mypwxml.PWXMLHeader.MinY, mypwxml.PWXMLHeader.MaxX, mypwxml.PWXMLHeader.MaxY))

    End Sub

    ''' <summary>
    ''' Ticks or unticks every grid row, then redraws the map from the grid.
    ''' </summary>
    Private Sub ToggleAllJobLayers(ByVal selected As Boolean)
        For Each row In JobGrid.Rows
            row.Cells(0).Value = selected
        Next

        UpdateMapFromJobGrid(False)
    End Sub

    ''' <summary>
    ''' Captures the map as an image, gathers the files of the ticked rows, and shows one of two
    ''' report forms.
    ''' </summary>
    Private Sub toolJobPrintReport_Click(sender As System.Object, e As System.EventArgs) Handles toolJobPrintReport.Click
        ' The report pictures the map the main view shows.
        Dim oldW As Integer = MapTablePanel.MainMapDisplay.Map.Width
        Dim oldH As Integer = MapTablePanel.MainMapDisplay.Map.Height

        ' The map is made square on its longer side before capture; for example, 800 by 600
        ' becomes 800 by 800. The original size is restored at the end.
        If oldW > oldH Then
            MapTablePanel.MainMapDisplay.Map.Width = oldW
            MapTablePanel.MainMapDisplay.Map.Height = oldW
        Else
            MapTablePanel.MainMapDisplay.Map.Width = oldH
            MapTablePanel.MainMapDisplay.Map.Height = oldH
        End If

        Dim mapimage As New Bitmap(MapTablePanel.MainMapDisplay.Map.Width, MapTablePanel.MainMapDisplay.Map.Height)
        Dim rect As New Rectangle(0, 0, MapTablePanel.MainMapDisplay.Map.Width, MapTablePanel.MainMapDisplay.Map.Height)
        MapTablePanel.MainMapDisplay.Map.DrawToBitmap(mapimage, rect)

        FileHelper.DeleteFile(FileHelper.DataFolder & "mapreport.png")
        mapimage.Save((FileHelper.DataFolder & "mapreport.png").Replace("\"c, IO.Path.DirectorySeparatorChar))

        ' Becomes False as soon as any ticked file has an operation type other than variable rate
        ' application. The VRT report is therefore shown only when every ticked file is variable
        ' rate, or when no file was found.
        Dim JobisNOTVRTproduct As Boolean = True 'Flag when none is VRTproduct

        ' Both report forms get the same file list, so both are cleared before refilling.
        frmJobReportWithMap.SelectedJobFiles.Clear()
        frmJobReportWithVRTMap.SelectedJobFiles.Clear()

        For i As Integer = 0 To JobGrid.Rows.Count - 1
            If JobGrid.Rows(i).Cells(0).Value = True Then
                ' The grid holds the map or job itself; the reports read its local file.
                Dim item As Object = JobGrid.Rows(i).Cells(6).Value
                Dim fileName As String = If(TypeOf item Is JobDTO, APIFileIO.GetXMLFilenameForJob(item), APIFileIO.GetXMLFilenameForMap(item))
                If fileName <> "" Then
                    If frmJobReportWithMap.ReadHeader(fileName).OptypeId <> Alriria.Libraries.PWXML.Win32.PWXMLOperationType.VARIABLERATEAPPLICATION Then JobisNOTVRTproduct = False
                    'OperationTypeId 7 = lime
                    frmJobReportWithMap.SelectedJobFiles.Add(fileName)
                    frmJobReportWithVRTMap.SelectedJobFiles.Add(fileName)

                End If
            End If
        Next
        'ZONE MAP AS NOT SPREADABLE FORMAT
        'No VRT product maps (Lime) selected, Genarating/printing only jobs with images
        If JobisNOTVRTproduct = False Then
            ' Each form is disposed after its dialog closes.
            frmJobReportWithMap.ShowDialog()
            frmJobReportWithMap.Dispose()
        Else
            'In presence of a VRT product map (Lime), making a new sheet to print with map legends for the VRT product only
            frmJobReportWithVRTMap.ShowDialog()
            frmJobReportWithVRTMap.Dispose()
        End If

        ' Restores the size saved before the square capture, so the on-screen map returns to its
        ' original shape.
        MapTablePanel.MainMapDisplay.Map.Width = oldW
        MapTablePanel.MainMapDisplay.Map.Height = oldH
    End Sub

    ''' <summary>
    ''' F5 refreshes the whole main form.
    ''' </summary>
    Private Sub frmMain_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F5 Then
            UpdateMainForm()
        End If
    End Sub
End Class
