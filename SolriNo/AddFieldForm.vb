Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' Panel for adding a field to the selected farm. The area is typed in the farm's unit and stored
''' in hectares; the subscription's area limit is checked for the area being added.
''' </summary>
Public Class AddFieldForm
    Implements IsForm

    ''' <summary>
    ''' The validator owns both the error list and the isDirty flag that getDirtyStatus reports, and
    ''' Save uses it to decide whether to continue.
    ''' </summary>
    Private addFieldValidator As FormValidation
    Private selectedCustomer As CustomerDTO
    Private selectedFarm As FarmDTO

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        Me.addFieldValidator = New FormValidation(Me.AddFieldLayoutPanel)
        ' The customer and farm are read once here, so Save adds the new field to the farm that
        ' was selected when the form opened.
        Me.selectedCustomer = CustomerStoreAPI.GetState.selectedCustomer
        Me.selectedFarm = CustomerStoreAPI.GetState.selectedFarm
        Me.FieldAreaGroupBox.Text = "Field Area (" & If(IsAcres(), "ac", "ha") & ")"
        ' Tree and tab navigation stay locked from here on, and within this form only a successful
        ' Save unlocks them.
        frmMain.MainLayout1.mainView.CustomerView.DisableTree()
        frmMain.MainLayout1.mainView.UpdateTabs(False)
    End Sub

    Private Function IsAcres() As Boolean
        ' With no selected farm this returns False, so the label and the conversion both treat the
        ' area as hectares.
        Return selectedFarm IsNot Nothing AndAlso CType(selectedFarm.DefaultAreaUnit, FarmDTO.DefaultAreaUnitEnum) = FarmDTO.DefaultAreaUnitEnum.ACRES
    End Function

    Private Sub IsForm_Validate() Implements IsForm.Validate
        Me.addFieldValidator.clearValidationErrors()
        ' The name checks form an ElseIf chain, so only the first name problem found is reported.
        If FormValidation.isInputEmpty(Me.FieldNameInput.Text) Then
            Me.addFieldValidator.addValidationError("Please enter a Field name", Me.FieldNameGroupBox, 12.0F)
        ElseIf FormValidation.isInputTooLong(Me.FieldNameInput.Text, 25) Then
            Me.addFieldValidator.addValidationError("Field name must not exceed 25 characters", Me.FieldNameGroupBox, 12.0F)
        ElseIf FormValidation.isInvalidCustomerFarmFieldName(Me.FieldNameInput.Text) Then
            Me.addFieldValidator.addValidationError("Field name must not contain bad characters", Me.FieldNameGroupBox, 12.0F)
        End If
        ' An empty area is allowed and saved as 0.
        If Me.FieldAreaInput.Text.Trim() <> "" AndAlso (FormValidation.isNotNumeric(Me.FieldAreaInput.Text) OrElse Double.Parse(Me.FieldAreaInput.Text) < 0) Then
            ' OrElse stops before Double.Parse when the text is not numeric, so Parse never sees
            ' bad text here; zero passes this check.
            Me.addFieldValidator.addValidationError("Field area must be a positive number", Me.FieldAreaGroupBox, 12.0F)
        End If
        If FormValidation.isInputTooLong(Me.MapReferenceInput.Text, 30) Then
            Me.addFieldValidator.addValidationError("Map reference must not exceed 30 characters", Me.MapReferenceGroupBox, 12.0F)
        End If
    End Sub

    Private Sub Input_Changed(sender As Object, e As EventArgs) Handles FieldNameInput.TextChanged, FieldAreaInput.TextChanged, MapReferenceInput.TextChanged
        ' Any edit marks the form dirty, and only a successful Save clears the flag.
        Me.addFieldValidator.isDirty = True
    End Sub

    Public Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus
        Return Me.addFieldValidator.isDirty
    End Function

    ''' <summary>
    ''' The area in hectares.
    ''' </summary>
    Private Function GetAreaHectares() As Single
        ' Blank or whitespace-only text gives 0, matching the validation rule that allows an empty
        ' area.
        If Me.FieldAreaInput.Text.Trim() = "" Then Return 0
        Dim area As Double = Double.Parse(Me.FieldAreaInput.Text)
        ' Hectare input passes through unchanged, so "2.5" returns 2.5; acre input goes through
        ' ConvertToMetric first.
        Return CSng(If(IsAcres(), FieldHandler.ConvertToMetric(area), area))
    End Function

    Public Function Serialize() As Object Implements IsForm.Serialize
        Return FieldHandler.BuildNewFieldDTO(Me.FieldNameInput.Text.Trim(), GetAreaHectares(), 0, Me.MapReferenceInput.Text.Trim())
    End Function

    Public Function Save() As Boolean Implements IsForm.Save
        Me.addFieldValidator.isDirty = True
        IsForm_Validate()
        ' Validation runs again here, so Save does not rely on an earlier Validate call.
        If Not CBool(Me.addFieldValidator.isValid()) Then Return False

        Dim area As Single = GetAreaHectares()
        ' The subscription check gets 0.0 and the new area; a False result stops Save before any
        ' request is sent.
        If Not CoreSecurity.checkFieldsInSubscription(0.0, area) Then Return False

        Dim addFieldResponse As APIResponsePayload(Of FieldDTO) = FieldHandler.AddField(Me.FieldNameInput.Text.Trim(), area, Me.MapReferenceInput.Text.Trim(), ErrorPanel)
        If Not addFieldResponse.isSuccessful Then
            ' On failure the form stays dirty and the tree stays disabled, so the user can correct
            ' the input and retry.
            Return False
        End If
        Me.addFieldValidator.isDirty = False
        Dim addedField As FieldDTO = addFieldResponse.getData
        ' Both lists are created when missing so that later code can add to them without a null
        ' check.
        If addedField.FieldSizes Is Nothing Then addedField.FieldSizes = New List(Of FieldSizeDTO)
        If selectedFarm.Fields Is Nothing Then selectedFarm.Fields = New List(Of FieldDTO)
        selectedFarm.Fields.Insert(0, addedField)
        ' This undoes the lock set in the constructor, and the new field's node is then added
        ' under the farm.
        frmMain.MainLayout1.mainView.CustomerView.EnableTree()
        frmMain.MainLayout1.mainView.CustomerView.addFieldNodeToFarm(selectedCustomer, selectedFarm, addedField, CoreSecurity.GroupSettingsContext)
        frmMain.MainLayout1.mainView.UpdateTabs(True)
        Return True
    End Function
End Class
