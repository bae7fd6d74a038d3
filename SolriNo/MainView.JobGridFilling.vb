' Fills and updates MainView's JobGrid from the customer store's current selection and keeps the
' map display in step with it. UpdateFarmGrid lists the map and job types of the selected farm,
' and UpdateJobGrid lists the individual map and job files of the selected field, both after
' filtering by the selected data share. The two row layouts differ: farm rows keep the type DTO in
' cell 5 and a "MAP"/"JOB" tag in cell 6, while field rows keep ObjectType in cell 5 and the DTO
' in cell 6. UpdateJobGridItem and SelectAndShowMap search the field layout. Boundary maps stay
' out of the grid and are drawn by ShowBoundaries, and updateSelectAllCheckBox resyncs the header
' checkbox after rows change.
Imports System.ComponentModel
Imports Alriria.BlackBoxAPI.Client.Model

Partial Public Class MainView
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Finds the field row holding a job with the same Id and refreshes its stored DTO, date and
    ''' allocated users in place, without rebuilding the grid. Rows are matched on cell 5 being
    ''' "Job" first, so map rows are skipped before cell 6 is cast to JobDTO.
    ''' </summary>
    Public Sub UpdateJobGridItem(updatedJob As JobDTO)
        For Each row In JobGrid.Rows
            If row.Cells(5).value = "Job" AndAlso CType(row.Cells(6).value, JobDTO).Id = updatedJob.Id Then
                row.Cells(6).value = updatedJob
                ' Shows the end date when there is one, otherwise the start date, in local time; a
                ' job with neither set would throw here.
                row.cells(4).value = If(updatedJob.EndDate.HasValue, updatedJob.EndDate.Value.ToLocalTime(), updatedJob.StartDate.Value.ToLocalTime())
                ' Names are joined as "First Last" separated by ", ", so two users give "A B, C
                ' D"; no users gives an empty string.
                row.Cells("AllocatedUsers").Value = Join(updatedJob.AllocatedUsers.Select(Function(allocatedUser) allocatedUser.FirstName & " " & allocatedUser.LastName).ToArray(), ", ")
                JobGrid.Refresh()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the grid with one row per map type and job type in the selected farm; every row
    ''' starts unchecked and has no creator or date.
    ''' </summary>
    Public Sub UpdateFarmGrid()
        Dim selectedCustomer As CustomerDTO = CustomerStoreAPI.GetState.selectedCustomer
        Dim selectedFarm As FarmDTO = CustomerStoreAPI.GetState.selectedFarm
        Dim selectedDataShare As FarmDataShareDTO = CustomerStoreAPI.GetState.selectedFarmDataShareInfo

        UpdateGridForFarm()
        JobGrid.Rows.Clear()

        ' The grid is refilled only when HandleRequest reports success; on failure it stays empty
        ' after the Clear above.
        Dim farmDataByTypeRequest = ExceptionHandling.HandleRequest(Function() As FarmDataByTypeDTO

                                                                        Return FarmHandler.GetFarmDataByType(selectedCustomer.Id, selectedFarm.Id, False)
                                                                    End Function, Nothing, True, True)

        If farmDataByTypeRequest.isSuccessful Then
            Dim farmDataByType = farmDataByTypeRequest.getData
            ' Data-share filtering happens before the type exclusion and de-duplication below.
            Dim FilteredMapTypesInFarm As List(Of FarmMapTypeDTO) = DataShareUtils.filterDataShareFarmMapData(selectedDataShare, farmDataByType.MapTypesInFarm)
            Dim FilteredJobTypesInFarm As List(Of FarmJobTypeDTO) = DataShareUtils.filterDataShareFarmJobData(selectedDataShare, farmDataByType.JobTypesInFarm)


            ' Map types 4, 1 and 5 are left out of the farm grid.
            Dim mapTypesInFarmNotOmLngLat = FilteredMapTypesInFarm.FindAll(Function(mapTypeInFarm) Not mapTypeInFarm.Type = 4 AndAlso Not mapTypeInFarm.Type = 1 AndAlso Not mapTypeInFarm.Type = 5)
            Dim sortedUniqueMapTypesInFarm = mapTypesInFarmNotOmLngLat.Select(Function(mapTypeInFarm)
                                                                                  ' Empty descriptions are set to Nothing on the DTO
                                                                                  ' itself before Distinct, which uses the DTO type's
                                                                                  ' own equality, so "" and Nothing are not kept as
                                                                                  ' separate values.
                                                                                  If mapTypeInFarm.Description IsNot Nothing AndAlso mapTypeInFarm.Description.Equals("") Then
                                                                                      mapTypeInFarm.Description = Nothing
                                                                                  End If
                                                                                  Return mapTypeInFarm
                                                                              End Function).Distinct().ToList()

            Dim sortedUniqueJobTypesInFarm = FilteredJobTypesInFarm.Select(Function(jobTypeInFarm)
                                                                               If jobTypeInFarm.Description IsNot Nothing AndAlso jobTypeInFarm.Description.Equals("") Then
                                                                                   jobTypeInFarm.Description = Nothing
                                                                               End If
                                                                               Return jobTypeInFarm
                                                                           End Function).Distinct().ToList()

            ' The Type value fills the name column and the description fills column 2; each row is
            ' appended through AddJobGridRowForFarm.
            sortedUniqueMapTypesInFarm.ForEach(Sub(mapTypeInFarm) AddJobGridRowForFarm(False, mapTypeInFarm.Type, mapTypeInFarm, "MAP", mapTypeInFarm.Description))
            sortedUniqueJobTypesInFarm.ForEach(Sub(jobTypeInFarm) AddJobGridRowForFarm(False, jobTypeInFarm.Type, jobTypeInFarm, "JOB", jobTypeInFarm.Description))

            ' Sorting on the name column orders rows by type; clearing the selection leaves no row
            ' highlighted after the rebuild.
            JobGrid.Sort(JobGrid.Columns(1), ListSortDirection.Ascending)
            JobGrid.ClearSelection()

        End If
    End Sub

    ''' <summary>
    ''' Appends one row and reads it back as the last row: enabled sets the checkbox column, the DTO
    ''' goes to cell 5 and the tag to cell 6, while columns 3 and 4 stay empty.
    ''' </summary>
    Private Sub AddJobGridRowForFarm(enabled As Boolean, name As String, dataByType As Object, dataType As String, Optional description As String = "")
        JobGrid.Rows.Add(1)
        Dim gridRow = JobGrid.Rows(JobGrid.Rows.Count - 1)
        gridRow.DefaultCellStyle.SelectionBackColor = System.Drawing.SystemColors.GradientInactiveCaption
        gridRow.Cells(0).Value = enabled
        gridRow.Cells(1).Value = name
        gridRow.Cells(2).Value = description
        gridRow.Cells(5).Value = dataByType
        gridRow.Cells(6).Value = dataType
    End Sub

    ''' <summary>
    ''' Rebuilds the grid for the selected field with one row per map file and job file after
    ''' data-share filtering; without a selected farm or field the grid is only emptied.
    ''' </summary>
    Public Sub UpdateJobGrid()
        Dim selectedCustomer As CustomerDTO = CustomerStoreAPI.GetState.selectedCustomer
        Dim selectedFarm As FarmDTO = CustomerStoreAPI.GetState.selectedFarm
        Dim selectedField As FieldDTO = CustomerStoreAPI.GetState.selectedField
        Dim selectedDataShare As FarmDataShareDTO = CustomerStoreAPI.GetState.selectedFarmDataShareInfo

        If selectedFarm Is Nothing OrElse selectedField Is Nothing Then
            JobGrid.Rows.Clear()
            Return
        End If

        UpdateGridForField()
        ' idx is the index of the next row: the grid is cleared and rows are only appended, so
        ' after n adds the next row is at index n. The map and job loops share it, so three maps
        ' put the first job at index 3.
        Dim idx As Long = 0
        JobGrid.Rows.Clear()

        Dim allMapFiles = MapHandler.GetAllMapFilesForField(selectedCustomer, selectedField, Nothing)

        Dim FilteredMapList As List(Of MapDTO) = DataShareUtils.filterDataShareMapData(selectedDataShare, allMapFiles)

        For Each map In FilteredMapList
            ' Working and field boundaries are kept out of the grid; ShowBoundaries draws them
            ' instead.
            If Not map.MapType = MapDTO.MapTypeEnum.WorkingBoundary AndAlso Not map.MapType = MapDTO.MapTypeEnum.FieldBoundary Then

                JobGrid.Rows.Add(1)
                Dim gridRow = JobGrid.Rows(idx)
                gridRow.DefaultCellStyle.SelectionBackColor = System.Drawing.SystemColors.GradientInactiveCaption
                gridRow.Cells(0).Value = False
                gridRow.Cells(1).Value = MapHandler.GetMapTypeAsString(map.MapType)
                gridRow.Cells(2).Value = map.Description
                gridRow.Cells(3).Value = map.CreatedBy
                gridRow.Cells(4).Value = map.CreationDate.ToLocalTime()
                gridRow.Cells(5).Value = map.ObjectType
                gridRow.Cells(6).Value = map

                ' Tag the map file row with the split order that the file has been assigned to allow for sorting
                Dim mapDisplay As MapMainForm = Me.MapTablePanel.MapDisplays.Where(Function(mapControl) mapControl?.MapContainsMapFile(map) = True).FirstOrDefault()
                ' Stores the first display that already contains this map; the null-conditional
                ' skips empty display slots, "= True" turns its Nullable result into a plain test,
                ' and with no match the cell holds Nothing.
                gridRow.Cells("MapSplit").Value = mapDisplay

                idx += 1
            End If
        Next

        Dim FilteredJobList As List(Of JobDTO) = DataShareUtils.filterDataShareJobData(selectedDataShare, JobHandler.GetAllJobFilesForField(selectedCustomer, selectedField, Nothing))

        For Each job In FilteredJobList
            ' Assumes StartDate has a value whenever EndDate is missing, otherwise this line
            ' throws.
            Dim jobPerformDate As Date = If(job.EndDate.HasValue, job.EndDate.Value.ToLocalTime(), job.StartDate.Value.ToLocalTime())
            JobGrid.Rows.Add(1)
            Dim gridRow = JobGrid.Rows(idx)
            gridRow.DefaultCellStyle.SelectionBackColor = System.Drawing.SystemColors.GradientInactiveCaption
            gridRow.Cells(0).Value = False
            gridRow.Cells(1).Value = JobHandler.GetJobTypeAsString(job.JobType, job.AwaitingSampleResults, job.Status)
            gridRow.Cells(2).Value = job.Description
            gridRow.Cells(3).Value = job.CreatedBy
            gridRow.Cells(4).Value = jobPerformDate.ToLocalTime()
            gridRow.Cells(5).Value = job.ObjectType
            gridRow.Cells(6).Value = job
            gridRow.Cells("AllocatedUsers").Value = Join(job.AllocatedUsers.Select(Function(allocatedUser) allocatedUser.FirstName & " " & allocatedUser.LastName).ToArray(), ", ")

            ' Tag the job file row with the split order that the file has been assigned to allow for sorting
            Dim mapDisplay As MapMainForm = Me.MapTablePanel.MapDisplays.Where(Function(mapControl) mapControl?.JobContainsJobFile(job) = True).FirstOrDefault()
            ' Same tagging as for maps, using JobContainsJobFile so the row can be sorted by the
            ' display it belongs to.
            gridRow.Cells("MapSplit").Value = mapDisplay

            idx += 1
        Next

        ' Sorts newest first on the date column, so map and job rows share one date order.
        JobGrid.Sort(JobGrid.Columns(4), ListSortDirection.Descending)
        JobGrid.ClearSelection()
        ' All new rows are unchecked, so the header checkbox ends up cleared unless the grid is
        ' empty.
        updateSelectAllCheckBox()

        frmMain.BringToFront()
    End Sub

    ''' <summary>
    ''' Checks the header select-all box exactly when every row's column-0 cell is checked. With
    ''' zero rows both counts are 0, so it becomes checked. First throws if the grid hosts no
    ''' CheckBox control.
    ''' </summary>
    Private Sub updateSelectAllCheckBox()
        'Get the select all checkBox
        Dim selectAllCheckBox = JobGrid.Controls.OfType(Of CheckBox)().First()
        'Get a list of all the checkbox cells
        Dim checkBoxCells As New List(Of DataGridViewCheckBoxCell)
        For Each row As DataGridViewRow In JobGrid.Rows
            Dim check = CType(row.Cells(0), DataGridViewCheckBoxCell)
            checkBoxCells.Add(check)
        Next
        'Of all the checkbox cells find the ones that are checked
        Dim checkedCheckBoxCells As List(Of DataGridViewCheckBoxCell) =
            (From checkBox As DataGridViewCheckBoxCell In checkBoxCells
             Where checkBox.Value = True).ToList()
        'Set the select all checkBox
        RemoveHandler selectAllCheckBox.CheckedChanged, AddressOf Me.HeaderCheckboxChanged
        ' HeaderCheckboxChanged is detached around this assignment so setting the recomputed state
        ' does not raise it as if the user had clicked.
        selectAllCheckBox.Checked = checkedCheckBoxCells.Count = JobGrid.Rows.Count
        AddHandler selectAllCheckBox.CheckedChanged, AddressOf Me.HeaderCheckboxChanged
    End Sub

    ''' <summary>
    ''' Draws the field's latest working and field boundaries according to the two View menu toggles
    ''' and removes each boundary overlay whose toggle is off or whose boundary is missing. A
    ''' boundary already on the map is not drawn again.
    ''' </summary>
    Public Sub ShowBoundaries(customer As CustomerDTO, field As FieldDTO)
        Dim latestBoundaries As List(Of MapDTO) = MapHandler.GetLatestBoundaryMapFilesForField(customer, field)
        If latestBoundaries IsNot Nothing Then
            Dim workingBoundary As MapDTO = latestBoundaries.Find(Function(map) map.MapType = MapDTO.MapTypeEnum.WorkingBoundary)
            Dim fieldBoundary As MapDTO = latestBoundaries.Find(Function(map) map.MapType = MapDTO.MapTypeEnum.FieldBoundary)
            ' Keeps the view on the first boundary drawn: when both are new, the working boundary
            ' sets the zoom and the field boundary is drawn without zooming again.
            Dim alreadyZoomedToMap As Boolean = False

            If MapViewMenuShowWorkingBoundaries.Checked AndAlso workingBoundary IsNot Nothing Then
                If MainMapDisplay.FindOverlayIndex("WorkingBoundary") Is Nothing Then
                    ' Saved extents are reset before each draw so the zoom fits only the map just
                    ' drawn.
                    MainMapDisplay.ResetSavedExtents()
                    MainMapDisplay.DrawMap(workingBoundary, True)
                    MainMapDisplay.ZoomToSavedExtents()
                    alreadyZoomedToMap = True
                End If
            Else
                MainMapDisplay.ClearOverlays("WorkingBoundary")
            End If
            If MapViewMenuShowFieldBoundaries.Checked AndAlso fieldBoundary IsNot Nothing Then
                If MainMapDisplay.FindOverlayIndex("FieldBoundary") Is Nothing Then
                    MainMapDisplay.ResetSavedExtents()
                    MainMapDisplay.DrawMap(fieldBoundary, True)
                    If Not alreadyZoomedToMap Then
                        MainMapDisplay.ZoomToSavedExtents()
                    End If
                    alreadyZoomedToMap = True
                End If
            Else
                MainMapDisplay.ClearOverlays("FieldBoundary")
            End If
            ' When nothing new was drawn, for example both overlays were already present, the view
            ' is still zoomed to the saved extents.
            If Not alreadyZoomedToMap Then
                MainMapDisplay.ZoomToSavedExtents()
            End If
            MainMapDisplay.Map.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Checks and draws every field map row whose map id equals mapId, zooming to that map alone.
    ''' Other rows keep their checkbox state, and the loop goes on after a match.
    ''' </summary>
    Public Sub SelectAndShowMap(mapId As Long, Optional showFill As Boolean = True)
        'Select the row of the grid Matching the map id passed in 
        For Each row In JobGrid.Rows
            If row.Cells(5).value = "Map" Then
                Dim thisMap = row.Cells(6).value
                ' thisMap is an untyped Object, so id is resolved at run time on the stored
                ' MapDTO.
                If thisMap.id = mapId Then
                    row.Cells(0).Value = True
                    MapTablePanel.MainMapDisplay.ResetSavedExtents()
                    MapTablePanel.MainMapDisplay.DrawMap(thisMap, showFill)
                    MapTablePanel.MainMapDisplay.ZoomToSavedExtents()
                    ' The header checkbox is resynced because this row was checked in code.
                    updateSelectAllCheckBox()
                End If
            End If
        Next
    End Sub
End Class
