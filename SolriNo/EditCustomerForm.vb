' A customer edit panel that loads the selected customer from the API in its constructor, fills
' its inputs on Load, and writes the changes back through the API when Save is called. The
' constructor also fetches the logged-in user and the company subscription, and these decide
' whether a team must be picked. The validator's isDirty flag is shared by every change handler,
' PopulateForm, UpdateSaveButton and Save, and it drives whether the host view's Save button is
' enabled. Save validates first, then Serialize builds the customer update. For customers that
' came from a data share, SerializeCustomerShareAttributes also builds a second update, which Save
' sends after the customer update succeeds.
Imports Alriria.BlackBoxAPI.Client.Model

Public Class EditCustomerForm
    Implements IsForm

    ''' <summary>
    ''' Holds this form's validation errors and the isDirty flag. isDirty is the only thing that
    ''' decides whether the host Save button is enabled.
    ''' </summary>
    Private editCustomerValidator As FormValidation
    Private loggedInUser As AppUserWithMoreDetailDTO = Nothing
    ''' <summary>
    ''' Its Enterprise flag decides whether the team combo is filled and read, both in PopulateForm
    ''' and when Save picks the team id.
    ''' </summary>
    Private subscription As SubscriptionDTO = Nothing
    ''' <summary>
    ''' The server copy of the customer being edited. Its Id and _Version go into every update, and
    ''' FromShare chooses between the shared and plain paths in PopulateForm, Serialize and Save.
    ''' </summary>
    Private existingCustomerDTO As CustomerDTO
    ''' <summary>
    ''' Stays Nothing until Load runs, so UpdateSaveButton does nothing for change events raised
    ''' before then.
    ''' </summary>
    Private customerView As FormView

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        Me.editCustomerValidator = New FormValidation(Me.EditCustomerLayoutPanel)
        Dim loggedInUserContext As AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext
        ' The user is fetched with its Teams. Those teams fill the dropdown here, and Save uses
        ' the first one as the team id for non-enterprise subscriptions.
        Dim appUser As AppUserWithMoreDetailDTO = ExceptionHandling.HandleRequest(Of Object)(Function() BlackBoxAPI.appUserControllerApi.GetUserById(loggedInUserContext.Id, "com.alririagps.blackboxapi.model.appuser.AppUserWithMoreDetailDTO"), ErrorPanel, True, True).getData
        loggedInUser = appUser
        Dim company As CompanyWithSubscriptionDTO = ExceptionHandling.HandleRequest(Of Object)(Function() BlackBoxAPI.companyControllerApi.GetCompanyById(loggedInUserContext.Company.Id, "com.alririagps.blackboxapi.model.company.CompanyWithSubscriptionDTO"), ErrorPanel, True, True).getData
        subscription = company.Subscription
        ' When the team box is hidden, IsForm_Validate skips the team check, because that check
        ' requires the box to be visible.
        If company.Subscription.Enterprise Then initTeamDropDown(appUser.Teams) Else TeamGroupBox.Hide()
        Dim selectedCustomer As CustomerDTO = CustomerStoreAPI.GetState.selectedCustomer
        ' Fetches a current copy of the customer the store has selected, using that customer's
        ' team id and id.
        Dim customerResponse As APIResponsePayload(Of CustomerDTO) = ExceptionHandling.HandleRequest(Of CustomerDTO)(Function() BlackBoxAPI.customerControllerApi.GetCustomerById(selectedCustomer.Team.Id, selectedCustomer.Id), ErrorPanel, True, True)
        Me.existingCustomerDTO = customerResponse.getData
        Me.InfoToolTip.SetToolTip(Me.InfoPictureBox, "Every customer must belong to a Team.  If you have more than 1 team available in your list, please assign this customer to the appropriate Team.")
        ' The tree and tabs stay locked while editing. Only a successful Save unlocks them again.
        frmMain.MainLayout1.mainView.CustomerView.DisableTree()
        frmMain.MainLayout1.mainView.UpdateTabs(False)
        If Me.existingCustomerDTO.FromShare = True Then
            Me.TeamGroupBox.Hide()
        End If
    End Sub

    Private Sub EditCustomerForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Two levels up from this panel is taken to be the FormView that owns the Save button.
        Me.customerView = Parent.Parent
        ' Filling the inputs raises TextChanged, which sets isDirty. PopulateForm clears it at the
        ' end, so the following UpdateSaveButton call shows the button as disabled.
        PopulateForm()
        UpdateSaveButton()
    End Sub

    Private Sub UpdateSaveButton()
        If (Me.customerView IsNot Nothing) Then
            Me.customerView.SaveButton.Enabled = Me.editCustomerValidator.isDirty
            With Me.customerView.SaveButton
                If .Enabled Then
                    .ForeColor = Color.White
                    .FlatAppearance.BorderSize = 0
                    .BackColor = Color.FromArgb(41, 78, 160)
                    .FlatAppearance.MouseOverBackColor = Color.FromArgb(16, 46, 102)
                Else
                    .ForeColor = Color.FromArgb(191, 191, 191)
                    .FlatAppearance.BorderSize = 2
                    .FlatAppearance.BorderColor = Color.FromArgb(41, 78, 160)
                    .BackColor = Color.FromArgb(230, 230, 230)
                    .FlatAppearance.MouseOverBackColor = Color.FromArgb(230, 230, 230)
                End If
            End With
        End If
    End Sub

    Private Sub PopulateForm()
        ' A shared customer's reference comes from its share attributes, and any other customer's
        ' reference comes from ExternalLink.ReferenceId. Either one falls back to an empty string
        ' when missing.
        If (Me.existingCustomerDTO.FromShare = True) Then
            Dim customerShareAttributes As CustomerShareAttributesDTO = DataShareUtils.getCustomerShareAttributesForDataShare(Me.existingCustomerDTO)
            Me.ExternalIdInput.Text = If((customerShareAttributes IsNot Nothing), customerShareAttributes.Reference, "")
        Else
            Me.ExternalIdInput.Text = If((Me.existingCustomerDTO.ExternalLink IsNot Nothing), Me.existingCustomerDTO.ExternalLink.ReferenceId, "")
        End If
        Me.CompanyNameInput.Text = existingCustomerDTO.Name
        If (Me.existingCustomerDTO.Contact IsNot Nothing) Then
            Me.ContactNameInput.Text = Me.existingCustomerDTO.Contact.ContactName
            Me.JobTitleInput.Text = Me.existingCustomerDTO.Contact.JobTitle
            Me.ContactEmailInput.Text = Me.existingCustomerDTO.Contact.Email
            Me.ContactTelephoneInput.Text = Me.existingCustomerDTO.Contact.Telephone
        End If
        If (subscription.Enterprise = True) Then
            Me.TeamCombo.SelectedValue = existingCustomerDTO.Team
        End If
        ' Cleared last because the assignments above raised change events that set it to True.
        Me.editCustomerValidator.isDirty = False
    End Sub

    Private Sub initTeamDropDown(teams As List(Of TeamDTO))
        Me.TeamCombo.DisplayMember = "Value"
        Me.TeamCombo.ValueMember = "Key"
        Dim items As List(Of KeyValuePair(Of TeamDTO, String)) = New List(Of KeyValuePair(Of TeamDTO, String))()
        ' The placeholder has a Nothing key, so leaving it selected fails the team check. With 3
        ' teams the list has 4 items and the placeholder is first. With exactly 1 team no
        ' placeholder is added, that team is selected and validation passes. With 0 teams the list
        ' is empty and validation fails.
        If teams.Count > 1 Then
            items.Add(New KeyValuePair(Of TeamDTO, String)(Nothing, "Select Team..."))
        End If
        For Each team As TeamDTO In teams
            items.Add(New KeyValuePair(Of TeamDTO, String)(team, team.Name))
        Next
        Me.TeamCombo.DataSource = items
    End Sub

    Private Sub IsForm_Validate() Implements IsForm.Validate
        ' Errors from an earlier Save attempt are cleared, so only the current problems are
        ' reported.
        Me.editCustomerValidator.clearValidationErrors()
        ' The company name checks form one chain, so at most one name error is reported. For
        ' example, a 30-character name gets only the 25-character message. Every other field below
        ' is checked on its own, so several errors can be added in one pass.
        If (FormValidation.isInputEmpty(Me.CompanyNameInput.Text)) Then
            Me.editCustomerValidator.addValidationError("Please enter a Company name", Me.CompanyNameGroupBox, 12.0F)
        ElseIf (FormValidation.isInputTooLong(Me.CompanyNameInput.Text, 25)) Then
            Me.editCustomerValidator.addValidationError("Company name must not exceed 25 characters", Me.CompanyNameGroupBox, 12.0F)
        ElseIf (FormValidation.isInvalidCustomerFarmFieldName(Me.CompanyNameInput.Text)) Then
            Me.editCustomerValidator.addValidationError("Company name must not contain bad characters", Me.CompanyNameGroupBox, 12.0F)
        End If
        If (FormValidation.isInputTooLong(Me.ExternalIdInput.Text, 50)) Then
            Me.editCustomerValidator.addValidationError("Company Reference must not exceed 50 characters", Me.ExternalIdGroupBox, 12.0F)
        End If
        ' A team is required only when the team box shows, which means an enterprise subscription
        ' and a customer that did not come from a share.
        If (Me.TeamGroupBox.Visible AndAlso Me.TeamCombo.SelectedValue Is Nothing) Then
            Me.editCustomerValidator.addValidationError("Please select a Team", Me.TeamGroupBox, 12.0F)
        End If
        If (FormValidation.isInputTooLong(Me.ContactNameInput.Text, 50)) Then
            Me.editCustomerValidator.addValidationError("Contact Name must not exceed 50 characters", Me.ContactNameGroupBox, 12.0F)
        End If
        If (FormValidation.isInputTooLong(Me.JobTitleInput.Text, 50)) Then
            Me.editCustomerValidator.addValidationError("Job Title must not exceed 50 characters", Me.JobTitleGroupBox, 12.0F)
        End If
        If (FormValidation.isInvalidPhoneNumber(Me.ContactTelephoneInput.Text)) Then
            Me.editCustomerValidator.addValidationError("Telephone number is invalid", Me.ContactTelephoneGroupBox, 12.0F)
        End If
        If (FormValidation.isInvalidEmail(Me.ContactEmailInput.Text)) Then
            Me.editCustomerValidator.addValidationError("Email is invalid", Me.ContactEmailGroupBox, 12.0F)
        End If
    End Sub

    ''' <summary>
    ''' Each input's change handler below does the same two things: it marks the form dirty and
    ''' restyles the Save button.
    ''' </summary>
    Private Sub CompanyNameInput_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CompanyNameInput.TextChanged
        Me.editCustomerValidator.isDirty = True
        UpdateSaveButton()
    End Sub

    Private Sub ExternalIdInput_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ExternalIdInput.TextChanged
        Me.editCustomerValidator.isDirty = True
        UpdateSaveButton()
    End Sub

    Private Sub ContactNameInput_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ContactNameInput.TextChanged
        Me.editCustomerValidator.isDirty = True
        UpdateSaveButton()
    End Sub

    Private Sub ContactTelephoneInput_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ContactTelephoneInput.TextChanged
        Me.editCustomerValidator.isDirty = True
        UpdateSaveButton()
    End Sub

    Private Sub ContactEmailInput_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ContactEmailInput.TextChanged
        Me.editCustomerValidator.isDirty = True
        UpdateSaveButton()
    End Sub

    Private Sub JobTitleInput_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles JobTitleInput.TextChanged
        Me.editCustomerValidator.isDirty = True
        UpdateSaveButton()
    End Sub

    Private Sub TeamCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TeamCombo.SelectedIndexChanged
        Me.editCustomerValidator.isDirty = True
        UpdateSaveButton()
    End Sub

    Public Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus
        Return Me.editCustomerValidator.isDirty
    End Function

    Public Function Serialize() As Object Implements IsForm.Serialize
        ' Blank company name text becomes Nothing. The id and _Version come from the loaded copy,
        ' and Save refreshes that _Version after a partial save so that a retry sends the newer
        ' one.
        Dim customerUpdate As UpdateCustomerDTO = New UpdateCustomerDTO(Nothing, Nothing, Me.existingCustomerDTO.Id, If(Me.CompanyNameInput.Text.Equals(""), Nothing, Me.CompanyNameInput.Text), Nothing, Me.existingCustomerDTO._Version)
        ' For a shared customer the existing ExternalLink is sent again unchanged, and the typed
        ' reference goes into the share attributes instead. For other customers a blank input
        ' means no ExternalLink is set.
        If (Me.existingCustomerDTO.FromShare = True AndAlso Me.existingCustomerDTO.ExternalLink IsNot Nothing AndAlso Me.existingCustomerDTO.ExternalLink.ReferenceId IsNot Nothing) Then
            customerUpdate.ExternalLink = New NewExternalLinkDTO(Nothing, Me.existingCustomerDTO.ExternalLink.ReferenceId, "USER_ENTERED")
        ElseIf (Me.existingCustomerDTO.FromShare = False AndAlso Not Me.ExternalIdInput.Text.Equals("")) Then
            customerUpdate.ExternalLink = New NewExternalLinkDTO(Nothing, Me.ExternalIdInput.Text, "USER_ENTERED")
        End If
        ' A contact is always sent, with each blank field set to Nothing. A non-blank phone number
        ' is wrapped with the "GB" region code.
        customerUpdate.Contact = New NewContactDTO(If(Me.ContactNameInput.Text.Equals(""), Nothing, Me.ContactNameInput.Text), If(Me.ContactEmailInput.Text.Equals(""), Nothing, Me.ContactEmailInput.Text), If(Me.JobTitleInput.Text.Equals(""), Nothing, Me.JobTitleInput.Text), Nothing, If(Me.ContactTelephoneInput.Text = "", Nothing, New NewPhoneNumberDTO("GB", Me.ContactTelephoneInput.Text)))
        Return customerUpdate
    End Function

    ''' <summary>
    ''' Returns Nothing if the data share cannot be fetched, and the error is shown on this panel.
    ''' The caller sets _Version before sending.
    ''' </summary>
    Public Function SerializeCustomerShareAttributes() As UpdateCustomerShareAttributesDTO
        ' After construction, only Reference, SharedTeamId and, in Save, _Version are given
        ' values.
        Dim shareAttributesUpdate As UpdateCustomerShareAttributesDTO = New UpdateCustomerShareAttributesDTO(0, 0, Nothing, Nothing, 0, 0)
        shareAttributesUpdate.Reference = Me.ExternalIdInput.Text
        ' The data share is looked up by the customer's team id and customer id, and its
        ' TeamSharedWithId becomes SharedTeamId.
        Dim getDataShareResponse = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.dataShareApi.GetDataShareForCustomer(Me.existingCustomerDTO.Team.Id, Me.existingCustomerDTO.Id), ErrorPanel, True, True)
        If (Not getDataShareResponse.isSuccessful()) Then
            Return Nothing
        End If
        Dim dataShare As FarmDataShareDTO = getDataShareResponse.getData
        shareAttributesUpdate.SharedTeamId = dataShare.TeamSharedWithId
        Return shareAttributesUpdate
    End Function

    Public Function Save() As Boolean Implements IsForm.Save
        Me.editCustomerValidator.isDirty = True
        IsForm_Validate()
        ' Any validation error ends the save before an API call is made.
        If Not CBool(Me.editCustomerValidator.isValid()) Then Return False
        If (Me.existingCustomerDTO.FromShare = True) Then
            Dim teamId As Long = Me.existingCustomerDTO.Team.Id
            Dim dataShareInfo As FarmDataShareDTO = CustomerStoreAPI.GetState().selectedCustomerDataShareInfo
            ' The current share attributes are fetched first because their Id and _Version are
            ' needed for the second update.
            Dim getCustomerShareAttributesForDataShareResponse As APIResponsePayload(Of CustomerShareAttributesDTO) = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.customerShareAttributesControllerApi.GetCustomerShareAttributesForDataShare(dataShareInfo.TeamSharedWithId, dataShareInfo.Id), Nothing, True, True)
            If Not getCustomerShareAttributesForDataShareResponse.isSuccessful Then
                Return False
            End If
            Dim SerializedUpdateCustomerDTO = Serialize()
            ' If this returns Nothing, nothing is written.
            Dim SerializedUpdateCustomerShareAttributes = SerializeCustomerShareAttributes()
            If (SerializedUpdateCustomerShareAttributes Is Nothing) Then
                Return False
            End If
            ' The customer is updated before the share attributes. If the second call fails, the
            ' customer change is already stored. isDirty is set back to True, and the tree stays
            ' disabled.
            Dim updateCustomerResponse As APIResponsePayload(Of CustomerDTO) = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.customerControllerApi.UpdateCustomer(teamId, SerializedUpdateCustomerDTO.id, SerializedUpdateCustomerDTO), ErrorPanel, True, True)
            If Not updateCustomerResponse.isSuccessful Then
                Return False
            End If
            ' Cleared once the customer update is stored. If the share attributes update then
            ' fails, it is set back to True.
            Me.editCustomerValidator.isDirty = False
            Dim updatedCustomer As CustomerDTO = updateCustomerResponse.getData
            Dim shareAttributes = getCustomerShareAttributesForDataShareResponse.getData
            If (SerializedUpdateCustomerShareAttributes IsNot Nothing) Then
                ' The _Version comes from the attributes fetched at the start of this save.
                SerializedUpdateCustomerShareAttributes._Version = shareAttributes._Version
                Dim updateCustomerShareAttributesResponse As APIResponsePayload(Of CustomerShareAttributesDTO) = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.customerShareAttributesControllerApi.UpdateCustomerShareAttributes(teamId, SerializedUpdateCustomerDTO.Id, shareAttributes.Id, SerializedUpdateCustomerShareAttributes), ErrorPanel, True, True)
                If updateCustomerShareAttributesResponse.isSuccessful Then
                    ' The returned reference is copied onto the local customer, so the store and
                    ' tree node show the saved reference.
                    updatedCustomer.ExternalLink = New ExternalLinkDTO("ExternalLinkDTO", updateCustomerShareAttributesResponse.getData().Reference, "Data Share")
                Else
                    ' The version returned by the customer update is kept, so the next Serialize
                    ' call sends the version that is now current.
                    Me.existingCustomerDTO._Version = updatedCustomer._Version
                    Me.editCustomerValidator.isDirty = True
                    Return False
                End If
            End If
            ' The store, the tree node, the tree lock and the tabs are updated to undo what the
            ' constructor did.
            CustomerStoreAPI.SetState(New CustomerAPIAction(CustomerActionAPIType.UPDATE_SELECTED_CUSTOMER, New CustomerAPIPayload(updatedCustomer)))
            frmMain.MainLayout1.mainView.CustomerView.updateCustomerNode(updatedCustomer)
            frmMain.MainLayout1.mainView.CustomerView.EnableTree()
            frmMain.MainLayout1.mainView.UpdateTabs(True)
            Return True
        Else
            Dim serializedObject = Serialize()
            ' An enterprise subscription uses the TeamDTO chosen in the combo. Otherwise the
            ' customer is saved under the user's first team, for example the only team of a user
            ' who belongs to one.
            Dim teamId = If(subscription.Enterprise = True, Me.TeamCombo.SelectedValue.id, Me.loggedInUser.Teams.First.Id)
            Dim updateCustomerResponse As APIResponsePayload(Of CustomerDTO) = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.customerControllerApi.UpdateCustomer(teamId, serializedObject.id, serializedObject), ErrorPanel, True, True)
            If Not updateCustomerResponse.isSuccessful Then
                Return False
            End If
            Me.editCustomerValidator.isDirty = False
            Dim updatedCustomer As CustomerDTO = updateCustomerResponse.getData
            CustomerStoreAPI.SetState(New CustomerAPIAction(CustomerActionAPIType.UPDATE_SELECTED_CUSTOMER, New CustomerAPIPayload(updatedCustomer)))
            frmMain.MainLayout1.mainView.CustomerView.updateCustomerNode(updatedCustomer)
            frmMain.MainLayout1.mainView.CustomerView.EnableTree()
            frmMain.MainLayout1.mainView.UpdateTabs(True)
            Return True
        End If
    End Function
End Class
