Imports Alriria.BlackBoxAPI.Client.Model

Public Class JobAllocationDialog

    Private Enum OperatorSelectionEnum
        MY_OPS
        OTHER_OPS
    End Enum

    Private jobDTO As JobDTO
    ''' <summary>
    ''' Holds the ids of the operators ticked for this job. It starts with the existing allocations
    ''' and is not cleared when the view changes, so ticks made in both views are saved together.
    ''' </summary>
    Private selectedFieldOps As Object = New List(Of Int64)

    Public Sub New(ByVal job As JobDTO)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        jobDTO = job

        'Populate field ops who are already allocated to this job
        getAllocatedFieldOpsForJob()

        ' Keys are the link captions. Values become the link tags, which LinkClicked and the hide
        ' step below compare against the enum names.
        Dim optionsDict = New Dictionary(Of String, String) From {
                   {"My Field Operators", OperatorSelectionEnum.MY_OPS.ToString()},
                   {"Other Field Operators", OperatorSelectionEnum.OTHER_OPS.ToString()}
        }


        OperatorViews.Render(optionsDict)
        OperatorViews.Margin = New Padding(0)
        Dim allLinks = OperatorViews.GetFilterLinks()
        ' Every link uses the same handler, which reads the selected link rather than the sender.
        allLinks.ToList().ForEach(Sub(filterLink) AddHandler filterLink.LinkClicked, AddressOf LinkClicked)

        'If we aren't in outsourced/direct data mode, then we cannot allocat to "Other Operators" from DB reads
        If CustomerStoreAPI.GetState().selectedFarmDataShareInfo Is Nothing Then
            Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
            Dim farm As FarmDTO = CustomerStoreAPI.GetState().selectedFarm
            Dim teamId As Int64 = customer.Team.Id

            'get response for outsourced farms
            Dim dataSharesForFarms As APIResponsePayload(Of List(Of FarmDataShareDTO)) = ExceptionHandling.HandleRequest(
                Function() BlackBoxAPI.dataShareApi.GetDataSharesForFarm(teamId, farm.Id),
                , True, True)

            'remove the "Other Field Operators" option if there is no data share for this job
            If Not dataSharesForFarms.isSuccessful() OrElse dataSharesForFarms.getData().Count() = 0 Then
                ' This depends on the OTHER_OPS link built from the dictionary above. The link is
                ' hidden when the request fails or the farm has no data shares.
                allLinks.Where(Function(link) link.Tag = OperatorSelectionEnum.OTHER_OPS.ToString()).First().Visible = False
            End If

        End If

        ' Populate Field Ops Filter Links
        OperatorViews.ResetFilterLinks()
        ' This selects the first link inside the filter view, so the call below finds MY_OPS as
        ' the selected link and loads that list when the dialog opens.
        OperatorViews.LinkClicked(allLinks.First(), Nothing)
        LinkClicked(allLinks.First(), Nothing)


    End Sub

    ''' <summary>
    ''' With a data share selected, this lists the shared-with team. Without one, it lists the
    ''' customer's own team.
    ''' </summary>
    Private Function getAllFieldOpsForCustomer() As APIResponsePayload(Of PageAppUserDTO)

        Dim dataSharesForCustomer As FarmDataShareDTO = CustomerStoreAPI.GetState().selectedFarmDataShareInfo
        Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer

        'Get my team ID
        Dim teamId = If(dataSharesForCustomer Is Nothing, customer.Team.Id, dataSharesForCustomer.TeamSharedWithId)

        'Fetch Field Ops for Customer List
        Dim sort = New List(Of String)
        sort.Add("firstName,asc")
        sort.Add("lastName,asc")
        ' This requests page 0 with up to 1000 users, sorted by first name and then last name.
        ' Users beyond the first page are not listed.
        Dim pageable = New Pageable(0, 1000, sort)
        Return ExceptionHandling.HandleRequest(
                    Function() BlackBoxAPI.appUserControllerApi.GetUsersInTeam(teamId, pageable, "com.alririagps.blackboxapi.model.appuser.AppUserDTO"),, True, True)

    End Function


    'Get the list of field ops for all other customers who have shared a farm to me, excluding ME
    Private Function getAllFieldOpsForSharer() As APIResponsePayload(Of List(Of AppUserDTO))

        Dim renvemexTeam As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim farm As FarmDTO = CustomerStoreAPI.GetState().selectedFarm
        Dim teamId As Int64 = renvemexTeam.Team.Id

        Dim dataSharesForFarms As APIResponsePayload(Of List(Of FarmDataShareDTO)) = ExceptionHandling.HandleRequest(
                        Function() BlackBoxAPI.dataShareApi.GetDataSharesForFarm(teamId, farm.Id),
                        , True, True)

        ' Returns Nothing on failure, which the OTHER_OPS branch checks before reading the
        ' response.
        If Not dataSharesForFarms.isSuccessful() Then Return Nothing

        'Get field Ops for Teams Shared Farms
        Dim sharedTeamIdList = dataSharesForFarms.getData.Select(Function(DataShare) DataShare.TeamSharedWithId).ToList
        ' A single request covers every team the farm is shared with.
        Dim response = ExceptionHandling.HandleRequest(
                    Function() BlackBoxAPI.appUserControllerApi.GetFieldOperatorsForTeamIds(sharedTeamIdList),
                    , True, True)

        Return response
    End Function

    'Get the list of field ops for ME, the recipient of a shared farm
    Private Function getAllFieldOpsForRecipient() As APIResponsePayload(Of List(Of AppUserDTO))

        Dim renvemexTeam As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim farm As FarmDTO = CustomerStoreAPI.GetState().selectedFarm
        Dim teamId As Int64 = renvemexTeam.Team.Id

        'Get field Ops for Teams Shared Farms
        Dim response = ExceptionHandling.HandleRequest(
                    Function() BlackBoxAPI.appUserControllerApi.GetFieldOperatorsForTeamIds(New List(Of Int64) From {teamId}),
                    , True, True)

        Return response
    End Function

    ''' <summary>
    ''' Runs before any checkboxes are built, so current allocations show as ticked. If the request
    ''' fails, nothing is pre-ticked.
    ''' </summary>
    Private Sub getAllocatedFieldOpsForJob()

        Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim teamId As Int64 = customer.Team.Id

        Dim response = ExceptionHandling.HandleRequest(
            Function() BlackBoxAPI.jobUserAllocationControllerApi.GetAllocatedUsersForJob(teamId, jobDTO.Id),
            , True, True)

        'Populate fieldOps
        If response.isSuccessful Then
            response.getData.ForEach(Sub(fieldOp) selectedFieldOps.Add(fieldOp.Id))
        End If

    End Sub

    Private Sub populateFieldOps(ByVal fieldOpsForCustomer As List(Of AppUserDTO))

        'Find all field ops in teams customer to populate this list
        Dim fieldOpsList As List(Of AppUserDTO) = fieldOpsForCustomer
        ' Only enabled users who have the FIELDOP role get a checkbox.
        Dim filteredFieldOps As List(Of AppUserDTO) = fieldOpsList.FindAll(Function(user) (user.Roles.Select(Function(role) role.Name).ToList().Contains(Role.NameEnum.FIELDOP) AndAlso user.Enabled))

        'Add a checkbox for each field op that can be assigned this job
        Dim checkboxList = filteredFieldOps.Select(Function(fieldOp)
                                                       Dim checkbox As CheckBox = New CheckBox()
                                                       With checkbox
                                                           .Checked() = selectedFieldOps.Contains(fieldOp.Id)
                                                           .Text = fieldOp.FirstName & " " & fieldOp.LastName
                                                           .Tag = fieldOp
                                                       End With
                                                       ' The handler is attached after Checked is set, so
                                                       ' pre-ticking an operator does not add its id to
                                                       ' selectedFieldOps a second time.
                                                       AddHandler checkbox.CheckedChanged, AddressOf CheckBox_CheckedChanged
                                                       Return checkbox
                                                   End Function).ToArray()

        'add checkboxes to list
        Me.AllocatedUserList.Controls.AddRange(checkboxList)
    End Sub

    Private Sub CheckBox_CheckedChanged(sender As Object, e As EventArgs)
        'If check box is selected, user will be allocated this job
        Dim FieldOp As AppUserDTO = sender.tag

        ' Removing an id takes out one occurrence of it. Adding it again appends it.
        If sender.Checked Then
            'User has been checked - user will be allocated
            selectedFieldOps.Add(FieldOp.Id)
        Else
            'User has been unchecked - user will be REMOVED as an allocation
            selectedFieldOps.Remove(FieldOp.Id)
        End If
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        ' DialogResult is set before Dispose, so the caller still receives Cancel.
        Me.Dispose()
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click

        Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim teamId As Int64 = customer.Team.Id
        Dim allocations As UpdateJobAllocationDTO = New UpdateJobAllocationDTO(jobDTO.Id, selectedFieldOps)

        'post selected field ops to backend
        Dim response As APIResponsePayload(Of AllocatedJobDTO) = ExceptionHandling.HandleRequest(
            Function() BlackBoxAPI.jobUserAllocationControllerApi.UpdateJobAllocations(teamId, jobDTO.Id, allocations),
            , True, True)

        ' If the save fails, the dialog stays open and the current ticks are kept for another try.
        If response.isSuccessful() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Dispose()
        End If
    End Sub

    Private Sub LinkClicked(sender As LinkLabel, e As LinkLabelLinkClickedEventArgs)

        ' When no link matches either tag, the list is left as it is.
        If OperatorViews.getSelectedLink().Tag = OperatorSelectionEnum.MY_OPS.ToString Then

            ShowWaitCursor()
            ' Only the checkboxes are cleared here. The selected ids stay in selectedFieldOps.
            AllocatedUserList.Controls.Clear()

            Dim response As APIResponsePayload(Of PageAppUserDTO) = Me.getAllFieldOpsForCustomer()
            If response.isSuccessful() Then
                populateFieldOps(response.getData.Content())
            End If
            HideWaitCursor()

        ElseIf OperatorViews.getSelectedLink.Tag = OperatorSelectionEnum.OTHER_OPS.ToString Then

            ShowWaitCursor()
            AllocatedUserList.Controls.Clear()

            'get response for outsourced farms
            If CustomerStoreAPI.GetState().selectedFarmDataShareInfo Is Nothing Then
                Dim response As APIResponsePayload(Of List(Of AppUserDTO)) = Me.getAllFieldOpsForSharer()
                If response IsNot Nothing AndAlso response.isSuccessful Then
                    populateFieldOps(response.getData())
                Else
                    HideWaitCursor()
                    Exit Sub
                End If
            Else
                'If I am a recipent team, recieving which field ops have been shared to me
                Dim response As APIResponsePayload(Of List(Of AppUserDTO)) = Me.getAllFieldOpsForRecipient()
                If response.isSuccessful Then
                    populateFieldOps(response.getData())
                Else
                    HideWaitCursor()
                    Exit Sub
                End If
            End If

            HideWaitCursor()

        End If

    End Sub

    Sub ShowWaitCursor()
        Me.Cursor = Cursors.WaitCursor
        ' Lets the cursor change paint before the blocking request runs on the UI thread.
        Application.DoEvents()
    End Sub

    Sub HideWaitCursor()
        Me.Cursor = Cursors.Default
        Application.DoEvents()
    End Sub
End Class
