''' <summary>
''' Lets the user create or edit the field info of the customer's currently selected field: a map
''' reference, an area, a soil type and a soil texture. On load it subscribes to the map search
''' form, builds the dropdowns with a prompt at index 0, and fills the inputs only when fieldInfo
''' was assigned before showing. Save switches the validator to dirty, so from then on every input
''' change re-runs validation. When the form is valid, Save converts the area to hectares, sends an
''' add or an edit to the web service, raises the shared update event and disposes the dialog.
''' </summary>
Public Class FieldInfoDialog
    Public dialog As ModalHelper = New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    ''' <summary>
    ''' Assign this before the form loads to open in edit mode; Nothing means Save creates new field
    ''' info.
    ''' </summary>
    Public fieldInfo As FieldInfo

    Private validator As FormValidation

    ''' <summary>
    ''' Shared, so subscribers hear saves from every instance and receive the object the web service
    ''' returned.
    ''' </summary>
    Public Shared Event fieldInfoUpdated(ByVal fieldInfo As FieldInfo)

    Private Sub FieldInfoDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        EventInit()
        dialog.UpdateSizeAndPosition()
        validator = New FormValidation(InputLayoutPanel)
        buildSoilDropDowns()
        buildAreaDropDown()
        If Me.fieldInfo IsNot Nothing Then
            populateFields()
        End If
    End Sub

    ''' <summary>
    ''' Set from the existing field info or from a map search, and passed as-is to the web service
    ''' on save.
    ''' </summary>
    Private fieldReference As FieldInfoReference

    ''' <summary>
    ''' The area comes from the selected field's sizeCustomer, not from fieldInfo. AreaCombo stays
    ''' on Hectares. The soil combos are selected by id, which works because buildSoilDropDowns puts
    ''' each item at its id.
    ''' </summary>
    Private Sub populateFields()
        Dim selectedField As Field = CustomerStore.GetState.selectedField

        Me.ReferenceInput.Text = Me.fieldInfo.fieldReference.Reference

        Me.fieldReference = Me.fieldInfo.fieldReference
        Me.AreaInput.Text = selectedField.sizeCustomer
        Me.SoilTypeCombo.SelectedIndex = Me.fieldInfo.soilType.id
        Me.SoilTextureCombo.SelectedIndex = Me.fieldInfo.soilTexture.id
    End Sub

    Private Sub buildSoilDropDowns()
        'Start with a blank list
        Me.SoilTypeCombo.Items.Clear()
        Me.SoilTextureCombo.Items.Clear()

        'Get the data from the store
        Dim soilTypeList As List(Of SoilType) = SoilStore.GetSoilTypesState
        Dim soilTextureList As List(Of SoilTexture) = SoilStore.GetSoilTexturesState

        'Add a prompt message to both
        Me.SoilTypeCombo.Items.Insert(0, "Please choose...")
        Me.SoilTextureCombo.Items.Insert(0, "Please choose...")

        'Add the items to the dropdown lists
        For Each soilType As SoilType In soilTypeList
            ' Insert at the id makes combo position equal id: with the prompt at 0, ids 1, 2, 3
            ' land at positions 1, 2, 3. Insert throws if an id exceeds the current item count, so
            ' ids must run from 1 without gaps, in list order.
            Me.SoilTypeCombo.Items.Insert(soilType.id, soilType.type)
        Next
        For Each soilTexture As SoilTexture In soilTextureList
            Me.SoilTextureCombo.Items.Insert(soilTexture.id, soilTexture.texture)
        Next

        'Set the combos selected index to the prompt text
        Me.SoilTypeCombo.SelectedIndex = 0
        Me.SoilTextureCombo.SelectedIndex = 0

    End Sub

    Private Sub buildAreaDropDown()
        'Start with a blank list
        Me.AreaCombo.Items.Clear()

        'Add the area options
        Me.AreaCombo.Items.Insert(0, "Hectares")
        ' calculateArea relies on these positions: index 0 is hectares and any other index is
        ' acres.
        Me.AreaCombo.Items.Insert(1, "Acres")

        'Set the combos selected index to the first option
        Me.AreaCombo.SelectedIndex = 0

    End Sub

    Private Sub handleValidation()
        ' Old errors are cleared first, so SaveButton_Click's isValid check reflects only this
        ' pass.
        Me.validator.clearValidationErrors()

        'Number checking
        Dim areaStr As String = Me.AreaInput.Text

        Dim areaValAsNum As Boolean
        Dim areaOut As Double = New Double
        ' TryParse uses the current culture's number format. Its result gates the later
        ' Double.Parse calls, which run only when parsing succeeded.
        areaValAsNum = Double.TryParse(areaStr, areaOut)

        'Check map reference
        If Me.ReferenceInput.Text = "" Then
            Me.validator.addValidationError("Please search for a map reference", Me.ReferenceInput, 12)
        End If

        'Handle area validation
        'Check Area value
        If Me.AreaInput.Text = "" Then
            'The field is empty
            Me.validator.addValidationError("Please enter an Area value", Me.AreaInput, 12)
        ElseIf (Not areaValAsNum) Then
            'The value is not a valid number
            Me.validator.addValidationError("Area value be a valid decimal number", Me.AreaInput, 12)
        ElseIf Double.Parse(Me.AreaInput.Text) <= 0 Then
            'The value is zero or negative
            Me.validator.addValidationError("Area value must be greater than zero", Me.AreaInput, 12)
        ElseIf Double.Parse(Me.AreaInput.Text) >= 10000 Then
            'The value is too large
            Me.validator.addValidationError("Area value must be smaller than 10,000", Me.AreaInput, 12)
        End If

        'Handle Soil combo validation
        'Check Soil type
        If Me.SoilTypeCombo.SelectedIndex = 0 Then
            Me.validator.addValidationError("Please choose a soil type", Me.SoilTypeCombo, 12)
        End If

        'Check Soil texture
        If Me.SoilTextureCombo.SelectedIndex = 0 Then
            Me.validator.addValidationError("Please choose a soil texture", Me.SoilTextureCombo, 12)
        End If

    End Sub

    ''' <summary>
    ''' Example: 10 acres gives 10 / 2.471 ≈ 4.047 hectares.
    ''' </summary>
    Private Function calculateArea(areaValue As Double) As Double
        'ha to acre = 2.471
        If Me.AreaCombo.SelectedIndex = 0 Then
            'The area units are in ha
            Return areaValue

        Else
            'The data is in acres and needs converting
            Return (areaValue / 2.471)

        End If

    End Function

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        ' Marking dirty before validating turns on the live re-validation in the change handlers
        ' below.
        Me.validator.isDirty = True
        Me.handleValidation()

        If Me.validator.isValid Then
            Dim areaVal As Double
            Dim fieldReference As FieldInfoReference
            fieldReference = Me.fieldReference
            ' Parse succeeds here because handleValidation has already confirmed the text is a
            ' number.
            areaVal = Me.calculateArea(Double.Parse(Me.AreaInput.Text))
            ' The selected index is used as the id, matching how buildSoilDropDowns placed the
            ' items.
            Dim soilType As SoilType = SoilStore.getSoilTypeById(Me.SoilTypeCombo.SelectedIndex)
            Dim soilTexture As SoilTexture = SoilStore.getSoilTextureById(Me.SoilTextureCombo.SelectedIndex)
            Dim field As Field = CustomerStore.GetState.selectedField
            Dim resultFieldInfo As New FieldInfo

            ' Whether fieldInfo was supplied decides between add and edit.
            If Me.fieldInfo Is Nothing Then
                'We are creating a new field info
                resultFieldInfo = FieldInfoWS.AddFieldInfo(field, fieldReference, areaVal, soilType, soilTexture)
            Else
                'We are updating an existing field info
                resultFieldInfo = FieldInfoWS.EditFieldInfo(field, fieldReference, areaVal, soilType, soilTexture)
            End If

            RaiseEvent fieldInfoUpdated(resultFieldInfo)
            Me.validator.isDirty = False
            Me.DialogResult = DialogResult.OK
            Me.Dispose()

        End If
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        ' Closes without saving or raising fieldInfoUpdated.
        Me.DialogResult = DialogResult.OK
        Me.Dispose()
    End Sub

    Private Sub ReferenceInput_TextChanged(sender As Object, e As EventArgs) Handles ReferenceInput.TextChanged
        ' Re-validates only after the first Save attempt, so errors do not appear while the user
        ' is still filling the form in.
        If Me.validator.isDirty Then
            Me.handleValidation()
        End If
    End Sub

    Private Sub AreaInput_TextChanged(sender As Object, e As EventArgs) Handles AreaInput.TextChanged
        If Me.validator.isDirty Then
            Me.handleValidation()
        End If
    End Sub

    Private Sub SoilTypeCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SoilTypeCombo.SelectedIndexChanged
        If Me.validator.isDirty Then
            Me.handleValidation()
        End If
    End Sub

    Private Sub SoilTextureCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SoilTextureCombo.SelectedIndexChanged
        If Me.validator.isDirty Then
            Me.handleValidation()
        End If
    End Sub

    Private Sub FieldInfoDialog_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing through the title bar also disposes, which runs the Disposed handler that
        ' unsubscribes from MapSearchForm.
        Me.Dispose()
    End Sub

    Private Sub SearchButton_Click(sender As Object, e As EventArgs) Handles SearchButton.Click
        If Me.ReferenceInput.Text <> "" Then
            ' Pre-fills the search with any reference already shown.
            MapSearchForm.MapReference = Me.ReferenceInput.Text
        End If
        MapSearchForm.dialog.Open()
    End Sub

    Private Sub EventInit()
        ' Paired with the RemoveHandler in the Disposed handler. Without that removal,
        ' MapSearchForm would keep calling into a disposed dialog.
        AddHandler MapSearchForm.FormSaved, AddressOf Me.HandleMapReferneceSaved
    End Sub

    Private Sub FieldInfoDialog_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        RemoveHandler MapSearchForm.FormSaved, AddressOf Me.HandleMapReferneceSaved
    End Sub

    Private Sub HandleMapReferneceSaved(ByVal savedFieldReference As FieldInfoReference)
        ' Setting the text fires ReferenceInput_TextChanged, which re-validates if Save was
        ' already tried.
        Me.fieldReference = savedFieldReference
        Me.ReferenceInput.Text = Me.fieldReference.Reference
    End Sub

End Class
