' Confirms or cancels a rotated-grid sample job drawn on the main map. Save reads the selected
' customer, farm and field from CustomerStoreAPI state and the points held by NewPointJob. In
' zone-map mode it first uploads the zone-map squares, so the job can reference that map through
' an association. It then uploads the job, resets the point modes and overlays, and refreshes the
' main view to show the new job, map and field boundary. Cancel resets the same modes but clears
' only the rotated-grid overlay, so both paths leave NewPointJob in None mode.
Imports NetTopologySuite.Geometries

Public Class frmRotateGrid

    ''' <summary>
    ''' Sits at the bottom right of the map table, with 6 pixels of top padding.
    ''' </summary>
    Public dialog As DialogHelper = New DialogHelper(Me) With {
        .anchorScope = frmMain.MainLayout1.mainView.MapTablePanel.MapTable,
        .anchorPoint = AnchorPoint.RIGHT_BOTTOM,
        .padding = New Padding(0, 6, 0, 0)
    }

    Private Sub RotateGrid_Load(sender As Object, e As EventArgs) Handles Me.Load
        dialog.UpdateSizeAndPosition
    End Sub


    ''' <summary>
    ''' Picks the job layer name from the point mode: RotatedGrid gives "Grid Based", zone-map mode
    ''' with core samples gives "Zoned Cores", and every other case gives "From Zone Map".
    ''' </summary>
    Private Function GetSampleLayerName() As String
        If (NewPointJob.CurrentPointMode = NewPointMode.RotatedGrid) Then
            Return "Grid Based"
        ElseIf (NewPointJob.CurrentPointMode = NewPointMode.RotatedGridWithZoneMap And NewPointJob.IncludeCoreSample) Then
            Return "Zoned Cores"
        Else
            Return "From Zone Map"
        End If
    End Function

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Me.Cursor = Cursors.WaitCursor
        Dim cust As Alriria.BlackBoxAPI.Client.Model.CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim farm As Alriria.BlackBoxAPI.Client.Model.FarmDTO = CustomerStoreAPI.GetState().selectedFarm
        Dim field As Alriria.BlackBoxAPI.Client.Model.FieldDTO = CustomerStoreAPI.GetState().selectedField
        Dim mainMap As MapMainForm = frmMain.MainLayout1.mainView.MainMapDisplay

        Dim newSampleJobData As List(Of SamplePointLatLng) = NewPointJob.NewPointJobPoints
        ' Declared as Object, so Id is resolved at run time; it stays Nothing outside zone-map
        ' mode, which decides later whether a map is shown.
        Dim newSampleMap As Object = Nothing
        Dim assList As New List(Of Alriria.BlackBoxAPI.Client.Model.NewAssociationDTO)

        If NewPointJob.CurrentPointMode = NewPointMode.RotatedGridWithZoneMap Then
            ' The map must be uploaded before the job, because the job's association list needs
            ' the new map's Id.
            newSampleMap = MapBuilder.UploadZoneMap(cust, farm, field, ZoneMapAsGrid.FinalSquares, Nothing)
            Dim ass As New Alriria.BlackBoxAPI.Client.Model.NewAssociationDTO(Alriria.BlackBoxAPI.Client.Model.NewAssociationDTO.AssociationTypeEnum.MapAssociation, newSampleMap.Id)
            assList.Add(ass)
        End If

        Dim newSampleJob As Alriria.BlackBoxAPI.Client.Model.JobDTO = JobBuilder.UploadSampleJob(cust, farm, field, newSampleJobData, GetSampleLayerName, assList, Nothing)
        ' Modes are reset only after the upload returns, so the points are no longer treated as
        ' being edited.
        NewPointJob.CurrentPointMode = NewPointMode.None
        NewPointJob.CurrentPointEditMode = PointEditMode.None
        mainMap.ClearAllOverlays()

        ' Refresh jobs
        frmMain.MainLayout1.mainView.UpdateJobGrid()

        ' select and display the created job
        frmMain.MainLayout1.mainView.SelectAndShowJob(newSampleJob.Id)

        ' Select and display the new map
        If (newSampleMap IsNot Nothing) Then
            frmMain.MainLayout1.mainView.SelectAndShowMap(newSampleMap.id, True)
        End If

        ' Get the field boundary map (could have been created here or through an import)
        Dim fieldBoundaryId As Long? = MapHandler.FindMapIdBoundaryForField(cust, field)

        ' A field may have no boundary map, in which case only the job and zone map are shown.
        If fieldBoundaryId IsNot Nothing Then
            frmMain.MainLayout1.mainView.SelectAndShowMap(fieldBoundaryId, True)
        End If

        mainMap.Refresh(False)
        Me.Cursor = Cursors.Default

        Me.Close()
    End Sub

    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelButton.Click
        NewPointJob.CurrentPointMode = NewPointMode.None
        NewPointJob.CurrentPointEditMode = PointEditMode.None
        ' Unlike Save, only the rotated-grid overlay is removed here.
        frmMain.MainLayout1.mainView.MainMapDisplay.ClearRotatedGridOverlay()

        Me.Close()
    End Sub
End Class
