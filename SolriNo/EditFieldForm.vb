Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' Panel for editing or deleting the selected field: name, area (in the farm's unit) and map
''' reference. Everything else on the field is sent back unchanged.
''' </summary>
Public Class EditFieldForm
    Implements IsDeleteableForm

    Private editFieldValidator As FormValidation
    Private selectedCustomer As CustomerDTO
    Private selectedFarm As FarmDTO
    Private existingField As FieldDTO

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        Me.editFieldValidator = New FormValidation(Me.EditFieldLayoutPanel)
        Me.selectedCustomer = CustomerStoreAPI.GetState.selectedCustomer
        ' Customer, farm and field come from CustomerStoreAPI once; the farm supplies the area
        ' unit and is passed back on save and delete.
        Me.selectedFarm = CustomerStoreAPI.GetState.selectedFarm
        Dim selectedField As FieldDTO = CustomerStoreAPI.GetState.selectedField
        ' The field is read again by team id and field id; when that yields Nothing, the store's
        ' copy is edited instead.
        Me.existingField = FieldHandler.GetFieldById(selectedCustomer.Team.Id, selectedField.Id)
        If Me.existingField Is Nothing Then Me.existingField = selectedField
        ' From here on FieldSizes is never Nothing, so the size lookups below get an empty list
        ' rather than Nothing.
        If Me.existingField.FieldSizes Is Nothing Then Me.existingField.FieldSizes = New List(Of FieldSizeDTO)
        ' Shows ac when the farm's DefaultAreaUnit is ACRES and ha otherwise, including when no
        ' farm is selected.
        Me.FieldAreaGroupBox.Text = "Field Area (" & If(IsAcres(), "ac", "ha") & ")"
        PopulateForm()
        frmMain.MainLayout1.mainView.CustomerView.DisableTree()
        frmMain.MainLayout1.mainView.UpdateTabs(False)
    End Sub

    Private Function IsAcres() As Boolean
        ' A Nothing farm counts as hectares, so IsAcres, the label and GetAreaHectares agree on
        ' the unit.
        Return selectedFarm IsNot Nothing AndAlso CType(selectedFarm.DefaultAreaUnit, FarmDTO.DefaultAreaUnitEnum) = FarmDTO.DefaultAreaUnitEnum.ACRES
    End Function

    Private Sub PopulateForm()
        Me.FieldNameInput.Text = existingField.Name
        Me.MapReferenceInput.Text = If(existingField.MapReference, "")
        Dim area = FieldHandler.GetFieldSize(existingField, FieldSizeDTO.SizeTypeEnum.Area)
        ' The Area size is shown through GetFieldAreaFromFarm with the farm; a field without one
        ' shows a blank box, which saves back as 0.
        Me.FieldAreaInput.Text = If(area Is Nothing, "", FieldHandler.GetFieldAreaFromFarm(area.Size, selectedFarm, False))
        ' Must come last, because every assignment above set isDirty.
        Me.editFieldValidator.isDirty = False
    End Sub

    Private Sub IsForm_Validate() Implements IsForm.Validate
        Me.editFieldValidator.clearValidationErrors()
        ' Only one name message is added, for the first failing check; the area and map reference
        ' checks run regardless, so several errors can show at once.
        If FormValidation.isInputEmpty(Me.FieldNameInput.Text) Then
            Me.editFieldValidator.addValidationError("Please enter a Field name", Me.FieldNameGroupBox, 12.0F)
        ElseIf FormValidation.isInputTooLong(Me.FieldNameInput.Text, 25) Then
            Me.editFieldValidator.addValidationError("Field name must not exceed 25 characters", Me.FieldNameGroupBox, 12.0F)
        ElseIf FormValidation.isInvalidCustomerFarmFieldName(Me.FieldNameInput.Text) Then
            Me.editFieldValidator.addValidationError("Field name must not contain bad characters", Me.FieldNameGroupBox, 12.0F)
        End If
        ' A blank area is allowed; Double.Parse is reached only when isNotNumeric returns False,
        ' thanks to OrElse, and 0 passes while a negative such as -2 fails.
        If Me.FieldAreaInput.Text.Trim() <> "" AndAlso (FormValidation.isNotNumeric(Me.FieldAreaInput.Text) OrElse Double.Parse(Me.FieldAreaInput.Text) < 0) Then
            Me.editFieldValidator.addValidationError("Field area must be a positive number", Me.FieldAreaGroupBox, 12.0F)
        End If
        If FormValidation.isInputTooLong(Me.MapReferenceInput.Text, 30) Then
            Me.editFieldValidator.addValidationError("Map reference must not exceed 30 characters", Me.MapReferenceGroupBox, 12.0F)
        End If
    End Sub

    Private Sub Input_Changed(sender As Object, e As EventArgs) Handles FieldNameInput.TextChanged, FieldAreaInput.TextChanged, MapReferenceInput.TextChanged
        Me.editFieldValidator.isDirty = True
    End Sub

    Public Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus
        Return Me.editFieldValidator.isDirty
    End Function

    ''' <summary>
    ''' Returns the entered area in hectares: blank gives 0, on a hectare farm 12.5 gives 12.5, and
    ''' on an acre farm the figure goes through ConvertToMetric.
    ''' </summary>
    Private Function GetAreaHectares() As Double
        If Me.FieldAreaInput.Text.Trim() = "" Then Return 0
        Dim area As Double = Double.Parse(Me.FieldAreaInput.Text)
        Return If(IsAcres(), FieldHandler.ConvertToMetric(area), area)
    End Function

    Public Function Serialize() As Object Implements IsForm.Serialize
        ' The work area is sent back unchanged (0 when the field has none); only name, area and
        ' map reference come from the inputs.
        Dim workArea = FieldHandler.GetFieldSize(existingField, FieldSizeDTO.SizeTypeEnum.WorkArea)
        ' The external link is rebuilt from the existing reference id and source, with Nothing as
        ' the first argument.
        Dim externalLink As NewExternalLinkDTO = If(existingField.ExternalLink Is Nothing, Nothing, New NewExternalLinkDTO(Nothing, existingField.ExternalLink.ReferenceId, existingField.ExternalLink.Source))
        ' Arguments are positional and must follow UpdateFieldDTO's constructor order; a blank map
        ' reference is sent as Nothing, a missing soil texture or type as id 0 and an unset
        ' IsUnlicensed as False.
        Return New UpdateFieldDTO(externalLink,
                                  GetAreaHectares(),
                                  If(workArea Is Nothing, 0, workArea.Size),
                                  existingField.Id,
                                  existingField.IsUnlicensed.GetValueOrDefault(),
                                  If(Me.MapReferenceInput.Text.Trim() = "", Nothing, Me.MapReferenceInput.Text.Trim()),
                                  Me.FieldNameInput.Text.Trim(),
                                  Nothing,
                                  If(existingField.SoilTexture Is Nothing, 0L, existingField.SoilTexture.Id),
                                  If(existingField.SoilType Is Nothing, 0L, existingField.SoilType.Id),
                                  existingField._Version)
    End Function

    Public Function Save() As Boolean Implements IsForm.Save
        Me.editFieldValidator.isDirty = True
        IsForm_Validate()
        If Not CBool(Me.editFieldValidator.isValid()) Then Return False

        ' Only the change of area counts against the subscription's area limit.
        Dim currentArea = FieldHandler.GetFieldSize(existingField, FieldSizeDTO.SizeTypeEnum.Area)
        ' Both areas are in hectares and a field with no Area size counts as 0, so going from none
        ' to 8 passes 0 and 8, while 5 to 8 passes 5 and 8; False stops the save.
        If Not CoreSecurity.checkFieldsInSubscription(If(currentArea Is Nothing, 0.0, currentArea.Size), GetAreaHectares()) Then Return False

        Dim updateField As UpdateFieldDTO = Serialize()
        Dim updateResponse As APIResponsePayload(Of FieldDTO) = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.fieldControllerApi.UpdateField(selectedCustomer.Team.Id, existingField.Id, updateField), ErrorPanel, True, True)
        ' Nothing changes locally unless the server update succeeds; on failure isDirty stays True
        ' and the tree and tabs stay disabled.
        If Not updateResponse.isSuccessful Then
            Return False
        End If
        Me.editFieldValidator.isDirty = False
        Dim updatedField As FieldDTO = updateResponse.getData
        ' Keeps the rule that FieldSizes is never Nothing for the field now placed in the store
        ' and the tree.
        If updatedField.FieldSizes Is Nothing Then updatedField.FieldSizes = New List(Of FieldSizeDTO)
        ' The store's selection is updated first, then the tree node, both from the server's copy
        ' of the field.
        CustomerStoreAPI.SetState(New CustomerAPIAction(CustomerActionAPIType.UPDATE_SELECTED_FIELD, New CustomerAPIPayload(selectedCustomer, selectedFarm, updatedField)))
        frmMain.MainLayout1.mainView.CustomerView.updateFieldNode(selectedCustomer, selectedFarm, updatedField)
        frmMain.MainLayout1.mainView.CustomerView.EnableTree()
        frmMain.MainLayout1.mainView.UpdateTabs(True)
        Return True
    End Function

    ''' <summary>
    ''' Asks first, and deletes only when the server says the field may be deleted.
    ''' </summary>
    Public Function Delete() As Boolean Implements IsDeleteableForm.Delete
        If MessageBox.Show("Are you sure you want to delete the field " & existingField.Name & "?", "Delete Field", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> DialogResult.Yes Then
            Return False
        End If
        ' The same DeleteFieldDTO, carrying the version read at construction, goes to
        ' CanDeleteField and then to DeleteField.
        Dim deleteField As New DeleteFieldDTO() With {.Id = existingField.Id, ._Version = existingField._Version}
        Dim canDeleteResponse = ExceptionHandling.HandleRequest(Of Boolean)(Function() BlackBoxAPI.fieldControllerApi.CanDeleteField(selectedCustomer.Team.Id, existingField.Id, deleteField), ErrorPanel, True, True)
        If Not canDeleteResponse.isSuccessful Then Return False
        ' A successful check that answers False means the server refuses; the user is told and
        ' nothing is deleted.
        If Not canDeleteResponse.getData Then
            MessageBox.Show("This field can't be deleted.", "Delete Field", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        Dim deleteResponse = ExceptionHandling.HandleRequest(Of Long)(Function() BlackBoxAPI.fieldControllerApi.DeleteField(selectedCustomer.Team.Id, existingField.Id, deleteField), ErrorPanel, True, True)
        If Not deleteResponse.isSuccessful Then Return False
        Me.editFieldValidator.isDirty = False
        ' Drops the deleted field, matched by Id, from selectedFarm's Fields; a farm whose Fields
        ' is Nothing is left as it is.
        If selectedFarm.Fields IsNot Nothing Then selectedFarm.Fields.RemoveAll(Function(f) f.Id = existingField.Id)
        frmMain.MainLayout1.mainView.CustomerView.EnableTree()
        frmMain.MainLayout1.mainView.CustomerView.deleteFieldNode(selectedCustomer, selectedFarm, existingField)
        frmMain.MainLayout1.mainView.UpdateTabs(True)
        Return True
    End Function
End Class
