' Handles clicks on the job grid, where each row is a map or a job, cell 5 holds its kind and cell
' 6 holds its DTO. When a field is selected, the icon columns lead to allocation, deletion,
' editing, split-window and export actions, and each of these ends the handler once it is done. A
' row's MapSplit cell holds the MapMainForm opened for it. The split and delete paths keep that
' cell in step with MapTablePanel.MapDisplays through reloadMaps. Clicks that reach the end either
' clear the row's selection or toggle its column 0 checkbox and redraw the main map from the
' checked rows.
Imports Clipper2Lib
Imports NetTopologySuite.Geometries
Imports Alriria.BlackBoxAPI.Client.Model
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.ToolTips
Imports GMap.NET.WindowsForms.Markers
Imports System.Drawing.Drawing2D
Imports System.Linq

Partial Public Class MainView
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' While a zone map edit mode is active, only column 0 clicks are handled, so during editing
    ''' only the checkbox column reacts. actionsDisabled gates only the allocation, delete and edit
    ''' icons. The split and export icons and checkbox toggling still work when actions are
    ''' disabled.
    ''' </summary>
    Private Sub JobGrid_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles JobGrid.CellClick
        'currently only allow clicks on the job grid if actions are not disabled
        Dim actionsDisabled = isActionsDisabled()
        If e.ColumnIndex = JobGrid.Columns(0).Index OrElse ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.None Then  'if in zonemap mode, clicks can (un)select maps
            ' index is the clicked row, or -1 for a header click; a header click skips the toggle
            ' and only refreshes the select-all checkbox.
            Dim index As Long = e.RowIndex
            Dim ext1 = New MapExtents
            Dim ext2 = New MapExtents

            ' Icon actions run only while the selected item is a field. For any other selection
            ' type, every click falls through to the selection and checkbox handling below.
            If CustomerStoreAPI.GetState().getSelectedType() = CustomerSelectedAPIType.FIELD Then
                If Not actionsDisabled AndAlso (e.ColumnIndex = JobGrid.Columns("AllocationIconColumn").Index) AndAlso e.RowIndex >= 0 Then
                    ' TryCast is used rather than DirectCast because the row may hold a MapDTO; a
                    ' map row clicked in this column ends the handler with no action.
                    Dim job As JobDTO = TryCast(JobGrid.Rows(e.RowIndex).Cells(6).Value, JobDTO)
                    If job Is Nothing Then
                        Exit Sub
                    End If
                    ' A sample job must pass CanEditJob before anything else happens, including
                    ' the completed-job prompt below.
                    If job.JobType = JobDTO.JobTypeEnum.SAMPLE AndAlso Not CanEditJob(job) Then
                        Exit Sub
                    End If
                    ' A completed sample job is never reallocated here; the user may only
                    ' duplicate it. The grid is rebuilt only if a duplicate came back, and either
                    ' answer ends the handler.
                    If job.JobType = JobDTO.JobTypeEnum.SAMPLE AndAlso job.Status = JobDTO.StatusEnum.COMPLETED Then
                        Dim res As MsgBoxResult = MsgBox("This sample job has already been sampled. Would you like to duplicate this job as a new plan with todays date?", vbYesNo, "Completed Job")
                        If res = vbYes Then
                            Dim duplicatedJob As JobDTO = JobBuilder.DuplicateCompletedSampleJob(job)
                            If duplicatedJob IsNot Nothing Then
                                UpdateJobGrid()
                                Exit Sub
                            End If
                        End If
                        Exit Sub
                    End If
                    ' A scan job must pass CanAllocateScannedJob before the dialog opens.
                    If job.JobType = JobDTO.JobTypeEnum.SCAN AndAlso Not CanAllocateScannedJob(job) Then
                        Exit Sub
                    End If
                    ' Only these three job types open the allocation dialog. Other job types fall
                    ' through the later column checks and end up only clearing the row selection.
                    If job.JobType = JobDTO.JobTypeEnum.SAMPLE OrElse job.JobType = JobDTO.JobTypeEnum.SCAN OrElse job.JobType = JobDTO.JobTypeEnum.VRT Then
                        Dim editAllocationDialog = New JobAllocationDialog(job)
                        Dim returnValue As DialogResult = editAllocationDialog.ShowDialog(Me)
                        ' The dialog is disposed straight after ShowDialog; its result is already
                        ' held in returnValue.
                        editAllocationDialog.Dispose()
                        If returnValue = Windows.Forms.DialogResult.OK Then
                            Dim customer = CustomerStoreAPI.GetState().selectedCustomer

                            ' On OK the job is fetched again by Id for the selected customer, so
                            ' the row is refreshed from the fetched job rather than from the DTO
                            ' held in the cell.
                            UpdateJobGridItem(JobHandler.GetJobByJobId(customer, job.Id))

                        End If
                        Exit Sub
                    End If
                End If
                If Not actionsDisabled AndAlso (e.ColumnIndex = JobGrid.Columns("DeleteIconColumn").Index) AndAlso e.RowIndex >= 0 Then
                    ' Cell 5 holds the row kind, "Map" or "Job". Any other value ends the handler
                    ' without opening a dialog.
                    Dim rowType = JobGrid.Rows(e.RowIndex).Cells(5).Value
                    Dim removeLayerDialog As JobMapDeleteDialog
                    If rowType = "Map" Then
                        Dim map As MapDTO = DirectCast(JobGrid.Rows(e.RowIndex).Cells(6).Value, MapDTO)
                        Dim maps As New List(Of MapDTO) From {map}
                        ' The dialog takes a job list and a map list, and only one of them is
                        ' filled, with the clicked row's item.
                        removeLayerDialog = New JobMapDeleteDialog(New List(Of JobDTO), maps)
                        removeLayerDialog.Text = "Delete Map?"
                    ElseIf rowType = "Job" Then
                        Dim job As JobDTO = DirectCast(JobGrid.Rows(e.RowIndex).Cells(6).Value, JobDTO)
                        Dim jobs As New List(Of JobDTO) From {job}
                        removeLayerDialog = New JobMapDeleteDialog(jobs, New List(Of MapDTO))
                        removeLayerDialog.Text = "Delete Job?"
                    Else
                        Exit Sub
                    End If

                    Dim returnValue As DialogResult = removeLayerDialog.ShowDialog(Me)
                    ' navigateToFieldRecordScreen is read before Dispose so the value is kept
                    ' after the dialog is released. It is acted on only when the dialog returns
                    ' Cancel.
                    Dim navigateRequested = removeLayerDialog.navigateToFieldRecordScreen
                    removeLayerDialog.Dispose()
                    ' Any result other than Cancel goes on to tear down the row's split window and
                    ' refresh the field view.
                    If returnValue = Windows.Forms.DialogResult.Cancel Then
                        If navigateRequested Then
                            navigateToFieldRecordScreen()
                        End If
                        Exit Sub

                    End If

                    ' The MapSplit value must be a display in MapDisplays, because
                    ' First needs a match. Clearing the cell afterwards keeps the row from
                    ' pointing at a window that was closed.
                    Dim mapDisplayStr = JobGrid.Rows(e.RowIndex).Cells("MapSplit").Value
                    If mapDisplayStr IsNot Nothing Then
                        Dim mapDisplay As MapMainForm = (From C In MapTablePanel.MapDisplays Where C Is mapDisplayStr).First
                        mapDisplay.Map.Dispose()
                        MapTablePanel.MapDisplays.Remove(mapDisplay)  'note the MapTablePanel ReloadMaps issues a layout.Add which calls dispose on the control.  
                        'So we dont actually want to dispose the map display here. It is done by reloadmaps
                        MapTablePanel.reloadMaps(MapTablePanel.MapDisplays.Count, "")
                        JobGrid.Rows(e.RowIndex).Cells("MapSplit").Value = Nothing
                    End If

                    ' These refreshes run for every non-Cancel delete, whether or not the row had
                    ' a split window.
                    ResetMapDisplays()
                    UpdateField()
                    UpdateJobToolBar()
                    Exit Sub

                End If
                'If edit control is clicked, and the row being edited is a Map, and is in Zone map mode, start editing zonemap
                If Not actionsDisabled AndAlso (e.ColumnIndex = JobGrid.Columns("EditIconColumn").Index) AndAlso e.RowIndex >= 0 Then
                    ' A row that is not editable still ends the handler at the Exit Sub below, so
                    ' an edit-column click never reaches the selection code.
                    If rowIsEditable(e.RowIndex) Then
                        Dim rowType = JobGrid.Rows(e.RowIndex).Cells(5).Value
                        Dim customer = CustomerStoreAPI.GetState().selectedCustomer
                        If rowType = "Map" Then
                            Dim map As MapDTO = DirectCast(JobGrid.Rows(e.RowIndex).Cells(6).Value, MapDTO)
                            'check if zonemap is OK or missing
                            MapHandler.GetMissingMapFiles(customer, map)
                            ' Boundary maps are edited on the field records tab, not on the map:
                            ' the displays are reset, the tab is switched and an
                            ' AddFieldBoundaryForm is shown.
                            If map.MapType = MapDTO.MapTypeEnum.ZONE_BOUNDARY OrElse map.MapType = MapDTO.MapTypeEnum.FIELD_BOUNDARY Then
                                ResetMapDisplays()
                                frmMain.MainLayout1.mainView.tabMain.SelectedTab = frmMain.MainLayout1.mainView.tabFieldRecords
                                Dim records() As String = {}
                                ' The title is the field name plus its mapped size to three
                                ' decimals. For example, a field named North with a mapped size of
                                ' 12.3456 gives "North (12.346 ha)".
                                Dim displayName As String = CustomerStoreAPI.GetState().selectedField.Name & " (" & ((CustomerStoreAPI.GetState().selectedField.FieldSizes.FirstOrDefault(Function(fieldSize) fieldSize.SizeType.Equals(FieldSizeDTO.SizeTypeEnum.MAPPEDSIZE))).Size.ToString("0.000")) & " ha)"
                                frmMain.MainLayout1.mainView.RecordingLayout.showFormView(New AddFieldBoundaryForm, displayName, records, False, True)
                            End If
                            ' A zones map starts its edit mode only when no zone map edit is
                            ' already under way, and the EditZoneMap and ZoneMap overlays are
                            ' cleared first.
                            If (map.MapType = MapDTO.MapTypeEnum.ZONES AndAlso ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.None) Then
                                MainMapDisplay.ClearOverlays("EditZoneMap")
                                MainMapDisplay.ClearOverlays("ZoneMap")
                                StartZoneMapEditMode(map)
                            End If
                            If (map.MapType = MapDTO.MapTypeEnum.ZONES AndAlso ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.None) Then
                                StartZoneMapEditMode(map)
                            End If
                            Exit Sub
                        ElseIf rowType = "Job" Then
                            Dim job As JobDTO = DirectCast(JobGrid.Rows(e.RowIndex).Cells(6).Value, JobDTO)
                            'check if the soil samplefile is OK or not
                            JobHandler.GetMissingJobFiles(customer, job)
                            ' A sample job containing core samples is refused with a message.
                            ' Otherwise point editing starts only when no point mode is already
                            ' active.
                            If job.JobType = JobDTO.JobTypeEnum.SAMPLE Then
                                If Not CanEditSampleJobWithCoreSamples(job) Then
                                    MsgBox("This sample job is not editable as it contains core samples.", MsgBoxStyle.OkOnly, "Unable to edit")
                                    Exit Sub
                                End If
                                If NewPointJob.CurrentPointMode = NewPointMode.None Then
                                    ResetMapDisplays()
                                    StartPointJobEditMode(job)
                                End If
                            End If
                            ' VRT jobs always reset the displays and enter VRT edit mode.
                            If job.JobType = JobDTO.JobTypeEnum.VRT Then
                                ResetMapDisplays()
                                StartVRTJobEditMode(job)
                                Exit Sub
                            End If
                        End If
                    End If
                    Exit Sub
                End If

                ' The split icon toggles a separate map window for the row. Unlike the icons
                ' above, it is not gated by actionsDisabled.
                If e.ColumnIndex = JobGrid.Columns("SplitMapIconColumn").Index AndAlso e.RowIndex >= 0 Then
                    Dim mapDisplay As MapMainForm
                    Dim mapDisplayStr = JobGrid.Rows(e.RowIndex).Cells("MapSplit").Value
                    Dim rowType = JobGrid.Rows(e.RowIndex).Cells(5).Value
                    If mapDisplayStr Is Nothing Then 'split it (ie make a new map)
                        ' At most four map windows are allowed; a request beyond that is refused
                        ' with a message.
                        If MapTablePanel.MapDisplays.Count >= 4 Then
                            MsgBox("You have reached the maximum number of map windows.  To view this layer in a new map window, first close another window.", MsgBoxStyle.OkOnly, "Can't create map window")
                            Exit Sub
                        End If
                        ' selectedTag is untyped, so MapType, JobType and description are resolved
                        ' by late binding on whichever DTO the row holds.
                        Dim selectedTag = JobGrid.Rows(e.RowIndex).Cells(6).Value
                        Dim mapType As String = If(rowType = "Map", MapHandler.GetMapTypeAsString(selectedTag.MapType), If(rowType = "Job", JobHandler.GetJobTypeAsString(selectedTag.JobType, False, JobDTO.StatusEnum.PLANNED), ""))

                        ' reloadMaps gets the new window count and a title. The type name and
                        ' description are joined by " - " only when both are non-empty: "Zones"
                        ' and "Spring" give "Zones - Spring", while an empty description gives
                        ' just "Zones". The new window is then taken as the last entry in
                        ' MapDisplays.
                        MapTablePanel.reloadMaps(MapTablePanel.MapDisplays.Count + 1, mapType + If(mapType <> "" AndAlso selectedTag.description <> "", " - ", "") + selectedTag.description)
                        mapDisplay = MapTablePanel.MapDisplays(MapTablePanel.MapDisplays.Count - 1)
                        Dim customer = CustomerStoreAPI.GetState().selectedCustomer

                        If rowType = "Map" Then
                            Dim map = selectedTag
                            ' The DTO is stored in the window's Map.Tag before it is drawn.
                            mapDisplay.Map.Tag = map
                            MapHandler.GetMissingMapFiles(customer, map)
                            mapDisplay.DrawMap(map, True)
                        ElseIf rowType = "Job" Then
                            Dim job = selectedTag
                            mapDisplay.Map.Tag = job
                            'check if the soil samplefile is OK or not
                            JobHandler.GetMissingJobFiles(customer, job)
                            mapDisplay.DrawJob(job)
                        Else
                            Exit Sub
                        End If
                        mapDisplay.Refresh(False)
                        ' The new window object itself, not a string, is what gets stored in the
                        ' MapSplit cell below.
                        mapDisplayStr = MapTablePanel.MapDisplays(MapTablePanel.MapDisplays.Count - 1)

                    Else    'remove the map
                        ' The window is found by reference in MapDisplays. The count after removal
                        ' is passed to reloadMaps, so the layout shrinks by one window.
                        Dim mapDisplayToRemove As MapMainForm = (From C In MapTablePanel.MapDisplays Where C Is mapDisplayStr).First
                        mapDisplayToRemove.Map.Dispose()
                        MapTablePanel.MapDisplays.Remove(mapDisplayToRemove)  'note the MapTablePanel ReloadMaps issues a layout.Add which calls dispose on the control. So we dont actually want to dispose the map display here. It is done by reloadmaps
                        MapTablePanel.reloadMaps(MapTablePanel.MapDisplays.Count, "")
                        mapDisplayStr = Nothing
                    End If
                    ' Writing the cell in both branches keeps it matched to MapDisplays, and
                    ' InvalidateColumn forces the icon column to repaint.
                    JobGrid.Rows(e.RowIndex).Cells("MapSplit").Value = mapDisplayStr
                    UpdateJobToolBar()
                    JobGrid.InvalidateColumn(e.ColumnIndex)

                    Exit Sub
                End If

                If e.ColumnIndex = JobGrid.Columns("ExportIconColumn").Index AndAlso e.RowIndex >= 0 Then
                    If Not rowIsExportable(e.RowIndex) Then Exit Sub
                    ' Or evaluates both sides, but the dialog is shown only once. Choosing no
                    ' format is treated the same as Cancel.
                    If ExportFormatDialog.ShowDialog = Windows.Forms.DialogResult.Cancel Or ExportFormatDialog.selectedExportFormat = ExportFormatType.NONE Then Exit Sub
                    Dim selectedExportFormat As ExportFormatType = ExportFormatDialog.selectedExportFormat

                    If frmMain.FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    ' convertSuccess starts True, so only a converter that runs and returns False
                    ' shows an error. A format with no converter for the row's type goes on to the
                    ' success message.
                    Dim convertSuccess = True
                    Dim row As DataGridViewRow = JobGrid.Rows(e.RowIndex)
                    Dim customer = CustomerStoreAPI.GetState().selectedCustomer
                    ' A row is either a map or a job, so at most one of the two export branches
                    ' below runs. Each converter gets the selected folder with a backslash
                    ' appended.
                    Dim mapToExport As MapDTO = If(row.Cells(5).Value = "Map", DirectCast(row.Cells(6).Value, MapDTO), Nothing)
                    If mapToExport IsNot Nothing Then
                        MapHandler.GetMissingMapFiles(customer, mapToExport)
                        ' Boundary maps export as shapefile, John Deere shapefile or KML. The KML
                        ' is named after the field (for example North-boundary.kml) and uses the
                        ' field name as its catalog name.
                        If mapToExport.MapType = MapDTO.MapTypeEnum.FIELD_BOUNDARY OrElse mapToExport.MapType = MapDTO.MapTypeEnum.ZONE_BOUNDARY Then
                            If selectedExportFormat = ExportFormatType.SHAPEFILE Then convertSuccess = ImportHelper.ConvertPWXMLToBoundaryShape(APIFileIO.GetXMLFilenameForMap(mapToExport), frmMain.FolderBrowserDialog1.SelectedPath + "\")
                            If selectedExportFormat = ExportFormatType.SHAPEFILE_JOHN_DEERE Then convertSuccess = ImportHelper.ConvertPWXMLToBoundaryJDShape(APIFileIO.GetXMLFilenameForMap(mapToExport), frmMain.FolderBrowserDialog1.SelectedPath + "\")
                            If selectedExportFormat = ExportFormatType.KML Then
                                Dim catalogName As String = CustomerStoreAPI.GetState().selectedField.Name
                                convertSuccess = KMLHelper.ExportBoundaryAsKML(APIFileIO.GetXMLFilenameForMap(mapToExport), frmMain.FolderBrowserDialog1.SelectedPath + "\" + (catalogName) + "-boundary.kml", catalogName)
                            End If
                        End If
                        ' Zones maps export only as a shapefile.
                        If mapToExport.MapType = MapDTO.MapTypeEnum.ZONES Then
                            If selectedExportFormat = ExportFormatType.SHAPEFILE Then convertSuccess = ImportHelper.ConvertPWXMLToZoneMapShape(APIFileIO.GetXMLFilenameForMap(mapToExport), frmMain.FolderBrowserDialog1.SelectedPath + "\")
                        End If
                        If Not convertSuccess Then
                            MsgBox("Something went wrong exporting a map", MsgBoxStyle.OkOnly, "Problem")
                            Exit Sub
                        End If
                    End If

                    Dim jobToExport As JobDTO = If(row.Cells(5).Value = "Job", DirectCast(row.Cells(6).Value, JobDTO), Nothing)
                    If jobToExport IsNot Nothing Then
                        JobHandler.GetMissingJobFiles(customer, jobToExport)
                        ' Sample jobs export as shapefile or as a KML named after the field with a
                        ' -samples.kml suffix; VRT jobs export as shapefile or John Deere
                        ' shapefile.
                        If jobToExport.JobType = JobDTO.JobTypeEnum.SAMPLE Then
                            If selectedExportFormat = ExportFormatType.SHAPEFILE Then
                                convertSuccess = ImportHelper.ConvertPWXMLToSoilSampleShape(APIFileIO.GetXMLFilenameForJob(jobToExport), frmMain.FolderBrowserDialog1.SelectedPath + "\")
                            End If
                            If selectedExportFormat = ExportFormatType.KML Then
                                Dim catalogName As String = CustomerStoreAPI.GetState().selectedField.Name
                                convertSuccess = KMLHelper.ExportPointJobAsKML(APIFileIO.GetXMLFilenameForJob(jobToExport), frmMain.FolderBrowserDialog1.SelectedPath + "\" + (catalogName) + "-samples.kml", catalogName)
                            End If
                        End If
                        If jobToExport.JobType = JobDTO.JobTypeEnum.VRT Then
                            If selectedExportFormat = ExportFormatType.SHAPEFILE Then convertSuccess = ImportHelper.ConvertPWXMLToVRTShape(APIFileIO.GetXMLFilenameForJob(jobToExport), frmMain.FolderBrowserDialog1.SelectedPath + "\")
                            If selectedExportFormat = ExportFormatType.SHAPEFILE_JOHN_DEERE Then convertSuccess = ImportHelper.ConvertPWXMLToVRTJDShape(APIFileIO.GetXMLFilenameForJob(jobToExport), frmMain.FolderBrowserDialog1.SelectedPath + "\")
                        End If
                        If Not convertSuccess Then
                            MsgBox("Something went wrong exporting a job", MsgBoxStyle.OkOnly, "Problem")
                            Exit Sub
                        End If
                    End If

                    MsgBox("Export complete", MsgBoxStyle.OkOnly, "Success")
                    Exit Sub
                End If
            End If
            ' Any other column click ends here and only clears the row's selection. This includes
            ' columns not matched above and every non-checkbox click when no field is selected.
            If (e.ColumnIndex <> 0) AndAlso index <> -1 Then
                JobGrid.Rows(index).Selected = False
                Exit Sub
            End If

            If index <> -1 Then
                ' Column 0 holds a boolean checkbox, which Not flips. The row is then deselected
                ' so that only the checkbox marks it.
                JobGrid.Rows(index).Cells(0).Value = Not JobGrid.Rows(index).Cells(0).Value
                JobGrid.Rows(index).Selected = False
                ' While a point job is being edited, the map is refreshed through the edit-mode
                ' path and the handler returns before the select-all checkbox update.
                If NewPointJob.CurrentPointMode = NewPointMode.Editing Then
                    UpdateMapEditPointJobMode()
                    Exit Sub
                Else
                    UpdateMapFromJobGrid(False)
                    UpdateJobToolBar()
                End If

            End If
            ' Reached after a checkbox toggle outside point editing, or after any header click
            ' that passes the outer check.
            updateSelectAllCheckBox()
        End If

    End Sub

End Class
