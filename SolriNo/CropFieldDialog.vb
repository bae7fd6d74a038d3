''' <summary>
''' Collects and saves one cropping field, whole or part, for the customer's selected field in the
''' "Recording" crop season, either creating a record or editing the one passed in through
''' existingCroppingFieldRecord. On load it reads the season's existing cropping fields and the crop
''' list, which decide the field-type options and the part-field suffix. Validation runs first on
''' Save, which sets the validator's dirty flag; after that every input change revalidates live. A
''' successful save goes through FieldInfoWS, raises the shared croppingFieldSaved event with the
''' returned record, and disposes the dialog.
''' </summary>
Public Class CropFieldDialog
    ''' <summary>
    ''' Shared event, so subscribers attach to the class rather than to a single dialog instance.
    ''' </summary>
    Public Shared Event croppingFieldSaved(croppingField As CroppingField)


    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}
    Private validator As FormValidation

    ''' <summary>
    ''' Set by the caller before the form loads to switch the dialog into edit mode; left Nothing
    ''' for a new record.
    ''' </summary>
    Public existingCroppingFieldRecord As CroppingField
    ''' <summary>
    ''' Starts as an empty list, so it stays empty when no crop season is selected and the suffix
    ''' count then starts from zero.
    ''' </summary>
    Private existingcroppingFields As New List(Of CroppingField)

    Private crops As List(Of CropWithVariety)

    Private Sub CropField_Load(sender As Object, e As EventArgs) Handles Me.Load
        dialog.UpdateSizeAndPosition()

        ' The validator must exist before the steps below set radio buttons, because those
        ' assignments fire CheckedChanged handlers that read validator.isDirty.
        validator = New FormValidation(InputLayoutPanel)
        getExistingCroppingFields()
        InitialiseFieldType()
        InitialiseCrops()
        If existingCroppingFieldRecord IsNot Nothing Then
            PopulateInputs()
        End If
    End Sub

    ''' <summary>
    ''' Fills the inputs from the record being edited and disables the other field-type option, so a
    ''' record's type cannot change on edit.
    ''' </summary>
    Private Sub PopulateInputs()
        If existingCroppingFieldRecord.isWholeField Then
            WholeFieldOption.Checked = True
            PartFieldOption.Enabled = False
        Else
            PartFieldOption.Checked = True
            WholeFieldOption.Enabled = False
        End If

        CropCombo.SelectedValue = existingCroppingFieldRecord.crop.id
        CroppingAreaInput.Text = Math.Round(CDbl(existingCroppingFieldRecord.cropArea), 3)

        ' A Date compared with Nothing tests against the default date, so a record counts as
        ' planted only when it has a real actual date.
        If existingCroppingFieldRecord.actualDate <> Nothing Then
            PlantedCheckbox.Checked = True
            CroppingDate.Value = existingCroppingFieldRecord.actualDate
        Else
            PlantedCheckbox.Checked = False
            CroppingDate.Value = existingCroppingFieldRecord.plannedDate
        End If


    End Sub
    ''' <summary>
    ''' If the season already has any part-field cropping, a whole field is no longer offered and
    ''' part field is preselected.
    ''' </summary>
    Private Sub InitialiseFieldType()
        Dim partFieldExists = existingcroppingFields.Find(Function(croppingField) croppingField.isWholeField = False)

        If (partFieldExists IsNot Nothing) Then
            WholeFieldOption.Enabled = False
            PartFieldOption.Checked = True
        End If

    End Sub


    Private Sub getExistingCroppingFields()
        Dim selectedField As Field = CustomerStore.GetState.selectedField
        Dim selectedCropSeason As CropSeason = CropSeasonStore.GetCropSeasonStateForForm("Recording")

        If selectedCropSeason IsNot Nothing Then
            existingcroppingFields = FieldInfoWS.GetCroppingFieldsByCropSeason(selectedField.Guid, selectedCropSeason.Guid)
        End If
    End Sub

    ''' <summary>
    ''' DisplayMember and ValueMember match the Key and Value properties of the KeyValuePair items
    ''' bound below.
    ''' </summary>
    Private Sub InitialiseCrops()
        crops = FieldInfoWS.GetCrops()
        CropCombo.DisplayMember = "Value"
        CropCombo.ValueMember = "Key"
        If crops.Count > 0 Then
            PopulateCropsDropDown(crops)
        Else
            ' The placeholder sits at index 0, which handleValidation rejects, so saving is
            ' impossible with no crops.
            CropCombo.DataSource = getEmptyField()
        End If
    End Sub

    ''' <summary>
    ''' Runs when the whole-field option toggles: whole field pre-fills the field's crop area
    ''' rounded to 3 places, and part field clears it. A zero size on whole field leaves the text
    ''' untouched.
    ''' </summary>
    Private Sub InitialiseCroppingArea()
        Dim fieldsSize As Double = CustomerStore.GetState.selectedField.sizeCropArea
        If fieldsSize <> Nothing AndAlso WholeFieldOption.Checked = True Then
            CroppingAreaInput.Text = Math.Round(fieldsSize, 3)
        ElseIf PartFieldOption.Checked = True Then
            CroppingAreaInput.Text = ""
        End If
    End Sub

    Private Function getEmptyField() As Object
        Return New List(Of KeyValuePair(Of Long, String)) From {
                New KeyValuePair(Of Long, String)(-1, "There are no available Crops")
            }
    End Function

    Private Sub PopulateCropsDropDown(crops As List(Of CropWithVariety))

        ' Index 0 is a prompt with key 0 that validation treats as no selection; real crops follow
        ' as "Crop / Variety" keyed by crop id.
        Dim cropsList As New List(Of KeyValuePair(Of Long, String)) From {
            New KeyValuePair(Of Long, String)(0, "Please choose a crop...")
        }

        For Each cropWithVariety As CropWithVariety In crops
            Dim cropName As String = cropWithVariety.cropName
            Dim varietyName As String = cropWithVariety.variety
            Dim fullName As String = String.Format("{0} / {1}", cropName, varietyName)

            cropsList.Add(New KeyValuePair(Of Long, String)(cropWithVariety.id, fullName))
        Next

        CropCombo.DataSource = cropsList
        CropCombo.SelectedIndex = 0
    End Sub

    Private Sub CropFeildDialog_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Me.Dispose()
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        DialogResult = DialogResult.Cancel
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Marking dirty first makes the errors display now and makes every later input change
    ''' revalidate. The flag is reset only after a successful save.
    ''' </summary>
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        validator.isDirty = True
        handleValidation()
        If validator.isValid Then
            Dim data = handleSave()
            RaiseEvent croppingFieldSaved(data)
            validator.isDirty = False
            DialogResult = DialogResult.OK
            Me.Dispose()
        End If
    End Sub

    Private Function handleSave()
        Dim selectedField As Field = CustomerStore.GetState.selectedField
        Dim selectedCropSeason As CropSeason = CropSeasonStore.GetCropSeasonStateForForm("Recording")

        Dim wholeFieldBoolean As Boolean = WholeFieldOption.Checked

        ' Maps the combo's selected key back to the full crop object, whose guid the web service
        ' needs.
        Dim selectedCrop As CropWithVariety = crops.Find(
            Function(cropInCrops) cropInCrops.id.Equals(CropCombo.SelectedItem.key)
        )
        Dim cropArea As Double = Double.Parse(CroppingAreaInput.Text)
        Dim plantedBoolean As Boolean = PlantedCheckbox.Checked
        ' Only one of the two dates is set, chosen by the planted checkbox; the other stays at the
        ' default date.
        Dim actualDate As Date = If(PlantedCheckbox.Checked = True, CroppingDate.Value.Date, Nothing)
        Dim plannedDate As Date = If(PlantedCheckbox.Checked = False, CroppingDate.Value.Date, Nothing)


        ' Whole fields get no suffix. Part fields keep an edited record's suffix, or take the next
        ' letter after the existing count.
        Dim suffix = If(wholeFieldBoolean = True, "", getSuffix(existingcroppingFields.Count, existingCroppingFieldRecord))
        Dim croppingField As New CroppingField()
        ' With no existing record a new cropping field is added under the selected field and
        ' season; otherwise the existing one is edited by its guid.
        If existingCroppingFieldRecord Is Nothing Then
            croppingField = FieldInfoWS.AddCroppingField(selectedField.Guid.ToString(), selectedCrop.guid.ToString(), cropArea, selectedCropSeason.Guid.ToString(), wholeFieldBoolean, plannedDate, actualDate, suffix)
        Else
            croppingField = FieldInfoWS.EditCroppingField(existingCroppingFieldRecord.guid.ToString(), selectedCrop.guid.ToString(), cropArea, plannedDate, actualDate, suffix)
        End If
        Return croppingField
    End Function

    Private Function getSuffix(existingFields As Integer, existingCroppingFieldRecord As CroppingField)
        If existingCroppingFieldRecord IsNot Nothing Then
            Return existingCroppingFieldRecord.suffix
        Else
            ' Adds 64 so the character code lands on capital letters: 0 existing fields gives 65,
            ' 'A', and 2 gives 67, 'C'.
            Return Convert.ToChar(existingFields + 1 + 64)
        End If
    End Function

    ''' <summary>
    ''' Clears and rebuilds all errors on each run. At most one area error is added, the first that
    ''' matches in this order: empty, not a number, 10,000 or more, above the field size, or under
    ''' 80% of it for a whole field.
    ''' </summary>
    Private Sub handleValidation()
        validator.clearValidationErrors()

        Dim croppingAreaInputText = CroppingAreaInput.Text
        Dim isDouble = Double.TryParse(croppingAreaInputText, 0.0)
        Dim sizeCustomer = CustomerStore.GetState.selectedField.sizeCustomer
        ' Lower bound of 80% of the field size; for a size of 10 this gives 8, so a whole-field
        ' area of 7.5 fails.
        Dim minimumAreaSize = sizeCustomer - (0.2 * sizeCustomer)

        If Not WholeFieldOption.Checked AndAlso Not PartFieldOption.Checked Then
            validator.addValidationError("Please select a cropping field type", WholeFieldOption, 12)
        End If

        If CropCombo.SelectedIndex = -1 Or CropCombo.SelectedIndex = 0 Then
            validator.addValidationError("Please select a crop", CropCombo, 12)
        End If

        If CroppingAreaInput.Text = "" Then
            validator.addValidationError("Please enter an Area value", CroppingAreaInput, 12)
        Else
            If Not isDouble Then
                validator.addValidationError("Area value be a valid decimal number", CroppingAreaInput, 12)
            ElseIf Double.Parse(CroppingAreaInput.Text) >= 10000 Then
                validator.addValidationError("Area value must be smaller than 10,000", CroppingAreaInput, 12)
            ElseIf Double.Parse(CroppingAreaInput.Text) > sizeCustomer Then
                validator.addValidationError("Area can not be larger than the field size", CroppingAreaInput, 12)
            ElseIf WholeFieldOption.Checked AndAlso Double.Parse(CroppingAreaInput.Text) < minimumAreaSize Then
                validator.addValidationError("Area can not be less than 20% of the field size", CroppingAreaInput, 12)
            End If
        End If
    End Sub

    Private Sub InputLayoutPanel_CellPaint(sender As Object, e As TableLayoutCellPaintEventArgs) Handles InputLayoutPanel.CellPaint

        ' Only even rows (0, 2, ...) get a white fill and a border. The left edge is drawn only in
        ' column 0, and the right edge sits at width minus 1 so it stays inside the cell.
        If e.Row Mod 2 <> 1 Then

            e.Graphics.FillRectangle(Brushes.White, e.CellBounds)
            If e.Column = 0 Then
                e.Graphics.DrawLine(Pens.Black,
                                New PointF(e.CellBounds.X, e.CellBounds.Y),
                                New PointF(e.CellBounds.X, e.CellBounds.Y + e.CellBounds.Height))
            End If
            e.Graphics.DrawLine(Pens.Black,
                            New PointF(e.CellBounds.X, e.CellBounds.Y),
                            New PointF(e.CellBounds.X + e.CellBounds.Width, e.CellBounds.Y))

            e.Graphics.DrawLine(Pens.Black,
                            New PointF(e.CellBounds.X, e.CellBounds.Y + e.CellBounds.Height),
                            New PointF(e.CellBounds.X + e.CellBounds.Width, e.CellBounds.Y + e.CellBounds.Height))

            e.Graphics.DrawLine(Pens.Black,
                            New PointF(e.CellBounds.X + e.CellBounds.Width - 1, e.CellBounds.Y),
                            New PointF(e.CellBounds.X + e.CellBounds.Width - 1, e.CellBounds.Y + e.CellBounds.Height))
        End If
    End Sub

    ''' <summary>
    ''' Besides revalidating, this refreshes the area input for the newly chosen field type.
    ''' </summary>
    Private Sub WholeFieldOption_CheckedChanged(sender As Object, e As EventArgs) Handles WholeFieldOption.CheckedChanged
        If validator.isDirty Then
            handleValidation()
        End If
        InitialiseCroppingArea()
    End Sub

    Private Sub PartFieldOption_CheckedChanged(sender As Object, e As EventArgs) Handles PartFieldOption.CheckedChanged
        If validator.isDirty Then
            handleValidation()
        End If
    End Sub

    Private Sub CropCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CropCombo.SelectedIndexChanged
        If validator.isDirty Then
            handleValidation()
        End If
    End Sub

    Private Sub CroppingAreaInput_TextChanged(sender As Object, e As EventArgs) Handles CroppingAreaInput.TextChanged
        If validator.isDirty Then
            handleValidation()
        End If
    End Sub

    Private Sub PlantedCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles PlantedCheckbox.CheckedChanged
        If validator.isDirty Then
            handleValidation()
        End If

        ' The one date picker serves both meanings, so its label follows the checkbox.
        If PlantedCheckbox.Checked = True Then
            PlantedDateLabel.Text = "Planted Date"
        Else
            PlantedDateLabel.Text = "Planned Date"
        End If
    End Sub

    Private Sub CroppingDate_ValueChanged(sender As Object, e As EventArgs) Handles CroppingDate.ValueChanged
        If validator.isDirty Then
            handleValidation()
        End If
    End Sub
End Class
