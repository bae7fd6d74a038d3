' Shows the user's customers, their farms and those farms' fields as a three-level tree fed by a
' web API client, and routes tree actions to the main view. Render fills the root level. Expanding
' a customer replaces its loading child with farm and field nodes built by the generator
' delegates, each holding its DTO in Tag and its id in Name so that Find by id reaches it later.
' Selecting a node writes it to CustomerStoreAPI, which the sync-icon, menu and licence checks
' read back. BeforeSelect sets the shared unlicensed flag that the selection handlers and context
' menus consult.
Imports Alriria.BlackBoxAPI.Client.Model

Public Class CustomerView
    ''' <summary>
    ''' Shown in InputSearchBox while it is empty and unfocused. getSearchText and
    ''' getNoCustomersNode treat this text the same as a blank box, so it never reaches the customer
    ''' query.
    ''' </summary>
    Private Shared ReadOnly SearchPlaceholderText = "Search for a customer..."
    ''' <summary>
    ''' Shared across all instances. BeforeSelect sets it from the node about to be selected, and
    ''' the field and farm selection handlers and the context menu Opened and Closed handlers read
    ''' it to block or redirect actions on unlicensed farms and fields.
    ''' </summary>
    Public Shared InteractingWithUnlicensedNode As Boolean = False
    ''' <summary>
    ''' Grey used for unlicensed farms and fields, both when nodes are built and in DrawNode.
    ''' </summary>
    Private Shared ReadOnly DisabledNodeColour = Color.FromArgb(255, 128, 128, 128)

    ''' <summary>
    ''' Reports whether the root level is free of placeholder rows. Placeholders carry Name -1. Find
    ''' is given the integer, which becomes the key text, and searches only root nodes, so a loading
    ''' child under a customer does not count.
    ''' </summary>
    Private Function treehasCustomers() As Boolean
        If TreeCustomerList.Nodes.Find(-1, False).Count > 0 Then
            treehasCustomers = False
        Else
            treehasCustomers = True
        End If
    End Function

    ''' <summary>
    ''' Placed under a customer that has farms so the tree draws an expand arrow before any farm is
    ''' fetched; AfterExpand clears it. It uses image 8, the default sync icon, and Name -1.
    ''' </summary>
    Private Function getTempNode()
        Return New TreeNode("Loading", 8, 8) With {.Name = -1}
    End Function

    ''' <summary>
    ''' Builds the single root placeholder shown when a query returns no customers. A real search
    ''' term gives a plain "none found" row; a blank or placeholder search gives an underlined blue
    ''' link row. The Tag text tells them apart: "noCustomer" is what the click, hover and
    ''' DisableTree code checks, while "noCustomerFound" is only skipped on selection. It returns a
    ''' list so addCustomerNodesToTree can take it directly.
    ''' </summary>
    Private Function getNoCustomersNode() As List(Of TreeNode)
        Dim noCustomers As New List(Of TreeNode)

        If Not String.IsNullOrWhiteSpace(InputSearchBox.Text) AndAlso Not InputSearchBox.Text = SearchPlaceholderText Then
            'They have searched and there are no match
            Dim newNode As New TreeNode("No customers found")
            newNode.Name = -1
            newNode.ForeColor = Color.Black
            newNode.Tag = "noCustomerFound"
            noCustomers.Add(newNode)
        Else
            'They haven't searched
            Dim newNode As New TreeNode("Add your first customer here")
            newNode.Name = -1
            newNode.ForeColor = Color.Blue
            newNode.NodeFont = New Font(TreeCustomerList.Font, FontStyle.Underline)
            newNode.Tag = "noCustomer"
            noCustomers.Add(newNode)
        End If

        Return noCustomers
    End Function

    ''' <summary>
    ''' Removes the first root node keyed -1, which is the no-customers placeholder. It is called
    ''' after a real customer is inserted so the link row does not remain beside it.
    ''' </summary>
    Private Sub removeNoCustomersNode()
        Dim noCustomerNode As TreeNode = TreeCustomerList.Nodes.Find(-1, False).FirstOrDefault
        If noCustomerNode IsNot Nothing Then
            TreeCustomerList.Nodes.Remove(noCustomerNode)
        End If
    End Sub

    ''' <summary>
    ''' Prefixes the customer's own external reference when the group shows references in the tree.
    ''' For name "Smith" and ReferenceId "A12" the text is "A12 - Smith". With the setting off, no
    ''' ExternalLink, or an empty ReferenceId, it is just "Smith".
    ''' </summary>
    Private Function buildCustomerName(customer As CustomerDTO, groupSettings As GroupSettingsDTO) As String
        Return String.Format("{0}{1}",
                             If(groupSettings.DisplayCustomerReferenceInTree AndAlso customer.ExternalLink IsNot Nothing AndAlso Not customer.ExternalLink.ReferenceId.Equals(""), String.Format("{0} - ", customer.ExternalLink.ReferenceId), ""),
                             customer.Name)
    End Function

    ''' <summary>
    ''' Same format for shared customers, but the prefix comes from the share attributes' Reference.
    ''' ExternalLink must still be non-Nothing even though its ReferenceId is not read here. A
    ''' Nothing or empty Reference drops the prefix.
    ''' </summary>
    Private Function buildCustomerName(customer As CustomerDTO, customerShareAttributesDTO As CustomerShareAttributesDTO, groupSettings As GroupSettingsDTO) As String
        Return String.Format("{0}{1}",
                             If(groupSettings.DisplayCustomerReferenceInTree AndAlso customer.ExternalLink IsNot Nothing AndAlso customerShareAttributesDTO.Reference IsNot Nothing AndAlso Not customerShareAttributesDTO.Reference.Equals(""), String.Format("{0} - ", customerShareAttributesDTO.Reference), ""),
                             customer.Name)
    End Function

    ''' <summary>
    ''' Same rule as the previous overload, taking the share attributes type that also carries
    ''' farms.
    ''' </summary>
    Private Function buildCustomerName(customer As CustomerDTO, customerShareAttributesDTO As CustomerShareAttributesWithFarmsDTO, groupSettings As GroupSettingsDTO) As String
        Return String.Format("{0}{1}",
             If(groupSettings.DisplayCustomerReferenceInTree AndAlso customer.ExternalLink IsNot Nothing AndAlso customerShareAttributesDTO.Reference IsNot Nothing AndAlso Not customerShareAttributesDTO.Reference.Equals(""), String.Format("{0} - ", customerShareAttributesDTO.Reference), ""),
             customer.Name)
    End Function

    ''' <summary>
    ''' Labels a field with its name and its area. Only the first WORKING entry in FieldSizes is
    ''' used. FieldHandler.GetFieldAreaForTree formats it in acres when the farm's default unit is
    ''' ACRES and in the other unit otherwise. A field with no WORKING entry shows its bare name.
    ''' </summary>
    Private Function buildFieldName(farm As FarmDTO, field As FieldDTO) As String
        Dim boundarySize As FieldSizeDTO = field.FieldSizes.FirstOrDefault(Function(size As FieldSizeDTO) size.SizeType = FieldSizeDTO.SizeTypeEnum.WORKING)

        If boundarySize IsNot Nothing Then
            ' DefaultAreaUnit is cast to the enum before comparing, so any unit other than ACRES
            ' counts as not acres.
            Dim useAcres = CType(farm.DefaultAreaUnit, FarmDTO.DefaultAreaUnitEnum) = FarmDTO.DefaultAreaUnitEnum.ACRES

            Dim Size As String = If(boundarySize Is Nothing, "-", FieldHandler.GetFieldAreaForTree(boundarySize.Size, useAcres))

            Return field.Name & " " & Size
        Else
            'Field doesn't have a working boundary so just display the field name
            Return field.Name
        End If
    End Function

    ''' <summary>
    ''' Maps a sync status name to an icon index. The name DATA_SHARE_SYNC_TO_OPERATOR gives 6,
    ''' DATA_SHARE_PENDING_UNSYNC_FROM_OPERATOR gives 7, and anything else gives 8. Matching is on
    ''' the name text, so the status enums of customers, farms, fields and share attributes all map
    ''' alike when their names agree. An integer argument such as 2 becomes the text "2", which
    ''' matches neither name and gives 8.
    ''' </summary>
    Private Function GetImageIndexForSyncStatus(syncStatus As String)
        If syncStatus = CustomerDTO.SyncStatusEnum.DATA_SHARE_SYNC_TO_OPERATOR.ToString Then
            Return 6
        ElseIf syncStatus = CustomerDTO.SyncStatusEnum.DATA_SHARE_PENDING_UNSYNC_FROM_OPERATOR.ToString Then
            Return 7
        Else
            Return 8
        End If
    End Function

    ''' <summary>
    ''' Appends in list order, so the nodes keep the server's sort order.
    ''' </summary>
    Private Sub addCustomerNodesToTree(customerNodes As List(Of TreeNode))
        customerNodes.ForEach(Function(customer As TreeNode) TreeCustomerList.Nodes.Add(customer))
    End Sub

    ''' <summary>
    ''' Skipped in the designer so no API calls run at design time. HideSelection True hides the
    ''' tree's own highlight when it loses focus; Leave and AfterSelect paint the selected node
    ''' through its colours instead.
    ''' </summary>
    Private Sub CustomerView_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Not Me.DesignMode Then
            TreeCustomerList.HideSelection = True
            Render()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the root level from scratch. It loads the signed-in user to learn their team ids
    ''' and queries customers for those teams with the current search text. It then fetches share
    ''' attributes for customers that came from a share, and adds one node per customer or a single
    ''' placeholder. A failed user or customer request stops the rebuild, leaving the tree empty
    ''' after the Clear.
    ''' </summary>
    Public Sub Render()
        TreeCustomerList.Nodes.Clear()
        Dim userContext = CoreSecurity.LoggedInUserContext


        Dim getLoggedInUserResponse = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.appUserControllerApi.GetUserById(userContext.Id, "com.alririagps.blackboxapi.model.appuser.AppUserWithMoreDetailDTO"), TreeCustomerList, True, True)

        If getLoggedInUserResponse.isSuccessful Then

            ' Shown only while seenUnlicensedWarning is False and the account is over its
            ' subscription limit. Both values are read from CoreSecurity on every Render.
            If (Not CoreSecurity.seenUnlicensedWarning AndAlso CoreSecurity.overSubscriptionLimit()) Then
                CoreSecurity.showUnlicensedWarning()
            End If
            Dim groupSettings = CoreSecurity.GroupSettingsContext

            Dim appUser As AppUserWithMoreDetailDTO = getLoggedInUserResponse.getData
            Dim listOfTeamIds As List(Of Long) = appUser.Teams.Select(Function(team) team.Id).ToList()

            ' Sort keys are sent in order. With references shown, the list is
            ' "externalLink.referenceId,asc" then "name,asc", so customers order by reference and
            ' then name, matching the reference prefix in their labels. Otherwise they are ordered
            ' by name only.
            Dim sort As New List(Of String)
            If groupSettings.DisplayCustomerReferenceInTree Then
                sort.Add("externalLink.referenceId,asc")
            End If
            sort.Add("name,asc")
            ' Requests page 0 with a size of 1000, so at most 1000 customers are listed per
            ' Render.
            Dim pageable = New Pageable(0, 1000, sort)

            ' Nothing when the box is blank or shows the placeholder, so the query is then
            ' unfiltered.
            Dim searchText As String = getSearchText()

            Dim getCustomersResponse = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.customerControllerApi.QueryCustomersByTeamId(listOfTeamIds, pageable, searchText), TreeCustomerList, True, True)

            If getCustomersResponse.isSuccessful Then
                Dim pageCustomer As PageCustomerDTO = getCustomersResponse.getData

                ' QUERY CUSTOMER SHARE ATTRIBUTES BEARING TEAM ID
                Dim teamIDSFromSharedCustomers As List(Of Long) = pageCustomer.Content.Where(Function(customer As CustomerDTO) customer.FromShare).Select(Function(customer As CustomerDTO) customer.Team.Id).Distinct.ToList

                ' Collects share attributes from every team. A failed team request is skipped, and
                ' its customers fall back to the bare name and icon 8 in generateCustomerNode.
                Dim allShareAttributes As New List(Of CustomerShareAttributesDTO)
                ' loop through teamids and get customer attributes list PER customerId
                For Each teamIdForCustomerShareSearch As Long In teamIDSFromSharedCustomers
                    ' 1. Get the list of customerID for that team

                    Dim listOfCustomerIDSANDTeamOwnersFromGrid As List(Of Long) = pageCustomer.Content.Where(Function(customer As CustomerDTO) customer.Team.Id = teamIdForCustomerShareSearch).Select(Function(customer As CustomerDTO) customer.Id).ToList
                    ' 2. Query that teams customer Share attributes for each customerID. Add them to the allShareAttributes list each time
                    Dim getTeamShareCustomerAttributesResponse = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.customerShareAttributesControllerApi.QueryCustomerShareAttributesForTeam(teamIdForCustomerShareSearch, listOfCustomerIDSANDTeamOwnersFromGrid), Nothing, True, True)
                    ' The ids sent for a team include every customer on this page whose Team.Id
                    ' matches, not only those marked FromShare. The results are pooled for the
                    ' per-customer lookup below.
                    If getTeamShareCustomerAttributesResponse.isSuccessful Then
                        allShareAttributes.AddRange(getTeamShareCustomerAttributesResponse.getData)
                    End If
                Next

                ' NumberOfElements counts the customers on this page. Zero means the search or the
                ' teams returned nothing, and the placeholder row is added instead.
                If pageCustomer.NumberOfElements.Equals(0) Then
                    addCustomerNodesToTree(getNoCustomersNode())
                Else
                    ' Each customer is paired with the first share-attributes entry whose
                    ' CustomerId equals its Id, or Nothing. generateCustomerNode only uses that
                    ' entry for customers marked FromShare.
                    Dim customerList = pageCustomer.Content.Select(Function(customer) generateCustomerNode.Invoke(customer, groupSettings, allShareAttributes.Where(Function(customerAttributes) customerAttributes.CustomerId = customer.Id).FirstOrDefault())).ToList
                    addCustomerNodesToTree(customerList)

                    ' With exactly one match, that node is selected, focused and expanded.
                    ' Selecting raises AfterSelect, which updates the store and the main view.
                    ' Expanding a customer that has the loading child raises AfterExpand, which
                    ' loads its farms.
                    If pageCustomer.NumberOfElements.Equals(1) Then
                        Dim customerNode As TreeNode = TreeCustomerList.Nodes(0)
                        TreeCustomerList.SelectedNode = customerNode
                        TreeCustomerList.Focus()
                        customerNode.Expand()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared rule for what counts as a search: blank, whitespace-only or placeholder text returns
    ''' Nothing.
    ''' </summary>
    Private Function getSearchText() As String
        If String.IsNullOrWhiteSpace(InputSearchBox.Text) OrElse InputSearchBox.Text = SearchPlaceholderText Then
            Return Nothing
        Else
            Return InputSearchBox.Text
        End If
    End Function


    ''' <summary>
    ''' Handles NodeMouseClick. If the first root node is the "add your first customer" link, any
    ''' click opens the Add Customer form on the field records tab and clears the selection. The
    ''' left and right click handlers are not reached in that case.
    ''' </summary>
    Private Sub customerTree_MouseDown(sender As Object, eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeCustomerList.NodeMouseClick
        If TreeCustomerList.Nodes(0).Tag.ToString = "noCustomer" Then
            frmMain.MainLayout1.mainView.tabMain.SelectedTab = frmMain.MainLayout1.mainView.tabFieldRecords

            frmMain.MainLayout1.mainView.RecordingLayout.showFormView(New AddCustomerForm, "Add New Customer", {"Add New Customer"}, True, True)

            TreeCustomerList.SelectedNode = Nothing
            TreeCustomerList.Invalidate()
            Exit Sub
        End If

        ' Left and right buttons are routed separately; other buttons do nothing more.
        If eventArgs.Button = MouseButtons.Left Then
            handleLeftClickOnSyncImage(eventArgs)
        End If

        If eventArgs.Button = MouseButtons.Right Then
            handleRightClickOnTree(eventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Acts only when the click lands on the node's icon, which sits just left of the text bounds.
    ''' With Bounds.X 40 and a 16-pixel image list, X from 25 to 39 counts. Selecting the node first
    ''' raises AfterSelect if it changed, which stores its customer, farm or field in
    ''' CustomerStoreAPI. The blocks below read the selection from that store. Each level then opens
    ''' SyncSelectionForm with the wanted sync state after the permission and licence checks.
    ''' </summary>
    Private Sub handleLeftClickOnSyncImage(eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs)
        TreeCustomerList.SelectedNode = eventArgs.Node

        If TreeCustomerList.SelectedNode.Level = 0 Then
            If eventArgs.X < eventArgs.Node.Bounds.X AndAlso eventArgs.X > eventArgs.Node.Bounds.X - TreeCustomerList.ImageList.ImageSize.Width Then
                Dim selectedCustomer = CustomerStoreAPI.GetState.selectedCustomer

                ' Shared customers take their sync state from the share attributes rather than
                ' from the CustomerDTO. When there are none, the permission check always runs and
                ' the form opens with False.
                If selectedCustomer.FromShare Then
                    Dim customerShare = DataShareUtils.getCustomerShareAttributesForDataShare(selectedCustomer)
                    If customerShare Is Nothing Then
                        If isCustomerShareUnlicensed() Then
                            Exit Sub
                        Else
                            'Display sync form with sync/unsync if permission is read-write.
                            Dim syncSelectionForm = New SyncSelectionForm(TreeNodeType.CUSTOMER, False)
                            syncSelectionForm.ShowDialog()
                            Exit Sub
                        End If
                    Else
                        ' A customer already at DATA_SHARE_SYNC_TO_OPERATOR gives current True and
                        ' target False, so the permission check runs before the form opens. Any
                        ' other status opens the form with True straight away.
                        Dim currentSyncStatus = customerShare.SyncStatus = CustomerShareAttributesDTO.SyncStatusEnum.DATA_SHARE_SYNC_TO_OPERATOR
                        Dim targetSyncStatus = Not currentSyncStatus

                        'Only check if share is unlicensed if we are attempting to change sync status to inactive
                        If Not targetSyncStatus AndAlso isCustomerShareUnlicensed() Then
                            Exit Sub
                        Else
                            Dim syncSelectionForm = New SyncSelectionForm(TreeNodeType.CUSTOMER, targetSyncStatus)
                            syncSelectionForm.ShowDialog()
                            Exit Sub
                        End If
                    End If
                Else
                    'Only check if unlicensed if we are attempting to change sync status to inactive
                    Dim currentSyncStatus = selectedCustomer.SyncStatus = CustomerDTO.SyncStatusEnum.SYNC_TO_OPERATOR
                    Dim targetSyncStatus = Not currentSyncStatus
                    ' For an owned customer the comparison is with SYNC_TO_OPERATOR. The check
                    ' still reads the store's customer share info, which returns False when there
                    ' is none.
                    If Not targetSyncStatus AndAlso isCustomerShareUnlicensed() Then
                        Exit Sub
                    Else
                        Dim syncSelectionForm = New SyncSelectionForm(TreeNodeType.CUSTOMER, targetSyncStatus)
                        syncSelectionForm.ShowDialog()
                        Exit Sub
                    End If
                End If
            End If
        End If

        ' Farm level, reached only when the customer block did not exit. The same pattern applies
        ' with the farm's share attributes, and isFarmShareUnlicensed adds the farm licence check
        ' after the permission check.
        If TreeCustomerList.SelectedNode.Level = 1 Then
            If eventArgs.X < eventArgs.Node.Bounds.X AndAlso eventArgs.X > eventArgs.Node.Bounds.X - TreeCustomerList.ImageList.ImageSize.Width Then
                Dim selectedCustomer = CustomerStoreAPI.GetState.selectedCustomer
                Dim selectedFarm = CustomerStoreAPI.GetState.selectedFarm
                If selectedCustomer.FromShare Then
                    ' Looks up the farm's share attributes for the selected shared customer.
                    ' Nothing means the farm is not covered, and the form opens with False after
                    ' the checks pass.
                    Dim farmShare = DataShareUtils.getFarmShareAttributesForDataShare(selectedCustomer, selectedFarm)
                    If farmShare Is Nothing Then
                        If isFarmShareUnlicensed(selectedFarm) Then
                            Exit Sub
                        Else
                            'If there is no data share open sync form with sync/unsync
                            Dim syncSelectionForm = New SyncSelectionForm(TreeNodeType.FARM, False)
                            syncSelectionForm.ShowDialog()
                            Exit Sub
                        End If
                    Else
                        'If there is a share and the data share permission is read-write, open sync form with sync/unsync
                        Dim currentSyncStatus = farmShare.SyncStatus = FarmShareAttributesDTO.SyncStatusEnum.DATA_SHARE_SYNC_TO_OPERATOR
                        Dim targetSyncStatus = Not currentSyncStatus

                        'Only check if share is unlicensed if we are attempting to change sync status to inactive
                        If Not targetSyncStatus AndAlso isFarmShareUnlicensed(selectedFarm) Then
                            Exit Sub
                        Else
                            Dim syncSelectionForm = New SyncSelectionForm(TreeNodeType.FARM, targetSyncStatus)
                            syncSelectionForm.ShowDialog()
                            Exit Sub
                        End If
                    End If
                Else
                    'Only check if unlicensed if we are attempting to change sync status to inactive
                    Dim currentSyncStatus = selectedFarm.SyncStatus = FarmDTO.SyncStatusEnum.SYNC_TO_OPERATOR
                    Dim targetSyncStatus = Not currentSyncStatus

                    ' Owned farms skip the permission step and go straight to the licence check,
                    ' which may offer the upgrade page.
                    If Not targetSyncStatus AndAlso isFarmUnlicensed(selectedFarm) Then
                        Exit Sub
                    Else
                        Dim syncSelectionForm = New SyncSelectionForm(TreeNodeType.FARM, targetSyncStatus)
                        syncSelectionForm.ShowDialog()
                        Exit Sub
                    End If
                End If
            End If
        End If

        ' Field level. Shared fields use the farm's data share permission, since
        ' isFieldShareUnlicensed reads the selected farm's share info, and then the combined farm
        ' and field licence check.
        If TreeCustomerList.SelectedNode.Level = 2 Then
            If eventArgs.X < eventArgs.Node.Bounds.X AndAlso eventArgs.X > eventArgs.Node.Bounds.X - TreeCustomerList.ImageList.ImageSize.Width Then
                Dim selectedCustomer = CustomerStoreAPI.GetState.selectedCustomer
                Dim selectedFarm = CustomerStoreAPI.GetState.selectedFarm
                Dim selectedField = CustomerStoreAPI.GetState.selectedField

                If selectedCustomer.FromShare Then
                    Dim fieldShareDTO = DataShareUtils.getFieldShareAttributesForDataShare(selectedCustomer, selectedFarm, selectedField)
                    If fieldShareDTO Is Nothing Then
                        If isFieldShareUnlicensed(selectedFarm, selectedField) Then
                            Exit Sub
                        Else
                            Dim syncSelectionForm = New SyncSelectionForm(TreeNodeType.FIELD, False)
                            syncSelectionForm.ShowDialog()
                            Exit Sub
                        End If
                    Else
                        Dim currentSyncStatus = fieldShareDTO.SyncStatus = FieldShareAttributesDTO.SyncStatusEnum.DATA_SHARE_SYNC_TO_OPERATOR
                        Dim targetSyncStatus = Not currentSyncStatus

                        'Only check if share is unlicensed if we are attempting to change sync status to inactive
                        If Not targetSyncStatus AndAlso isFieldShareUnlicensed(selectedFarm, selectedField) Then
                            Exit Sub
                        Else
                            Dim syncSelectionForm = New SyncSelectionForm(TreeNodeType.FIELD, targetSyncStatus)
                            syncSelectionForm.ShowDialog()
                            Exit Sub
                        End If
                    End If
                Else
                    ' Owned fields compare with FieldDTO's SYNC_TO_OPERATOR. An unlicensed farm
                    ' makes its field count as unlicensed in the check below.
                    Dim currentSyncStatus = selectedField.SyncStatus = FieldDTO.SyncStatusEnum.SYNC_TO_OPERATOR
                    Dim targetSyncStatus = Not currentSyncStatus

                    If Not targetSyncStatus AndAlso isFieldUnlicensed(selectedFarm, selectedField) Then
                        Exit Sub
                    Else
                        Dim syncSelectionForm = New SyncSelectionForm(TreeNodeType.FIELD, targetSyncStatus)
                        syncSelectionForm.ShowDialog()
                        Exit Sub
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the share info of the customer last selected in the store rather than taking a
    ''' parameter. It returns True, after telling the user, only when the permission type is 1.
    ''' Missing share info returns False, so the caller carries on to the form.
    ''' </summary>
    Private Function isCustomerShareUnlicensed() As Boolean
        Dim selectedCustomerShareDTO = CustomerStoreAPI.GetState.selectedCustomerDataShareInfo
        If selectedCustomerShareDTO Is Nothing Then
            Return False
        End If

        If selectedCustomerShareDTO.DataSharePermissionType = 1 Then
            MessageBox.Show("Your permission level on this shared customer is read-only. This customer's farms and fields cannot be set to sync to field operators.", "Can't sync customer.", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' With no farm share info in the store it returns False at once, so the farm licence check is
    ''' skipped as well. Otherwise a permission type of 1 blocks with a message, and any other type
    ''' falls through to isFarmUnlicensed.
    ''' </summary>
    Private Function isFarmShareUnlicensed(farm As FarmDTO) As Boolean
        'Only called if targetSyncStatus is active. Check for datashare permission first
        Dim selectedFarmShareDTO = CustomerStoreAPI.GetState.selectedFarmDataShareInfo
        If selectedFarmShareDTO Is Nothing Then
            Return False
        End If

        If selectedFarmShareDTO.DataSharePermissionType = 1 Then
            MessageBox.Show("Your permission level on this shared farm is read-only. This farm and its fields cannot be set to sync to field operators.", "Can't sync farm.", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        End If

        'Then check if farm is licensed
        Return isFarmUnlicensed(farm)
    End Function

    ''' <summary>
    ''' Uses the farm's share info, not a field-level one, for the permission step. The field
    ''' licence step runs only when that info exists and its type is not 1.
    ''' </summary>
    Private Function isFieldShareUnlicensed(farm As FarmDTO, field As FieldDTO) As Boolean
        'Only called if targetSyncStatus is active. Check for datashare permission first
        Dim selectedFarmShareDTO = CustomerStoreAPI.GetState.selectedFarmDataShareInfo
        If selectedFarmShareDTO Is Nothing Then
            Return False
        End If

        If selectedFarmShareDTO.DataSharePermissionType = 1 Then
            MessageBox.Show("Your permission level on this shared farm is read-only. This field cannot be set to sync to field operators.", "Can't sync field.", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        End If

        'Then check if field is licensed
        Return isFieldUnlicensed(farm, field)
    End Function

    ''' <summary>
    ''' IsUnlicensed is nullable, and Nothing counts as licensed. An unlicensed farm always blocks,
    ''' whether or not the user chooses to open the subscription page. That page is the admin
    ''' panel's billing address with the user id as a query value, opened through the shell.
    ''' </summary>
    Private Function isFarmUnlicensed(farm As FarmDTO) As Boolean
        If farm.IsUnlicensed Then
            If MessageBox.Show("The number of farms in your BlackBox Core account exceeds the maximum number of farms permitted in your current BlackBox Core Plan." & vbNewLine & vbNewLine &
                                    "Please upgrade your Plan to continue synchronising this farm to a BlackBox device." & vbNewLine & vbNewLine &
                                    "Would you like to do this now?", "Can't sync farm.", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                Dim userId As Long = CoreSecurity.LoggedInUserContext.Id
                Process.Start(BuildConfig.AdminPanelBasePath + "/billing/subscription?userId=" + userId.ToString())
            End If
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Blocks when either the farm or the field is flagged, so every field of an unlicensed farm
    ''' gets the working-area message.
    ''' </summary>
    Private Function isFieldUnlicensed(farm As FarmDTO, field As FieldDTO) As Boolean
        If farm.IsUnlicensed OrElse field.IsUnlicensed Then
            If MessageBox.Show("The total maximum working area permitted in your current BlackBox Core Plan has been exceeded." & vbNewLine & vbNewLine &
              "To continue synchronising this field to a BlackBox device please upgrade your plan." & vbNewLine & vbNewLine &
              "Would you like to do this now?", "Can't sync field.", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                Dim userId As Long = CoreSecurity.LoggedInUserContext.Id
                Process.Start(BuildConfig.AdminPanelBasePath + "/billing/subscription?userId=" + userId.ToString())
            End If
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Selects the clicked node, raising AfterSelect, then shows the context menu for its level.
    ''' Menu items start enabled. For a customer received through a share, they are limited to
    ''' shares with READ_WRITE permission. The Opened handler may then close the menu for an
    ''' unlicensed node.
    ''' </summary>
    Private Sub handleRightClickOnTree(eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs)
        TreeCustomerList.SelectedNode = eventArgs.Node

        If TreeCustomerList.SelectedNode.Level = 0 Then
            Dim customer As CustomerDTO = eventArgs.Node.Tag

            ' Farms can never be added to a shared customer, whatever the permission.
            CustomerContextMenuAddFarm.Enabled = Not customer.FromShare
            CustomerContextMenuEditCustomer.Enabled = True

            If customer.FromShare Then
                Dim hasMatchingDataShare = DataShareUtils.hasValidCustomerShare(customer, New List(Of FarmDataShareDTO.DataSharePermissionTypeEnum) From {FarmDataShareDTO.DataSharePermissionTypeEnum.READ_WRITE})
                CustomerContextMenuEditCustomer.Enabled = hasMatchingDataShare
            End If

            CustomerContextMenu.Show(TreeCustomerList, eventArgs.Location)
        End If

        If TreeCustomerList.SelectedNode.Level = 1 Then
            Dim farm As FarmDTO = eventArgs.Node.Tag
            Dim customer As CustomerDTO = eventArgs.Node.Parent.Tag


            FarmContextMenuImportField.Enabled = True
            FarmContextMenuAddField.Enabled = True
            FarmContextMenuEditFarm.Enabled = True

            If customer.FromShare Then
                ' Farm items depend on a READ_WRITE share covering this specific farm.
                Dim hasMatchingDataShare = DataShareUtils.hasValidFarmShare(customer, farm, New List(Of FarmDataShareDTO.DataSharePermissionTypeEnum) From {FarmDataShareDTO.DataSharePermissionTypeEnum.READ_WRITE})
                FarmContextMenuImportField.Enabled = hasMatchingDataShare
                FarmContextMenuAddField.Enabled = hasMatchingDataShare
                FarmContextMenuEditFarm.Enabled = hasMatchingDataShare
            End If

            FarmContextMenu.Show(TreeCustomerList, eventArgs.Location)
        End If

        If TreeCustomerList.SelectedNode.Level = 2 Then
            Dim farm As FarmDTO = eventArgs.Node.Parent.Tag
            Dim customer As CustomerDTO = eventArgs.Node.Parent.Parent.Tag

            FieldContextMenuEditField.Enabled = True
            FieldContextMenuDrawBoundary.Enabled = True
            FieldContextMenuImportBoundary.Enabled = True

            If customer.FromShare Then
                ' Field items are granted through the parent farm's share; there is no per-field
                ' permission check here.
                Dim hasMatchingDataShare = DataShareUtils.hasValidFarmShare(customer, farm, New List(Of FarmDataShareDTO.DataSharePermissionTypeEnum) From {FarmDataShareDTO.DataSharePermissionTypeEnum.READ_WRITE})
                FieldContextMenuEditField.Enabled = hasMatchingDataShare
                FieldContextMenuDrawBoundary.Enabled = hasMatchingDataShare
                FieldContextMenuImportBoundary.Enabled = hasMatchingDataShare
            End If

            FieldContextMenu.Show(TreeCustomerList, eventArgs.Location)

        End If
    End Sub

    Private Sub treeCustomerList_DrawNode(sender As Object, e As DrawTreeNodeEventArgs) Handles TreeCustomerList.DrawNode
        ' DrawDefault lets the system draw the node, so only ForeColor is adjusted first. Field
        ' nodes keep the colour from GetFieldNodeColour; other nodes that are neither selected nor
        ' unlicensed are set to black. Mono's default drawing leaves out the node's BackColor (the
        ' selection's highlight, a shared customer's aqua), so that is painted under the text here.
        e.DrawDefault = True
        If Not e.Node.BackColor.IsEmpty Then e.Graphics.FillRectangle(New SolidBrush(e.Node.BackColor), e.Node.Bounds)
        Dim foreColour As Color = e.Node.ForeColor
        If e.Node.IsSelected Then
            foreColour = Color.White
        ElseIf isNodeUnlicensed(e.Node) Then
            foreColour = DisabledNodeColour
        ElseIf Not TypeOf e.Node.Tag Is FieldDTO Then
            foreColour = Color.Black
        End If
        ' Setting ForeColor repaints the node (under Mono even with the same colour), which would
        ' draw it again without end, so it is set only when it changes.
        If e.Node.ForeColor <> foreColour Then e.Node.ForeColor = foreColour
    End Sub

    ''' <summary>
    ''' Only farm and field nodes can be unlicensed. Customers, placeholders and the loading child
    ''' always return False, and a Nothing flag counts as licensed.
    ''' </summary>
    Private Function isNodeUnlicensed(node As TreeNode) As Boolean
        Dim isFarmUnlicensed As Boolean = If(node.Tag IsNot Nothing AndAlso TypeOf node.Tag Is FarmDTO, CType(node.Tag, FarmDTO).IsUnlicensed.GetValueOrDefault(), False)
        Dim isFieldUnlicensed As Boolean = If(node.Tag IsNot Nothing AndAlso TypeOf node.Tag Is FieldDTO, CType(node.Tag, FieldDTO).IsUnlicensed.GetValueOrDefault(), False)

        If isFarmUnlicensed OrElse isFieldUnlicensed Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Paints the new selection after BeforeSelect has restored the previous node. It then updates
    ''' the store and the main view through the per-level handler, resets any open map displays, and
    ''' re-enables the job grid.
    ''' </summary>
    Private Sub treeCustomerList_AfterSelect(sender As Object, treeSelection As TreeViewEventArgs) Handles TreeCustomerList.AfterSelect
        Dim currentNode As TreeNode = treeSelection.Node

        currentNode.BackColor = SystemColors.MenuHighlight
        currentNode.ForeColor = Color.White

        If currentNode.Level.Equals(0) Then
            handleClickCustomerTreeNode(currentNode)
        End If

        If currentNode.Level.Equals(1) Then
            handleClickFarmTreeNode(currentNode)
        End If

        If currentNode.Level.Equals(2) Then
            handleClickFieldTreeNode(currentNode)
        End If

        If frmMain.MainLayout1.mainView.MapTablePanel.MapDisplays.Count > 0 Then
            frmMain.MainLayout1.mainView.ResetMapDisplays()
        End If
        frmMain.MainLayout1.mainView.JobGrid.Enabled = True
    End Sub

    ''' <summary>
    ''' Tags are read from the node and its ancestors, so the field node's parent must be a farm
    ''' node and its grandparent a customer node. The store is updated before the main view methods
    ''' run, and those methods take no arguments.
    ''' </summary>
    Private Sub handleClickFieldTreeNode(selectedFieldNode As TreeNode)
        Dim selectedCustomer As CustomerDTO = selectedFieldNode.Parent.Parent.Tag
        Dim selectedFarm As FarmDTO = selectedFieldNode.Parent.Tag
        Dim selectedField As FieldDTO = selectedFieldNode.Tag

        CustomerStoreAPI.SetState(New CustomerAPIAction(CustomerActionAPIType.UPDATE_SELECTED_FIELD, New CustomerAPIPayload(selectedCustomer, selectedFarm, selectedField)))

        With frmMain.MainLayout1.mainView
            Dim unlicensed As Boolean? = selectedField.IsUnlicensed
            .MainMapDisplay.ClearAllOverlays()
            .UpdateField()
            ' Unlicensed fields land on the field records tab, while a Nothing flag leaves the tab
            ' unchanged. UpdateTabs gets False when BeforeSelect flagged this node.
            If unlicensed Then
                .tabMain.SelectedTab = .tabFieldRecords
            End If
            .UpdateTabs(Not InteractingWithUnlicensedNode)
        End With
        frmMain.MainLayout1.mainView.UpdateJobToolBar()
    End Sub

    ''' <summary>
    ''' Public, and follows the same order as the field handler: store first, then the map overlays,
    ''' farm view, tabs and job toolbar.
    ''' </summary>
    Public Sub handleClickFarmTreeNode(selectedFarmNode As TreeNode)
        Dim selectedCustomer As CustomerDTO = selectedFarmNode.Parent.Tag
        Dim selectedFarm As FarmDTO = selectedFarmNode.Tag

        CustomerStoreAPI.SetState(New CustomerAPIAction(CustomerActionAPIType.UPDATE_SELECTED_FARM, New CustomerAPIPayload(selectedCustomer, selectedFarm)))

        With frmMain.MainLayout1.mainView
            Dim unlicensed As Boolean? = selectedFarm.IsUnlicensed
            .MainMapDisplay.ClearAllOverlays()
            .UpdateFarm()
            If unlicensed Then
                .tabMain.SelectedTab = .tabFieldRecords
            End If

            .UpdateTabs(Not InteractingWithUnlicensedNode)
            .UpdateJobToolBar()
        End With
    End Sub

    ''' <summary>
    ''' Placeholder rows are recognised by their Tag text and ignored. A customer is always treated
    ''' as licensed, so UpdateTabs gets True. The map display is checked for Nothing before its
    ''' overlays are cleared.
    ''' </summary>
    Private Sub handleClickCustomerTreeNode(selectedCustomerNode As TreeNode)
        If selectedCustomerNode.Tag.ToString = "noCustomer" OrElse selectedCustomerNode.Tag.ToString = "noCustomerFound" Then
            Exit Sub
        End If

        Dim selectedCustomer As CustomerDTO = selectedCustomerNode.Tag

        'Set the customer
        CustomerStoreAPI.SetState(New CustomerAPIAction(CustomerActionAPIType.UPDATE_SELECTED_CUSTOMER, New CustomerAPIPayload(selectedCustomer)))

        With frmMain.MainLayout1.mainView
            If .MainMapDisplay IsNot Nothing Then
                .MainMapDisplay.ClearAllOverlays()
            End If
            .UpdateGridForCustomer()
            .UpdateTabs(True)
            .UpdateJobToolBar()
        End With
    End Sub

    Private Sub CustomerContextMenuEditCustomer_Click(sender As Object, e As EventArgs) Handles CustomerContextMenuEditCustomer.Click
        frmMain.MainLayout1.mainView.tabMain.SelectedTab = frmMain.MainLayout1.mainView.tabFieldRecords
        frmMain.MainLayout1.mainView.RecordingLayout.showFormView(New EditCustomerForm, "Edit Customer", {"Edit Customer"}, True, True)
    End Sub

    ''' <summary>
    ''' Refreshes the label, Tag and icon of an existing customer node after an edit. The label uses
    ''' the customer's own reference, not the share attributes. A customer not currently in the
    ''' tree, for example one filtered out by the search, is ignored.
    ''' </summary>
    Public Sub updateCustomerNode(customerDTO As CustomerDTO)
        Dim groupSettings As Alriria.BlackBoxAPI.Client.Model.GroupSettingsDTO = CoreSecurity.GroupSettingsContext
        Dim customerNode = TreeCustomerList.Nodes.Find(customerDTO.Id, False).FirstOrDefault
        If customerNode IsNot Nothing Then
            customerNode.Text = buildCustomerName(customerDTO, groupSettings)
            customerNode.Tag = customerDTO
            customerNode.ImageIndex = GetImageIndexForSyncStatus(customerDTO.SyncStatus.ToString)
            customerNode.SelectedImageIndex = customerNode.ImageIndex
        End If
    End Sub

    ''' <summary>
    ''' Changes only the icon, for a share sync change. A status that is not one of the two
    ''' data-share names gives icon 8.
    ''' </summary>
    Public Sub updateCustomerNodeSharedSynced(customerDTO As CustomerDTO, syncStatus As CustomerDTO.SyncStatusEnum)
        Dim customerNode = TreeCustomerList.Nodes.Find(customerDTO.Id, False).FirstOrDefault
        If customerNode IsNot Nothing Then
            customerNode.ImageIndex = GetImageIndexForSyncStatus(syncStatus.ToString)
            customerNode.SelectedImageIndex = customerNode.ImageIndex
        End If
    End Sub

    ''' <summary>
    ''' Inserts the new customer at the top, regardless of sort order and without share attributes,
    ''' and selects it, which raises AfterSelect. It then removes any placeholder row.
    ''' </summary>
    Public Sub addCustomerNode(customerDTO As CustomerDTO, groupSettings As GroupSettingsDTO)
        Dim customerNode = generateCustomerNode.Invoke(customerDTO, groupSettings, Nothing)
        TreeCustomerList.Nodes.Insert(0, customerNode)
        TreeCustomerList.SelectedNode = customerNode
        removeNoCustomersNode()
    End Sub

    ''' <summary>
    ''' Expects both the customer and farm nodes to exist; First throws otherwise. Farm nodes exist
    ''' only after the customer has been expanded.
    ''' </summary>
    Public Sub selectFarmNode(customerDTO As CustomerDTO, farmDTO As FarmDTO)
        Dim farmNode As TreeNode = TreeCustomerList.Nodes.Find(customerDTO.Id, False).First().Nodes.Find(farmDTO.Id, False).First()
        TreeCustomerList.SelectedNode = farmNode
    End Sub

    ''' <summary>
    ''' Walks customer, farm and field by id under the same precondition. Selecting the field raises
    ''' AfterSelect for it.
    ''' </summary>
    Public Sub selectFieldNodeByFieldId(customerDTO As CustomerDTO, farmDTO As FarmDTO, fieldId As Long)
        Dim fieldNode As TreeNode = TreeCustomerList.Nodes.Find(customerDTO.Id, False).First().Nodes.Find(farmDTO.Id, False).First.Nodes.Find(fieldId, False).First
        TreeCustomerList.SelectedNode = fieldNode
    End Sub

    ''' <summary>
    ''' Farm labels are the plain farm name, without an area. ForeColor is left as it was built.
    ''' </summary>
    Public Sub updateFarmNode(customerDTO As CustomerDTO, farmDTO As FarmDTO)

        Dim customerNode = TreeCustomerList.Nodes.Find(customerDTO.Id, False).FirstOrDefault
        If customerNode IsNot Nothing Then
            Dim farmNode = customerNode.Nodes.Find(farmDTO.Id, False).FirstOrDefault
            If farmNode IsNot Nothing Then
                farmNode.Text = farmDTO.Name
                farmNode.Tag = farmDTO
                farmNode.ImageIndex = GetImageIndexForSyncStatus(farmDTO.SyncStatus.ToString)
                farmNode.SelectedImageIndex = farmNode.ImageIndex
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the icon changes. syncStatus is typed as the customer enum but is matched by name.
    ''' </summary>
    Public Sub updateFarmNodeSharedSynced(customerDTO As CustomerDTO, farmId As Long, syncStatus As CustomerDTO.SyncStatusEnum)
        Dim customerNode = TreeCustomerList.Nodes.Find(customerDTO.Id, False).FirstOrDefault
        If customerNode IsNot Nothing Then
            Dim farmNode = customerNode.Nodes.Find(farmId, False).FirstOrDefault
            If farmNode IsNot Nothing Then
                farmNode.ImageIndex = GetImageIndexForSyncStatus(syncStatus.ToString)
                farmNode.SelectedImageIndex = farmNode.ImageIndex
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes the farm node and selects its customer, which raises AfterSelect and moves the store
    ''' to the customer.
    ''' </summary>
    Public Sub deleteFarmNode(customerDTO As CustomerDTO, farmDTO As FarmDTO)
        Dim customerNode = TreeCustomerList.Nodes.Find(customerDTO.Id, False).First

        customerNode.Nodes.Find(farmDTO.Id, False).First().Remove()

        TreeCustomerList.SelectedNode = customerNode
    End Sub

    ''' <summary>
    ''' Builds a root node for one customer. An owned customer gets the reference-prefixed label and
    ''' its own sync icon. A shared customer without attributes gets the bare name and icon 8; with
    ''' attributes, it gets the share reference and the share's sync status. Shared customers get an
    ''' aqua background. Customers with farms get the loading child, so their farms load only when
    ''' first expanded.
    ''' </summary>
    Private generateCustomerNode As Func(Of CustomerDTO, GroupSettingsDTO, Alriria.BlackBoxAPI.Client.Model.CustomerShareAttributesDTO, TreeNode) =
        Function(customer As CustomerDTO, groupSettings As GroupSettingsDTO, customerShareAttributes As Alriria.BlackBoxAPI.Client.Model.CustomerShareAttributesDTO) As TreeNode
            Dim customerName = buildCustomerName(customer, groupSettings)
            Dim imageIndex = GetImageIndexForSyncStatus(customer.SyncStatus.ToString)
            Dim newNode = New TreeNode(customerName, imageIndex, imageIndex)
            If customer.FromShare Then
                If customerShareAttributes Is Nothing Then
                    newNode.Text = customer.Name
                    newNode.ImageIndex = GetImageIndexForSyncStatus(2)
                    newNode.SelectedImageIndex = GetImageIndexForSyncStatus(2)
                Else
                    newNode.Text = buildCustomerName(customer, customerShareAttributes, groupSettings)
                    newNode.ImageIndex = GetImageIndexForSyncStatus(customerShareAttributes.SyncStatus.ToString)
                    newNode.SelectedImageIndex = GetImageIndexForSyncStatus(customerShareAttributes.SyncStatus.ToString)
                End If
            End If
            newNode.Tag = customer
            newNode.Name = customer.Id
            ' A new regular-style font per node, derived from the tree's font.
            newNode.NodeFont = New Font(TreeCustomerList.Font, FontStyle.Regular)
            If customer.FromShare Then
                newNode.BackColor = Color.Aqua
            End If
            newNode.ToolTipText = "Click on the sync icon to change the sync status"
            If customer.HasFarms Then
                newNode.Nodes.Add(getTempNode())
            End If
            Return newNode
        End Function

    ''' <summary>
    ''' Builds a farm node together with all its field nodes. Missing share attributes give icon 8.
    ''' With attributes, the icon uses the share's status when the customer is shared, and the
    ''' farm's own status otherwise.
    ''' </summary>
    Private generateFarmNode As Func(Of FarmDTO, GroupSettingsDTO, FarmShareAttributesDTO, TreeNode) =
    Function(farm As FarmDTO, groupSettings As GroupSettingsDTO, farmShareAttributes As FarmShareAttributesDTO) As TreeNode
        Dim farmName = farm.Name
        Dim imageIndex = GetImageIndexForSyncStatus(farm.SyncStatus.ToString)
        Dim newNode = New TreeNode(farmName, imageIndex, imageIndex)

        'CustomerStore.selectedCustomer Is the wrong customer here.
        Dim firstParent = If(newNode.Parent Is Nothing, TreeCustomerList.SelectedNode, newNode.Parent)
        ' The node has just been created and has no parent, so firstParent is the tree's selected
        ' node. Its FromShare is read through late binding, and only when attributes exist.
        If farmShareAttributes Is Nothing Then
            'Farm isn't owned by customer owner. So don't show farm sync icon
            newNode.ImageIndex = GetImageIndexForSyncStatus(2)
            newNode.SelectedImageIndex = GetImageIndexForSyncStatus(2)
        ElseIf firstParent.Tag.FromShare Then
            newNode.ImageIndex = GetImageIndexForSyncStatus(farmShareAttributes.SyncStatus.ToString)
            newNode.SelectedImageIndex = GetImageIndexForSyncStatus(farmShareAttributes.SyncStatus.ToString)
        End If

        newNode.Tag = farm
        newNode.Name = farm.Id
        newNode.ToolTipText = "Click on the sync icon to change the sync status"
        newNode.NodeFont = New Font(TreeCustomerList.Font, FontStyle.Regular)

        ' Every field of an unlicensed farm is marked unlicensed on its DTO before its node is
        ' built, which makes GetFieldNodeColour grey it and the sync checks block it. Field share
        ' attributes are matched by FieldId inside the farm's attributes. With no farm attributes,
        ' each field gets Nothing.
        If farm.Fields.Count > 0 Then
            Dim farmChildNodes() As TreeNode = farm.Fields.Select(
                Function(field As FieldDTO) As TreeNode
                    If farm.IsUnlicensed Then
                        field.IsUnlicensed = True
                    End If

                    If farmShareAttributes Is Nothing Then
                        Return generateFieldNode.Invoke(farm, field, groupSettings, Nothing)
                    Else
                        Dim fieldShareAttributes As FieldShareAttributesDTO = farmShareAttributes.FieldShareAttributes.Where(Function(fieldAttributes As FieldShareAttributesDTO) fieldAttributes.FieldId = field.Id).FirstOrDefault
                        Return generateFieldNode.Invoke(farm, field, groupSettings, fieldShareAttributes)
                    End If
                End Function).ToArray()

            newNode.Nodes.AddRange(farmChildNodes)
        End If
        ' Unlicensed farms are greyed; a Nothing flag gives ControlText.
        newNode.ForeColor = If(farm.IsUnlicensed, DisabledNodeColour, SystemColors.ControlText)

        Return newNode
    End Function

    ''' <summary>
    ''' Builds a field node labelled with its working area. The share icon rules follow the customer
    ''' of the currently selected node: the node itself when it holds a customer, its parent for a
    ''' farm, and its grandparent otherwise. A shared customer's field without attributes gets icon
    ''' 8.
    ''' </summary>
    Private generateFieldNode As Func(Of FarmDTO, FieldDTO, GroupSettingsDTO, FieldShareAttributesDTO, TreeNode) =
    Function(farm As FarmDTO, field As FieldDTO, groupSettings As GroupSettingsDTO, fieldShareAttributes As FieldShareAttributesDTO) As TreeNode
        Dim fieldName = buildFieldName(farm, field)
        Dim imageIndex = GetImageIndexForSyncStatus(field.SyncStatus.ToString)
        Dim newNode = New TreeNode(fieldName, imageIndex, imageIndex)

        Dim syncNode = If(TypeOf TreeCustomerList.SelectedNode.Tag Is CustomerDTO, TreeCustomerList.SelectedNode,
            If(TypeOf TreeCustomerList.SelectedNode.Tag Is FarmDTO, TreeCustomerList.SelectedNode.Parent, TreeCustomerList.SelectedNode.Parent.Parent))

        If syncNode.Tag.FromShare Then
            If fieldShareAttributes Is Nothing Then
                'Field isn't owned by share owner. So don't show sync icon
                newNode.ImageIndex = GetImageIndexForSyncStatus(2)
                newNode.SelectedImageIndex = GetImageIndexForSyncStatus(2)
            Else
                newNode.ImageIndex = GetImageIndexForSyncStatus(fieldShareAttributes.SyncStatus.ToString)
                newNode.SelectedImageIndex = GetImageIndexForSyncStatus(fieldShareAttributes.SyncStatus.ToString)
            End If
        End If

        newNode.Tag = field
        newNode.Name = field.Id
        newNode.ToolTipText = "Click on the sync icon to change the sync status"
        newNode.NodeFont = New Font(TreeCustomerList.Font, FontStyle.Regular)
        ' The colour depends on the field's licence and boundary state, which may query map and
        ' job files.
        newNode.ForeColor = GetFieldNodeColour(field)

        Return newNode
    End Function

    ''' <summary>
    ''' Adds a newly created farm at the top of a customer's children and selects it. If the
    ''' customer was collapsed, Expand raises AfterExpand, which clears the children and reloads all
    ''' farms from the server. The node is therefore found again by id rather than reusing
    ''' newFarmNode.
    ''' </summary>
    Public Sub addFarmNodeToCustomer(customerDTO As CustomerDTO, farmDTO As FarmDTO, groupSettings As GroupSettingsDTO)
        Dim selectedCustomerNode = TreeCustomerList.Nodes.Find(customerDTO.Id, False).First()

        Dim newFarmNode = generateFarmNode.Invoke(farmDTO, groupSettings, Nothing)
        newFarmNode.Tag = farmDTO

        selectedCustomerNode.Nodes.Insert(0, newFarmNode)
        selectedCustomerNode.Expand()

        Dim farmNode As TreeNode = selectedCustomerNode.Nodes.Find(farmDTO.Id, False).First()
        TreeCustomerList.SelectedNode = farmNode
    End Sub

    ''' <summary>
    ''' Copies an unlicensed farm's state onto the field DTO, as generateFarmNode does, so the label
    ''' colour and the checks agree. It then refreshes the label, Tag, icon and colour. A missing
    ''' node at any level is ignored.
    ''' </summary>
    Public Sub updateFieldNode(customerDTO As CustomerDTO, farmDTO As FarmDTO, fieldDTO As FieldDTO)
        Dim customerNode = TreeCustomerList.Nodes.Find(customerDTO.Id, False).FirstOrDefault
        If customerNode IsNot Nothing Then
            Dim farmNode = customerNode.Nodes.Find(farmDTO.Id, False).FirstOrDefault
            If farmNode IsNot Nothing Then
                Dim fieldNode = farmNode.Nodes.Find(fieldDTO.Id, False).FirstOrDefault
                If fieldNode IsNot Nothing Then
                    If farmDTO.IsUnlicensed Then
                        fieldDTO.IsUnlicensed = True
                    End If

                    fieldNode.Text = buildFieldName(farmDTO, fieldDTO)
                    fieldNode.Tag = fieldDTO
                    fieldNode.ImageIndex = GetImageIndexForSyncStatus(fieldDTO.SyncStatus.ToString)
                    fieldNode.SelectedImageIndex = fieldNode.ImageIndex

                    fieldNode.ForeColor = GetFieldNodeColour(fieldDTO)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Icon-only update for a field's share sync change; a missing node at any level is ignored.
    ''' </summary>
    Public Sub updateFieldNodeSharedSynced(customerDTO As CustomerDTO, farmId As Long, fieldId As Long, syncStatus As CustomerDTO.SyncStatusEnum)
        Dim customerNode = TreeCustomerList.Nodes.Find(customerDTO.Id, False).FirstOrDefault
        If customerNode IsNot Nothing Then
            Dim farmNode = customerNode.Nodes.Find(farmId, False).FirstOrDefault
            If farmNode IsNot Nothing Then
                Dim fieldNode = farmNode.Nodes.Find(fieldId, False).FirstOrDefault
                If fieldNode IsNot Nothing Then
                    fieldNode.ImageIndex = GetImageIndexForSyncStatus(syncStatus.ToString)
                    fieldNode.SelectedImageIndex = fieldNode.ImageIndex
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes the field and selects its farm, which raises AfterSelect and moves the store to the
    ''' farm. The customer, farm and field nodes must all exist.
    ''' </summary>
    Public Sub deleteFieldNode(customerDTO As CustomerDTO, farmDTO As FarmDTO, fieldDTO As FieldDTO)
        Dim customerNode = TreeCustomerList.Nodes.Find(customerDTO.Id, False).First
        Dim farmNode = customerNode.Nodes.Find(farmDTO.Id, False).First

        farmNode.Nodes.Find(fieldDTO.Id, False).First().Remove()

        TreeCustomerList.SelectedNode = farmNode
    End Sub

    ''' <summary>
    ''' Inserts a new field at the top of its farm and selects it. Expanding a farm has no loading
    ''' step, so the inserted node stays; it is still found again by id before it is selected.
    ''' </summary>
    Public Sub addFieldNodeToFarm(customerDTO As CustomerDTO, farmDTO As FarmDTO, fieldDTO As FieldDTO, groupSettings As GroupSettingsDTO)
        Dim selectedFarmNode As TreeNode = TreeCustomerList.Nodes.Find(customerDTO.Id, False).First.Nodes.Find(farmDTO.Id, False).First

        Dim newFieldNode As TreeNode = generateFieldNode.Invoke(farmDTO, fieldDTO, groupSettings, Nothing)
        newFieldNode.Tag = fieldDTO
        selectedFarmNode.Nodes.Insert(0, newFieldNode)
        selectedFarmNode.Expand()

        Dim fieldNode As TreeNode = selectedFarmNode.Nodes.Find(fieldDTO.Id, False).First()
        TreeCustomerList.SelectedNode = fieldNode
    End Sub

    ''' <summary>
    ''' Expands the selected customer first, loading its farms if needed, then asks the subscription
    ''' service whether another farm fits. Non-enterprise accounts are blocked when the farm total
    ''' has reached the plan limit. With Farms 5, a total of 5 blocks, and 4 opens the Add Farm
    ''' form.
    ''' </summary>
    Private Sub CustomerContextMenuAddFarm_Click(sender As Object, e As EventArgs) Handles CustomerContextMenuAddFarm.Click
        TreeCustomerList.Nodes.Find(CustomerStoreAPI.GetState.selectedCustomer.Id, False).First.Expand()

        'USER CAN SELECT CUSTOMER NODE AND DISPLAY ADD FARM FORM FROM CUSTOMER RIBBON OR RIGHT CLICK ON CUSTOMER MENU (THIS FORM). 
        'NEED TO KNOW IF LICENSE LIMIT HAS BEEN REACHED
        'LICENSE LIMIT INFO IS PART OF SUBSCRIPTION GROUPING

        Dim getSubscriptionResponse = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.subscriptionControllerApi.GetSubscriptionByCompanyId(CoreSecurity.LoggedInUserContext.Company.Id), TreeCustomerList, True, True)
        If getSubscriptionResponse.isSuccessful Then
            Dim company As SubscriptionDTO = getSubscriptionResponse.getData

            If Not company.Enterprise AndAlso company.TotalFarmsInAccount >= company.Farms Then

                If MessageBox.Show("You have reached the maximum number of farms allowed in your current BlackBox Core plan." & vbNewLine & vbNewLine &
              "Would you like to view your upgrade options now?", "Maximum farms reached", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                    Dim userId As Long = CoreSecurity.LoggedInUserContext.Id
                    Process.Start(BuildConfig.AdminPanelBasePath + "/billing/subscription?userId=" + userId.ToString())
                End If
            Else
                'EVERYTHING NORMAL - LIMIT HASNT BEEN REACHED
                frmMain.MainLayout1.mainView.tabMain.SelectedTab = frmMain.MainLayout1.mainView.tabFieldRecords
                frmMain.MainLayout1.mainView.RecordingLayout.showFormView(New AddFarmForm, "Add Farm", {}, True, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads a customer's farms each time it is expanded, replacing the children it had. Farm share
    ''' attributes are fetched only for shared customers whose data share permission type is not 1.
    ''' Any farm without a matching entry, including every farm of an owned customer, is built with
    ''' Nothing.
    ''' </summary>
    Private Sub TreeCustomerList_AfterExpand(sender As Object, e As TreeViewEventArgs) Handles TreeCustomerList.AfterExpand
        Dim currentNode As TreeNode = e.Node

        If currentNode.Level.Equals(0) Then
            frmPleaseWait.ShowForm("Loading Farms")
            ShowWaitCursor()

            Dim customer As CustomerDTO = currentNode.Tag
            Dim getFarmsResponse = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.farmControllerApi.GetFarmsByCustomerId(customer.Team.Id, customer.Id), TreeCustomerList, True, True)

            If getFarmsResponse.isSuccessful Then
                Dim groupSettings As Alriria.BlackBoxAPI.Client.Model.GroupSettingsDTO = CoreSecurity.GroupSettingsContext

                Dim farms As List(Of FarmDTO) = getFarmsResponse.getData
                Dim farmShareAttributesList As New List(Of FarmShareAttributesDTO)

                If customer.FromShare Then
                    Dim getDataShareResponse = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.dataShareApi.GetDataShareForCustomer(customer.Team.Id, customer.Id), Nothing, True, False)
                    If getDataShareResponse.isSuccessful Then
                        Dim datashare As FarmDataShareDTO = getDataShareResponse.getData

                        If Not datashare.DataSharePermissionType = 1 Then
                            Dim getFarmAttributesResponse = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.farmShareAttributesControllerApi.GetFarmShareAttributesForCustomer(customer.Team.Id, customer.Id), Nothing, False, True)
                            If getFarmAttributesResponse.isSuccessful Then
                                farmShareAttributesList.AddRange(getFarmAttributesResponse.getData)
                            End If
                        End If
                    End If
                End If

                Dim childFarmNodes As TreeNode() = farms.Select(
                    Function(farm As FarmDTO) As TreeNode
                        ' Attributes are matched to farms by FarmId, and the first match wins.
                        Dim farmAttribute As FarmShareAttributesDTO = farmShareAttributesList.Where(Function(farmAttributes) farmAttributes.FarmId = farm.Id).FirstOrDefault()
                        Return generateFarmNode.Invoke(farm, groupSettings, farmAttribute)
                    End Function).ToArray()

                ' Clearing removes the loading child and any farm nodes from an earlier expand, so
                ' each expand shows fresh server data.
                currentNode.Nodes.Clear()
                currentNode.Nodes.AddRange(childFarmNodes)

                frmPleaseWait.Close()
                HideWaitCursor()
                ' Mono scrolls the rows below the node after this handler, copying the farm rows just
                ' painted down over the rows beneath, so the tree is redrawn once that is done.
                TreeCustomerList.BeginInvoke(New MethodInvoker(AddressOf TreeCustomerList.Invalidate))
            End If
        End If

    End Sub

    ''' <summary>
    ''' DoEvents lets the cursor change paint before the blocking API calls that follow; it also
    ''' processes any other queued input meanwhile.
    ''' </summary>
    Public Sub ShowWaitCursor()
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()
    End Sub

    Public Sub HideWaitCursor()
        Me.Cursor = Cursors.Default
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Leaves the tree enabled while the "add your first customer" link is the first node, so that
    ''' link stays clickable.
    ''' </summary>
    Public Sub DisableTree()
        If TreeCustomerList.Nodes(0).Tag.ToString <> "noCustomer" Then
            TreeCustomerList.Enabled = False
            CustomerSearchPanel.Enabled = False
            Me.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Re-enables both the tree and the search panel unconditionally.
    ''' </summary>
    Public Sub EnableTree()
        TreeCustomerList.Enabled = True
        CustomerSearchPanel.Enabled = True
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Expands the selected farm, then checks with CoreSecurity that field capacity remains before
    ''' opening the Add Field form. The subscription request must succeed for that check to run.
    ''' </summary>
    Private Sub FarmContextMenuAddField_Click(sender As Object, e As EventArgs) Handles FarmContextMenuAddField.Click
        Dim selectedCustomerNode As TreeNode = TreeCustomerList.Nodes.Find(CustomerStoreAPI.GetState.selectedCustomer.Id, False).First
        Dim selectedFarmNode As TreeNode = selectedCustomerNode.Nodes.Find(CustomerStoreAPI.GetState.selectedFarm.Id, False).First
        selectedFarmNode.Expand()

        'CONFIRM SUBSCRITPION STATUS ALLOWS TO ADD FIELD
        Dim getSubscriptionResponse = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.subscriptionControllerApi.GetSubscriptionByCompanyId(CoreSecurity.LoggedInUserContext.Company.Id), TreeCustomerList, True, True)
        If getSubscriptionResponse.isSuccessful Then
            Dim company As SubscriptionDTO = getSubscriptionResponse.getData

            If CoreSecurity.checkFieldsInSubscription(0.0, 0.0) Then
                frmMain.MainLayout1.mainView.tabMain.SelectedTab = frmMain.MainLayout1.mainView.tabFieldRecords
                frmMain.MainLayout1.mainView.RecordingLayout.showFormView(New AddFieldForm, "Add Field", {}, True, True)
            End If
        End If
    End Sub

    Private Sub FarmContextMenuEditFarm_Click(sender As Object, e As EventArgs) Handles FarmContextMenuEditFarm.Click
        frmMain.MainLayout1.mainView.tabMain.SelectedTab = frmMain.MainLayout1.mainView.tabFieldRecords
        frmMain.MainLayout1.mainView.RecordingLayout.showFormView(New EditFarmForm, "Edit Farm", {}, True, True)
    End Sub

    Private Sub FieldContextMenuEditField_Click(sender As Object, e As EventArgs) Handles FieldContextMenuEditField.Click
        frmMain.MainLayout1.mainView.tabMain.SelectedTab = frmMain.MainLayout1.mainView.tabFieldRecords
        frmMain.MainLayout1.mainView.RecordingLayout.showFormView(New EditFieldForm, "Edit Field", {}, True, True)
    End Sub

    Private Sub FieldContextMenuDrawBoundary_Click(sender As Object, e As EventArgs) Handles FieldContextMenuDrawBoundary.Click
        frmMain.MainLayout1.mainView.tabMain.SelectedTab = frmMain.MainLayout1.mainView.tabFieldRecords

        Dim selectedField = CustomerStoreAPI.GetState.selectedField

        ' The title uses the ACTUAL size rather than the WORKING size shown in the tree, to three
        ' decimals: 12.3456 gives "North (12.346 ha)". A field with no ACTUAL entry shows 0.000.
        Dim actualSize As FieldSizeDTO = FieldHandler.GetFieldSize(selectedField, FieldSizeDTO.SizeTypeEnum.ACTUAL)
        Dim fieldBoundarySize As String = If(actualSize Is Nothing, 0.0, actualSize.Size).ToString("0.000")
        Dim formTitle As String = selectedField.Name & " (" & fieldBoundarySize & " ha)"

        frmMain.MainLayout1.mainView.RecordingLayout.showFormView(New AddFieldBoundaryForm, formTitle, {}, False, True)
    End Sub

    ''' <summary>
    ''' Importing fields is done from the data exchange tab; this only switches to it.
    ''' </summary>
    Private Sub FarmContextMenuImportField_Click(sender As Object, e As EventArgs) Handles FarmContextMenuImportField.Click
        frmMain.MainLayout1.mainView.tabMain.SelectedTab = frmMain.MainLayout1.mainView.tabDataExchange
    End Sub

    ''' <summary>
    ''' Boundary import likewise only switches to the data exchange tab.
    ''' </summary>
    Private Sub FieldContextMenuImportBoundary_Click(sender As Object, e As EventArgs) Handles FieldContextMenuImportBoundary.Click
        frmMain.MainLayout1.mainView.tabMain.SelectedTab = frmMain.MainLayout1.mainView.tabDataExchange
    End Sub

    ''' <summary>
    ''' Switches to the map and requires at least one working boundary before the sample plan dialog
    ''' opens. After OK, the rotated-grid modes show the first boundary's map and open the grid
    ''' rotation dialog. Other modes refresh the job grid and, in editing mode, select the new job
    ''' and start editing its points.
    ''' </summary>
    Private Sub FieldContextMenuCreateSamplePlan_Click(sender As Object, e As EventArgs) Handles FieldContextMenuCreateSamplePlan.Click
        Dim selectedCustomer = CustomerStoreAPI.GetState.selectedCustomer
        Dim selectedField = CustomerStoreAPI.GetState.selectedField

        Dim workingBoundaries = MapHandler.GetAllWorkingBoundariesForField(selectedCustomer, selectedField)
        frmMain.MainLayout1.mainView.tabMain.SelectedTab = frmMain.MainLayout1.mainView.tabMap

        If workingBoundaries.Count = 0 Then
            MsgBox("Please create a working boundary before creating a sample plan", , "No working boundary")
        Else
            If frmCreateSamplePlan.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Or, not OrElse, evaluates both comparisons; either rotated mode takes this
                ' branch.
                If NewPointJob.CurrentPointMode = NewPointMode.RotatedGrid Or NewPointJob.CurrentPointMode = NewPointMode.RotatedGridWithZoneMap Then
                    Dim boundaries = MapHandler.GetAllWorkingBoundariesForField(selectedCustomer, selectedField)
                    If boundaries IsNot Nothing Then
                        frmMain.MainLayout1.mainView.MainMapDisplay.ClearAllOverlays()
                        frmMain.MainLayout1.mainView.SelectAndShowMap(boundaries.First.Id, True)
                    End If

                    Dim genericBounds = frmMain.MainLayout1.mainView.MainMapDisplay.Map.PointToScreen(New Point(0, 0))
                    genericBounds = Me.PointToClient(genericBounds)
                    frmRotateGrid.dialog.Open(Me)
                Else
                    frmMain.MainLayout1.mainView.UpdateJobGrid()
                    If NewPointJob.CurrentPointMode = NewPointMode.Editing Then
                        frmMain.MainLayout1.mainView.SelectAndShowJob(frmCreateSamplePlan.newPointJobDTO.Id)
                        frmMain.MainLayout1.mainView.StartPointJobEditMode(frmCreateSamplePlan.newPointJobDTO)
                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Because HideSelection is on, the tree hides its own highlight when focus leaves. Setting the
    ''' selected node's colours keeps the selection visible.
    ''' </summary>
    Private Sub MyTreeview_Leave(ByVal sender As Object, e As EventArgs) Handles TreeCustomerList.Leave
        Dim selectedField As FieldDTO = CustomerStoreAPI.GetState.selectedField

        If TreeCustomerList.SelectedNode IsNot Nothing Then
            TreeCustomerList.SelectedNode.BackColor = Color.FromArgb(0, 120, 215)
            TreeCustomerList.SelectedNode.ForeColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Runs before the selection moves, so the flag describes the node being selected when
    ''' AfterSelect and the context menus read it. The previous node gets a white background, and
    ''' black or the store's selected field colour as ForeColor. DrawNode then resets non-field
    ''' nodes that are not unlicensed to black.
    ''' </summary>
    Private Sub MyTreeview_BeforeSelect(ByVal sender As Object, e As TreeViewCancelEventArgs) Handles TreeCustomerList.BeforeSelect
        'Some nodes have gotten unlicensed recently. Lets see if this is one of them
        InteractingWithUnlicensedNode = isNodeUnlicensed(e.Node)
        Dim selectedField As FieldDTO = CustomerStoreAPI.GetState.selectedField
        If TreeCustomerList.SelectedNode IsNot Nothing Then
            TreeCustomerList.SelectedNode.BackColor = Color.White
            TreeCustomerList.SelectedNode.ForeColor = If(selectedField Is Nothing, Color.Black, GetFieldNodeColour(selectedField))
        End If
    End Sub

    ''' <summary>
    ''' Unlicensed fields are grey, and a Nothing flag counts as licensed. With the group's
    ''' highlight setting on, a field with no boundaries and also no map or job files for the
    ''' store's selected customer gets the highlight colour. This queries maps and jobs on every
    ''' call. Every other field is black.
    ''' </summary>
    Private Function GetFieldNodeColour(field As FieldDTO)
        If field.IsUnlicensed Then
            Return DisabledNodeColour
        ElseIf CoreSecurity.GroupSettingsContext.HighlightFieldsWithNoBoundaries AndAlso field.BoundaryCount = 0 Then
            Dim selectedCustomer = CustomerStoreAPI.GetState.selectedCustomer
            Dim maps = MapHandler.GetAllMapFilesForField(selectedCustomer, field, Nothing)
            Dim jobs = JobHandler.GetAllJobFilesForField(selectedCustomer, field, Nothing)
            If maps.Count = 0 AndAlso jobs.Count = 0 Then
                Return Color.FromArgb(215, 105, 63)
            End If
        End If
        Return Color.Black
    End Function

    ''' <summary>
    ''' A working boundary is required, and Nothing or an empty list blocks, before the results
    ''' dialog opens for the store's customer and field.
    ''' </summary>
    Private Sub ViewAddSampleResultsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FieldContextMenuViewAddSampleResults.Click
        Dim selectedCustomer = CustomerStoreAPI.GetState.selectedCustomer
        Dim selectedField = CustomerStoreAPI.GetState.selectedField
        Dim workingBoundaries = MapHandler.GetAllWorkingBoundariesForField(selectedCustomer, selectedField)
        If workingBoundaries Is Nothing OrElse workingBoundaries.Count = 0 Then
            MsgBox("A working boundary is required to process sample results", , "Missing boundary")
            Exit Sub
        End If

        Dim waitForm = New EnterResultsDialog(selectedCustomer, selectedField)
        waitForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Handles MouseMove despite its name. It shows a hand cursor only while the pointer is inside
    ''' the bounds of the "add your first customer" node. Any other node, an empty area or a node
    ''' without a Tag resets the cursor.
    ''' </summary>
    Private Sub TreeCustomerList_NodeMouseHover(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TreeCustomerList.MouseMove
        Dim mouseoverNode As TreeNode = TreeCustomerList.GetNodeAt(e.Location)

        If mouseoverNode Is Nothing OrElse mouseoverNode.Tag Is Nothing OrElse Not mouseoverNode.Tag.ToString = "noCustomer" Then
            Me.Cursor = Me.DefaultCursor
            Exit Sub
        End If

        ' Bounds are inclusive on both edges: for X 10 and Width 120, X from 10 to 130 counts.
        If e.Location.X >= mouseoverNode.Bounds.Location.X AndAlso e.Location.X <= mouseoverNode.Bounds.Location.X + mouseoverNode.Bounds.Width Then
            If e.Location.Y >= mouseoverNode.Bounds.Location.Y AndAlso e.Location.Y <= mouseoverNode.Bounds.Location.Y + mouseoverNode.Bounds.Height Then
                Me.Cursor = Cursors.Hand
                Exit Sub
            End If
        End If

        Me.Cursor = Me.DefaultCursor
    End Sub

    Private Sub TreeCustomerList_MouseLeave(sender As Object, e As EventArgs) Handles TreeCustomerList.MouseLeave
        Me.Cursor = Me.DefaultCursor
    End Sub

    ''' <summary>
    ''' Clears every selection in the store before rebuilding. The search, clear and refresh button
    ''' paths call Render alone and leave the store as it was.
    ''' </summary>
    Private Sub toolCustomerRefresh_Click(sender As Object, e As EventArgs) Handles toolCustomerRefresh.Click
        CustomerStoreAPI.SetState(New CustomerAPIAction(CustomerActionAPIType.CLEAR_ALL, Nothing))
        Render()
    End Sub

    ''' <summary>
    ''' Removes the placeholder on focus, so typing starts from an empty box.
    ''' </summary>
    Private Sub InputSearchBox_GotFocus(sender As Object, e As EventArgs) Handles InputSearchBox.GotFocus
        If InputSearchBox.Text = SearchPlaceholderText Then
            InputSearchBox.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Restores the placeholder when the box is left blank or whitespace-only; getSearchText treats
    ''' both the same way.
    ''' </summary>
    Private Sub InputSearchBox_LostFocus(sender As Object, e As EventArgs) Handles InputSearchBox.LostFocus
        If String.IsNullOrWhiteSpace(InputSearchBox.Text) Then
            InputSearchBox.Text = SearchPlaceholderText
        End If
    End Sub

    Private Sub InputSearchButton_Click(sender As Object, e As EventArgs) Handles InputSearchButton.Click
        Render()
    End Sub

    ''' <summary>
    ''' Handles the search box despite its name: Enter runs the search.
    ''' </summary>
    Private Sub TreeCustomerList_KeyPress(sender As Object, e As KeyPressEventArgs) Handles InputSearchBox.KeyPress
        If e.KeyChar = vbCr Then
            Render()
        End If
    End Sub

    ''' <summary>
    ''' Empties the box before Render, so getSearchText returns Nothing and all the user's customers
    ''' reload. Once the empty box loses focus, LostFocus restores the placeholder.
    ''' </summary>
    Private Sub ClearButton_Click(sender As Object, e As EventArgs) Handles ClearButton.Click
        InputSearchBox.Text = ""
        InputSearchBox.Focus()
        CustomerSearchPanel.Focus()
        Render()
    End Sub

    ''' <summary>
    ''' Re-runs the current search without clearing the store.
    ''' </summary>
    Private Sub RefreshButton_Click(sender As Object, e As EventArgs) Handles RefreshButton.Click
        Render()
    End Sub

    ''' <summary>
    ''' Handles both the farm and the field menu. The flag was set in BeforeSelect when a click last
    ''' moved the selection.
    ''' </summary>
    Private Sub FarmContextMenu_Opened(sender As ContextMenuStrip, e As EventArgs) Handles FarmContextMenu.Opened, FieldContextMenu.Opened
        If InteractingWithUnlicensedNode Then
            ' Closing the menu straight away raises the Closed event. The upgrade
            ' prompt for an unlicensed farm or field is shown there instead of the menu.
            sender.Close()
        End If
    End Sub

    ''' <summary>
    ''' Runs on every close of the farm menu, including after a normal choice; only a flagged node
    ''' gets the upgrade prompt.
    ''' </summary>
    Private Sub FarmContextMenu_Closed(sender As Object, e As ToolStripDropDownClosedEventArgs) Handles FarmContextMenu.Closed
        'Only need to check if unlicensed here.
        If InteractingWithUnlicensedNode Then
            If MessageBox.Show("The number of farms in your BlackBox Core account exceeds the maximum number of farms permitted in your current BlackBox Core Plan." & vbNewLine & vbNewLine &
                                    "Please upgrade your Plan to edit this farm." & vbNewLine & vbNewLine &
                                    "Would you like to do this now?", "Can't edit farm.", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                Dim userId As Long = CoreSecurity.LoggedInUserContext.Id
                Process.Start(BuildConfig.AdminPanelBasePath + "/billing/subscription?userId=" + userId.ToString())
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the field menu, using the working-area message.
    ''' </summary>
    Private Sub FieldContextMenu_Closed(sender As Object, e As ToolStripDropDownClosedEventArgs) Handles FieldContextMenu.Closed
        'Check here if anything involving a field was unlicensed
        If InteractingWithUnlicensedNode Then
            If MessageBox.Show("The total maximum working area permitted in your current BlackBox Core Plan has been exceeded." & vbNewLine & vbNewLine &
                                    "Please upgrade your Plan to edit this field." & vbNewLine & vbNewLine &
                                    "Would you like to do this now?", "Can't edit field.", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                Dim userId As Long = CoreSecurity.LoggedInUserContext.Id
                Process.Start(BuildConfig.AdminPanelBasePath + "/billing/subscription?userId=" + userId.ToString())
            End If
        End If
    End Sub
End Class
