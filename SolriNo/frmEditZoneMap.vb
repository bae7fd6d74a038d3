' Provides a docked panel for editing a zone map's polygons. The split, new-polygon, edit, merge
' and delete buttons set a shared mode on ZoneMapHelper, and UpdateDetails redraws the panel from
' that mode. Each action button is then replaced by a confirm-plus-Cancel table while the other
' controls are locked. ZoneMapHelper holds the polygons, the current and merge polygon numbers,
' the clicked split points and the backup copies, and MainFormMap redraws its overlays from them
' after each change. SelectedZoneMap must be set before the form loads; Save turns the polygons
' into files and uploads them, and the Closed handler resets the shared state and the main view.
Imports Alriria.BlackBoxAPI.Client.Model
Imports Alriria.Libraries.CoreSamples.GeoMathAddenda
Imports System.Math

Public Class frmEditZoneMap

    ''' <summary>
    ''' Positions this form against the main map table; it is sized in Load and closed from the
    ''' Closed handler.
    ''' </summary>
    Public dialog As DialogHelper

    Public Sub New()
        ' The dialog helper is built before InitializeComponent, anchored to the right-bottom of
        ' the map table with a 6 pixel top padding.
        dialog = New DialogHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView.MapTablePanel.MapTable, .anchorPoint = AnchorPoint.RIGHT_BOTTOM, .padding = New Padding(0, 6, 0, 0)}
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Must be assigned by the caller before Load, because InitControls reads its Description and
    ''' Save reads its AssociatedJobs; it is cleared on close.
    ''' </summary>
    Public SelectedZoneMap As MapDTO
    ''' <summary>
    ''' Stays Nothing until Load, so UpdateDetails, which refreshes this map, cannot run before the
    ''' form has loaded.
    ''' </summary>
    Private MainFormMap As MapMainForm = Nothing

    Private Sub frmEditZoneMap_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MainFormMap = frmMain.MainLayout1.mainView.MainMapDisplay

        InitControls()
        UpdateDetails()

        ' Load's UpdateDetails enables Save when the mode is Searching, so this line keeps Save
        ' off until the next UpdateDetails in Searching mode, such as after a finished or
        ' cancelled action or a zone navigation.
        SaveButton.Enabled = False

        ' Re-applied because Save was disabled after UpdateDetails had already styled it.
        UpdateButtonStyles()
        dialog.UpdateSizeAndPosition()
    End Sub

    ''' <summary>
    ''' These confirm buttons are built in code; each sits beside its own Cancel button in one of
    ''' the tables below.
    ''' </summary>
    Private EndSplitButton As Button
    Private FinishPolygonButton As Button
    Private SaveEditButton As Button
    Private ConfirmMergeButton As Button
    Private ConfirmDeleteButton As Button

    ''' <summary>
    ''' Each table is added by UpdateDetails to the panel of the action it confirms and removed
    ''' again in Searching mode.
    ''' </summary>
    Private EndSplitTable As TableLayoutPanel
    Private FinishPolygonTable As TableLayoutPanel
    Private SaveEditTable As TableLayoutPanel
    Private ConfirmMergeTable As TableLayoutPanel
    Private ConfirmDeleteTable As TableLayoutPanel

    Private Sub InitControls()
        EndSplitButton = CreateNewButton("End Split")
        FinishPolygonButton = CreateNewButton("Finish Polygon")
        SaveEditButton = CreateNewButton("Save")
        ConfirmMergeButton = CreateNewButton("Confirm Merge")
        ConfirmDeleteButton = CreateNewButton("Confirm Delete")

        AddHandler EndSplitButton.Click, AddressOf EndSplitButton_Click
        AddHandler FinishPolygonButton.Click, AddressOf FinishPolygonButton_Click
        AddHandler SaveEditButton.Click, AddressOf SaveEditButton_Click
        AddHandler ConfirmMergeButton.Click, AddressOf MergePolygonButton_Click
        AddHandler ConfirmDeleteButton.Click, AddressOf ConfirmDeleteButton_Click

        EndSplitTable = CreateNewTable(EndSplitButton)
        FinishPolygonTable = CreateNewTable(FinishPolygonButton)
        SaveEditTable = CreateNewTable(SaveEditButton)
        ConfirmMergeTable = CreateNewTable(ConfirmMergeButton)
        ConfirmDeleteTable = CreateNewTable(ConfirmDeleteButton)

        ' The name box starts with the selected map's description, and Save uploads whatever text
        ' it holds then.
        ZoneMapNameInput.Text = SelectedZoneMap.Description
    End Sub

    ''' <summary>
    ''' Builds a one-row table with the given button in the 65% left column and a new Cancel button
    ''' in the 35% right column; Controls.Add fills cells in order, which puts the action button
    ''' first.
    ''' </summary>
    Private Function CreateNewTable(leftButton As Button) As TableLayoutPanel
        Dim newTable As New TableLayoutPanel With {
            .RowCount = 1,
            .ColumnCount = 2,
            .Margin = New Padding(0),
            .Dock = DockStyle.Fill
        }

        newTable.Controls.Add(leftButton)
        newTable.Controls.Add(CreateCancelButton())
        newTable.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 65))
        newTable.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 35))

        Return newTable
    End Function

    Private Function CreateNewButton(buttonText As String) As Button
        Dim newButton As New Button With {
            .BackColor = If(buttonText.Contains("Delete"), Color.Maroon, Color.FromArgb(255, 41, 78, 160)),
            .ForeColor = Color.White,
            .Text = buttonText,
            .Font = New Font("Microsoft Sans Serif", 12),
            .FlatStyle = FlatStyle.Flat,
            .Dock = DockStyle.Fill
        }

        newButton.FlatAppearance.BorderSize = 0

        Return newButton
    End Function

    Private Function CreateCancelButton() As Button
        Dim cancelButton As New Button With {
            .BackColor = SystemColors.Control,
            .Text = "Cancel",
            .Font = New Font("Microsoft Sans Serif", 12),
            .FlatStyle = FlatStyle.Flat,
            .Dock = DockStyle.Fill
        }

        ' Every Cancel button, in all five tables, runs the same shared cancel logic.
        AddHandler cancelButton.Click, AddressOf CancelFunctionButton_Click

        Return cancelButton
    End Function

    ''' <summary>
    ''' Rebuilds the panel from CurrentEditZoneMapMode alone. Searching restores every action button
    ''' and unlocks everything. Each of the five working modes hides its own action button, shows
    ''' its confirm table and disables the other actions, Save, Discard and zone navigation. Any
    ''' other mode value leaves the controls as they were. It is called after every state change.
    ''' </summary>
    Public Sub UpdateDetails()
        ' True when the selected farm's default area unit is acres; it selects imperial units for
        ' the area text.
        Dim isImperial As Boolean? = CustomerStoreAPI.GetState().selectedFarm.DefaultAreaUnit = FarmDTO.DefaultAreaUnitEnum.ACRES

        txtSelectedZone.Text = ZoneMapHelper.GetCurrentZoneAndText()
        txtNumberOfZones.Text = ZoneMapHelper.GetNumberOfZonesAsText()
        ZoneSizeText.Text = ZoneMapHelper.GetPolygonArea(isImperial.Value, True)

        If ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.Searching Then
            SplitZoneButton.Visible = True
            NewPolygonButton.Visible = True
            EditZoneButton.Visible = True
            MergeZoneButton.Visible = True
            DeleteZoneButton.Visible = True

            ' ControlCollection.Remove does nothing for a control that is not present, so all five
            ' tables can be removed whatever mode came before.
            SplitZonePanel.Controls.Remove(EndSplitTable)
            NewPolygonPanel.Controls.Remove(FinishPolygonTable)
            EditZonePanel.Controls.Remove(SaveEditTable)
            MergeZonePanel.Controls.Remove(ConfirmMergeTable)
            DeleteZonePanel.Controls.Remove(ConfirmDeleteTable)

            SplitZoneButton.Enabled = True
            NewPolygonButton.Enabled = True
            EditZoneButton.Enabled = True
            MergeZoneButton.Enabled = True
            DeleteZoneButton.Enabled = True

            SaveButton.Enabled = True
            DiscardButton.Enabled = True

            PreviousZoneButton.Enabled = True
            NextZoneButton.Enabled = True

            HelperText.Text = ""
        End If

        ' Both split modes share one layout; which points have been clicked so far does not change
        ' the panel.
        If ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.SplitFirstPoint OrElse ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.SplitInsidePoints Then
            SplitZoneButton.Visible = False

            SplitZonePanel.Controls.Add(EndSplitTable)

            NewPolygonButton.Enabled = False
            EditZoneButton.Enabled = False
            MergeZoneButton.Enabled = False
            DeleteZoneButton.Enabled = False

            SaveButton.Enabled = False
            DiscardButton.Enabled = False

            PreviousZoneButton.Enabled = False
            NextZoneButton.Enabled = False

            HelperText.Text = "• Click a point on the map to start split" & vbCrLf &
                              "• Click to add a point, drag to move" & vbCrLf &
                              "• Double-click to delete a point"
        End If

        ' New-polygon mode collects its clicked points in the same split point array, which
        ' FinishPolygonButton_Click reads.
        If ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.Add Then
            NewPolygonButton.Visible = False

            NewPolygonPanel.Controls.Add(FinishPolygonTable)

            SplitZoneButton.Enabled = False
            EditZoneButton.Enabled = False
            MergeZoneButton.Enabled = False
            DeleteZoneButton.Enabled = False

            SaveButton.Enabled = False
            DiscardButton.Enabled = False

            PreviousZoneButton.Enabled = False
            NextZoneButton.Enabled = False

            HelperText.Text = "• Click a point on the map to start polygon" & vbCrLf &
                              "• Click to add a point, drag to move" & vbCrLf &
                              "• Double-click to delete a point"
        End If

        If ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.EditPolygon Then
            EditZoneButton.Visible = False

            EditZonePanel.Controls.Add(SaveEditTable)

            SplitZoneButton.Enabled = False
            NewPolygonButton.Enabled = False
            MergeZoneButton.Enabled = False
            DeleteZoneButton.Enabled = False

            SaveButton.Enabled = False
            DiscardButton.Enabled = False

            PreviousZoneButton.Enabled = False
            NextZoneButton.Enabled = False

            HelperText.Text = "• Drag point to move" & vbCrLf &
                              "• Double-click to delete a point"
        End If

        If ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.Merge Then
            MergeZoneButton.Visible = False

            MergeZonePanel.Controls.Add(ConfirmMergeTable)

            SplitZoneButton.Enabled = False
            EditZoneButton.Enabled = False
            NewPolygonButton.Enabled = False
            DeleteZoneButton.Enabled = False

            SaveButton.Enabled = False
            DiscardButton.Enabled = False

            PreviousZoneButton.Enabled = False
            NextZoneButton.Enabled = False

            HelperText.Text = "• Select an adjacent zone to merge with"
        End If

        ' Delete mode sets no helper text; the delete button is enabled only in Searching, which
        ' clears the text.
        If ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.Delete Then
            DeleteZoneButton.Visible = False

            DeleteZonePanel.Controls.Add(ConfirmDeleteTable)

            SplitZoneButton.Enabled = False
            EditZoneButton.Enabled = False
            MergeZoneButton.Enabled = False
            NewPolygonButton.Enabled = False

            SaveButton.Enabled = False

            DiscardButton.Enabled = False

            PreviousZoneButton.Enabled = False
            NextZoneButton.Enabled = False
        End If

        UpdateButtonStyles()
        ' Redraws the map so the overlay reflects the new mode and current polygon.
        MainFormMap.Map.Refresh()
    End Sub

    ''' <summary>
    ''' Picks the primary or secondary style from each button's Enabled flag, so it must run after
    ''' the flags have been set.
    ''' </summary>
    Private Sub UpdateButtonStyles()
        If SaveButton.Enabled Then
            ButtonHelper.UpdatePrimaryEnabledButtonStyle(SaveButton)
        Else
            ButtonHelper.UpdatePrimaryDisabledButtonStyle(SaveButton)
        End If

        If DiscardButton.Enabled Then
            ButtonHelper.UpdateSecondaryEnabledButtonStyle(DiscardButton)
        Else
            ButtonHelper.UpdateSecondaryDisabledButtonStyle(DiscardButton)
        End If
    End Sub

    Private Sub btnSplit_Click(sender As Object, e As EventArgs) Handles SplitZoneButton.Click
        ' Clears points left from an earlier split or new polygon before the split starts.
        ZoneMapHelper.ResetSplitArray()
        ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.SplitFirstPoint
        UpdateDetails()
    End Sub

    Private Sub ConfirmDeleteButton_Click(sender As Object, e As EventArgs)
        Dim deletebox As MsgBoxResult

        deletebox = MsgBox("Are you sure you want to delete this polygon?", MsgBoxStyle.YesNo, "Are you sure?")

        If deletebox = MsgBoxResult.Yes Then
            ' Removes the current polygon only after the user answers Yes; a No leaves the panel
            ' in Delete mode.
            ZoneMapHelper.DeletePolygon(ZoneMapHelper.CurrentPolygon)

            ' Keeps the current index in range, e.g. five polygons with the fifth current: after
            ' the delete the count is 4 and the current index becomes 4.
            If ZoneMapHelper.CurrentPolygon > ZoneMapHelper.PolygonsCount Then ZoneMapHelper.CurrentPolygon = ZoneMapHelper.PolygonsCount
            ' The edit overlay is rebuilt from the polygon list after every structural change.
            MainFormMap.ClearOverlays("EditZoneMap")
            MainFormMap.AddZoneMapOverlayFromLocalJobFileForEditFromPolygons()
            ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.Searching
            UpdateDetails()
        End If
    End Sub

    Private Sub btnNewPoly_Click(sender As Object, e As EventArgs) Handles NewPolygonButton.Click
        ZoneMapHelper.ResetSplitArray()
        ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.Add
        UpdateDetails()
    End Sub

    ''' <summary>
    ''' Finishes a split by joining the last clicked point to the nearest polygon edge, then splits
    ''' the current polygon between the start and end vertices.
    ''' </summary>
    Private Sub EndSplitButton_Click(sender As Object, e As EventArgs)
        Dim newPointX As Double
        Dim newPointY As Double
        Dim NewPointLat As Double
        Dim NewPointLon As Double

        ' With no clicked points, nothing is split and the panel just returns to Searching.
        If ZoneMapHelper.SplitPointCount > 0 Then
            ' Split points are numbered from 1, so index SplitPointCount is the last point
            ' clicked.
            newPointX = ZoneMapHelper.SplitPoints(ZoneMapHelper.SplitPointCount).gridx
            newPointY = ZoneMapHelper.SplitPoints(ZoneMapHelper.SplitPointCount).gridy

            ' A last point inside the polygon is dropped from the path, but its coordinates still
            ' seed the search for the nearest edge point.
            If ZoneMapHelper.InPoly(newPointX, newPointY) Then
                ZoneMapHelper.DeleteLastSplitPoint()
            End If

            ' Sets NearestPointX, NearestPointY and NearestPointDownStream, which the next lines
            ' read.
            ZoneMapHelper.FindNearestDownstreamPointNew(newPointX, newPointY)

            ' A zero coordinate is treated as no edge point found; returning here keeps the split
            ' mode active so the user can click again.
            If ZoneMapHelper.NearestPointX = 0.0# Or ZoneMapHelper.NearestPointY = 0.0# Then
                MsgBox("Unable to complete this split polygon. Try clicking nearer the edge of the polygon.")
                Return
            End If

            ' Converts the edge point from grid coordinates into latitude and longitude, returned
            ' through the last two arguments.
            GPSHelper.ConvertMapToGPS(ZoneMapHelper.NearestPointX, ZoneMapHelper.NearestPointY, NewPointLat, NewPointLon)
            ZoneMapHelper.InsertPointIntoPolygon(ZoneMapHelper.NearestPointX, ZoneMapHelper.NearestPointY, NewPointLat, NewPointLon, ZoneMapHelper.CurrentPolygon, ZoneMapHelper.NearestPointDownStream)

            ' Inserting the new vertex after NearestPointDownStream shifts later vertices up by
            ' one, e.g. a downstream index of 4 and start vertex 7 put the new vertex at 5 and
            ' move the start to 8.
            If ZoneMapHelper.NearestPointDownStream < ZoneMapHelper.SplitStartPointNumber Then
                ZoneMapHelper.SplitStartPointNumber += 1
            End If

            ' The end of the split is the vertex just inserted.
            ZoneMapHelper.SplitEndPointNumber = ZoneMapHelper.NearestPointDownStream + 1
            ZoneMapHelper.SplitPolygons()

            MainFormMap.ClearOverlays("EditZoneMap")
            MainFormMap.AddZoneMapOverlayFromLocalJobFileForEditFromPolygons()
        End If

        ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.Searching

        ' Markers and split points are cleared on both the split and no-point paths before
        ' returning to Searching.
        MainFormMap.ClearZoneMapMarkers()
        ZoneMapHelper.ResetSplitArray()
        UpdateDetails()
    End Sub

    Private Sub FinishPolygonButton_Click(sender As Object, e As EventArgs)
        Dim newPolygon As Integer

        ' Fewer than three points cannot enclose an area; the mode stays Add so more points can be
        ' clicked.
        If ZoneMapHelper.SplitPointCount < 3 Then
            MsgBox("A polygon needs at least three points.")
            Return
        End If

        ' Returns the number of the new polygon, which the points below are appended to.
        newPolygon = ZoneMapHelper.AddNewPolygon(True)

        For PointCount As Long = 1 To ZoneMapHelper.SplitPointCount
            ZoneMapHelper.AddPointToPolygon(newPolygon, ZoneMapHelper.SplitPoints(PointCount).gridx, ZoneMapHelper.SplitPoints(PointCount).gridy, ZoneMapHelper.SplitPoints(PointCount).gpsx, ZoneMapHelper.SplitPoints(PointCount).gpsy)
        Next

        ' The first point is appended again to close the ring, so four clicks give five vertices
        ' with the last equal to the first.
        ZoneMapHelper.AddPointToPolygon(newPolygon, ZoneMapHelper.SplitPoints(1).gridx, ZoneMapHelper.SplitPoints(1).gridy, ZoneMapHelper.SplitPoints(1).gpsx, ZoneMapHelper.SplitPoints(1).gpsy)

        ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.Searching
        MainFormMap.ClearOverlays("EditZoneMap")
        MainFormMap.AddZoneMapOverlayFromLocalJobFileForEditFromPolygons()

        UpdateDetails()
    End Sub

    ''' <summary>
    ''' Cancel restores the backup polygons taken when editing began, so clearing both backups here
    ''' makes the edits permanent.
    ''' </summary>
    Private Sub SaveEditButton_Click(sender As Object, e As EventArgs)
        ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.Searching
        ZoneMapHelper.tempPolygons.Clear()
        MainFormMap.tempPolygons.Clear()
        MainFormMap.ClearOverlays("EditZoneMap")
        MainFormMap.ClearOverlays("newPointMarker")

        MainFormMap.AddZoneMapOverlayFromLocalJobFileForEditFromPolygons()
        UpdateDetails()
    End Sub

    Private Sub MergePolygonButton_Click(sender As Object, e As EventArgs)
        ' Without a chosen merge partner the click does nothing and the panel stays in Merge mode.
        If ZoneMapHelper.CurrentMergePolygon.HasValue Then
            If ZoneMapHelper.MergePolygons(ZoneMapHelper.CurrentPolygon, ZoneMapHelper.CurrentMergePolygon.Value) Then
                ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.Searching
                ZoneMapHelper.tempPolygons.Clear()
                MainFormMap.tempPolygons.Clear()
                ' Cleared so the next merge starts with no partner selected.
                ZoneMapHelper.CurrentMergePolygon = Nothing
                MainFormMap.ClearOverlays("EditZoneMap")
                MainFormMap.ClearOverlays("newPointMarker")

                MainFormMap.AddZoneMapOverlayFromLocalJobFileForEditFromPolygons()
                UpdateDetails()
            Else
                ' After a failed merge the mode stays Merge, so the user can pick another partner
                ' or cancel.
                MsgBox("Unable to merge these polygons. Please try again.", MsgBoxStyle.OkOnly, "Problem Merging")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared by all five confirm tables. Only edit mode restores the backup polygons; every mode
    ''' drops clicked points, the merge partner and markers, then the overlay is rebuilt and the
    ''' panel returns to Searching.
    ''' </summary>
    Private Sub CancelFunctionButton_Click(sender As Object, e As EventArgs)
        If ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.EditPolygon Then
            ZoneMapHelper.restoreTempPolygons()
            MainFormMap.restoreTempPolygons()
        End If

        ZoneMapHelper.CurrentMergePolygon = Nothing
        ZoneMapHelper.ResetSplitArray()
        MainFormMap.ClearZoneMapMarkers()

        MainFormMap.ClearOverlays("EditZoneMap")
        MainFormMap.ClearOverlays("newPointMarker")
        MainFormMap.AddZoneMapOverlayFromLocalJobFileForEditFromPolygons()

        ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.Searching

        UpdateDetails()
    End Sub

    ''' <summary>
    ''' Clears leftover split points and markers, then shows the merge table; the partner is set
    ''' through UpdateMergePolygon.
    ''' </summary>
    Private Sub MergeZoneButton_Click(sender As Object, e As EventArgs) Handles MergeZoneButton.Click
        ZoneMapHelper.ResetSplitArray()
        MainFormMap.ClearZoneMapMarkers()
        ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.Merge
        UpdateDetails()
    End Sub

    ''' <summary>
    ''' Enters Delete mode; the polygon is removed only through the Confirm Delete button and its
    ''' Yes answer.
    ''' </summary>
    Private Sub DeleteZoneButton_Click(sender As Object, e As EventArgs) Handles DeleteZoneButton.Click
        ZoneMapHelper.ResetSplitArray()
        MainFormMap.ClearZoneMapMarkers()
        ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.Delete
        UpdateDetails()
    End Sub

    ''' <summary>
    ''' Polygons are numbered from 1 to PolygonsCount, and navigation stops at either end.
    ''' </summary>
    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles NextZoneButton.Click
        If ZoneMapHelper.CurrentPolygon < ZoneMapHelper.PolygonsCount Then
            UpdatePolygon(ZoneMapHelper.CurrentPolygon + 1)
        End If
    End Sub

    Private Sub btnPrevious_Click(sender As Object, e As EventArgs) Handles PreviousZoneButton.Click
        If ZoneMapHelper.CurrentPolygon > 1 Then
            UpdatePolygon(ZoneMapHelper.CurrentPolygon - 1)
        End If
    End Sub

    ''' <summary>
    ''' Selects a polygon with no range check, recolours the edit overlay and refreshes the panel.
    ''' </summary>
    Public Sub UpdatePolygon(polygonNumber As Long)
        ZoneMapHelper.CurrentPolygon = polygonNumber
        MainFormMap.UpdateEditZoneMapColours()
        UpdateDetails()
    End Sub

    ''' <summary>
    ''' Records the second polygon that MergePolygonButton_Click merges into the current one.
    ''' </summary>
    Public Sub UpdateMergePolygon(polygonNumber As Long)
        ZoneMapHelper.CurrentMergePolygon = polygonNumber
        MainFormMap.UpdateEditZoneMapColours()
        UpdateDetails()
    End Sub

    Private Sub btnEditPolygon_Click(sender As Object, e As EventArgs) Handles EditZoneButton.Click
        Dim counter As Long

        ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.EditPolygon

        ' Both backups are taken before any marker can be dragged, so Cancel can restore the
        ' polygon shapes.
        ZoneMapHelper.storeTempPolygons()
        MainFormMap.storeTempPolygons()

        ' One draggable marker is placed per vertex, labelled with its 1-based vertex number.
        For counter = 1 To ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPointCount
            With ZoneMapHelper.Polygons(ZoneMapHelper.CurrentPolygon).PolyPoints(counter)
                MainFormMap.AddMarkerToZoneMapForEdit(.gpsx, .gpsy, counter.ToString)
            End With
        Next

        UpdateDetails()
    End Sub

    ''' <summary>
    ''' Closes without uploading anything; the Closed handler resets the shared state.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles DiscardButton.Click
        Me.Close()
    End Sub

    Private Sub Finished_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Me.Cursor = Cursors.WaitCursor

        Dim customer = CustomerStoreAPI.GetState().selectedCustomer
        Dim farm = CustomerStoreAPI.GetState().selectedFarm
        Dim field = CustomerStoreAPI.GetState().selectedField
        ' The stored map is looked up by the main view's selected zone map id, not by this form's
        ' SelectedZoneMap.
        Dim zoneMap = MapHandler.GetMapByMapId(customer, frmMain.MainLayout1.mainView.SelectedZoneMap.Id)

        ' Builds the management zone files from the current polygons.
        Dim generatedManagementZoneFiles = MapBuilder.BuildZonePWXML(customer, farm, field, ZoneMapHelper.Polygons.ToList())

        ' Stops when no .xml file was generated; nothing has been cleared at this point, because
        ' ClearMapFiles runs later.
        If generatedManagementZoneFiles.FirstOrDefault(Function(filename) filename.EndsWith(".xml")) Is Nothing Then
            Me.Cursor = Cursors.Default
            Return
        End If

        Dim zoneMapName = ZoneMapNameInput.Text

        ' Removes the map's existing files before the new ones are uploaded; if the update below
        ' returns Nothing, the form stays open with its cursor reset.
        MapHandler.ClearMapFiles(customer, zoneMap)

        ' Keep the zone map's existing job associations
        Dim associations As List(Of NewAssociationDTO)

        ' When there are no associated jobs, associations stays Nothing and is passed as such.
        If SelectedZoneMap.AssociatedJobs.Count > 0 Then
            associations = New List(Of NewAssociationDTO)

            For Each JobAssociation In SelectedZoneMap.AssociatedJobs
                ' Each association is rebuilt with association type value 1 and the id of the
                ' related job.
                associations.Add(New NewAssociationDTO(CType(1, NewAssociationDTO.AssociationTypeEnum), JobAssociation.RelatedJob.Id))
            Next
        End If

        Dim newMapResponse = MapHandler.UpdateMapAndFiles(customer, zoneMap, generatedManagementZoneFiles, zoneMapName, Nothing, associations)

        If newMapResponse Is Nothing Then
            Me.Cursor = Cursors.Default
            Return
        End If

        ' Refreshes the job grid and then redraws the map from it, so the updated zone map is
        ' shown.
        frmMain.MainLayout1.mainView.UpdateJobGrid()

        NewPointJob.CurrentPointMode = NewPointMode.None

        frmMain.MainLayout1.mainView.UpdateMapFromJobGrid(False)

        Me.Cursor = Cursors.Default

        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs after both Save and Discard. It resets the edit mode, zone map, overlays and backups,
    ''' then re-selects the zone map in the main view. Its Id is read before SelectedZoneMap is set
    ''' to Nothing; the reverse order would have no id to select. It then re-enables the job grid
    ''' and customer view.
    ''' </summary>
    Private Sub frmEditZoneMap_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        ZoneMapHelper.CurrentEditZoneMapMode = EditZoneMapMode.None
        ZoneMapHelper.CurrentZoneMap = Nothing
        SelectedZoneMap = Nothing
        MainFormMap.ClearOverlays("EditZoneMap")
        MainFormMap.ClearOverlays("newPointMarker")

        ZoneMapHelper.tempPolygons.Clear()
        MainFormMap.tempPolygons.Clear()

        frmMain.MainLayout1.mainView.SelectAndShowMap(frmMain.MainLayout1.mainView.SelectedZoneMap.Id, True)
        frmMain.MainLayout1.mainView.SelectedZoneMap = Nothing

        frmMain.MainLayout1.mainView.JobGrid.Enabled = True
        frmMain.MainLayout1.mainView.CustomerView.Enabled = True
        frmMain.MainLayout1.mainView.UpdateTabs(True)
        frmMain.MainLayout1.mainView.UpdateJobToolBar()

        frmMain.MainLayout1.mainView.JobGrid.Refresh()

        ' Closes the dialog helper as the form's last step.
        dialog.Close(True)
    End Sub
End Class
