' A confirmation dialog that switches sync on or off for the customer, farm or field selected in
' the main tree. Load picks the button and label wording from the node type and the stored sync
' flag, and the confirm handler sends the inverse of that flag to the server. It then pushes the
' returned sync states into the CustomerView tree nodes and, for customers that are not FromShare,
' into the customer store. Shared customers go through the share-attributes endpoints, which first
' fetch the current attributes record for its id and version, while owned nodes are updated
' directly using the version held in the store.
Imports Alriria.BlackBoxAPI.Client.Model

Public Class SyncSelectionForm
    ''' <summary>
    ''' Set once at construction; it selects both the wording in UpdateText and which of the three
    ''' update branches the confirm handler runs.
    ''' </summary>
    Private currentNodeType As TreeNodeType
    Private isSynced As Boolean
    Public Sub New(nodeType As TreeNodeType, syncStatus As Boolean)
        ' This call is required by the designer.
        InitializeComponent()

        ' These are kept for Load, which picks the labels, and for the confirm handler, which
        ' sends Not isSynced. The callers pass the status to set, so the current one is its opposite.
        currentNodeType = nodeType
        isSynced = Not syncStatus
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' The button starts as "Turn On" and is switched only when isSynced is True, so its caption
    ''' always names the change that Not isSynced will request.
    ''' </summary>
    Private Sub SyncSelectionForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetSyncStatusButton.Text = "Turn On"
        If isSynced Then
            SetSyncStatusButton.Text = "Turn Off"
        End If
        UpdateText()
    End Sub

    ''' <summary>
    ''' Six independent checks cover each pairing of node type and flag, so at most one of them
    ''' matches. For any other TreeNodeType value none match, and both labels keep their designer
    ''' text.
    ''' </summary>
    Private Sub UpdateText()
        If currentNodeType = TreeNodeType.CUSTOMER And isSynced = True Then
            TitleLabel.Text = "Turn OFF sync for customer?"
            DescriptionLabel.Text = "Turn off to stop this customer and all of its farms and fields being synced to your field operators."
        End If
        If currentNodeType = TreeNodeType.CUSTOMER And isSynced = False Then
            TitleLabel.Text = "Turn ON sync for customer?"
            DescriptionLabel.Text = "Turn on to sync this customer and all of its farms and fields to your field operators."
        End If
        If currentNodeType = TreeNodeType.FARM And isSynced = True Then
            TitleLabel.Text = "Turn OFF sync for farm?"
            DescriptionLabel.Text = "Turn off to stop this farm and all of its fields being synced to your field operators."
        End If
        If currentNodeType = TreeNodeType.FARM And isSynced = False Then
            TitleLabel.Text = "Turn ON sync for farm?"
            DescriptionLabel.Text = "Turn on to sync this farm and all of its fields to your field operators."
        End If
        If currentNodeType = TreeNodeType.FIELD And isSynced = True Then
            TitleLabel.Text = "Turn OFF sync for field?"
            DescriptionLabel.Text = "Turn off to stop this field being synced to your field operators."
        End If
        If currentNodeType = TreeNodeType.FIELD And isSynced = False Then
            TitleLabel.Text = "Turn ON sync for field?"
            DescriptionLabel.Text = "Turn on to sync this field to your field operators."
        End If
    End Sub

    ''' <summary>
    ''' Closes without sending anything, so the tree and the store are left unchanged.
    ''' </summary>
    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The FromShare flag of the store's selected customer picks the path: shared data goes through
    ''' share attributes, owned data through the customer, farm and field controllers. Every request
    ''' sends Not isSynced. A result whose isSuccessful is False skips all tree and store updates,
    ''' but the form still closes at the end.
    ''' </summary>
    Private Sub SetSyncStatusButton_Click(sender As Object, e As EventArgs) Handles SetSyncStatusButton.Click
        Dim currentCustomer = CustomerStoreAPI.GetState().selectedCustomer

        ' For shared data the sync flag lives on a share attributes record. Each branch therefore
        ' does a get, to obtain the record's Id and _Version, followed by an update that sends
        ' that version.
        If currentCustomer.FromShare Then
            If currentNodeType = TreeNodeType.CUSTOMER Then
                Dim currentCustomerDataShare = CustomerStoreAPI.GetState().selectedCustomerDataShareInfo

                ' The data share's TeamSharedWithId and Id locate the attributes record. The
                ' result is only unpacked with getData after isSuccessful is checked.
                Dim customerShareAttributes = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.customerShareAttributesControllerApi.GetCustomerShareAttributesForDataShare(currentCustomerDataShare.TeamSharedWithId, currentCustomerDataShare.Id), Nothing, True, True)
                If customerShareAttributes.isSuccessful Then
                    Dim customerShareAttributesData = customerShareAttributes.getData
                    ' The DTO carries the customer id, the team the share is with, the requested
                    ' flag and the version just fetched. For example, when isSynced is True it
                    ' sends False, which turns sync off.
                    Dim updateData = New UpdateCustomerShareSyncedDTO(currentCustomer.Id, Nothing, Nothing, currentCustomerDataShare.TeamSharedWithId, Not isSynced, customerShareAttributesData._Version)
                    ' The URL uses the owning team (currentCustomer.Team.Id), while the DTO body
                    ' names the team the data is shared with.
                    Dim updatedCustomerShareAttributes = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.customerShareAttributesControllerApi.UpdateCustomerShareSynced(currentCustomer.Team.Id, currentCustomer.Id, customerShareAttributesData.Id, updateData), Nothing, True, True)
                    If updatedCustomerShareAttributes.isSuccessful Then
                        Dim updatedCustomerShareAttributesData = updatedCustomerShareAttributes.getData
                        'updates their farms and field syncstate
                        SolriNo.frmMain.MainLayout1.mainView.CustomerView.updateCustomerNodeSharedSynced(currentCustomer, updatedCustomerShareAttributesData.SyncStatus)
                        ' Walks the nested response so that each farm node, and each field node
                        ' under it, takes the sync status the server returned. Fields are keyed by
                        ' both the farm id and the field id.
                        updatedCustomerShareAttributesData.FarmShareAttributes.ForEach(Sub(farmShareAttributes)
                                                                                           SolriNo.frmMain.MainLayout1.mainView.CustomerView.updateFarmNodeSharedSynced(currentCustomer, farmShareAttributes.FarmId, farmShareAttributes.SyncStatus)
                                                                                           farmShareAttributes.FieldShareAttributes.ForEach(Sub(fieldShareAttributes)
                                                                                                                                                SolriNo.frmMain.MainLayout1.mainView.CustomerView.updateFieldNodeSharedSynced(currentCustomer, farmShareAttributes.FarmId, fieldShareAttributes.FieldId, fieldShareAttributes.SyncStatus)
                                                                                                                                            End Sub)
                                                                                       End Sub)


                    End If
                End If
            End If

            ' This is read before the FARM check because the FIELD branch also needs it: field
            ' attributes are looked up through the farm's data share. In the CUSTOMER case the
            ' value is fetched but not used.
            Dim currentFarmDataShare = CustomerStoreAPI.GetState().selectedFarmDataShareInfo

            If currentNodeType = TreeNodeType.FARM Then
                Dim currentFarm = CustomerStoreAPI.GetState().selectedFarm
                Dim farmShareAttributes = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.farmShareAttributesControllerApi.GetFarmShareAttributesForDataShare(currentFarmDataShare.TeamSharedWithId, currentFarmDataShare.Id), Nothing, True, True)
                If farmShareAttributes.isSuccessful Then
                    Dim farmShareAttributesData = farmShareAttributes.getData
                    Dim updateData = New UpdateFarmShareSyncedDTO(currentFarm.Id, Nothing, Nothing, currentFarmDataShare.TeamSharedWithId, Not isSynced, farmShareAttributesData._Version)
                    ' The team id comes from the selected customer, not the farm, matching the
                    ' customer branch.
                    Dim updatedFarmShareAttributes = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.farmShareAttributesControllerApi.UpdateFarmShareSynced(currentCustomer.Team.Id, currentFarm.Id, farmShareAttributesData.Id, updateData), Nothing, True, True)
                    If updatedFarmShareAttributes.isSuccessful Then
                        Dim updatedFarmShareAttributesData = updatedFarmShareAttributes.getData
                        'updates the customernodesyncstate
                        SolriNo.frmMain.MainLayout1.mainView.CustomerView.updateCustomerNodeSharedSynced(currentCustomer, updatedFarmShareAttributesData.CustomerShareAttributes.SyncStatus)
                        'updates the farmnodesyncstate and the field nodes syncstate
                        SolriNo.frmMain.MainLayout1.mainView.CustomerView.updateFarmNodeSharedSynced(currentCustomer, farmShareAttributesData.FarmId, updatedFarmShareAttributesData.SyncStatus)
                        ' Only the fields of this farm are refreshed. Each one is keyed by the
                        ' farm id from the updated response.
                        updatedFarmShareAttributesData.FieldShareAttributes.ForEach(Sub(fieldShareAttributes)
                                                                                        SolriNo.frmMain.MainLayout1.mainView.CustomerView.updateFieldNodeSharedSynced(currentCustomer, updatedFarmShareAttributesData.FarmId, fieldShareAttributes.FieldId, fieldShareAttributes.SyncStatus)
                                                                                    End Sub)
                    End If
                End If
            End If

            If currentNodeType = TreeNodeType.FIELD Then
                Dim currentField = CustomerStoreAPI.GetState().selectedField
                ' No separate field data share is read; the farm's data share plus the field id
                ' identifies the field's attributes record.
                Dim fieldShareAttributes = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.fieldShareAttributesControllerApi.GetFieldShareAttributesForDataShare(currentFarmDataShare.TeamSharedWithId, currentFarmDataShare.Id, currentField.Id), Nothing, True, True)
                If fieldShareAttributes.isSuccessful Then
                    Dim fieldShareAttributesData = fieldShareAttributes.getData
                    Dim updateData = New UpdateFieldShareSyncedDTO(currentField.Id, Nothing, Nothing, currentFarmDataShare.TeamSharedWithId, Not isSynced, fieldShareAttributesData._Version)
                    Dim updatedFieldShareAttributes = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.fieldShareAttributesControllerApi.UpdateFieldShareSynced(currentCustomer.Team.Id, currentField.Id, fieldShareAttributesData.Id, updateData), Nothing, True, True)
                    If updatedFieldShareAttributes.isSuccessful Then
                        Dim updatedFieldShareAttributesData = updatedFieldShareAttributes.getData
                        ' The field response nests its farm and customer attributes, so all three
                        ' tree levels are set from the server's values rather than inferred
                        ' locally.
                        SolriNo.frmMain.MainLayout1.mainView.CustomerView.updateCustomerNodeSharedSynced(currentCustomer, updatedFieldShareAttributesData.CustomerShareAttributes.SyncStatus)
                        SolriNo.frmMain.MainLayout1.mainView.CustomerView.updateFarmNodeSharedSynced(currentCustomer, updatedFieldShareAttributesData.FarmShareAttributes.FarmId, updatedFieldShareAttributesData.FarmShareAttributes.SyncStatus)
                        SolriNo.frmMain.MainLayout1.mainView.CustomerView.updateFieldNodeSharedSynced(currentCustomer, updatedFieldShareAttributesData.FarmShareAttributes.FarmId, updatedFieldShareAttributesData.FieldId, updatedFieldShareAttributesData.SyncStatus)
                    End If
                End If
            End If
        Else
            ' Owned data needs no prior fetch: the DTO takes the node's id, the requested flag and
            ' the _Version already held on the object in the store.
            If currentNodeType = TreeNodeType.CUSTOMER Then
                Dim updateData = New UpdateSyncStatusDTO(currentCustomer.Id, Nothing, Not isSynced, currentCustomer._Version)
                Dim updateResponse = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.customerControllerApi.UpdateCustomerSynced(currentCustomer.Team.Id, currentCustomer.Id, updateData), Nothing, True, True)
                If updateResponse.isSuccessful Then
                    Dim updatedCustomerWithFarms = updateResponse.getData
                    ' specifyType yields a CustomerDTO from the response. That value is what
                    ' updateCustomerNode and the store payload receive, while the farms are still
                    ' read from updatedCustomerWithFarms.
                    Dim updatedCustomer = BlackBoxAPI.getApiClient.specifyType(Of CustomerDTO, CustomerWithFarmsDTO)(updatedCustomerWithFarms)
                    SolriNo.frmMain.MainLayout1.mainView.CustomerView.updateCustomerNode(updatedCustomer)
                    ''changes all synced states to match customer
                    updatedCustomerWithFarms.Farms.ForEach(Sub(farm)
                                                               ' Each farm node, and every field node beneath it,
                                                               ' is rewritten from the returned data, so
                                                               ' descendants show whatever sync state the server
                                                               ' now reports.
                                                               SolriNo.frmMain.MainLayout1.mainView.CustomerView.updateFarmNode(updatedCustomer, farm)
                                                               farm.Fields.ForEach(Sub(field)
                                                                                       SolriNo.frmMain.MainLayout1.mainView.CustomerView.updateFieldNode(updatedCustomer, farm, field)
                                                                                   End Sub)
                                                           End Sub)
                    ' Replacing the selected customer with the returned one means a later toggle
                    ' reads the new _Version rather than the one just sent.
                    CustomerStoreAPI.SetState(New CustomerAPIAction(CustomerActionAPIType.UPDATE_SELECTED_CUSTOMER, New CustomerAPIPayload(updatedCustomer)))
                End If
            End If
            If currentNodeType = TreeNodeType.FARM Then
                Dim currentFarm = CustomerStoreAPI.GetState().selectedFarm
                Dim updateData = New UpdateSyncStatusDTO(currentFarm.Id, Nothing, Not isSynced, currentFarm._Version)
                ' As in the shared path, the team id comes from the selected customer.
                Dim updateResponse = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.farmControllerApi.UpdateFarmSynced(currentCustomer.Team.Id, currentFarm.Id, updateData), Nothing, True, True)
                If updateResponse.isSuccessful Then
                    Dim updatedFarmWithCustomer = updateResponse.getData
                    Dim updatedFarm = BlackBoxAPI.getApiClient.specifyType(Of FarmDTO, FarmWithCustomerDTO)(updatedFarmWithCustomer)
                    ' The response carries the parent customer, which is refreshed first and then
                    ' passed as the parent for the farm and field node updates.
                    SolriNo.frmMain.MainLayout1.mainView.CustomerView.updateCustomerNode(updatedFarmWithCustomer.Customer)
                    SolriNo.frmMain.MainLayout1.mainView.CustomerView.updateFarmNode(updatedFarmWithCustomer.Customer, updatedFarm)
                    updatedFarmWithCustomer.Fields.ForEach(Sub(field)
                                                               SolriNo.frmMain.MainLayout1.mainView.CustomerView.updateFieldNode(updatedFarmWithCustomer.Customer, updatedFarm, field)
                                                           End Sub)
                    ' The payload holds both the returned customer and the converted farm, so the
                    ' store's selected farm and its parent stay consistent with the tree.
                    CustomerStoreAPI.SetState(New CustomerAPIAction(CustomerActionAPIType.UPDATE_SELECTED_FARM, New CustomerAPIPayload(updateResponse.getData.Customer, updatedFarm)))
                End If
            End If
            If currentNodeType = TreeNodeType.FIELD Then
                Dim currentField = CustomerStoreAPI.GetState().selectedField
                Dim updateData = New UpdateSyncStatusDTO(currentField.Id, Nothing, Not isSynced, currentField._Version)
                Dim updateResponse = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.fieldControllerApi.UpdateFieldSynced(currentCustomer.Team.Id, currentField.Id, updateData), Nothing, True, True)
                If updateResponse.isSuccessful Then
                    ' The response nests its farm and customer. Only the field is converted; the
                    ' customer and farm are passed to the tree and the store as returned.
                    Dim updatedField = BlackBoxAPI.getApiClient.specifyType(Of FieldDTO, FieldWithFarmAndCustomerDTO)(updateResponse.getData)
                    SolriNo.frmMain.MainLayout1.mainView.CustomerView.updateCustomerNode(updateResponse.getData.Customer)
                    SolriNo.frmMain.MainLayout1.mainView.CustomerView.updateFarmNode(updateResponse.getData.Customer, updateResponse.getData.Farm)
                    SolriNo.frmMain.MainLayout1.mainView.CustomerView.updateFieldNode(updateResponse.getData.Customer, updateResponse.getData.Farm, updatedField)
                    ' Storing the returned field keeps its _Version current for the next toggle,
                    ' as in the other owned branches.
                    CustomerStoreAPI.SetState(New CustomerAPIAction(CustomerActionAPIType.UPDATE_SELECTED_FIELD, New CustomerAPIPayload(updateResponse.getData.Customer, updateResponse.getData.Farm, updatedField)))
                End If
            End If
        End If

        ' Reached on every path: after success, after a failed request, and when no branch matched
        ' the node type.
        Me.Close()

    End Sub
End Class
