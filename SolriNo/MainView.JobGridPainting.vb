' Custom-draws the icon button columns of JobGrid (allocation, delete, edit, split map and export)
' and tracks which of those cells the pointer is over. The CellPainting handler picks a disabled,
' hover or normal 20x20 image for each icon cell. It bases that choice on the row's job or map
' object and on the share state from isActionsDisabled. It also uses the edit-zone mode in
' ZoneMapHelper and the rowIsEditable and rowIsExportable checks. The mouse enter and leave
' handlers store the hovered cell in hoverRowIndex and hoverColumnIndex, then invalidate that one
' cell so CellPainting redraws it with the new state.
Imports Alriria.BlackBoxAPI.Client.Model

Partial Public Class MainView
    Inherits System.Windows.Forms.UserControl


#Region "Job Grid Button Cell Drawing"

    ''' <summary>
    ''' Each icon column has its own independent block below, and every block paints the cell and
    ''' sets e.Handled. Cells outside these five columns, and header cells (RowIndex -1), fall
    ''' through with only their border style changed.
    ''' </summary>
    Private Sub JobGrid_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles JobGrid.CellPainting
        ' Evaluated once per paint call so that the allocation, delete and edit blocks all use the
        ' same share state.
        Dim actionsDisabled = isActionsDisabled()
        ' This runs before any column check, so borders are removed from every cell the grid
        ' paints, not just the icon cells.
        e.AdvancedBorderStyle.All = DataGridViewAdvancedCellBorderStyle.None
        'draw allocation icon column
        If e.ColumnIndex = JobGrid.Columns("AllocationIconColumn").Index AndAlso e.RowIndex >= 0 Then

            ' Held as a late-bound Object because column 6 can hold a JobDTO or a MapDTO; its
            ' JobType is only read after the TypeOf test below has passed.
            Dim job = JobGrid.Rows(e.RowIndex).Cells(6).Value

            Dim FilterImageO As Bitmap = My.Resources.jobgrid_sync
            Dim MouseOverImageO As Bitmap = My.Resources.jobgrid_sync_hover
            Dim DisabledImageO As Bitmap = My.Resources.jobgrid_sync_disabled


            ' Scaled copies are made on every paint so each icon is drawn at 20x20 whatever the
            ' resource size; they are disposed at the end of the block.
            Dim FilterImage As Bitmap = New Bitmap(FilterImageO, New Size(20, 20))
            Dim MouseOverImage As Bitmap = New Bitmap(MouseOverImageO, New Size(20, 20))
            Dim DisabledImage As Bitmap = New Bitmap(DisabledImageO, New Size(20, 20))

            'work out vertical text alignment
            Dim x As Double = e.CellBounds.Left + (e.CellBounds.Width - FilterImage.Width) / 2
            ' Centres the icon on both axes; for a cell at Left 100, Width 40, Top 50, Height 30
            ' this gives x = 100 + (40 - 20) / 2 = 110 and y = 50 + 5 = 55, and any fractional
            ' half-pixel is rounded when x and y are converted to Integer for the Rectangle.
            Dim y As Double = e.CellBounds.Top + (e.CellBounds.Height - FilterImage.Height) / 2

            ' Paints the cell's normal background and content first so the icon is drawn on top of
            ' it.
            e.Paint(e.CellBounds, DataGridViewPaintParts.All)

            ' OrElse short-circuits, so for a row whose column 6 is not a JobDTO the late-bound
            ' JobType is never read. Otherwise the icon is disabled unless the job is a Quote, an
            ' ImportedPrescription that CanEditJob allows, or a TramlineFromVRX that
            ' CanAllocateScannedJob allows. It is also disabled whenever share actions are off or
            ' an edit-zone mode is active.
            If actionsDisabled OrElse Not TypeOf JobGrid.Rows(e.RowIndex).Cells(6).Value Is JobDTO OrElse
                    Not (job.JobType = JobDTO.JobTypeEnum.Quote OrElse
                    (job.JobType = JobDTO.JobTypeEnum.ImportedPrescription AndAlso CanEditJob(job)) OrElse
                    (job.JobType = JobDTO.JobTypeEnum.TramlineFromVRX AndAlso CanAllocateScannedJob(job))) OrElse
                    ZoneMapHelper.CurrentEditZoneMapMode <> EditZoneMapMode.None Then
                e.Graphics.DrawImage(DisabledImage, New Rectangle(x, y, DisabledImage.Width, DisabledImage.Height))
                'NOTE: We show the disabled image in the allocation column if the grid is currently disabled for this shared view and the current event isn't the export view.
                '(ie. If we're in edit zone mode, or exporting a prescription map).
            ElseIf job.AllocatedUsers.Count > 0 Then
                ' For jobs that already have allocated users the images are swapped relative to
                ' unallocated jobs: the hover image shows at rest and the plain image shows under
                ' the pointer.
                If hoverRowIndex IsNot Nothing AndAlso hoverRowIndex = e.RowIndex AndAlso hoverColumnIndex IsNot Nothing AndAlso hoverColumnIndex = JobGrid.Columns("AllocationIconColumn").Index Then 'draw allocation buttons for users currently allocated
                    e.Graphics.DrawImage(FilterImage, New Rectangle(x, y, FilterImage.Width, FilterImage.Height))
                Else
                    e.Graphics.DrawImage(MouseOverImage, New Rectangle(x, y, MouseOverImage.Width, MouseOverImage.Height))
                End If
            Else
                If hoverRowIndex IsNot Nothing AndAlso hoverRowIndex = e.RowIndex AndAlso hoverColumnIndex IsNot Nothing AndAlso hoverColumnIndex = JobGrid.Columns("AllocationIconColumn").Index Then
                    'draw the mouse over version
                    e.Graphics.DrawImage(MouseOverImage, New Rectangle(x, y, MouseOverImage.Width, MouseOverImage.Height))
                Else
                    e.Graphics.DrawImage(FilterImage, New Rectangle(x, y, FilterImage.Width, FilterImage.Height))
                End If
            End If
            ' Releases the six GDI+ bitmaps made for this paint; since CellPainting runs for every
            ' visible icon cell on each redraw, keeping them would accumulate handles quickly.
            FilterImage.Dispose()
            MouseOverImage.Dispose()
            DisabledImage.Dispose()
            FilterImageO.Dispose()
            MouseOverImageO.Dispose()
            DisabledImageO.Dispose()
            ' Stops the grid from running its default painting afterwards, which would draw over
            ' the icon.
            e.Handled = True
        End If


        'draw delete icon
        If e.ColumnIndex = JobGrid.Columns("DeleteIconColumn").Index AndAlso e.RowIndex >= 0 Then

            Dim DeleteImageO As Bitmap = My.Resources.jobgrid_delete
            Dim MouseOverImageO As Bitmap = My.Resources.jobgrid_delete_hover
            Dim DisabledImageO As Bitmap = My.Resources.jobgrid_delete_disabled

            Dim DeleteImage As Bitmap = New Bitmap(DeleteImageO, New Size(20, 20))
            Dim MouseOverImage As Bitmap = New Bitmap(MouseOverImageO, New Size(20, 20))
            Dim DisabledImage As Bitmap = New Bitmap(DisabledImageO, New Size(20, 20))

            'work out vertical text alignment
            Dim x As Double = e.CellBounds.Left + (e.CellBounds.Width - DeleteImage.Width) / 2
            Dim y As Double = e.CellBounds.Top + (e.CellBounds.Height - DeleteImage.Height) / 2

            e.Paint(e.CellBounds, DataGridViewPaintParts.All)
            ' Delete has no row-type check; it is greyed out only by the share state or an active
            ' edit-zone mode.
            If actionsDisabled OrElse ZoneMapHelper.CurrentEditZoneMapMode <> EditZoneMapMode.None Then
                e.Graphics.DrawImage(DisabledImage, New Rectangle(x, y, DisabledImage.Width, DisabledImage.Height))
            ElseIf (hoverRowIndex IsNot Nothing AndAlso hoverRowIndex = e.RowIndex AndAlso hoverColumnIndex IsNot Nothing AndAlso hoverColumnIndex = JobGrid.Columns("DeleteIconColumn").Index) Then
                'draw the mouse over version
                e.Graphics.DrawImage(MouseOverImage, New Rectangle(x, y, MouseOverImage.Width, MouseOverImage.Height))
            Else
                e.Graphics.DrawImage(DeleteImage, New Rectangle(x, y, DeleteImage.Width, DeleteImage.Height))
            End If

            DeleteImage.Dispose()
            MouseOverImage.Dispose()
            DisabledImage.Dispose()
            DeleteImageO.Dispose()
            MouseOverImageO.Dispose()
            DisabledImageO.Dispose()
            e.Handled = True

        End If

        'draw edit icon column
        If e.ColumnIndex = JobGrid.Columns("EditIconColumn").Index AndAlso e.RowIndex >= 0 Then

            Dim EditImageO As Bitmap = My.Resources.jobgrid_edit
            Dim MouseOverImageO As Bitmap = My.Resources.jobgrid_edit_hover
            Dim DisabledImageO As Bitmap = My.Resources.jobgrid_edit_disabled


            Dim EditImage As Bitmap = New Bitmap(EditImageO, New Size(20, 20))
            Dim MouseOverImage As Bitmap = New Bitmap(MouseOverImageO, New Size(20, 20))
            Dim DisabledImage As Bitmap = New Bitmap(DisabledImageO, New Size(20, 20))

            'work out vertical text alignment
            Dim x As Double = e.CellBounds.Left + (e.CellBounds.Width - EditImage.Width) / 2
            Dim y As Double = e.CellBounds.Top + (e.CellBounds.Height - EditImage.Height) / 2

            e.Paint(e.CellBounds, DataGridViewPaintParts.All)
            ' rowIsEditable already returns False during edit-zone mode, so that case is covered
            ' here without a separate test.
            If actionsDisabled OrElse Not rowIsEditable(e.RowIndex) Then
                e.Graphics.DrawImage(DisabledImage, New Rectangle(x, y, DisabledImage.Width, DisabledImage.Height))
            ElseIf (hoverRowIndex IsNot Nothing AndAlso hoverRowIndex = e.RowIndex AndAlso hoverColumnIndex IsNot Nothing AndAlso hoverColumnIndex = JobGrid.Columns("EditIconColumn").Index) Then
                'draw the mouse over version
                e.Graphics.DrawImage(MouseOverImage, New Rectangle(x, y, MouseOverImage.Width, MouseOverImage.Height))
            Else
                e.Graphics.DrawImage(EditImage, New Rectangle(x, y, EditImage.Width, EditImage.Height))
            End If


            EditImage.Dispose()
            MouseOverImage.Dispose()
            DisabledImage.Dispose()
            EditImageO.Dispose()
            MouseOverImageO.Dispose()
            DisabledImageO.Dispose()
            e.Handled = True

        End If

        'draw split map icon column
        If e.ColumnIndex = JobGrid.Columns("SplitMapIconColumn").Index AndAlso e.RowIndex >= 0 Then

            Dim SplitMapImageO As Bitmap = My.Resources.jobgrid_mapsplit
            Dim MouseOverImageO As Bitmap = My.Resources.jobgrid_mapsplit_hover
            Dim DisabledImageO As Bitmap = My.Resources.jobgrid_mapsplit_disabled


            Dim SplitImage As Bitmap = New Bitmap(SplitMapImageO, New Size(20, 20))
            Dim MouseOverImage As Bitmap = New Bitmap(MouseOverImageO, New Size(20, 20))
            Dim DisabledImage As Bitmap = New Bitmap(DisabledImageO, New Size(20, 20))

            'work out vertical text alignment
            Dim x As Double = e.CellBounds.Left + (e.CellBounds.Width - SplitImage.Width) / 2
            Dim y As Double = e.CellBounds.Top + (e.CellBounds.Height - SplitImage.Height) / 2

            e.Paint(e.CellBounds, DataGridViewPaintParts.All)
            ' AndAlso binds tighter than OrElse, so the icon is disabled when four or more map
            ' displays exist and this row has no MapSplit value. It is also disabled whenever an
            ' edit-zone mode is active, whatever the MapSplit value.
            If MapTablePanel.MapDisplays.Count >= 4 AndAlso JobGrid.Rows(e.RowIndex).Cells("MapSplit").Value Is Nothing OrElse (ZoneMapHelper.CurrentEditZoneMapMode <> EditZoneMapMode.None) Then
                e.Graphics.DrawImage(DisabledImage, New Rectangle(x, y, DisabledImage.Width, DisabledImage.Height))
            ElseIf JobGrid.Rows(e.RowIndex).Cells("MapSplit").Value Is Nothing Then
                If (hoverRowIndex IsNot Nothing AndAlso hoverRowIndex = e.RowIndex AndAlso hoverColumnIndex IsNot Nothing AndAlso hoverColumnIndex = JobGrid.Columns("SplitMapIconColumn").Index) Then
                    e.Graphics.DrawImage(MouseOverImage, New Rectangle(x, y, MouseOverImage.Width, MouseOverImage.Height))
                Else
                    e.Graphics.DrawImage(SplitImage, New Rectangle(x, y, SplitImage.Width, SplitImage.Height))
                End If
            Else
                ' A row that already has a MapSplit value uses the reverse pairing: the hover
                ' image at rest and the plain image under the pointer.
                If (hoverRowIndex IsNot Nothing AndAlso hoverRowIndex = e.RowIndex AndAlso hoverColumnIndex IsNot Nothing AndAlso hoverColumnIndex = JobGrid.Columns("SplitMapIconColumn").Index) Then
                    e.Graphics.DrawImage(SplitImage, New Rectangle(x, y, MouseOverImage.Width, MouseOverImage.Height))
                Else
                    e.Graphics.DrawImage(MouseOverImage, New Rectangle(x, y, SplitImage.Width, SplitImage.Height))
                End If

            End If

            SplitImage.Dispose()
            MouseOverImage.Dispose()
            DisabledImage.Dispose()
            SplitMapImageO.Dispose()
            MouseOverImageO.Dispose()
            DisabledImageO.Dispose()
            e.Handled = True

        End If

        'draw export icon
        If e.ColumnIndex = JobGrid.Columns("ExportIconColumn").Index AndAlso e.RowIndex >= 0 Then

            Dim ExportImageO As Bitmap = My.Resources.jobgrid_export
            Dim MouseOverImageO As Bitmap = My.Resources.jobgrid_export_hover
            Dim DisabledImageO As Bitmap = My.Resources.jobgrid_export_disabled


            Dim ExportImage As Bitmap = New Bitmap(ExportImageO, New Size(20, 20))
            Dim MouseOverImage As Bitmap = New Bitmap(MouseOverImageO, New Size(20, 20))
            Dim DisabledImage As Bitmap = New Bitmap(DisabledImageO, New Size(20, 20))

            'work out vertical text alignment
            Dim x As Double = e.CellBounds.Left + (e.CellBounds.Width - ExportImage.Width) / 2
            Dim y As Double = e.CellBounds.Top + (e.CellBounds.Height - ExportImage.Height) / 2

            e.Paint(e.CellBounds, DataGridViewPaintParts.All)
            ' Export does not consult actionsDisabled, so it stays available for shared data that
            ' other actions disable; only rowIsExportable decides.
            If Not rowIsExportable(e.RowIndex) Then
                e.Graphics.DrawImage(DisabledImage, New Rectangle(x, y, DisabledImage.Width, DisabledImage.Height))

            ElseIf (hoverRowIndex IsNot Nothing AndAlso hoverRowIndex = e.RowIndex AndAlso hoverColumnIndex IsNot Nothing AndAlso hoverColumnIndex = JobGrid.Columns("ExportIconColumn").Index) Then
                'draw the mouse over version
                e.Graphics.DrawImage(MouseOverImage, New Rectangle(x, y, MouseOverImage.Width, MouseOverImage.Height))
            Else
                e.Graphics.DrawImage(ExportImage, New Rectangle(x, y, ExportImage.Width, ExportImage.Height))
            End If

            ExportImage.Dispose()
            MouseOverImage.Dispose()
            DisabledImage.Dispose()
            ExportImageO.Dispose()
            MouseOverImageO.Dispose()
            DisabledImageO.Dispose()
            e.Handled = True

        End If
    End Sub


    ''' <summary>
    ''' Decides whether the edit icon is active. Maps qualify by type alone (Export, Nutrient or
    ''' FieldEvaluation), while Quote and ImportedPrescription jobs also need CanEditJob. Every
    ''' other row, and every row during edit-zone mode, gets False.
    ''' </summary>
    Private Function rowIsEditable(rowIndex As Integer) As Boolean
        If ZoneMapHelper.CurrentEditZoneMapMode <> EditZoneMapMode.None Then
            Return False
        End If
        Dim row As DataGridViewRow = JobGrid.Rows(rowIndex)
        ' Column 5 holds the "Map" or "Job" marker text and column 6 holds the matching DTO; a
        ' value matching neither marker falls through to False.
        Dim mapOrJob = row.Cells(5).Value 'Check if row is a Job or a Map
        If mapOrJob = "Map" Then
            ' DirectCast throws if the marker says "Map" but column 6 holds some other type, so
            ' the two columns must be filled together.
            Dim map As MapDTO = DirectCast(row.Cells(6).Value, MapDTO)
            Return (map.MapType = MapDTO.MapTypeEnum.Export OrElse map.MapType = MapDTO.MapTypeEnum.Nutrient OrElse map.MapType = MapDTO.MapTypeEnum.FieldEvaluation)

        ElseIf mapOrJob = "Job" Then
            Dim job As JobDTO = DirectCast(row.Cells(6).Value, JobDTO)
            ' Other job types, such as TramlineFromVRX, are never editable from this column.
            If job.JobType = JobDTO.JobTypeEnum.ImportedPrescription OrElse job.JobType = JobDTO.JobTypeEnum.Quote Then
                Return CanEditJob(job)
            End If
        End If
        Return False
    End Function


    ''' <summary>
    ''' Uses the same map types as rowIsEditable, but for jobs only the type matters: a Quote or
    ''' ImportedPrescription job is exportable even when CanEditJob would refuse it.
    ''' </summary>
    Private Function rowIsExportable(rowIndex As Integer) As Boolean
        If ZoneMapHelper.CurrentEditZoneMapMode <> EditZoneMapMode.None Then
            Return False
        End If
        Dim row As DataGridViewRow = JobGrid.Rows(rowIndex)
        Dim mapOrJob = row.Cells(5).Value 'Check if row is a Job or a Map
        If mapOrJob = "Map" Then
            Dim map As MapDTO = DirectCast(row.Cells(6).Value, MapDTO)
            Return (map.MapType = MapDTO.MapTypeEnum.Export OrElse map.MapType = MapDTO.MapTypeEnum.Nutrient OrElse map.MapType = MapDTO.MapTypeEnum.FieldEvaluation)

        ElseIf mapOrJob = "Job" Then
            Dim job As JobDTO = DirectCast(row.Cells(6).Value, JobDTO)
            Return job.JobType = JobDTO.JobTypeEnum.ImportedPrescription OrElse job.JobType = JobDTO.JobTypeEnum.Quote

        End If
        Return False
    End Function


    ''' <summary>
    ''' Records the hovered icon cell and shows a hand cursor; cells outside the button columns
    ''' returned by getJobGridButtonColumns, and header cells, leave the hover state untouched.
    ''' </summary>
    Private Sub JobGrid_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles JobGrid.CellMouseEnter
        Dim bColumns = getJobGridButtonColumns()
        ' No hover state is set during edit-zone mode, matching the painting code, which shows
        ' disabled icons in that mode anyway.
        If bColumns.Select(Function(column) column.Index).Contains(e.ColumnIndex) AndAlso e.RowIndex >= 0 AndAlso ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.None Then
            hoverRowIndex = e.RowIndex
            hoverColumnIndex = e.ColumnIndex
            Me.Cursor = Cursors.Hand

            ' Invalidating just this cell makes the grid raise CellPainting for it, which then
            ' reads the new hover indices.
            JobGrid.InvalidateCell(e.ColumnIndex, e.RowIndex)

        End If
    End Sub

    ''' <summary>
    ''' Clears the hover state whenever the pointer leaves a button cell. Unlike mouse enter it does
    ''' not check the edit-zone mode, so a hover recorded before that mode started is still cleared.
    ''' </summary>
    Private Sub JobGrid_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles JobGrid.CellMouseLeave
        Dim buttonColumns = getJobGridButtonColumns()
        If buttonColumns.Select(Function(column) column.Index).Contains(e.ColumnIndex) AndAlso e.RowIndex >= 0 Then
            hoverRowIndex = Nothing
            hoverColumnIndex = Nothing
            ' Hides any tooltip shown for the hovered button, so it does not linger once the
            ' pointer has left the cell.
            hoverTooltip.Hide(Me)
            Me.Cursor = Cursors.Default

            JobGrid.InvalidateCell(e.ColumnIndex, e.RowIndex)

        End If
    End Sub

    ''' <summary>
    ''' Returns True only when a field is selected, the selected customer came from a share, and
    ''' hasValidShare rejects the selected farm share info for both ReadWrite and ReadOnly
    ''' permissions.
    ''' </summary>
    Private Function isActionsDisabled()
        ' AndAlso short-circuits: with no selected field the customer and share info are never
        ' read, and the result is False.
        If CustomerStoreAPI.GetState().selectedField IsNot Nothing AndAlso CustomerStoreAPI.GetState().selectedCustomer.FromShare AndAlso Not DataShareUtils.hasValidShare(CustomerStoreAPI.GetState().selectedFarmDataShareInfo,
                                                                                                                                        New List(Of FarmDataShareDTO.DataSharePermissionTypeEnum) From {FarmDataShareDTO.DataSharePermissionTypeEnum.ReadWrite, FarmDataShareDTO.DataSharePermissionTypeEnum.ReadOnly}) Then
            Return True

        End If
        Return False
    End Function

#End Region
End Class
