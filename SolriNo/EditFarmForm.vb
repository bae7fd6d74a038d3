Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' Panel for renaming or deleting the selected farm. The farm is read again from the server so
''' the update carries its current version.
''' </summary>
Public Class EditFarmForm
    Implements IsDeleteableForm

    Private editFarmValidator As FormValidation
    Private selectedCustomer As CustomerDTO
    Private existingFarm As FarmDTO

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        Me.editFarmValidator = New FormValidation(Me.EditFarmLayoutPanel)
        ' Customer and farm are taken from CustomerStoreAPI once, at construction; later selection
        ' changes don't reach this panel.
        Me.selectedCustomer = CustomerStoreAPI.GetState.selectedCustomer
        Dim selectedFarm As FarmDTO = CustomerStoreAPI.GetState.selectedFarm
        ' The farm is fetched by the customer's team id and the farm id; if that request fails,
        ' the store's copy is used instead, so the form still opens.
        Dim farmResponse = ExceptionHandling.HandleRequest(Of FarmDTO)(Function() BlackBoxAPI.farmControllerApi.GetFarmById(selectedCustomer.Team.Id, selectedFarm.Id), ErrorPanel, True, True)
        Me.existingFarm = If(farmResponse.isSuccessful, farmResponse.getData, selectedFarm)
        Me.FarmNameInput.Text = Me.existingFarm.Name
        ' Filling the input marked the form dirty.
        Me.editFarmValidator.isDirty = False
        ' The customer tree and tabs stay disabled while the panel is open; only a successful Save
        ' or Delete enables them again.
        frmMain.MainLayout1.mainView.CustomerView.DisableTree()
        frmMain.MainLayout1.mainView.UpdateTabs(False)
    End Sub

    Private Sub IsForm_Validate() Implements IsForm.Validate
        Me.editFarmValidator.clearValidationErrors()
        ' Only the first failing name check adds a message; the 25-character limit is checked on
        ' the untrimmed text, while Serialize sends it trimmed.
        If FormValidation.isInputEmpty(Me.FarmNameInput.Text) Then
            Me.editFarmValidator.addValidationError("Please enter a Farm name", Me.FarmNameGroupBox, 12.0F)
        ElseIf FormValidation.isInputTooLong(Me.FarmNameInput.Text, 25) Then
            Me.editFarmValidator.addValidationError("Farm name must not exceed 25 characters", Me.FarmNameGroupBox, 12.0F)
        ElseIf FormValidation.isInvalidCustomerFarmFieldName(Me.FarmNameInput.Text) Then
            Me.editFarmValidator.addValidationError("Farm name must not contain bad characters", Me.FarmNameGroupBox, 12.0F)
        End If
    End Sub

    Private Sub FarmNameInput_TextChanged(sender As Object, e As EventArgs) Handles FarmNameInput.TextChanged
        Me.editFarmValidator.isDirty = True
    End Sub

    Public Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus
        Return Me.editFarmValidator.isDirty
    End Function

    Public Function Serialize() As Object Implements IsForm.Serialize
        ' The id and _Version come from existingFarm as it was read at construction, not from the
        ' store.
        Return New UpdateFarmDTO() With {.Id = existingFarm.Id, .Name = Me.FarmNameInput.Text.Trim(), ._Version = existingFarm._Version}
    End Function

    Public Function Save() As Boolean Implements IsForm.Save
        Me.editFarmValidator.isDirty = True
        IsForm_Validate()
        If Not CBool(Me.editFarmValidator.isValid()) Then Return False

        Dim updateFarm As UpdateFarmDTO = Serialize()
        Dim updateResponse As APIResponsePayload(Of FarmDTO) = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.farmControllerApi.UpdateFarm(selectedCustomer.Team.Id, existingFarm.Id, updateFarm), ErrorPanel, True, True)
        ' Nothing changes locally unless the server update succeeds; on failure isDirty stays True
        ' and the tree and tabs stay disabled.
        If Not updateResponse.isSuccessful Then
            Return False
        End If
        Me.editFarmValidator.isDirty = False
        Dim updatedFarm As FarmDTO = updateResponse.getData
        ' A response without Fields keeps the farm's previous fields, so the store and the tree
        ' node still list them.
        If updatedFarm.Fields Is Nothing Then updatedFarm.Fields = existingFarm.Fields
        ' The store is updated first, then the tree node is renamed from the same updated farm.
        CustomerStoreAPI.SetState(New CustomerAPIAction(CustomerActionAPIType.UPDATE_SELECTED_FARM, New CustomerAPIPayload(selectedCustomer, updatedFarm)))
        frmMain.MainLayout1.mainView.CustomerView.updateFarmNode(selectedCustomer, updatedFarm)
        frmMain.MainLayout1.mainView.CustomerView.EnableTree()
        frmMain.MainLayout1.mainView.UpdateTabs(True)
        Return True
    End Function

    ''' <summary>
    ''' Asks first, and deletes only when the server says the farm may be deleted.
    ''' </summary>
    Public Function Delete() As Boolean Implements IsDeleteableForm.Delete
        ' Any answer but Yes cancels without contacting the server.
        If MessageBox.Show("Are you sure you want to delete the farm " & existingFarm.Name & " and all of its fields?", "Delete Farm", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> DialogResult.Yes Then
            Return False
        End If
        ' One DeleteFarmDTO, carrying the version read at construction, is sent to both
        ' CanDeleteFarm and DeleteFarm.
        Dim deleteFarm As New DeleteFarmDTO() With {.Id = existingFarm.Id, ._Version = existingFarm._Version}
        Dim canDeleteResponse = ExceptionHandling.HandleRequest(Of Boolean)(Function() BlackBoxAPI.farmControllerApi.CanDeleteFarm(selectedCustomer.Team.Id, existingFarm.Id, deleteFarm), ErrorPanel, True, True)
        If Not canDeleteResponse.isSuccessful Then Return False
        ' A successful request that answers False means the server refuses; the user is told and
        ' nothing is deleted.
        If Not canDeleteResponse.getData Then
            MessageBox.Show("This farm can't be deleted.", "Delete Farm", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        Dim deleteResponse = ExceptionHandling.HandleRequest(Of Long)(Function() BlackBoxAPI.farmControllerApi.DeleteFarm(selectedCustomer.Team.Id, existingFarm.Id, deleteFarm), ErrorPanel, True, True)
        If Not deleteResponse.isSuccessful Then Return False
        ' Clearing isDirty makes getDirtyStatus report no unsaved changes for the removed farm's
        ' panel.
        Me.editFarmValidator.isDirty = False
        frmMain.MainLayout1.mainView.CustomerView.EnableTree()
        frmMain.MainLayout1.mainView.CustomerView.deleteFarmNode(selectedCustomer, existingFarm)
        frmMain.MainLayout1.mainView.UpdateTabs(True)
        Return True
    End Function
End Class
