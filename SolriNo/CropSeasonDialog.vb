Imports Boxed.Mapping

''' <summary>
''' Chooses the crop season that field recording works in, and adds new seasons. The choice is kept
''' in CropSeasonStore under FieldRecordingView's form name.
''' </summary>
Public Class CropSeasonDialog
    Public dialog As New ModalHelper(Me)

    ''' <summary>
    ''' Backs SeasonCombo in the same order, so an index found here with FindIndex is also the
    ''' combo's item index.
    ''' </summary>
    Private seasons As New List(Of CropSeason)

    Private Sub CropSeasonDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The new-season dates default to the whole current calendar year, 1 January to 31
        ' December.
        FromDatePicker.Value = New Date(Date.Today.Year, 1, 1)
        ToDatePicker.Value = New Date(Date.Today.Year, 12, 31)
        NameInput.Text = ""
        LoadSeasons()
    End Sub

    Private Sub LoadSeasons()
        Dim mapper As IMapper(Of RecordingWS.CropSeason_RecordDef, CropSeason) = New CropSeasonMapper()
        Dim found = ConnectionErrorUtil.withConnection(Of List(Of CropSeason))(
            Function()
                Dim response = CropSeasonWS.recordingWS.GetCropSeasonByUserGUID(BBCoreWSHelper.APIKey, BBCoreWSHelper.UserGuidCheck.ToString)
                WebService.checkResponse(response)
                Return mapper.MapList(response.data)
            End Function)
        ' When withConnection yields Nothing, the list is empty, so the combo below is still
        ' bound, just with no items.
        seasons = If(found, New List(Of CropSeason))

        SeasonCombo.DisplayMember = "Value"
        SeasonCombo.ValueMember = "Key"
        ' Each item pairs a season (Key) with its Name (Value), so SelectedValue gives back the
        ' CropSeason itself while the combo shows its name.
        SeasonCombo.DataSource = seasons.Select(Function(season) New KeyValuePair(Of CropSeason, String)(season, season.Name)).ToList()
        Dim current As CropSeason = CropSeasonStore.GetCropSeasonStateForForm(FieldRecordingView.CropSeasonFormName)
        If current IsNot Nothing Then
            ' The stored season is matched by Guid, not by reference; one missing from the fetched
            ' list leaves the combo's own default selection.
            Dim index = seasons.FindIndex(Function(season) season.Guid = current.Guid)
            If index >= 0 Then SeasonCombo.SelectedIndex = index
        End If
    End Sub

    Private Sub AddSeasonButton_Click(sender As Object, e As EventArgs) Handles AddSeasonButton.Click
        If NameInput.Text.Trim() = "" Then
            MessageBox.Show("Please enter a name for the crop season.", "Crop Season", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        If FormValidation.isDateGreaterThan(ToDatePicker.Value.Date, FromDatePicker.Value.Date) Then
            MessageBox.Show("The season must end after it starts.", "Crop Season", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        ' Only the date parts are sent, and the name is trimmed; when Nothing comes back, the
        ' typed name stays in the box so it can be tried again.
        Dim added As CropSeason = CropSeasonWS.AddCropSeason(NameInput.Text.Trim(), FromDatePicker.Value.Date, ToDatePicker.Value.Date)
        If added Is Nothing Then Return
        NameInput.Text = ""
        ' Reloading rebuilds seasons and the combo, and then the new season is selected by its
        ' Guid.
        LoadSeasons()
        Dim index = seasons.FindIndex(Function(season) season.Guid = added.Guid)
        If index >= 0 Then SeasonCombo.SelectedIndex = index
    End Sub

    Private Sub SelectButton_Click(sender As Object, e As EventArgs) Handles SelectButton.Click
        If SeasonCombo.SelectedIndex < 0 Then
            MessageBox.Show("Please choose a crop season.", "Crop Season", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        ' The chosen season is stored before the recording layout is rendered again below.
        CropSeasonStore.SetCropSeasonStateForForm(FieldRecordingView.CropSeasonFormName, CType(SeasonCombo.SelectedValue, CropSeason))
        Me.DialogResult = DialogResult.OK
        ' The field page shows the croppings of the newly chosen season.
        frmMain.MainLayout1.mainView.RecordingLayout.render()
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
