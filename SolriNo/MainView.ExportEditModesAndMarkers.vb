' Handles the main view's job and map grid actions. It exports the checked rows to shapefile or
' KML, enters the point job, VRT, boundary and zone-map edit modes, refreshes the farm and field
' views, and reacts to map marker events. Each grid row holds a checkbox in column 0, a kind
' string ("Map" or "Job") in column 5 and the DTO in column 6, and most handlers walk the rows and
' act on the checked ones. The edit-mode starters set shared mode flags
' (NewPointJob.CurrentPointMode, ZoneMapHelper.CurrentEditZoneMapMode) and open an edit dialog,
' and the marker handlers read those flags to pick, or delete, the point under the mouse.
' MousePressDown, set on mouse down, stops a marker-leave from clearing the picked point while the
' button is held.
Imports Alriria.BlackBoxAPI.Client.Model

Partial Public Class MainView
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' A cancelled dialog or a NONE format ends the handler before the folder prompt appears, so
    ''' nothing is written.
    ''' </summary>
    Private Sub toolJobExportToShape_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportSelectedToolStripMenuItem.Click
        If (ExportFormatDialog.ShowDialog() = Windows.Forms.DialogResult.Cancel Or ExportFormatDialog.selectedExportFormat = ExportFormatType.NONE) Then
            Exit Sub
        End If

        Dim selectedFormat = ExportFormatDialog.selectedExportFormat

        If (frmMain.FolderBrowserDialog1.ShowDialog() <> Windows.Forms.DialogResult.Cancel) Then
            ' thisStatus starts True and changes only when a converter actually runs. A checked
            ' row whose kind and format have no exporter passes silently and does not count as a
            ' failure.
            Dim thisStatus = True

            For Each thisrow As DataGridViewRow In JobGrid.Rows
                If CBool(thisrow.Cells(0).Value) = True Then
                    ' Column 5 names the row kind and column 6 holds its DTO. Job rows give
                    ' Nothing here, so the map block is skipped for them.
                    Dim thisMap As MapDTO = If(thisrow.Cells(5).Value = "Map", CType(thisrow.Cells(6).Value, MapDTO), Nothing)
                    If thisMap IsNot Nothing Then
                        ' For a field boundary the If yields True; otherwise it tests for a farm
                        ' boundary. Both boundary kinds share the same exporters.
                        Dim isBoundaryMap = If(thisMap.MapType = MapDTO.MapTypeEnum.FieldBoundary, True, thisMap.MapType = MapDTO.MapTypeEnum.FarmBoundary)
                        If (isBoundaryMap) Then
                            If (selectedFormat = ExportFormatType.SHAPEFILE) Then
                                ' The converter gets the chosen folder with a trailing backslash
                                ' appended, not a file name.
                                thisStatus = ImportHelper.ConvertPWXMLToBoundaryShape(APIFileIO.GetXMLFilenameForMap(thisMap),
                                                                                  frmMain.FolderBrowserDialog1.SelectedPath + "\")
                            End If

                            If (selectedFormat = ExportFormatType.SHAPEFILE_JOHN_DEERE) Then
                                thisStatus = ImportHelper.ConvertPWXMLToBoundaryJDShape(APIFileIO.GetXMLFilenameForMap(thisMap),
                                                                                  frmMain.FolderBrowserDialog1.SelectedPath + "\")
                            End If

                            If (selectedFormat = ExportFormatType.KML) Then
                                ' The KML file is named after the currently selected field and the
                                ' map Id: field "North" and map 7 give "North-7-boundary.kml" in the
                                ' chosen folder.
                                Dim fieldName = CustomerStoreAPI.GetState().selectedField.Name
                                thisStatus = KMLHelper.ExportBoundaryAsKML(APIFileIO.GetXMLFilenameForMap(thisMap), frmMain.FolderBrowserDialog1.SelectedPath + "\" + fieldName + "-" + thisMap.Id.ToString() + "-boundary.kml", fieldName)
                            End If
                        End If

                        Dim isZoneMap = thisMap.MapType = MapDTO.MapTypeEnum.ZoneMap
                        ' Comparison binds tighter than Not, so this is Not (isZoneMap = False),
                        ' which is True exactly for zone maps. Zone maps only export to the plain
                        ' shapefile format.
                        If Not isZoneMap = False Then
                            If selectedFormat = ExportFormatType.SHAPEFILE Then
                                thisStatus = ImportHelper.ConvertPWXMLToZoneMapShape(APIFileIO.GetXMLFilenameForMap(thisMap), frmMain.FolderBrowserDialog1.SelectedPath + "\")
                            End If
                        End If

                        ' The first failure stops the whole export. Files from earlier rows stay
                        ' on disk, later rows are not tried, and "Export complete" is not shown.
                        If thisStatus = False Then
                            MsgBox("Something went wrong exporting a map", vbOKOnly, "Problem")
                            Exit Sub
                        End If
                    End If

                    ' The same kind test as for maps. A row is either a map or a job, so at most
                    ' one of the two blocks does work.
                    Dim thisJob As JobDTO = If(thisrow.Cells(5).Value = "Job", CType(thisrow.Cells(6).Value, JobDTO), Nothing)
                    If thisJob IsNot Nothing Then
                        ' Point jobs export as shapefile or KML, and VRT jobs as shapefile or John
                        ' Deere shapefile. Other job types or formats leave thisStatus unchanged.
                        If thisJob.JobType = JobDTO.JobTypeEnum.PointJob Then
                            If (selectedFormat = ExportFormatType.SHAPEFILE) Then
                                thisStatus = ImportHelper.ConvertPWXMLToSoilSampleShape(APIFileIO.GetXMLFilenameForJob(thisJob),
                                                                               frmMain.FolderBrowserDialog1.SelectedPath + "\")
                            End If

                            If selectedFormat = ExportFormatType.KML Then
                                Dim fieldName = CustomerStoreAPI.GetState().selectedField.Name
                                ' Named like boundaries: field "North" and job 12 give
                                ' "North-12-samples.kml" in the chosen folder.
                                thisStatus = KMLHelper.ExportPointJobAsKML(APIFileIO.GetXMLFilenameForJob(thisJob), frmMain.FolderBrowserDialog1.SelectedPath & "\" & fieldName & "-" & thisJob.Id.ToString() & "-samples.kml", fieldName)
                            End If
                        End If

                        If thisJob.JobType = JobDTO.JobTypeEnum.VRTJob Then
                            If selectedFormat = ExportFormatType.SHAPEFILE Then
                                thisStatus = ImportHelper.ConvertPWXMLToVRTShape(APIFileIO.GetXMLFilenameForJob(thisJob), frmMain.FolderBrowserDialog1.SelectedPath + "\")
                            End If

                            If selectedFormat = ExportFormatType.SHAPEFILE_JOHN_DEERE Then
                                thisStatus = ImportHelper.ConvertPWXMLToVRTJDShape(APIFileIO.GetXMLFilenameForJob(thisJob), frmMain.FolderBrowserDialog1.SelectedPath + "\")
                            End If
                        End If

                        If thisStatus = False Then
                            MsgBox("Something went wrong exporting a job", vbOKOnly, "Problem")
                            Exit Sub
                        End If


                    End If
                End If
            Next

            ' Reached when no exporter failed, including when no row was checked at all.
            MsgBox("Export complete", vbOKOnly, "Success")
        End If


    End Sub
    ''' <summary>
    ''' Returns the job from the first checked row only. If that row is a map, the result is Nothing
    ''' even when a later checked row is a job. An empty grid also gives Nothing.
    ''' </summary>
    Private Function GetSingleSelectedJobFromGrid() As JobDTO
        For Each thisrow As DataGridViewRow In JobGrid.Rows
            If CBool(thisrow.Cells(0).Value) = True Then
                Return If(thisrow.Cells(5).Value = "Job", CType(thisrow.Cells(6).Value, JobDTO), Nothing)
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Mirrors GetSingleSelectedJobFromGrid for maps: the first checked row decides, and a job
    ''' there gives Nothing.
    ''' </summary>
    Private Function GetSingleSelectedMapGrid() As MapDTO
        For Each thisrow As DataGridViewRow In JobGrid.Rows
            If CBool(thisrow.Cells(0).Value) = True Then
                Return If(thisrow.Cells(5).Value = "Map", CType(thisrow.Cells(6).Value, MapDTO), Nothing)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Replaces any earlier edit overlay with the job's XML as an editable point layer. It then
    ''' sets point mode to Editing/Move, which the marker handlers below check before selecting or
    ''' deleting points.
    ''' </summary>
    Sub StartPointJobEditMode(selectedJob As JobDTO)
        MapTablePanel.MainMapDisplay.ClearOverlays("EditPointJob")

        Dim jobFilenames As List(Of String) = APIFileIO.GetFilenamesForJob(selectedJob)
        ' Takes the first of the job's files whose name contains ".xml". If none matches, Find
        ' returns Nothing and that is passed to the overlay loader.
        Dim fname As String = jobFilenames.Find(Function(file) file.Contains(".xml"))


        MapTablePanel.MainMapDisplay.AddPointJobOverlayFromLocalJobFileForEdit(fname)

        NewPointJob.CurrentPointMode = NewPointMode.Editing
        NewPointJob.CurrentPointEditMode = PointEditMode.Move
        ' No point is picked when editing starts; MainMapDisplay_MarkerEnterEvent sets this from
        ' the marker Tag.
        SelectedPointJobPoint = Nothing

        MapTablePanel.MainMapDisplay.ClearOverlays("WorkingBoundary")

        ' The header checkbox is taken to be the first CheckBox hosted inside the grid; First
        ' throws if the grid hosts none.
        Dim chkheader As CheckBox = JobGrid.Controls().OfType(Of CheckBox).First()
        chkheader.Checked = False

        UpdateJobToolBar()

        Dim selectedCustomer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim selectedField As FieldDTO = CustomerStoreAPI.GetState().selectedField
        ' When the field has a boundary map, it is selected and shown as context for the edited
        ' points.
        Dim boundaryMapId As Long? = MapHandler.FindMapIdBoundaryForField(selectedCustomer, selectedField)
        If boundaryMapId.HasValue Then
            SelectAndShowMap(boundaryMapId.Value, False)
        End If

        Dim MapPosStart As Point = MapTablePanel.MainMapDisplay.Map.PointToScreen(New Point(0, 0))
        MapPosStart = Me.PointToClient(MapPosStart)

        Dim frmEditPointJob As New frmEditPointJob(selectedJob)
        frmEditPointJob.dialog.Open(Me)

        ' Grid, customer view and tabs are locked while the edit dialog is open, so the selection
        ' under edit cannot change.
        JobGrid.Enabled = False
        CustomerView.Enabled = False
        UpdateTabs(False)
    End Sub

    ''' <summary>
    ''' Leaves exactly one row checked and selected, the one whose column 6 DTO equals selectedJob.
    ''' The map is then redrawn from that state before the VRT edit dialog opens.
    ''' </summary>
    Sub StartVRTJobEditMode(selectedJob As JobDTO)

        Dim chkheader As CheckBox = JobGrid.Controls().OfType(Of CheckBox).First()
        For Each thisrow As DataGridViewRow In JobGrid.Rows
            Dim thisobj As DataGridViewCheckBoxCell = CType(thisrow.Cells(0), DataGridViewCheckBoxCell)
            Dim isSelected = thisrow.Cells(6).Value.Equals(selectedJob)
            thisrow.Selected = isSelected
            thisobj.Value = isSelected
        Next
        chkheader.Checked = False

        ' Must run after the row loop so the map shows only the job being edited.
        UpdateMapFromJobGrid(False)
        UpdateJobToolBar()
        HideLegend()

        Dim frmEditVRTPlan As New EditVRTPlanForm(selectedJob)
        frmEditVRTPlan.dialog.Open(Me)

        JobGrid.Enabled = False
        CustomerView.Enabled = False
        UpdateTabs(False)
    End Sub

    Private Sub toolJobEditBoundaryPoints_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If NewPointJob.CurrentPointMode <> NewPointMode.None Then
            Exit Sub
        End If

        ' Opens the boundary edit dialog once for each checked row. Each row's Id is turned into a
        ' guid and then into an index into CustomerData.Jobs, and that index is handed to the
        ' dialog.
        For iCount As Integer = 0 To JobGrid.Rows.Count - 1
            If JobGrid.Rows(iCount).Cells(0).Value = True Then
                Dim jobGuid As String = CustomerStore.IdGuid(JobGrid.Rows(iCount).Cells(6).Value.Id)
                Dim jobIndex As Integer = CustomerData.FindJobIndexByGuid(jobGuid)

                MapHelper.ClearEditBoundaryOverlay()
                MapHelper.AddFieldBoundaryOverlayFromLocalJobFileForEdit(CustomerData.Jobs(jobIndex).XMLFilename)
                NewBoundary.CurrentBoundaryMode = NewBoundaryMode.Editing
                ' Reset to -1 so no boundary point is picked when editing starts.
                SelectedBoundaryPoint = -1
                UpdateJobToolBar()
                MapHelper.ClearBoundaryOverlays()

                Dim MapPosStart As Point = MapHelper.MainMap.PointToScreen(New Point(0, 0))
                MapPosStart = Me.PointToClient(MapPosStart)

                frmEditBoundary.SelectedBoundaryJobIndex = jobIndex
                frmEditBoundary.dialog.Open(Me)

            End If
        Next

    End Sub

    ''' <summary>
    ''' Shows the offset dialog modally once per checked row, in grid order, each time with that
    ''' row's DTO as the source map.
    ''' </summary>
    Private Sub toolJobCreateOffsetBoundary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolJobCreateOffsetBoundary.Click

        For iCount As Integer = 0 To JobGrid.Rows.Count - 1
            If JobGrid.Rows(iCount).Cells(0).Value = True Then
                frmAddOffsetBoundary.SelectedBoundaryMap = JobGrid.Rows(iCount).Cells(6).Value
                frmAddOffsetBoundary.ShowDialog()
            End If
        Next

    End Sub


    ''' <summary>
    ''' Loads the zone map's XML as an editable overlay in Searching mode, with polygon and point
    ''' counters starting at 1. It then opens the zone-map dialog and leaves only the edited map
    ''' checked in the grid.
    ''' </summary>
    Private Sub StartZoneMapEditMode(selectedMap As MapDTO)
        MainMapDisplay.ClearOverlays("ZoneMap")

        ' SelectedZoneMap is set before the overlay and dialog are created, so later edit handlers
        ' see the map being edited.
        SelectedZoneMap = selectedMap

        ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.Searching
        ZoneMapHelper.CurrentPolygon = 1
        ZoneMapHelper.CurrentPoint = 1

        Dim mapFilenames As String = APIFileIO.GetXMLFilenameForMap(selectedMap)

        MapTablePanel.MainMapDisplay.AddZoneMapOverlayFromLocalJobFileForEdit(mapFilenames)


        Dim MapPosStart As Point = MapHelper.MainMap.PointToScreen(New Point(0, 0))
        MapPosStart = Me.PointToClient(MapPosStart)

        frmEditZoneMap.SelectedZoneMap = selectedMap
        frmEditZoneMap.dialog.Open(Me)

        CustomerView.Enabled = False
        UpdateTabs(False)


        ' Same single-row selection as the VRT mode: only the row whose DTO equals selectedMap
        ' stays checked and selected.
        Dim chkheader As CheckBox = JobGrid.Controls().OfType(Of CheckBox).First()
        For Each thisrow As DataGridViewRow In JobGrid.Rows
            Dim thisobj As DataGridViewCheckBoxCell = CType(thisrow.Cells(0), DataGridViewCheckBoxCell)
            Dim isSelected = thisrow.Cells(6).Value.Equals(selectedMap)
            thisrow.Selected = isSelected
            thisobj.Value = isSelected
        Next
        chkheader.Checked = False

        UpdateJobToolBar()
        JobGrid.Refresh()
    End Sub

    ''' <summary>
    ''' Builds a sample plan (point job) from the zone map's XML for the currently selected
    ''' customer, farm and field.
    ''' </summary>
    Public Sub createSamplePlanForZoneMap(zoneMap As MapDTO)
        Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim farm As FarmDTO = CustomerStoreAPI.GetState().selectedFarm
        Dim field As FieldDTO = CustomerStoreAPI.GetState().selectedField
        Dim mapFilenames As String = APIFileIO.GetXMLFilenameForMap(zoneMap)

        Dim jobDTO = NewPointJob.CreateSamplePlanFromZoneXML(customer,
                                           farm,
                                           field,
                                           mapFilenames,
                                           zoneMap)

        ' The grid is rebuilt before selecting, so the new job's row exists when SelectAndShowJob
        ' looks for it.
        UpdateJobGrid()

        ' A Nothing result skips selection; the grid and map are still refreshed.
        If Not jobDTO Is Nothing Then
            SelectAndShowMap(zoneMap.Id, True)
            SelectAndShowJob(jobDTO.Id)
        End If

        MapTablePanel.MainMapDisplay.Refresh(False)
    End Sub

    ''' <summary>
    ''' Copies each checked job to the archive folder of every device picked in frmSelectDevices.
    ''' Choosing no device ends the handler before anything is copied.
    ''' </summary>
    Private Sub toolJobCopyLayerToArchiveFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        frmSelectDevices.ShowDialog()

        If frmSelectDevices.SelectedDeviceGuids.Count = 0 Then
            Exit Sub
        End If

        For iCount As Integer = 0 To JobGrid.Rows.Count - 1
            If JobGrid.Rows(iCount).Cells(0).Value = True Then
                Dim jobguid As String = CustomerStore.IdGuid(JobGrid.Rows(iCount).Cells(6).Value.Id)

                For i As Integer = 0 To frmSelectDevices.SelectedDeviceGuids.Count - 1
                    Dim jobIndex As Integer = CustomerData.FindJobIndexByGuid(jobguid)
                    Dim customerName As String = CustomerStore.GetState().selectedCustomer.CompanyName

                    ' Before each copy, the job's local XML file is checked against the current
                    ' customer's name and guid.
                    FileHelper.CheckLocalFileForCustomerDetails(FileHelper.LocalStorage &
                    CustomerData.Jobs(jobIndex).XMLFilename, customerName,
                    CustomerStore.GetState().selectedCustomer.Guid)

                    BBCoreWSHelper.CopyJobWithDeviceArchiveFolder(jobguid, frmSelectDevices.SelectedDeviceGuids(i))
                Next
            End If
        Next

        ' Shown whenever at least one device was picked, even if no grid row was checked.
        MsgBox("Jobs copied to the archive folder.", MsgBoxStyle.OkOnly, "Done")

    End Sub

    Public Sub ShowWaitCursor()
        Me.Cursor = Cursors.WaitCursor
    End Sub

    Public Sub HideWaitCursor()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Refreshes only the level that is selected, farm or field. The map displays are then reset in
    ''' either case.
    ''' </summary>
    Public Sub UpdateFormFarmField()
        If CustomerStoreAPI.GetState().getSelectedType() = CustomerSelectedAPIType.FARM Then UpdateFarm()
        If CustomerStoreAPI.GetState().getSelectedType() = CustomerSelectedAPIType.FIELD Then UpdateField()

        ResetMapDisplays()
    End Sub
    ''' <summary>
    ''' Does nothing unless the map tab is showing. The wait form and wait cursor are closed on both
    ''' the early exit and the normal path.
    ''' </summary>
    Public Sub UpdateFarm()

        If Me.tabMain.SelectedTab.Equals(Me.tabMap) = False Then
            Exit Sub
        End If

        frmPleaseWait.ShowForm("Loading Field Boundaries")
        ShowWaitCursor()

        Dim selectedCustomer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim selectedFarm As FarmDTO = CustomerStoreAPI.GetState().selectedFarm

        HideLegend()

        ' Without a selected customer and farm, the overlays and grid are left as they were.
        If selectedCustomer Is Nothing OrElse selectedFarm Is Nothing Then
            frmPleaseWait.Close()
            HideWaitCursor()
            Exit Sub
        End If

        MapTablePanel.MainMapDisplay.ClearAllOverlays()
        MapTablePanel.MainMapDisplay.ResetSavedExtents()

        frmPleaseWait.ShowForm("Updating list of maps and jobs")

        ShowWaitCursor()
        HideHeaderCheckBox()
        UpdateFarmGrid()
        ' After a farm is loaded, clicks on the map select farm boundaries.
        MainMapDisplay.currentMapMode = MapModes.SELECT_FARM_BOUNDARY
        frmPleaseWait.Close()
        HideWaitCursor()
        frmStatus.Close()
    End Sub
    ''' <summary>
    ''' Rebuilds the grid and boundary overlays for the selected field, then reselects anything
    ''' flagged by an import. The map mode returns to NONE.
    ''' </summary>
    Public Sub UpdateField()

        If Me.tabMain.SelectedTab.Equals(Me.tabMap) = False Then
            Exit Sub
        End If

        ShowWaitCursor()
        MapTablePanel.MainMapDisplay.ClearAllOverlays()
        ShowHeaderCheckBox()
        UpdateJobGrid()
        Dim selectedCustomer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim selectedField As FieldDTO = CustomerStoreAPI.GetState().selectedField
        ShowBoundaries(selectedCustomer, selectedField)

        ' SelectedMapAfterImport and SelectedJobAfterImport are one-shot: each is shown once and
        ' then cleared, so the next field refresh does not reselect it.
        If SelectedMapAfterImport IsNot Nothing Then
            SelectAndShowMap(SelectedMapAfterImport.Id, True)
            SelectedMapAfterImport = Nothing
        End If

        If SelectedJobAfterImport IsNot Nothing Then
            SelectAndShowJob(SelectedJobAfterImport.Id)
            SelectedJobAfterImport = Nothing
        End If

        MapTablePanel.MainMapDisplay.Refresh(False)

        UpdateJobToolBar()
        MapTablePanel.MainMapDisplay.currentMapMode = MapModes.NONE
        HideWaitCursor()
    End Sub

    ''' <summary>
    ''' Reloads the map panel and clears the MapSplit cell on every grid row, so no split display
    ''' remains from an earlier selection.
    ''' </summary>
    Public Sub ResetMapDisplays()
        MapTablePanel.reloadMaps(1, "")

        For Each thisrow As DataGridViewRow In JobGrid.Rows
            thisrow.Cells("MapSplit").Value = Nothing
        Next
        JobGrid.Refresh()

    End Sub


    Private Sub MainMapDisplay_MapMouseDownEvent(mousePoint As GMap.NET.GPoint, latLngPosition As GMap.NET.PointLatLng, utmPoisiton As UTMPosition) Handles MainMapDisplay.MapMouseDownEvent
        ' Read by MainMapDisplay_MarkerLeaveEvent to keep the picked point while the mouse button
        ' is down.
        MousePressDown = True
    End Sub
    ''' <summary>
    ''' In a point edit or rotated-grid mode, the marker Tag is taken as a point index. A missing or
    ''' non-numeric Tag clears the pick and ends the handler, which also skips the zone-map check
    ''' below.
    ''' </summary>
    Private Sub MainMapDisplay_MarkerEnterEvent(marker As GMap.NET.WindowsForms.GMapMarker) Handles MainMapDisplay.MarkerEnterEvent
        If NewPointJob.CurrentPointMode = NewPointMode.Editing Or
            NewPointJob.CurrentPointMode = NewPointMode.RotatedGrid Or
            NewPointJob.CurrentPointMode = NewPointMode.RotatedGridWithZoneMap Then

            If marker.Tag Is Nothing OrElse Not IsNumeric(marker.Tag) Then
                SelectedPointJobPoint = Nothing
                Exit Sub
            End If

            SelectedPointJobPoint = Convert.ToInt32(marker.Tag)

        End If


        ' In any zone-map edit mode the same Tag rule picks the point to move. Tag "5" gives
        ' SelectedPointToMove = 5.
        If ZoneMapHelper.CurrentEditZoneMapMode <> EditZoneMapMode.None Then
            If marker.Tag Is Nothing OrElse Not IsNumeric(marker.Tag) Then
                ZoneMapHelper.SelectedPointToMove = Nothing
                Exit Sub
            End If
            ZoneMapHelper.SelectedPointToMove = Convert.ToInt32(marker.Tag)
        End If


    End Sub
    ''' <summary>
    ''' Double-clicking deletes the picked point for whichever edit mode is active: point job
    ''' editing, zone split points, zone add mode, or polygon vertices of the current polygon.
    ''' MouseDoublePress is set in every case.
    ''' </summary>
    Private Sub MainMapDisplay_MarkerDoubleClickEvent(sender As GMap.NET.WindowsForms.GMapMarker) Handles MainMapDisplay.MarkerDoubleClickEvent
        If NewPointJob.CurrentPointMode = NewPointMode.Editing Then
            If SelectedPointJobPoint IsNot Nothing Then
                MapTablePanel.MainMapDisplay.DeletePointFromPointJob(SelectedPointJobPoint.Value)
                SelectedPointJobPoint = Nothing
            End If
        End If

        If ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.SplitInsidePoints Then
            If ZoneMapHelper.SelectedPointToMove IsNot Nothing Then

                Dim selectValue = ZoneMapHelper.SelectedPointToMove

                If selectValue Then
                    ZoneMapHelper.DeleteSplitPoint(CInt(ZoneMapHelper.SelectedPointToMove))
                    MainMapDisplay.DeleteZoneMapSplitMarker(CInt(ZoneMapHelper.SelectedPointToMove))

                    ZoneMapHelper.SelectedPointToMove = Nothing
                    MainMapDisplay.Map.Refresh() 'Force refresh because of addtional polygons that may have changed
                End If
            End If

        End If

        ' In Add mode the split point is deleted at the picked index plus one, while the marker is
        ' deleted at the picked index itself.
        If ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.Add Then
            If ZoneMapHelper.SelectedPointToMove IsNot Nothing Then
                ZoneMapHelper.DeleteSplitPoint(ZoneMapHelper.SelectedPointToMove + 1)
                MainMapDisplay.DeleteZoneMapSplitMarker(CInt(ZoneMapHelper.SelectedPointToMove))

                ZoneMapHelper.SelectedPointToMove = Nothing

                MainMapDisplay.Map.Refresh() 'Force refresh because of additional polygons that may have changed
                UpdateZoneSize()
            End If
        End If

        ' Removes the picked vertex from ZoneMapHelper.CurrentPolygon and recomputes zone sizes,
        ' since the polygon area changes.
        If ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.EditPolygon Then
            If ZoneMapHelper.SelectedPointToMove IsNot Nothing Then
                ZoneMapHelper.DeletePoint(MainMapDisplay, ZoneMapHelper.CurrentPolygon, ZoneMapHelper.SelectedPointToMove)

                ZoneMapHelper.SelectedPointToMove = Nothing

                MainMapDisplay.Map.Refresh() 'Force refresh because of additional polygons that may have changed
                UpdateZoneSize()

            End If
        End If

        MouseDoublePress = True
    End Sub

    ''' <summary>
    ''' Owner-draws each tab caption: black while TabsEnabled is true, dark gray otherwise. The
    ''' caption of tab CurrentTab is shifted 3 pixels right; for example, bounds X 100 draw it at X
    ''' 103, while other tabs draw at 100. All tabs draw 3 pixels below their top edge.
    ''' </summary>
    Private Sub tabMain_DrawItem(sender As Object, e As DrawItemEventArgs) Handles tabMain.DrawItem
        Dim g As Graphics = e.Graphics
        Dim tText As String = tabMain.TabPages(e.Index).Text
        Using brush As SolidBrush = New SolidBrush(If(CBool(TabsEnabled), Color.Black, Color.DarkGray)),
              tabFont As New Font("Microsoft Sans Serif", 8.25)
            g.DrawString(tText, tabFont, brush,
            New PointF(If(e.Index = CurrentTab, e.Bounds.X + 3, e.Bounds.X), e.Bounds.Y + 3))
        End Using
    End Sub

    ''' <summary>
    ''' Leaving a marker clears both the point job pick and the zone-map pick, unless the mouse
    ''' button is still held.
    ''' </summary>
    Private Sub MainMapDisplay_MarkerLeaveEvent() Handles MainMapDisplay.MarkerLeaveEvent
        If Not MousePressDown Then
            SelectedPointJobPoint = Nothing
            ZoneMapHelper.SelectedPointToMove = Nothing
        End If
    End Sub

End Class
