Imports Alriria.BlackBoxAPI.Client.Client
Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' Creates a sample plan for the selected field. A regular grid or a plan from a zone map is
''' built through NewPointJob, saved as a sample job and handed back in newPointJobDTO with the
''' point mode set to Editing, so the caller opens it in the point editor. A rotated grid only sets
''' NewPointJob up: the caller then shows frmRotateGrid, the two map clicks place the grid and
''' frmRotateGrid saves the job.
''' </summary>
Public Class frmCreateSamplePlan
    ''' <summary>
    ''' Holds the saved plan when OK comes from the grid or zone map path. It stays Nothing after a
    ''' cancel and after a rotated grid, which also returns OK, so the caller must tell these apart
    ''' through NewPointJob.CurrentPointMode.
    ''' </summary>
    Public newPointJobDTO As JobDTO
    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    ''' <summary>
    ''' Indexes line up with drpZoneMap's items, and btnOK_Click uses the selected index to pick the
    ''' map. Both are refilled together in FillZoneMaps.
    ''' </summary>
    Private zoneMaps As New List(Of MapDTO)

    Private Sub frmCreateSamplePlan_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Cleared on each load so a reopened dialog never hands back the previous plan.
        newPointJobDTO = Nothing
        ' The patterns are added only once, so loading the form again does not duplicate them.
        ' Their order fixes the indexes that BuildGrid switches on.
        If drpPattern.Items.Count = 0 Then
            drpPattern.Items.AddRange({"Normal grid", "Horizontal shuffle", "Vertical shuffle", "Horizontal alternating"})
        End If
        drpPattern.SelectedIndex = 0
        FillZoneMaps()
        rbGrid.Checked = True
        chkCoreSamples.Checked = NewPointJob.IncludeCoreSample
        ' The stored value is clamped into the control's range, because a NumericUpDown rejects a
        ' value outside Minimum..Maximum. For example, a stored 0 with a Minimum of 1 shows as 1.
        nudMinimumCoreSample.Value = Math.Max(nudMinimumCoreSample.Minimum, Math.Min(nudMinimumCoreSample.Maximum, NewPointJob.MinimumCoreSample))
        UpdateControls()
        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub FillZoneMaps()
        Dim customer As CustomerDTO = CustomerStoreAPI.GetState.selectedCustomer
        Dim field As FieldDTO = CustomerStoreAPI.GetState.selectedField
        drpZoneMap.Items.Clear()
        zoneMaps = New List(Of MapDTO)
        If customer IsNot Nothing AndAlso field IsNot Nothing Then
            ' Only maps of the combinezonegrid type are offered as zone maps.
            Dim zoneTypes As New List(Of String) From {EnumUtils.GetEnumName(MapDTO.MapTypeEnum.combinezonegrid)}
            zoneMaps = MapHandler.GetAllMapFilesForField(customer, field, zoneTypes)
        End If
        For Each zoneMap In zoneMaps
            drpZoneMap.Items.Add("Zone Map - " & zoneMap.CreationDate.ToString)
        Next
        ' The zone map option is disabled when the field has none, and Load then checks rbGrid, so
        ' a missing map can never be chosen.
        rbZoneMap.Enabled = zoneMaps.Count > 0
        If zoneMaps.Count > 0 Then drpZoneMap.SelectedIndex = 0
    End Sub

    Private Sub UpdateControls()
        drpPattern.Enabled = rbGrid.Checked
        nudGridSize.Enabled = rbGrid.Checked Or rbRotatedGrid.Checked
        chkZoneGrid.Enabled = rbRotatedGrid.Checked
        drpZoneMap.Enabled = rbZoneMap.Checked
        ' Core samples apply only to a zone-based plan: a zone map, or a rotated grid with the
        ' zone grid ticked.
        chkCoreSamples.Enabled = rbZoneMap.Checked Or (rbRotatedGrid.Checked And chkZoneGrid.Checked)
        nudMinimumCoreSample.Enabled = chkCoreSamples.Enabled And chkCoreSamples.Checked
    End Sub

    Private Sub PlanType_CheckedChanged(sender As Object, e As EventArgs) Handles rbGrid.CheckedChanged, rbRotatedGrid.CheckedChanged, rbZoneMap.CheckedChanged, chkZoneGrid.CheckedChanged, chkCoreSamples.CheckedChanged
        UpdateControls()
    End Sub

    ''' <summary>
    ''' Fills NewPointJob.NewPointJobPoints with the chosen grid pattern inside the boundary.
    ''' </summary>
    Public Shared Sub BuildGrid(pattern As Integer, gridSize As Double, boundaryMap As MapDTO)
        ' pattern is the drpPattern index in the order added at Load. Case Else covers 0 (normal
        ' grid) and also -1 when nothing is selected.
        Select Case pattern
            Case 1
                NewPointJob.BuildHorizontalShuffleGrid(gridSize, boundaryMap)
            Case 2
                NewPointJob.BuildVerticalShuffleGrid(gridSize, boundaryMap)
            Case 3
                NewPointJob.BuildHorizontalAlternatingGrid(gridSize, boundaryMap)
            Case Else
                NewPointJob.BuildNormalGrid(gridSize, boundaryMap)
        End Select
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim customer As CustomerDTO = CustomerStoreAPI.GetState.selectedCustomer
        Dim farm As FarmDTO = CustomerStoreAPI.GetState.selectedFarm
        Dim field As FieldDTO = CustomerStoreAPI.GetState.selectedField
        Dim gridSize As Double = CDbl(nudGridSize.Value)

        ' Taking Enabled into account stops a plain grid from carrying core samples if the box was
        ' left ticked.
        NewPointJob.IncludeCoreSample = chkCoreSamples.Enabled And chkCoreSamples.Checked
        NewPointJob.MinimumCoreSample = CShort(nudMinimumCoreSample.Value)
        newPointJobDTO = Nothing

        If rbRotatedGrid.Checked Then
            ' The rotated path only prepares NewPointJob, with no points and the anchors reset to
            ' default positions. It returns OK with newPointJobDTO left Nothing.
            NewPointJob.ClearNewPointJobPoints()
            NewPointJob.RotatedGridSize = gridSize
            NewPointJob.RotatedPoint1 = New GMap.NET.PointLatLng()
            NewPointJob.RotatedPoint2 = New GMap.NET.PointLatLng()
            NewPointJob.InitialiseRotatedGrid()
            NewPointJob.CurrentPointMode = If(chkZoneGrid.Checked, NewPointMode.RotatedGridWithZoneMap, NewPointMode.RotatedGrid)
            ' The next two clicks inside the boundary place the grid's anchors.
            NewPointJob.CurrentPointEditMode = PointEditMode.SelectFirstPoint
            Me.DialogResult = DialogResult.OK
            Me.Close()
            Return
        End If

        ' The Finally block puts the cursor back on the early Return paths as well.
        Me.Cursor = Cursors.WaitCursor
        Try
            If rbZoneMap.Checked Then
                If drpZoneMap.SelectedIndex < 0 Then
                    MsgBox("Please select a zone map", MsgBoxStyle.OkOnly, "Problem")
                    Return
                End If
                Dim zoneMap As MapDTO = zoneMaps(drpZoneMap.SelectedIndex)
                ' The map's files are fetched first, so the XML file named by GetXMLFilenameForMap
                ' exists locally before it is read.
                MapHandler.GetMissingMapFiles(customer, zoneMap)
                newPointJobDTO = NewPointJob.CreateSamplePlanFromZoneXML(customer, farm, field, APIFileIO.GetXMLFilenameForMap(zoneMap), zoneMap)
            Else
                ' Only the first working boundary of the field is used.
                Dim boundary As MapDTO = MapHandler.GetAllWorkingBoundariesForField(customer, field).FirstOrDefault
                If boundary Is Nothing Then
                    MsgBox("Please create a working boundary before creating a sample plan", MsgBoxStyle.OkOnly, "No working boundary")
                    Return
                End If
                MapHandler.GetMissingMapFiles(customer, boundary)
                BuildGrid(drpPattern.SelectedIndex, gridSize, boundary)
                ' Nothing is uploaded when the grid size leaves no point inside the boundary.
                If NewPointJob.NewPointJobPoints.Count = 0 Then
                    MsgBox("No sample points fit inside the working boundary with this grid size", MsgBoxStyle.OkOnly, "Problem")
                    Return
                End If
                newPointJobDTO = JobBuilder.UploadSampleJob(customer, farm, field, NewPointJob.NewPointJobPoints, "Grid Based")
            End If
        Finally
            Me.Cursor = Cursors.Default
        End Try

        ' Here Nothing means the zone map build or the upload returned no job. This is the only
        ' check on the zone map path.
        If newPointJobDTO Is Nothing Then
            MsgBox("The sample plan could not be created", MsgBoxStyle.OkOnly, "Problem")
            Return
        End If
        ' The grid is refreshed so the new plan's row exists when the caller selects it.
        frmMain.MainLayout1.mainView.UpdateJobGrid()
        ' Editing is set only after a plan was saved, so a failed attempt leaves the point mode as
        ' it was.
        NewPointJob.CurrentPointMode = NewPointMode.Editing
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
