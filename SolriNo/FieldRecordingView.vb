Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' Field Records page for a selected field: its details, its croppings in the recording crop
''' season with their job records, and the field actions: edit, draw boundary, field info, move,
''' add cropping. ShowDrawBoundaryScreen opens the boundary drawing form for the field.
''' </summary>
Public Class FieldRecordingView
    Implements CanRender

    ''' <summary>
    ''' The crop season store key for field recording, as CropFieldDialog reads it.
    ''' </summary>
    Public Const CropSeasonFormName As String = "Recording"

    Private croppingFields As New List(Of CroppingField)
    ' The job records listed, each with its cropping.
    Private jobRecords As New List(Of KeyValuePair(Of CroppingField, JobInfo))

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' The events are Shared: a view that has been disposed (a closed main window) no longer renders.
        AddHandler CropFieldDialog.croppingFieldSaved, Sub(croppingField) If Not IsDisposed Then render()
        AddHandler FieldInfoDialog.fieldInfoUpdated, Sub(fieldInfo) If Not IsDisposed Then render()
    End Sub

    Public Sub render() Implements CanRender.render
        Dim farm As FarmDTO = CustomerStoreAPI.GetState.selectedFarm
        Dim field As FieldDTO = CustomerStoreAPI.GetState.selectedField
        If field Is Nothing Then Return

        TitleLabel.Text = field.Name
        Dim lines As New List(Of String)
        If farm IsNot Nothing Then lines.Add("Farm: " & farm.Name)
        Dim area = If(field.FieldSizes Is Nothing, Nothing, FieldHandler.GetFieldSize(field, FieldSizeDTO.SizeTypeEnum.Area))
        Dim working = If(field.FieldSizes Is Nothing, Nothing, FieldHandler.GetFieldSize(field, FieldSizeDTO.SizeTypeEnum.WorkArea))
        lines.Add("Field area: " & If(area Is Nothing, "-", FieldHandler.GetFieldAreaFromFarm(area.Size, farm, True)))
        lines.Add("Working area: " & If(working Is Nothing, "-", FieldHandler.GetFieldAreaFromFarm(working.Size, farm, True)))
        If Not String.IsNullOrEmpty(field.MapReference) Then lines.Add("Map reference: " & field.MapReference)
        If field.SoilType IsNot Nothing Then lines.Add("Soil type: " & field.SoilType.Name)
        If field.SoilTexture IsNot Nothing Then lines.Add("Soil texture: " & field.SoilTexture.Name)
        DetailsLabel.Text = String.Join(vbNewLine, lines)
        ' An unlicensed field can be looked at but not changed.
        Dim canEdit As Boolean = Not field.IsUnlicensed.GetValueOrDefault()
        EditFieldButton.Enabled = canEdit
        DrawBoundaryButton.Enabled = canEdit
        MoveFieldButton.Enabled = canEdit

        RenderCroppings(field)
    End Sub

    ''' <summary>
    ''' Croppings and their job records are listed for the crop season chosen for recording (Tools,
    ''' Crop Season). With no season chosen the lists stay empty.
    ''' </summary>
    Private Sub RenderCroppings(field As FieldDTO)
        Dim season As CropSeason = CropSeasonStore.GetCropSeasonStateForForm(CropSeasonFormName)
        CroppingGrid.Rows.Clear()
        croppingFields = New List(Of CroppingField)
        JobRecordsGrid.Rows.Clear()
        jobRecords = New List(Of KeyValuePair(Of CroppingField, JobInfo))
        AddCroppingButton.Enabled = season IsNot Nothing AndAlso Not field.IsUnlicensed.GetValueOrDefault()
        If season Is Nothing Then
            CroppingLabel.Text = "Croppings (choose a crop season under Tools)"
            Return
        End If
        CroppingLabel.Text = "Croppings for " & season.Name
        Dim found = FieldInfoWS.GetCroppingFieldsByCropSeason(CustomerStore.IdGuid(field.Id), season.Guid)
        If found Is Nothing Then Return
        croppingFields = found
        For Each cropping As CroppingField In croppingFields
            Dim cropName As String = If(cropping.crop Is Nothing, "", cropping.crop.cropName)
            CroppingGrid.Rows.Add(cropName, cropping.cropArea.ToString("0.00"), cropping.getPlannedDate(), cropping.getActualDate(), "Add job")
            For Each record As JobInfo In If(JobRecordingWS.GetJobRecordingsByCroppingField(cropping.guid), New List(Of JobInfo))
                jobRecords.Add(New KeyValuePair(Of CroppingField, JobInfo)(cropping, record))
                JobRecordsGrid.Rows.Add(cropName, record.jobTypeValue, record.status, record.endDate, record.operatorName, record.canEdit)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Opens the boundary drawing form for the selected field in the Field Records layout.
    ''' </summary>
    Public Sub ShowDrawBoundaryScreen()
        Dim field As FieldDTO = CustomerStoreAPI.GetState.selectedField
        If field Is Nothing Then Return
        Dim size = If(field.FieldSizes Is Nothing, Nothing, FieldHandler.GetFieldSize(field, FieldSizeDTO.SizeTypeEnum.WorkArea))
        If size Is Nothing AndAlso field.FieldSizes IsNot Nothing Then size = FieldHandler.GetFieldSize(field, FieldSizeDTO.SizeTypeEnum.Area)
        Dim formTitle As String = field.Name & " (" & If(size Is Nothing, 0.0, size.Size).ToString("0.000") & " ha)"
        frmMain.MainLayout1.mainView.tabMain.SelectedTab = frmMain.MainLayout1.mainView.tabFieldRecords
        frmMain.MainLayout1.mainView.RecordingLayout.showFormView(New AddFieldBoundaryForm, formTitle, {}, False, True)
    End Sub

    Private Sub EditFieldButton_Click(sender As Object, e As EventArgs) Handles EditFieldButton.Click
        frmMain.MainLayout1.mainView.CustomerView.FieldContextMenuEditField.PerformClick()
    End Sub

    Private Sub DrawBoundaryButton_Click(sender As Object, e As EventArgs) Handles DrawBoundaryButton.Click
        ShowDrawBoundaryScreen()
    End Sub

    Private Sub FieldInfoButton_Click(sender As Object, e As EventArgs) Handles FieldInfoButton.Click
        ' The dialog's soil lists come from the soil store.
        frmMain.MainLayout1.mainView.InitSoilData()
        Dim infoDialog As New FieldInfoDialog()
        ' A field that has its info record opens it for editing; one without gets a new record.
        Dim existing = FieldInfoWS.GetFieldInfoByFieldGuid(CustomerStore.IdGuid(CustomerStoreAPI.GetState.selectedField.Id))
        If existing?.data IsNot Nothing AndAlso existing.err = RecordingWS.WebServiceHelperEnum.SUCCESS Then
            infoDialog.fieldInfo = New FieldInfo()
            Call New FieldInfoMapper().Map(existing.data, infoDialog.fieldInfo)
        End If
        infoDialog.dialog.Open()
    End Sub

    Private Sub MoveFieldButton_Click(sender As Object, e As EventArgs) Handles MoveFieldButton.Click
        Using moveDialog As New MoveFieldDialog(CustomerStoreAPI.GetState.selectedCustomer, CustomerStoreAPI.GetState.selectedField)
            moveDialog.ShowDialog(Me)
        End Using
    End Sub

    Private Sub AddCroppingButton_Click(sender As Object, e As EventArgs) Handles AddCroppingButton.Click
        Dim croppingDialog As New CropFieldDialog()
        croppingDialog.dialog.Open()
    End Sub

    ''' <summary>
    ''' The last column adds a job record to the cropping in that row.
    ''' </summary>
    Private Sub CroppingGrid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles CroppingGrid.CellContentClick
        If e.RowIndex < 0 OrElse e.RowIndex >= croppingFields.Count Then Return
        If e.ColumnIndex <> CroppingGrid.Columns("JobColumn").Index Then Return
        Dim cropping As CroppingField = croppingFields(e.RowIndex)
        frmMain.MainLayout1.mainView.RecordingLayout.showFormView(New JobInfoForm(cropping), "Add Job", {TitleLabel.Text, "Add Job"}, True, True)
        ' A job record is deleted once saved, from Edit Job.
        frmMain.MainLayout1.mainView.RecordingLayout.formView.hideDeleteButton()
    End Sub

    ''' <summary>
    ''' The last column opens the job record in that row for editing.
    ''' </summary>
    Private Sub JobRecordsGrid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles JobRecordsGrid.CellContentClick
        If e.RowIndex < 0 OrElse e.RowIndex >= jobRecords.Count Then Return
        If e.ColumnIndex <> JobRecordsGrid.Columns("EditJobColumn").Index Then Return
        Dim record = jobRecords(e.RowIndex)
        frmMain.MainLayout1.mainView.RecordingLayout.showFormView(New JobInfoForm(record.Key, record.Value.jobId), "Edit Job", {TitleLabel.Text, "Edit Job"}, True, True)
    End Sub
End Class
