Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' Panel for adding a customer. Enterprise users choose the customer's team; everyone else adds to
''' their first team. A saved customer goes to the top of the tree and becomes the selection.
''' </summary>
Public Class AddCustomerForm
    Implements IsForm

    ''' <summary>
    ''' Holds the form's error list and its isDirty flag, which getDirtyStatus reports; isDirty goes
    ''' back to False only after the server accepts the new customer, so a failed save still counts
    ''' as unsaved work.
    ''' </summary>
    Private addCustomerValidator As FormValidation
    ''' <summary>
    ''' Fetched fresh from the API by id rather than taken straight from the login context, so its
    ''' Teams list feeds both the team picker and the default team in Save; the code treats a
    ''' Nothing result as a failed fetch.
    ''' </summary>
    Private loggedInUser As AppUserWithMoreDetailDTO = Nothing
    Private subscription As SubscriptionDTO = Nothing

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        Me.addCustomerValidator = New FormValidation(Me.AddCustomerLayoutPanel)
        Dim loggedInUserContext As AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext
        ' HandleRequest runs the call and reports any failure on ErrorPanel; getData returns the
        ' payload, which the following checks treat as Nothing when the request did not succeed.
        loggedInUser = ExceptionHandling.HandleRequest(Of Object)(Function() BlackBoxAPI.appUserControllerApi.GetUserById(loggedInUserContext.Id, "com.alririagps.blackboxapi.model.appuser.AppUserWithMoreDetailDTO"), ErrorPanel, True, True).getData
        Dim company As CompanyWithSubscriptionDTO = ExceptionHandling.HandleRequest(Of Object)(Function() BlackBoxAPI.companyControllerApi.GetCompanyById(loggedInUserContext.Company.Id, "com.alririagps.blackboxapi.model.company.CompanyWithSubscriptionDTO"), ErrorPanel, True, True).getData
        ' With no company or subscription, subscription stays Nothing and the team picker is
        ' hidden.
        If company IsNot Nothing Then subscription = company.Subscription
        ' As in EditCustomerForm, the team picker is shown only for Enterprise subscriptions.
        If subscription IsNot Nothing AndAlso subscription.Enterprise AndAlso loggedInUser IsNot Nothing Then initTeamDropDown(loggedInUser.Teams) Else TeamGroupBox.Hide()
        ' The tree and tabs stay disabled while adding. A successful Save or closing the form
        ' turns them back on.
        frmMain.MainLayout1.mainView.CustomerView.DisableTree()
        frmMain.MainLayout1.mainView.UpdateTabs(False)
    End Sub

    Private Sub initTeamDropDown(teams As List(Of TeamDTO))
        Me.TeamCombo.DisplayMember = "Value"
        Me.TeamCombo.ValueMember = "Key"
        Dim items As New List(Of KeyValuePair(Of TeamDTO, String))
        ' The placeholder has a Nothing key, so with two or more teams the picker opens on an
        ' entry that Validate rejects, forcing a real choice; with one team that team is
        ' preselected and no placeholder is added. For example, teams A and B give the items
        ' placeholder, A and B, with SelectedValue Nothing at first.
        If teams.Count > 1 Then
            items.Add(New KeyValuePair(Of TeamDTO, String)(Nothing, "Select Team..."))
        End If
        For Each team As TeamDTO In teams
            items.Add(New KeyValuePair(Of TeamDTO, String)(team, team.Name))
        Next
        ' DisplayMember and ValueMember are set before DataSource so the bound list shows the team
        ' name and SelectedValue returns the TeamDTO key.
        Me.TeamCombo.DataSource = items
    End Sub

    Private Sub IsForm_Validate() Implements IsForm.Validate
        ' Errors are cleared first so each run reports only current problems; the name checks form
        ' an ElseIf chain so at most one name error shows, while the team check runs
        ' independently.
        Me.addCustomerValidator.clearValidationErrors()
        If FormValidation.isInputEmpty(Me.CompanyNameInput.Text) Then
            Me.addCustomerValidator.addValidationError("Please enter a Company name", Me.CompanyNameGroupBox, 12.0F)
        ElseIf FormValidation.isInputTooLong(Me.CompanyNameInput.Text, 25) Then
            Me.addCustomerValidator.addValidationError("Company name must not exceed 25 characters", Me.CompanyNameGroupBox, 12.0F)
        ElseIf FormValidation.isInvalidCustomerFarmFieldName(Me.CompanyNameInput.Text) Then
            Me.addCustomerValidator.addValidationError("Company name must not contain bad characters", Me.CompanyNameGroupBox, 12.0F)
        End If
        ' Visibility stands for the Enterprise case, because the constructor hides the box for
        ' every other subscription.
        If Me.TeamGroupBox.Visible AndAlso Me.TeamCombo.SelectedValue Is Nothing Then
            Me.addCustomerValidator.addValidationError("Please select a Team", Me.TeamGroupBox, 12.0F)
        End If
    End Sub

    Private Sub CompanyNameInput_TextChanged(sender As Object, e As EventArgs) Handles CompanyNameInput.TextChanged
        Me.addCustomerValidator.isDirty = True
    End Sub

    Private Sub TeamCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TeamCombo.SelectedIndexChanged
        Me.addCustomerValidator.isDirty = True
    End Sub

    Public Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus
        Return Me.addCustomerValidator.isDirty
    End Function

    Public Function Serialize() As Object Implements IsForm.Serialize
        Return New NewCustomerDTO() With {.Name = Me.CompanyNameInput.Text.Trim()}
    End Function

    Public Function Save() As Boolean Implements IsForm.Save
        Me.addCustomerValidator.isDirty = True
        IsForm_Validate()
        If Not CBool(Me.addCustomerValidator.isValid()) Then Return False
        ' Without the user there are no teams to choose a team id from.
        If loggedInUser Is Nothing Then Return False

        Dim newCustomer As NewCustomerDTO = Serialize()
        ' When the picker is shown, Validate has already rejected a Nothing selection, so the cast
        ' yields a real team; otherwise the user's first team is used.
        Dim teamId As Long = If(Me.TeamGroupBox.Visible, CType(Me.TeamCombo.SelectedValue, TeamDTO).Id, loggedInUser.Teams.First.Id)
        Dim addCustomerResponse As APIResponsePayload(Of CustomerDTO) = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.customerControllerApi.AddCustomer(teamId, newCustomer), ErrorPanel, True, True)
        ' Returning here leaves the form dirty and the tree and tabs disabled, so the user can
        ' correct the entry and save again.
        If Not addCustomerResponse.isSuccessful Then
            Return False
        End If
        Me.addCustomerValidator.isDirty = False
        Dim addedCustomer As CustomerDTO = addCustomerResponse.getData
        CustomerStoreAPI.SetState(New CustomerAPIAction(CustomerActionAPIType.UPDATE_SELECTED_CUSTOMER, New CustomerAPIPayload(addedCustomer)))
        frmMain.MainLayout1.mainView.CustomerView.addCustomerNode(addedCustomer, CoreSecurity.GroupSettingsContext)
        ' The tree and tabs are turned back on only after a successful add.
        frmMain.MainLayout1.mainView.CustomerView.EnableTree()
        frmMain.MainLayout1.mainView.UpdateTabs(True)
        Return True
    End Function
End Class
