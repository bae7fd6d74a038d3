' Keeps the map display and the job toolbar in step with the current customer selection and the
' checked rows of JobGrid. In JobGrid, column 0 holds the check state, column 5 the text "Map" or
' "Job", and column 6 the MapDTO or JobDTO. UpdateMapFromJobGrid clears overlays and redraws each
' checked map and job, fetching missing files first, then adds boundaries.
' UpdateMapEditPointJobMode is a narrower redraw around SelectedPointJob. UpdateJobToolBar
' branches on the selection level: for a farm it fetches, filters, downloads and draws lists
' itself, and for a field it derives button, menu and legend states from the checked rows.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Alriria.BlackBoxAPI.Client
Imports Alriria.BlackBoxAPI.Client.Client
Imports Alriria.BlackBoxAPI.Client.Model
Imports Alriria.Libraries.PWXML

Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers

Imports Alriria.Libraries.CoreSamples

Partial Public Class MainView
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Drops only the WorkingBoundary layer and draws checked maps over the existing overlays, with
    ''' DrawMap's second argument False. It unchecks every checked job row except the one equal to
    ''' SelectedPointJob, so that job stays the only checked job.
    ''' </summary>
    Private Sub UpdateMapEditPointJobMode()
        Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        MapTablePanel.MainMapDisplay.ClearOverlays("WorkingBoundary")
        For Each selectedRow In JobGrid.Rows
            If selectedRow.Cells(0).Value = True Then
                Dim value = selectedRow.Cells(5).value
                If TypeOf value Is String AndAlso value = "Map" Then
                    Dim selectedMap As MapDTO = selectedRow.Cells(6).value
                    'Check to see if the maps needs to be download before we draw it
                    MapHandler.GetMissingMapFiles(customer, selectedMap)
                    MapTablePanel.MainMapDisplay.DrawMap(selectedMap, False)
                End If
                'Do not uncheck the point job if it is the one being edited, even if other map elements have been selected.
                If TypeOf value Is String AndAlso value = "Job" AndAlso Not selectedRow.Cells(6).value.Equals(SelectedPointJob) Then
                    selectedRow.Cells(0).Value = False
                End If
            End If
        Next
        MapTablePanel.MainMapDisplay.Refresh(False)
    End Sub
    ''' <summary>
    ''' With pointJob True, existing overlays are kept and job rows are not drawn, so the call only
    ''' adds checked maps and boundaries on top of what is shown. Otherwise the map is rebuilt from
    ''' the grid.
    ''' </summary>
    Public Sub UpdateMapFromJobGrid(Optional pointJob As Boolean = False)
        'Clear all in the map

        Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim field As FieldDTO = CustomerStoreAPI.GetState().selectedField

        If Not pointJob Then
            If Not ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.None Then
                ' Walks the overlays from last to first so that removing one does not shift the
                ' indexes still to visit. The check below skips an index now past the end if a
                ' clear removed more than one overlay. Example: [A, EditZoneMap, B] clears B,
                ' keeps EditZoneMap, then clears A.
                For i = MapTablePanel.MainMapDisplay.Map.Overlays.Count - 1 To 0 Step -1
                    If i > MapTablePanel.MainMapDisplay.Map.Overlays.Count - 1 Then Continue For
                    Dim overlay As GMapOverlay = MapTablePanel.MainMapDisplay.Map.Overlays.Item(i)
                    If overlay.Id <> "EditZoneMap" Then
                        MapTablePanel.MainMapDisplay.ClearOverlays(overlay.Id)
                    End If
                Next
            Else
                MapTablePanel.MainMapDisplay.ClearAllOverlays()
            End If
        End If



        For Each selectedRow In JobGrid.Rows
            If selectedRow.Cells(0).Value = True Then
                Dim value = selectedRow.Cells(5).value
                ' GetType is called on the cell value directly, so every checked row is expected
                ' to have a value in column 5.
                If value.GetType Is GetType(String) Then
                    If value = "Map" Then
                        Dim selectedMap As MapDTO = selectedRow.Cells(6).value
                        'Check to see if the maps needs to be download before we draw it
                        MapHandler.GetMissingMapFiles(customer, selectedMap)
                        ' Unlike the point-job redraw, maps here are drawn with the second
                        ' argument True.
                        MapTablePanel.MainMapDisplay.DrawMap(selectedMap, True)
                    End If
                End If
                ' Job rows are drawn only on a full rebuild; with pointJob True the jobs already
                ' on the map are left as they are.
                If value.GetType Is GetType(String) AndAlso value = "Job" And Not pointJob Then
                    Dim selectedJob As JobDTO = selectedRow.Cells(6).value
                    'Check to see if the jobs needs to be download before we draw it
                    JobHandler.GetMissingJobFiles(customer, selectedJob)
                    MapTablePanel.MainMapDisplay.DrawJob(selectedJob)
                End If
            End If
        Next
        ' Boundaries go on after the maps and jobs, for the selected customer and field.
        ShowBoundaries(customer, field)
        MapTablePanel.MainMapDisplay.Refresh(False)
    End Sub
    ''' <summary>
    ''' Each selection level sets the toolbar differently, and the FARM branch returns early. A
    ''' selection matching none of the three levels leaves every control as it was.
    ''' </summary>
    Public Sub UpdateJobToolBar()
        If CustomerStoreAPI.GetState().getSelectedType() = CustomerSelectedAPIType.CUSTOMER Then
            MultiSelectButton.Enabled = False
            CreateNewButton.Enabled = False
        End If
        If CustomerStoreAPI.GetState().getSelectedType() = CustomerSelectedAPIType.FARM Then
            'Show the farm boundary and make buttons available
            Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
            Dim farm As FarmDTO = CustomerStoreAPI.GetState().selectedFarm
            Dim field As FieldDTO = CustomerStoreAPI.GetState().selectedField

            ' The wait form and cursor shown here are undone at the end of this branch, after
            ' frmStatus is closed.
            frmPleaseWait.ShowForm("Updating list of maps and jobs")
            ShowWaitCursor()
            Dim mapTypes = getSelectedMapTypesForFarm()
            Dim jobTypes = getSelectedJobTypesForFarm()
            Dim mapTypesText As List(Of String) = mapTypes.Select(Function(mapType) EnumUtils.getEnumName(mapType.Type.Value)).ToList
            Dim maps As List(Of MapDTO)
            ' A request is made only when at least one type is selected. With none, an empty list
            ' is used, so the filtering and downloads below run over nothing.
            If mapTypes.Count > 0 Then
                maps = ExceptionHandling.HandleRequest(Function() DoGetMapListForTypeAndFarm(mapTypesText), Nothing, True, True).getData
            Else
                maps = New List(Of MapDTO)
            End If
            Dim jobs As List(Of JobDTO)
            If jobTypes.Count > 0 Then
                jobs = ExceptionHandling.HandleRequest(Function() DoGetJobListForTypeAndFarm(jobTypes), Nothing, True, True).getData
            Else
                jobs = New List(Of JobDTO)
            End If
            ' Both lists are narrowed by DateFiltered against the selected types before any
            ' download, so files are fetched only for items that will be shown.
            maps = maps.FindAll(Function(m) DateFiltered(m.DocumentDate.Value, mapTypes)).ToList
            jobs = jobs.FindAll(Function(j) DateFiltered(j.DocumentDate.Value, jobTypes)).ToList
            Dim missingMaps = APIFileIO.GetMissingMaps(maps)
            Dim missingJobs = APIFileIO.GetMissingJobs(jobs)
            missingMaps.ForEach(Sub(m) DownloadMapAndRef(customer, m))
            missingJobs.ForEach(Sub(j) DownloadJobAndRef(customer, j))

            ' The farm view replaces everything on the map instead of drawing grid rows. The
            ' working and field boundary layers follow the two View menu checks.
            MainMapDisplay.ClearAllOverlays()
            MainMapDisplay.ShowMapsAndJobsForFarm(farm, maps, jobs)
            MapTablePanel.MainMapDisplay.ShowBoundariesForFarm(customer, farm, MapViewMenuShowWorkingBoundaries.Checked, MapViewMenuShowFieldBoundaries.Checked)
            ' Multi-select and create are turned off at farm level, whatever was enabled before.
            MultiSelectButton.Enabled = False
            CreateNewButton.Enabled = False
            frmStatus.Close()
            frmPleaseWait.Hide()
            HideWaitCursor()
            Return
        End If
        If CustomerStoreAPI.GetState().getSelectedType() = CustomerSelectedAPIType.FIELD Then
            ' Only checked rows count here, split into maps and jobs by the column 5 text. The
            ' flags below read the DTO in column 6 of those rows.
            Dim maps As List(Of DataGridViewRow) = (From row As DataGridViewRow In JobGrid.Rows
                                                   Where TypeOf row.Cells(5).Value Is String AndAlso
                                                       row.Cells(5).Value = "Map" AndAlso
                                                       row.Cells(0).Value).ToList
            Dim allJobs As List(Of DataGridViewRow) = (From row As DataGridViewRow In JobGrid.Rows
                                                       Where TypeOf row.Cells(5).Value Is String AndAlso
                                                           row.Cells(5).Value = "Job" AndAlso
                                                           row.Cells(0).Value).ToList

            'Show the field boundary and make buttons available
            Dim jobs As List(Of DataGridViewRow) = allJobs
            ' containsContourJobs uses the same JobTypeEnum._5 test as containsPointJobs and also
            ' requires Status _1, so it can only be True when containsPointJobs is.
            Dim containsPointJobs As Boolean = jobs.Exists(Function(jobRow) CType(jobRow.Cells(6).Value, JobDTO).JobType = JobDTO.JobTypeEnum._5)
            Dim containsContourJobs As Boolean = jobs.Exists(Function(jobRow) CType(jobRow.Cells(6).Value, JobDTO).JobType = JobDTO.JobTypeEnum._5 AndAlso CType(jobRow.Cells(6).Value, JobDTO).Status = JobDTO.StatusEnum._1)
            Dim containsContourMaps As Boolean = maps.Exists(Function(mapRow) CType(mapRow.Cells(6).Value, MapDTO).MapType = MapDTO.MapTypeEnum._4)
            Dim containsConductivityMaps As Boolean = maps.Exists(Function(mapRow) CType(mapRow.Cells(6).Value, MapDTO).MapType = MapDTO.MapTypeEnum._1)
            Dim containsOtherMaps As Boolean = maps.Exists(Function(mapRow) CType(mapRow.Cells(6).Value, MapDTO).MapType = MapDTO.MapTypeEnum._2)
            Dim containsZoneMaps As Boolean = maps.Exists(Function(mapRow) CType(mapRow.Cells(6).Value, MapDTO).MapType = MapDTO.MapTypeEnum._7)
            Dim containsVriJobs = jobs.Exists(Function(jobRow) CType(jobRow.Cells(6).Value, JobDTO).JobType = JobDTO.JobTypeEnum._2)

            DeleteSelectedToolStripMenuItem.Enabled = EnableDeleteMapOrJobButton(maps, allJobs)
            ExportSelectedToolStripMenuItem.Enabled = EnableExportButton(containsConductivityMaps, containsContourMaps, containsOtherMaps, containsPointJobs, containsVriJobs)
            TransferSelectedToolStripMenuItem.Enabled = EnableTransferMapOrJobButton(maps, allJobs)
            ' Multi-select is offered when at least one of delete, export or transfer applies to
            ' the checked rows.
            MultiSelectButton.Enabled = (DeleteSelectedToolStripMenuItem.Enabled OrElse ExportSelectedToolStripMenuItem.Enabled OrElse TransferSelectedToolStripMenuItem.Enabled)
            'Disable all edits if we are in edit mode
            Dim editingZoneMap As Boolean = ZoneMapHelper.CurrentEditZoneMapMode <> EditZoneMapMode.None
            ' CreateNewButton needs a selected field, at least one of the four security contexts,
            ' and no zone-map edit in progress. ConductivityMapToolStripMenuItem is updated only
            ' when create is allowed.
            If CustomerStoreAPI.GetState().selectedField Is Nothing OrElse Not (CoreSecurity.PHMappingContext OrElse CoreSecurity.PKMappingContext OrElse CoreSecurity.ConductivityContext OrElse CoreSecurity.PCNModuleContext) OrElse editingZoneMap Then
                CreateNewButton.Enabled = False
            Else
                CreateNewButton.Enabled = True
                ConductivityMapToolStripMenuItem.Enabled = CoreSecurity.ConductivityContext
            End If

            ' Any open legend is hidden before a new one is chosen. At most one of the two legends
            ' below can be shown, because they require opposite combinations of containsZoneMaps
            ' and containsVriJobs. Example: two checked maps including a MapTypeEnum._7 map and no
            ' JobTypeEnum._2 job gives the contour legend.
            If Not frmLegend Is Nothing Then
                HideLegend()
            End If
            If maps.Count < 3 And containsZoneMaps And Not containsVriJobs Then
                ShowContourLegend(maps)
            End If
            ' Requires exactly one checked job, and that job must be the JobTypeEnum._2 one.
            If allJobs.Count = 1 And containsVriJobs And Not containsZoneMaps Then
                ShowVRTLegend(allJobs)
            End If
            ' For a shared customer, create and delete stay enabled only if the farm share info
            ' holds permission type _3 or _2. This runs last, so it overrides the settings above.
            If CustomerStoreAPI.GetState().selectedCustomer.FromShare Then
                If Not DataShareUtils.hasValidShare(CustomerStoreAPI.GetState().selectedFarmDataShareInfo, New List(Of FarmDataShareDTO.DataSharePermissionTypeEnum) From {FarmDataShareDTO.DataSharePermissionTypeEnum._3, FarmDataShareDTO.DataSharePermissionTypeEnum._2}) Then
                    CreateNewButton.Enabled = False
                    DeleteSelectedToolStripMenuItem.Enabled = False
                End If
            End If


        End If
    End Sub
End Class
