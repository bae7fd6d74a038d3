' Lets the user move one field to a farm under another customer. On load it fetches the customers
' for the logged-in user's teams, lists them sorted by display name and preselects the current
' customer. Each customer selection refills the farm list from the server, leaving out the farm
' currently selected in the customer store and putting a placeholder first. Confirming with a real
' farm chosen asks the user to confirm, sends the move request, clears the customer store and
' rerenders the customer view before closing.
Imports Alriria.BlackBoxAPI.Client.Api
Imports Alriria.BlackBoxAPI.Client.Model

Public Class MoveFieldDialog

    ''' <summary>
    ''' Set in Load before AddCustomers runs, because buildCustomerName reads it for every customer.
    ''' </summary>
    Private groupSettings As GroupSettingsDTO
    Private selectedCustomer As CustomerDTO
    Private selecetdField As FieldDTO
    Public Sub New(selectedCustomer As CustomerDTO, selectedField As FieldDTO)
        InitializeComponent()
        Me.selectedCustomer = selectedCustomer
        Me.selecetdField = selectedField
    End Sub

    Private Sub MoveFieldDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        groupSettings = CoreSecurity.GroupSettingsContext
        AddCustomers()
    End Sub

    Private Sub AddCustomers()
        Dim customerHashSet As New HashSet(Of KeyValuePair(Of CustomerDTO, String))
        Dim teamIds As List(Of Long) = CoreSecurity.LoggedInUserContext.Teams.Select(Function(team) team.Id).ToList()
        ' Page 0 with a size of Integer.MaxValue asks for every matching customer in one page, so
        ' Content holds the whole result.
        Dim pageable As Pageable = New Pageable(0, Integer.MaxValue)

        Dim response = ExceptionHandling.HandleRequest(
                Function() BlackBoxAPI.customerControllerApi.QueryCustomersByTeamId(teamIds, pageable), Nothing, True, True)
        If response.isSuccessful Then
            Dim customers As List(Of CustomerDTO) = response.getData.Content
            CustomerCombo.DisplayMember = "Value"
            CustomerCombo.ValueMember = "Key"

            For Each customer In customers
                customerHashSet.Add(New KeyValuePair(Of CustomerDTO, String)(customer, buildCustomerName(customer)))
            Next

            Dim customerList = customerHashSet.OrderBy(Function(s) s.Value).ToList()

            CustomerCombo.DataSource = customerList
            ' Customers are matched by Id. If the current customer is not in the list, the first
            ' entry stays selected. Setting DataSource already selected the first entry and loaded
            ' its farms; this selection reloads them.
            Dim selectedIndex As Integer = customerList.FindIndex(Function(customer) customer.Key.Id.Equals(selectedCustomer.Id))
            If selectedIndex >= 0 Then
                CustomerCombo.SelectedIndex = selectedIndex
            End If
        End If
    End Sub

    Private Function buildCustomerName(customer As CustomerDTO) As String
        ' With the setting on and a ReferenceId of "A12", a customer named "Smith" shows as "A12 -
        ' Smith". With the setting off, no external link or an empty reference, it shows as just
        ' "Smith".
        Return $"{If(groupSettings.DisplayCustomerReferenceInTree AndAlso customer.ExternalLink IsNot Nothing AndAlso Not customer.ExternalLink.ReferenceId.Equals(""),
                         $"{customer.ExternalLink.ReferenceId} - ", "")}{customer.Name}"
    End Function

    Private Sub CustomerCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CustomerCombo.SelectedIndexChanged
        ' SelectedItem is late-bound here; it is one of the KeyValuePairs bound above, and its Key
        ' is the customer DTO.
        Dim selectedCustomer As CustomerDTO = CustomerCombo.SelectedItem.Key
        AddFarms(selectedCustomer)
    End Sub

    Private Sub AddFarms(currentCustomer As CustomerDTO)
        Dim farmHashSet As New HashSet(Of KeyValuePair(Of String, String))
        Dim teamIds As List(Of Long) = CoreSecurity.LoggedInUserContext.Teams.Select(Function(team) team.Id).ToList()
        Dim pageable As Pageable = New Pageable(0, Integer.MaxValue)

        ' The farms are requested with the chosen customer's own team Id and the customer Id.
        Dim response = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.farmControllerApi.GetFarmsByCustomerId(currentCustomer.Team.Id, currentCustomer.Id), Nothing, True, True)
        If response.isSuccessful Then
            Dim farms As List(Of FarmDTO) = response.getData
            FarmCombo.DisplayMember = "Value"
            FarmCombo.ValueMember = "Key"

            Dim selectedFarm = CustomerStoreAPI.GetState.selectedFarm
            For Each farm In farms
                ' The farm selected in the customer store is left out, so it cannot be picked as
                ' the target. That store selection must be set, because its Id is read for every
                ' farm.
                If Not farm.Id.Equals(selectedFarm.Id) Then
                    farmHashSet.Add(New KeyValuePair(Of String, String)(farm.Id, farm.Name))
                End If
            Next

            Dim farmList = farmHashSet.OrderBy(Function(s) s.Value)
            ' The placeholder has a Nothing key and always sits at index 0. ConfirmButton_Click
            ' relies on this to tell that no farm is chosen.
            FarmCombo.DataSource = farmList.Prepend(New KeyValuePair(Of String, String)(Nothing, "Please select a farm")).ToList()
        End If
    End Sub

    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelButton.Click
        Me.Close()
    End Sub

    Private Sub ConfirmButton_Click(sender As Object, e As EventArgs) Handles ConfirmButton.Click

        ' Index 0 is the placeholder, so the move runs only after a real farm is picked. Otherwise
        ' the click does nothing.
        If FarmCombo.SelectedIndex > 0 Then
            Dim result As MsgBoxResult = MsgBox("You are about to transfer this field to " + FarmCombo.SelectedItem.Value + ". Are you sure you want to save this change?", MsgBoxStyle.YesNo, "Change Customer?")

            ' Any answer other than No goes ahead with the move.
            If result <> MsgBoxResult.No Then
                Dim moveField As MoveFieldDTO = Serialize()
                Dim response = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.fieldControllerApi.MoveField(selectedCustomer.Team.Id, selecetdField.Id, moveField), Nothing, True, True)
                If response.isSuccessful() Then
                    ' Only after a successful move is the whole customer store cleared and the
                    ' view rerendered. If the request fails, the dialog stays open.
                    CustomerStoreAPI.SetState(New CustomerAPIAction(CustomerActionAPIType.CLEAR_ALL, Nothing))
                    frmMain.MainLayout1.mainView.CustomerView.Render()
                    Me.Close()
                End If
            End If
        End If
    End Sub

    Private Function Serialize() As MoveFieldDTO
        ' The combo keys are Strings, so the farm Id is converted to Long implicitly here. The
        ' placeholder's Nothing key cannot reach this line because of the index check.
        Dim selectedFarm As Long = FarmCombo.SelectedItem.Key
        ' The field's _Version is sent together with the target farm Id and the field Id.
        Return New MoveFieldDTO(selectedFarm, selecetdField.Id, Nothing, selecetdField._Version)
    End Function
End Class
