Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' Panel for adding a farm to the selected customer. The farm-limit check is made by the caller
''' before this panel opens.
''' </summary>
Public Class AddFarmForm
    Implements IsForm

    Private addFarmValidator As FormValidation
    ''' <summary>
    ''' Captured once when the panel opens, so Save adds the farm to that customer even if the
    ''' store's selection changes later.
    ''' </summary>
    Private selectedCustomer As CustomerDTO

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        Me.addFarmValidator = New FormValidation(Me.AddFarmLayoutPanel)
        Me.selectedCustomer = CustomerStoreAPI.GetState.selectedCustomer
        ' Index 0 is Hectares and index 1 is Acres; Serialize maps index 1 to ACRES and any other
        ' index to HECTARES.
        AreaUnitCombo.Items.AddRange(New Object() {"Hectares", "Acres"})
        AreaUnitCombo.SelectedIndex = 0
        ' Setting SelectedIndex above raises SelectedIndexChanged, which Input_Changed handles, so
        ' the flag is reset here to keep a freshly opened panel from counting as changed.
        Me.addFarmValidator.isDirty = False
        frmMain.MainLayout1.mainView.CustomerView.DisableTree()
        frmMain.MainLayout1.mainView.UpdateTabs(False)
    End Sub

    Private Sub IsForm_Validate() Implements IsForm.Validate
        ' Only the farm name is required; the postcode is optional and only its length is checked,
        ' so an empty postcode passes and an 11-character one fails.
        Me.addFarmValidator.clearValidationErrors()
        If FormValidation.isInputEmpty(Me.FarmNameInput.Text) Then
            Me.addFarmValidator.addValidationError("Please enter a Farm name", Me.FarmNameGroupBox, 12.0F)
        ElseIf FormValidation.isInputTooLong(Me.FarmNameInput.Text, 25) Then
            Me.addFarmValidator.addValidationError("Farm name must not exceed 25 characters", Me.FarmNameGroupBox, 12.0F)
        ElseIf FormValidation.isInvalidCustomerFarmFieldName(Me.FarmNameInput.Text) Then
            Me.addFarmValidator.addValidationError("Farm name must not contain bad characters", Me.FarmNameGroupBox, 12.0F)
        End If
        If FormValidation.isInputTooLong(Me.PostCodeInput.Text, 10) Then
            Me.addFarmValidator.addValidationError("Postcode must not exceed 10 characters", Me.PostCodeGroupBox, 12.0F)
        End If
    End Sub

    Private Sub Input_Changed(sender As Object, e As EventArgs) Handles FarmNameInput.TextChanged, PostCodeInput.TextChanged, AreaUnitCombo.SelectedIndexChanged
        Me.addFarmValidator.isDirty = True
    End Sub

    Public Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus
        Return Me.addFarmValidator.isDirty
    End Function

    Public Function Serialize() As Object Implements IsForm.Serialize
        ' An empty postcode sends no address; with one, the other parts are empty text, as the report builders read them.
        Dim address As NewAddressDTO = If(Me.PostCodeInput.Text.Trim() = "", Nothing, New NewAddressDTO("", "", "", "", "", Nothing, Me.PostCodeInput.Text.Trim()))
        Dim areaUnit As NewFarmDTO.DefaultAreaUnitEnum = If(AreaUnitCombo.SelectedIndex = 1, NewFarmDTO.DefaultAreaUnitEnum.ACRES, NewFarmDTO.DefaultAreaUnitEnum.HECTARES)
        Return New NewFarmDTO(address:=address, defaultAreaUnit:=areaUnit, name:=Me.FarmNameInput.Text.Trim())
    End Function

    Public Function Save() As Boolean Implements IsForm.Save
        ' Marking the form dirty before validating means a save that fails validation or the
        ' request still counts as unsaved work.
        Me.addFarmValidator.isDirty = True
        IsForm_Validate()
        If Not CBool(Me.addFarmValidator.isValid()) Then Return False

        Dim newFarm As NewFarmDTO = Serialize()
        Dim customer As CustomerDTO = Me.selectedCustomer
        ' The farm is created under the customer's own team id and customer id taken from the
        ' stored selection.
        Dim addFarmResponse As APIResponsePayload(Of FarmDTO) = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.farmControllerApi.AddFarm(customer.Team.Id, customer.Id, newFarm), ErrorPanel, True, True)
        If Not addFarmResponse.isSuccessful Then
            Return False
        End If
        Me.addFarmValidator.isDirty = False
        Dim addedFarm As FarmDTO = addFarmResponse.getData
        ' A response without a field list is given an empty one, so code that later walks the
        ' farm's fields sees a list rather than Nothing.
        If addedFarm.Fields Is Nothing Then addedFarm.Fields = New List(Of FieldDTO)
        ' Updated locally so the customer reflects that it now has a farm without fetching it
        ' again.
        customer.HasFarms = True
        frmMain.MainLayout1.mainView.CustomerView.EnableTree()
        frmMain.MainLayout1.mainView.CustomerView.addFarmNodeToCustomer(customer, addedFarm, CoreSecurity.GroupSettingsContext)
        frmMain.MainLayout1.mainView.UpdateTabs(True)
        Return True
    End Function
End Class
