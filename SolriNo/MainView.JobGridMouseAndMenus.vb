' Handles mouse, paint, sort and menu events for the job grid and the map view in the main view.
' Hovering over the grid's five action icon columns selects the hovered row and shows a tooltip
' and hand cursor, but only when the action applies to that row. A sort remembered from ordinary
' columns is re-applied when an action column header is clicked. The create-new menu items for
' sample plans, zone maps and conductivity maps each call CheckForWorkingBoundary first and stop
' when it returns Nothing. The map-view menu items toggle a flag, then redraw boundaries for
' whichever customer-store selection is current.
Imports System.ComponentModel
Imports Alriria.BlackBoxAPI.Client.Api
Imports Alriria.BlackBoxAPI.Client.Client
Imports Alriria.BlackBoxAPI.Client.Model

Partial Public Class MainView
    Inherits System.Windows.Forms.UserControl

    ' Variables to store sort order
    ' for sorting job grid columns
    ' for example we want to maintain the order if the user adds a record
    ' while sorted by date (reverse) 

    Private Sub JobGrid_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles JobGrid.CellMouseMove

        ' Read once per move. It gates only the allocation, delete and edit icons; the split-map
        ' and export icons ignore it.
        Dim actionsDisabled = isActionsDisabled()

        'for each row in the job grid
        For Each row In JobGrid.Rows
            'if the mouse is over a cell in the selected row, make the row selected
            row.Selected = (e.RowIndex >= 0 AndAlso row Is JobGrid.Rows(e.RowIndex))
        Next
        ' Each icon block needs the pointer on a data row of its column and no zone-map edit in
        ' progress. The tooltip is placed via Me, so the pointer is converted with this control's
        ' PointToClient.
        If Not actionsDisabled AndAlso e.ColumnIndex = JobGrid.Columns("AllocationIconColumn").Index AndAlso e.RowIndex >= 0 AndAlso ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.None Then
            'only display the open boundary in new tab on hover if the job is editable
            If Not TypeOf JobGrid.Rows(e.RowIndex).Cells(6).Value Is JobDTO OrElse
                (JobGrid.Rows(e.RowIndex).Cells(6).Value.JobType = JobDTO.JobTypeEnum.PointJob AndAlso Not CanEditJob(JobGrid.Rows(e.RowIndex).Cells(6).Value)) OrElse
                (JobGrid.Rows(e.RowIndex).Cells(6).Value.JobType = JobDTO.JobTypeEnum.ScannedJob AndAlso Not CanAllocateScannedJob(CType(JobGrid.Rows(e.RowIndex).Cells(6).Value, JobDTO))) Then
                ' Clearing hoverRowIndex, restoring the default cursor and invalidating the cell
                ' drops any hover look on this icon. Return skips the remaining column checks,
                ' which cannot match this column anyway.
                hoverRowIndex = Nothing
                Me.Cursor = Cursors.Default
                JobGrid.InvalidateCell(e.ColumnIndex, e.RowIndex)
                Return
            End If
            Dim allocationPosition = PointToClient(MousePosition)
            ' The pointer position is converted to control coordinates. The -50 lifts the tip above the pointer, and
            ' the x shift is larger for longer tip text: Edit -40, Export -55, Delete -60, Job
            ' Allocation -100, Open in new map window -165.
            allocationPosition.Offset(-100, -50)
            hoverTooltip.Show("Job Allocation", Me, allocationPosition)
            Me.Cursor = Cursors.Hand

        End If
        ' Delete has no per-row condition, so it shows on every data row whenever actions are
        ' enabled.
        If Not actionsDisabled AndAlso e.ColumnIndex = JobGrid.Columns("DeleteIconColumn").Index AndAlso e.RowIndex >= 0 AndAlso ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.None Then
            Dim deletePosition = PointToClient(MousePosition)
            deletePosition.Offset(-60, -50)
            hoverTooltip.Show("Delete", Me, deletePosition)
            Me.Cursor = Cursors.Hand
        End If

        If Not actionsDisabled AndAlso e.ColumnIndex = JobGrid.Columns("EditIconColumn").Index AndAlso e.RowIndex >= 0 AndAlso ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.None Then
            'only display the edit job tooltip on hover if the job is editable
            If Not rowIsEditable(e.RowIndex) Then
                hoverRowIndex = Nothing
                Me.Cursor = Cursors.Default
                JobGrid.InvalidateCell(e.ColumnIndex, e.RowIndex)
                Return
            End If
            Dim editPosition = PointToClient(MousePosition)
            editPosition.Offset(-40, -50)
            hoverTooltip.Show("Edit", Me, editPosition)
            Me.Cursor = Cursors.Hand
        End If

        If e.ColumnIndex = JobGrid.Columns("SplitMapIconColumn").Index AndAlso e.RowIndex >= 0 AndAlso ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.None Then
            'only display the split map on hover if we aren't at the limit of four splits
            'or if the map is allready split
            If MapTablePanel.MapDisplays.Count >= 4 AndAlso JobGrid.Rows(e.RowIndex).Cells("MapSplit").Value Is Nothing Then
                hoverRowIndex = Nothing
                Me.Cursor = Cursors.Default
                JobGrid.InvalidateCell(e.ColumnIndex, e.RowIndex)
                Return
            End If
            Dim splitPosition = PointToClient(MousePosition)
            splitPosition.Offset(-165, -50)
            hoverTooltip.Show("Open in new map window", Me, splitPosition)
            Me.Cursor = Cursors.Hand
        End If

        If e.ColumnIndex = JobGrid.Columns("ExportIconColumn").Index AndAlso e.RowIndex >= 0 AndAlso ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.None Then
            'only display the export jobs tooltip if there is something exportable in the row
            If Not rowIsExportable(e.RowIndex) Then
                hoverRowIndex = Nothing
                Me.Cursor = Cursors.Default
                JobGrid.InvalidateCell(e.ColumnIndex, e.RowIndex)
                Return
            End If
            Dim exportPosition = PointToClient(MousePosition)
            exportPosition.Offset(-55, -50)
            hoverTooltip.Show("Export", Me, exportPosition)
            Me.Cursor = Cursors.Hand
        End If
    End Sub

    ''' <summary>
    ''' The five action icon columns, in one list. The sort handlers compare column indexes against
    ''' it to tell action headers from data headers.
    ''' </summary>
    Private Function getJobGridButtonColumns() As List(Of DataGridViewColumn)
        Return New List(Of DataGridViewColumn) From {JobGrid.Columns("AllocationIconColumn"), JobGrid.Columns("DeleteIconColumn"), JobGrid.Columns("EditIconColumn"), JobGrid.Columns("SplitMapIconColumn"), JobGrid.Columns("ExportIconColumn")}
    End Function
    ''' <summary>
    ''' The wait cursor covers the dialog's lifetime. The grid reloads only on OK. The dialog is
    ''' disposed explicitly, because a form shown with ShowDialog is hidden, not disposed, when it
    ''' closes.
    ''' </summary>
    Private Sub JobsByFieldOpButton_Click(sender As Object, e As EventArgs) Handles JobsByFieldOpButton.Click
        ShowWaitCursor()

        Dim dialog As New JobsByFieldOpDialog
        If dialog.ShowDialog(Me) = DialogResult.OK Then
            UpdateJobGrid()
        End If
        dialog.Dispose()

        HideWaitCursor()

    End Sub

    ''' <summary>
    ''' While tabs are disabled, the No cursor over the tab strip signals that switching is blocked.
    ''' MouseLeave puts the default back under the same condition.
    ''' </summary>
    Private Sub tabMain_MouseEnter(sender As Object, e As EventArgs) Handles tabMain.MouseEnter
        If Not TabsEnabled Then Me.Cursor = Cursors.No
    End Sub

    Private Sub tabMain_MouseLeave(sender As Object, e As EventArgs) Handles tabMain.MouseLeave
        If Not TabsEnabled Then Me.Cursor = Cursors.Default
    End Sub

    Private Sub MapViewMenuShowFieldNames_Click(sender As Object, e As EventArgs) Handles MapViewMenuShowFieldNames.Click
        'toggle showing field names
        MapTablePanel.showFieldNames = Not MapTablePanel.showFieldNames
        ' The menu check mark mirrors the flag after the toggle, so the two cannot drift apart.
        MapViewMenuShowFieldNames.Checked = MapTablePanel.showFieldNames
        If CustomerView.TreeCustomerList.SelectedNode IsNot Nothing Then
            ' Only a farm-level node triggers a redraw here, passing the current working- and
            ' field-boundary menu states.
            If CustomerView.TreeCustomerList.SelectedNode.Level.Equals(1) Then
                'if the selected node is a farm, we need to refresh the boundaries to show names
                Dim customer = CustomerStoreAPI.GetState().selectedCustomer
                Dim farm = CustomerStoreAPI.GetState().selectedFarm
                MapTablePanel.MainMapDisplay.ShowBoundariesForFarm(customer, farm, MapViewMenuShowWorkingBoundaries.Checked, MapViewMenuShowFieldBoundaries.Checked)
            End If
        End If
    End Sub

    Private Sub JobGrid_Paint(sender As Object, e As PaintEventArgs) Handles JobGrid.Paint
        'draw a box around the job grid to separate it from the customer grid
        Using borderPen As New Pen(Color.FromArgb(229, 229, 229), 1)
            ' Width - 1 keeps the right edge inside the control. The rectangle is drawn before the
            ' early return, so it appears in both branches.
            e.Graphics.DrawRectangle(borderPen, 0, 0, JobGrid.Width - 1, JobGrid.Height)
        End Using

        ' Tree level 2 is a field. Without a selected field, only the header underline is drawn
        ' and the Actions caption is skipped.
        If CustomerView.TreeCustomerList.SelectedNode Is Nothing OrElse Not CustomerView.TreeCustomerList.SelectedNode.Level.Equals(2) Then
            ' if no field selected, draw a line under the column header to segment it from the empty row underneath
            Using headerLinePen As New Pen(Color.FromArgb(200, 200, 200), 1)
                e.Graphics.DrawLine(headerLinePen, 1, JobGrid.ColumnHeadersHeight - 2, JobGrid.Width - 2, JobGrid.ColumnHeadersHeight - 2)
            End Using
            Return
        End If

        ' Row index -1 returns the header cell of column 8, clipped to what is displayed.
        Dim actionsHeaderCellRect = JobGrid.GetCellDisplayRectangle(8, -1, True)
        ' we need to extend the length of the 'Actions' header to cover the length of all five actions
        actionsHeaderCellRect.Width = 180

        ' The header's SelectionForeColor is used as a fill colour here, painting over the
        ' separate header cells so they read as one Actions header.
        Using fillBrush As New SolidBrush(JobGrid.ColumnHeadersDefaultCellStyle.SelectionForeColor)
            e.Graphics.FillRectangle(fillBrush, actionsHeaderCellRect)
        End Using
        Dim p As New StringFormat
        ' Left aligned and vertically centred inside the widened rectangle.
        p.Alignment = StringAlignment.Near
        p.LineAlignment = StringAlignment.Center
        Using textBrush As New SolidBrush(JobGrid.ColumnHeadersDefaultCellStyle.ForeColor)
            e.Graphics.DrawString("Actions", JobGrid.ColumnHeadersDefaultCellStyle.Font, textBrush, actionsHeaderCellRect, p)
        End Using

        'draw a line under the column header to segment it from the empty row underneath
        Using linePen As New Pen(Color.FromArgb(200, 200, 200), 1)
            ' Same underline as the no-field branch, drawn last so the fill above cannot cover it.
            e.Graphics.DrawLine(linePen, 1, JobGrid.ColumnHeadersHeight - 2, JobGrid.Width - 2, JobGrid.ColumnHeadersHeight - 2)
        End Using

    End Sub

    Private Sub JobGrid_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles JobGrid.ColumnHeaderMouseClick

        ' Anything but Ascending, including None, maps to Descending. Example: after a descending
        ' date sort, sortOrder is Descending, so Descending is re-applied.
        Dim sortDirection = If(sortOrder = SortOrder.Ascending, ListSortDirection.Ascending, ListSortDirection.Descending)

        ' A click on an action column header re-sorts by the last data column remembered by
        ' JobGrid_Sorted, so the existing order is kept instead of sorting by icons.
        If getJobGridButtonColumns.Select(Function(column) column.Index).Contains(e.ColumnIndex) Then
            JobGrid.Sort(sortedColumn, sortDirection)
        End If

    End Sub

    Private Sub JobGrid_Sorted(sender As Object, e As EventArgs) Handles JobGrid.Sorted
        ' Only sorts on data columns are remembered. That keeps sortedColumn and sortOrder
        ' pointing at a real data column for JobGrid_ColumnHeaderMouseClick.
        If Not getJobGridButtonColumns.Select(Function(column) column.Index).Contains(JobGrid.SortedColumn.Index) Then
            sortedColumn = JobGrid.SortedColumn
            sortOrder = JobGrid.SortOrder
        End If
    End Sub
    Private Sub MultiSelectButton_ButtonClick(sender As Object, e As EventArgs) Handles MultiSelectButton.ButtonClick
        ' A click on the button face also opens the menu. A click on the arrow part already opens
        ' it, so it is skipped there.
        If Not MultiSelectButton.IsOnDropDown Then MultiSelectButton.ShowDropDown()
    End Sub

    Private Sub CreateNewButton_ButtonClick(sender As Object, e As EventArgs) Handles CreateNewButton.ButtonClick
        If Not CreateNewButton.IsOnDropDown Then CreateNewButton.ShowDropDown()
    End Sub

    Private Sub SamplePlanToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SamplePlanToolStripMenuItem.Click
        Dim customer = CustomerStoreAPI.GetState().selectedCustomer
        Dim farm = CustomerStoreAPI.GetState().selectedFarm
        Dim field = CustomerStoreAPI.GetState().selectedField

        ' Nothing means there is no working boundary: the user either declined or was sent to add
        ' one. Either way, plan creation stops here.
        If CheckForWorkingBoundary(field, "You must have a working boundary for this field before you can create a sample plan.  Would you like to add a working boundary now?") Is Nothing Then
            Return
        End If
        If frmCreateSamplePlan.ShowDialog() = DialogResult.OK Then

            ' 2020-07-27 - since we added editing mode for point jobs, which support rotation, we have to deal with how to start multi-tool
            ' depending on whether we are editing or creating new - put the logic in here:

            If NewPointJob.CurrentPointMode = NewPointMode.RotatedGrid Or NewPointJob.CurrentPointMode = NewPointMode.RotatedGridWithZoneMap Then
                Dim topLeftPoint = frmMain.MainLayout1.mainView.MainMapDisplay.Map.PointToScreen(New Point(0, 0))
                topLeftPoint = Me.PointToClient(topLeftPoint)

                frmRotateGrid.dialog.Open(Me)

            ElseIf NewPointJob.CurrentPointMode = NewPointMode.Editing Then

                frmMain.MainLayout1.mainView.SelectAndShowJob(frmCreateSamplePlan.newPointJobDTO.Id)
                frmMain.MainLayout1.mainView.StartPointJobEditMode(frmCreateSamplePlan.newPointJobDTO)

            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the first working-boundary map of the field, found by its enum name among the
    ''' field's map files. Callers must treat Nothing as stop.
    ''' </summary>
    Private Function CheckForWorkingBoundary(field As FieldDTO, failMessage As String) As MapDTO
        Dim boundary = MapHandler.GetAllMapFilesForField(CustomerStoreAPI.GetState().selectedCustomer, field, New List(Of String) From {EnumUtils.getEnumName(Of MapDTO.MapTypeEnum)(MapDTO.MapTypeEnum.WorkingBoundary)}).FirstOrDefault
        If boundary Is Nothing Then
            ' Answering No returns Nothing with nothing else changed.
            If MsgBox(failMessage, vbYesNo, "No working boundary") = vbNo Then
                Return Nothing
            End If
            ' On Yes, the field records tab is opened with an add-boundary form. Nothing is still
            ' returned, so the caller's action must be started again once a boundary exists.
            frmMain.MainLayout1.mainView.tabMain.SelectedTab = frmMain.MainLayout1.mainView.tabFieldRecords
            ' A BoundaryArea size of 12.3456 gives "12.346", so the label reads
            ' "North (12.346 ha)". A field with no BoundaryArea entry shows 0.000.
            Dim boundaryArea = FieldHandler.GetFieldSize(field, FieldSizeDTO.SizeTypeEnum.BoundaryArea)
            ' A missing BoundaryArea entry is treated as 0.0 before formatting to three decimals.
            Dim fieldArea = If(boundaryArea Is Nothing, 0.0, boundaryArea.Size).ToString("0.000")
            Dim fieldLabel = field.Name + " (" + fieldArea + " ha)"
            frmMain.MainLayout1.mainView.RecordingLayout.showFormView(New AddFieldBoundaryForm(), fieldLabel, New String() {}, False, True)
            Return Nothing
        End If
        Return boundary
    End Function

    Private Sub toolJobCreateZoneOutlineFromBoundary_Click(sender As Object, e As EventArgs) Handles ZoneMapToolStripMenuItem.Click
        Dim customer = CustomerStoreAPI.GetState().selectedCustomer
        Dim farm = CustomerStoreAPI.GetState().selectedFarm
        Dim field = CustomerStoreAPI.GetState().selectedField

        Dim boundary = CheckForWorkingBoundary(field, "You must have a working boundary for this field before you can create a zone map.  Would you like to add a working boundary now?")

        ' From here, the boundary is shown and a zone map is built from it. The grid reloads
        ' before the new map is selected, then zone-map editing starts on it.
        If boundary Is Nothing Then Return
        SelectAndShowMap(boundary.Id, True)
        Dim zoneMap = ZoneMapHelper.CreateZoneMapFromBoundaryMap(customer, farm, field, boundary)
        UpdateJobGrid()

        SelectAndShowMap(zoneMap.Id, True)

        StartZoneMapEditMode(zoneMap)
    End Sub

    Private Sub ConductivityMapToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConductivityMapToolStripMenuItem.Click
        CreateNewConductivityMap()
    End Sub

    ''' <summary>
    ''' Candidate EC jobs are read from the grid as it currently stands, not fetched anew.
    ''' </summary>
    Private Sub CreateNewConductivityMap()
        Dim customer = CustomerStoreAPI.GetState().selectedCustomer
        Dim field = CustomerStoreAPI.GetState().selectedField

        Dim boundary = CheckForWorkingBoundary(field, "You must have a working boundary for this field before you can create a conductivity map.  Would you like to add a working boundary now?")

        If boundary Is Nothing Then Return

        Dim availableECJobs = New List(Of JobDTO)

        For Each row As DataGridViewRow In JobGrid.Rows
            ' Column 5 holds the row kind and column 6 the DTO. Only "Job" rows whose scanned job
            ' has Allocated status qualify.
            If row.Cells(5).Value = "Job" Then
                Dim job As JobDTO = row.Cells(6).Value
                If job.JobType = JobDTO.JobTypeEnum.ScannedJob AndAlso job.Status = JobDTO.StatusEnum.Allocated Then
                    availableECJobs.Add(job)
                End If
            End If
        Next

        If availableECJobs.Count = 0 Then
            MsgBox("You must have some EC data for this field before you can create a conductivity map.", , "Please add or import some EC data")
            Return
        End If

        ' With several candidates, the user picks one; closing the picker without a choice leaves
        ' Nothing and aborts. With exactly one, it is used directly.
        If availableECJobs.Count > 1 Then
            'More than one ECJob available to select.  User must must select from those available
            Dim selectjobform As New SelectConductivityJob(availableECJobs)
            selectjobform.ShowDialog()
            Dim selectedJob = selectjobform.selectedConductivityJob
            selectjobform.Dispose()
            If selectedJob Is Nothing Then Return
            frmBuildContourMap.SelectedJob = selectedJob
        Else
            frmBuildContourMap.SelectedJob = availableECJobs.First
        End If

        ' Map displays are reset before the contour dialog opens, and the grid reloads after it
        ' closes.
        ResetMapDisplays()
        frmBuildContourMap.SelectedBoundary = boundary
        frmBuildContourMap.ShowDialog()
        UpdateJobGrid()
    End Sub

    Private Sub MainMapDisplay_MarkerClickEvent(mousePoint As GMap.NET.GPoint, latLngPosition As GMap.NET.PointLatLng, utmPosition As UTMPosition, sender As Object) Handles MainMapDisplay.MarkerClickEvent
        ' Only markers on the "newPointMarker" overlay are handled. Their Tag holds the marker's
        ' index, and the click adds a vertex to the polygon being split.
        If sender.Overlay.Id = "newPointMarker" Then
            Dim markerId = sender.Tag
            Dim p = CType(sender.Position, GMap.NET.PointLatLng)

            Dim x As Double
            Dim y As Double
            Dim overlayIndex = MainMapDisplay.FindOverlayIndex("EditZoneMap")
            ' The split is applied only while an "EditZoneMap" overlay exists.
            If overlayIndex IsNot Nothing Then
                GPSHelper.ConvertGPSToMap(p.Lng, p.Lat, x, y)
                ' The same vertex is inserted in three places: the helper's polygon (with map
                ' coordinates from ConvertGPSToMap), the main display's markers, and the overlay
                ' route's point list. The new vertex goes right after the clicked marker, e.g. Tag
                ' 3 gives index 4. CurrentPolygon is 1-based, hence the -1 when indexing Polygons.
                ZoneMapHelper.InsertPointIntoPolygonForSplit(x, y, p.Lng, p.Lat, ZoneMapHelper.CurrentPolygon, markerId + 1, MainMapDisplay, overlayIndex.Value, p)
                MapTablePanel.MainMapDisplay.InsertMarkerToZoneMapForSplit(p.Lng, p.Lat, markerId + 1)
                CType(CType(MainMapDisplay.Map.Overlays(overlayIndex.Value).Polygons(ZoneMapHelper.CurrentPolygon - 1), GMap.NET.MapRoute).Points, System.Collections.Generic.List(Of GMap.NET.PointLatLng)).Insert(Integer.Parse(markerId + 1), p)
            End If

        End If

    End Sub

    Private Sub MapViewMenuShowWorkingBoundaries_Click(sender As Object, e As EventArgs) Handles MapViewMenuShowWorkingBoundaries.Click
        ' The check state is flipped here, then used as the working-boundary flag in the redraw
        ' below.
        MapViewMenuShowWorkingBoundaries.Checked = Not MapViewMenuShowWorkingBoundaries.Checked
        ' Field selections redraw through ShowBoundaries. Farm selections redraw all the farm's
        ' boundaries with both menu flags. Other selection types only change the check mark.
        If CustomerStoreAPI.GetState().getSelectedType = CustomerSelectedAPIType.FIELD Then
            Dim customer = CustomerStoreAPI.GetState().selectedCustomer
            Dim field = CustomerStoreAPI.GetState().selectedField
            ShowBoundaries(customer, field)
        End If

        If CustomerStoreAPI.GetState().getSelectedType = CustomerSelectedAPIType.FARM Then
            Dim customer = CustomerStoreAPI.GetState().selectedCustomer
            Dim farm = CustomerStoreAPI.GetState().selectedFarm
            MapTablePanel.MainMapDisplay.ShowBoundariesForFarm(customer, farm, MapViewMenuShowWorkingBoundaries.Checked, MapViewMenuShowFieldBoundaries.Checked)
        End If

    End Sub

    Private Sub MapViewMenuShowFieldBoundaries_Click(sender As Object, e As EventArgs) Handles MapViewMenuShowFieldBoundaries.Click
        ' Mirrors the working-boundary handler, with the field-boundary check state as the toggled
        ' flag.
        MapViewMenuShowFieldBoundaries.Checked = Not MapViewMenuShowFieldBoundaries.Checked
        If CustomerStoreAPI.GetState().getSelectedType = CustomerSelectedAPIType.FIELD Then
            Dim customer = CustomerStoreAPI.GetState().selectedCustomer
            Dim field = CustomerStoreAPI.GetState().selectedField
            ShowBoundaries(customer, field)
        End If
        If CustomerStoreAPI.GetState().getSelectedType = CustomerSelectedAPIType.FARM Then
            Dim customer = CustomerStoreAPI.GetState().selectedCustomer
            Dim farm = CustomerStoreAPI.GetState().selectedFarm
            MapTablePanel.MainMapDisplay.ShowBoundariesForFarm(customer, farm, MapViewMenuShowWorkingBoundaries.Checked, MapViewMenuShowFieldBoundaries.Checked)
        End If

    End Sub

End Class
