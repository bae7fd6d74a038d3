' A modal dialog that moves the caller's chosen maps and jobs from one field to another field
' picked through three cascading combos (customer, then farm, then field). Each combo is filled
' from a backend query and given a placeholder entry with a Nothing key, and its
' SelectedIndexChanged handler fills or clears the next combo. On confirmation it can first retype
' the destination's existing boundaries to OTHER and add the source field's boundaries to the maps
' being moved. It then moves maps, copies field sizes, moves jobs, clears the customer store and
' re-renders the main customer view.
Imports SolriNo.BlackBoxAPI
Imports Alriria.BlackBoxAPI.Client
Imports Alriria.BlackBoxAPI.Client.Model

Public Class MoveJobsandMapsDialog
    ''' <summary>
    ''' Read at Load and used by buildCustomerName, so it must be set before AddCustomers runs.
    ''' </summary>
    Private groupSettings As GroupSettingsDTO
    ''' <summary>
    ''' The field the maps and jobs come from; AddFields leaves it out of the destination list, and
    ''' ConfirmButton_Click reads its boundaries and sizes.
    ''' </summary>
    Private selectedCustomer As CustomerDTO
    Private selectedFarm As FarmDTO
    Private selectedField As FieldDTO
    ''' <summary>
    ''' The caller's list instance is kept, so boundaries that ConfirmButton_Click appends to it are
    ''' also visible to the caller.
    ''' </summary>
    Private selectedMaps As List(Of MapDTO)
    Private selectedJobs As List(Of JobDTO)
    ''' <summary>
    ''' Reset by ConfirmButton_Click before any retyping, set by changeBoundaryToOther when an
    ''' update fails, and checked before any map or job is moved.
    ''' </summary>
    Private boundaryRetypeFailed As Boolean


    Public Sub New(selectedCustomer As CustomerDTO, selectedFarm As FarmDTO, selectedField As FieldDTO, selectedMaps As List(Of MapDTO), selectedJobs As List(Of JobDTO))
        MyBase.New()
        'This call is required by the designer.
        InitializeComponent()
        Me.selectedCustomer = selectedCustomer
        Me.selectedFarm = selectedFarm
        Me.selectedField = selectedField
        Me.selectedMaps = selectedMaps
        Me.selectedJobs = selectedJobs
    End Sub

    Private Sub MoveFieldDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Must come before AddCustomers, because building the customer display names reads these
        ' settings.
        groupSettings = CoreSecurity.GroupSettingsContext
        ShowWaitCursor()
        AddCustomers()
        HideWaitCursor()
    End Sub

    Private Sub AddCustomers()
        ' Customers are queried across every team of the logged-in user; a page of size
        ' Integer.MaxValue fetches them all in one request.
        Dim teamsList As List(Of Long) = CoreSecurity.LoggedInUserContext.Teams.Select(Function(team) team.Id).ToList()

        Dim pageable = New Pageable(0, Integer.MaxValue)
        Dim customerResponse As APIResponsePayload(Of PageCustomerDTO) = ExceptionHandling.HandleRequest(Function() customerControllerApi.QueryCustomersByTeamId(teamsList, pageable, Nothing))
        Dim customers As List(Of CustomerDTO)
        If customerResponse.isSuccessful Then
            customers = customerResponse.getData.Content

            CustomerCombo.DisplayMember = "Value"
            CustomerCombo.ValueMember = "Key"

            ' add customers to the customer combo
            Dim customerComboItems As HashSet(Of KeyValuePair(Of CustomerDTO, String)) = New HashSet(Of KeyValuePair(Of CustomerDTO, String))
            For Each customer As CustomerDTO In customers
                ' The HashSet drops only pairs whose customer and display text both compare equal.
                customerComboItems.Add(New KeyValuePair(Of CustomerDTO, String)(customer, buildCustomerName(customer)))
            Next

            ' sort combobox items alphabetically
            Dim sortedCustomerComboItems As List(Of KeyValuePair(Of CustomerDTO, String)) = customerComboItems.OrderBy(Function(v) v.Value).ToList
            ' Index 0 holds a placeholder with a Nothing key; the selection handlers treat a
            ' Nothing key as no selection.
            sortedCustomerComboItems.Insert(0, New KeyValuePair(Of CustomerDTO, String)(Nothing, "Please select a customer"))
            ' Assigning DataSource, and then SelectedItem, raises SelectedIndexChanged, which
            ' fills the farm combo and, in turn, the field combo.
            CustomerCombo.DataSource = sortedCustomerComboItems
            ' Pre-selects the entry whose Id matches the customer the dialog was opened with; the
            ' null check skips the placeholder.
            CustomerCombo.SelectedItem = sortedCustomerComboItems.FirstOrDefault(Function(customer) customer.Key IsNot Nothing AndAlso customer.Key.Id.Equals(selectedCustomer.Id))
        End If
    End Sub

    Private Function buildCustomerName(customer As CustomerDTO) As String
        Dim customerRefBuilder = ""
        ' For example, ReferenceId "C12" and Name "Smith" give "C12 - Smith"; with the setting
        ' off, no external link or an empty reference, the result is just "Smith".
        If groupSettings.DisplayCustomerReferenceInTree AndAlso customer.ExternalLink IsNot Nothing AndAlso Not customer.ExternalLink.ReferenceId.Equals("") Then
            customerRefBuilder = $"{customer.ExternalLink.ReferenceId} - "
        End If
        Return $"{customerRefBuilder}{customer.Name}"
    End Function

    Private Sub CustomerCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CustomerCombo.SelectedIndexChanged

        ' SelectedItem is an Object, so Key is resolved by late binding on the KeyValuePair.
        Dim customer As CustomerDTO = CustomerCombo.SelectedItem.Key

        If customer IsNot Nothing Then
            ShowWaitCursor()
            AddFarms(customer)
            HideWaitCursor()
            FarmCombo.Enabled = True
        Else
            ' DataSource is cleared before Items.Clear because a ComboBox does not allow its Items
            ' collection to be changed while a DataSource is bound.
            FarmCombo.DataSource = Nothing
            FarmCombo.SelectedIndex = -1
            FarmCombo.Items.Clear()
            FarmCombo.Enabled = False
        End If
    End Sub

    Private Sub AddFarms(currentCustomer As CustomerDTO)

        Dim farmComboItems As HashSet(Of KeyValuePair(Of FarmDTO, String)) = New HashSet(Of KeyValuePair(Of FarmDTO, String))

        Dim teamsList As List(Of Long) = CoreSecurity.LoggedInUserContext.Teams.Select(Function(team) team.Id).ToList()

        Dim pageable = New Pageable(0, Integer.MaxValue)
        ' Farms are fetched using the customer's team Id together with the customer Id.
        Dim farmsResponse As APIResponsePayload(Of List(Of FarmDTO)) = ExceptionHandling.HandleRequest(Function() farmControllerApi.GetFarmsByCustomerId(currentCustomer.Team.Id, currentCustomer.Id))
        Dim farms As List(Of FarmDTO)
        If farmsResponse.isSuccessful Then
            farms = farmsResponse.getData
            FarmCombo.DisplayMember = "Value"
            FarmCombo.ValueMember = "Key"

            ' The farm to pre-select comes from the customer store's current state, not from the
            ' farm passed to the constructor.
            Dim currentFarm As FarmDTO = CustomerStoreAPI.GetState().selectedFarm

            For Each farm As FarmDTO In farms
                farmComboItems.Add(New KeyValuePair(Of FarmDTO, String)(farm, farm.Name))
            Next

            ' sort combobox items alphabetically
            Dim sortedFarmComboItems As List(Of KeyValuePair(Of FarmDTO, String)) = farmComboItems.OrderBy(Function(v) v.Value).ToList
            sortedFarmComboItems.Insert(0, New KeyValuePair(Of FarmDTO, String)(Nothing, "Please select a farm"))
            FarmCombo.DataSource = sortedFarmComboItems
            FarmCombo.SelectedItem = sortedFarmComboItems.FirstOrDefault(Function(farm) farm.Key IsNot Nothing AndAlso farm.Key.Id.Equals(currentFarm.Id))


        End If
    End Sub

    Private Sub FarmCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FarmCombo.SelectedIndexChanged

        Dim customer As CustomerDTO = CustomerCombo.SelectedItem.Key
        Dim farm = FarmCombo.SelectedItem

        ' Checks both the item and its Key, so choosing the farm placeholder clears and disables
        ' the field combo.
        If customer IsNot Nothing AndAlso farm IsNot Nothing AndAlso farm.key IsNot Nothing Then
            ShowWaitCursor()
            AddFields(customer, farm.Key)
            HideWaitCursor()
            FieldCombo.Enabled = True
        Else
            FieldCombo.DataSource = Nothing
            FieldCombo.SelectedIndex = -1
            FieldCombo.Items.Clear()
            FieldCombo.Enabled = False
        End If
    End Sub

    Private Sub AddFields(currentCustomer As CustomerDTO, currentFarm As FarmDTO)

        Dim fieldComboItems As HashSet(Of KeyValuePair(Of FieldDTO, String)) = New HashSet(Of KeyValuePair(Of FieldDTO, String))

        Dim pageable = New Pageable(0, Integer.MaxValue)
        Dim fieldsResponse As APIResponsePayload(Of List(Of FieldDTO)) = ExceptionHandling.HandleRequest(Function() fieldControllerApi.GetFieldsByFarmId(currentCustomer.Team.Id, currentFarm.Id))
        Dim fields As List(Of FieldDTO)
        If fieldsResponse.isSuccessful Then

            fields = fieldsResponse.getData
            FieldCombo.DisplayMember = "Value"
            FieldCombo.ValueMember = "Key"

            For Each field As FieldDTO In fields
                ' The source field is left out so the maps and jobs cannot be moved onto the field
                ' they already belong to.
                If (Not field.Id.Equals(selectedField.Id)) Then
                    fieldComboItems.Add(New KeyValuePair(Of FieldDTO, String)(field, field.Name))
                End If
            Next

            ' sort combobox items alphabetically
            Dim sortedFieldComboItems As List(Of KeyValuePair(Of FieldDTO, String)) = fieldComboItems.OrderBy(Function(v) v.Value).ToList

            sortedFieldComboItems.Insert(0, New KeyValuePair(Of FieldDTO, String)(Nothing, "Please select a field"))
            ' No field is pre-selected, so the placeholder stays at index 0 and the confirm button
            ' stays disabled until the user picks a field.
            FieldCombo.DataSource = sortedFieldComboItems

        End If
    End Sub

    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelButton.Click
        Me.Close()
    End Sub

    Private Sub ConfirmButton_Click(sender As Object, e As EventArgs) Handles ConfirmButton.Click

        ' Index 0 is the placeholder, so only a real destination field passes.
        If FieldCombo.SelectedIndex > 0 Then
            Dim confirmed = MsgBox("You are about to transfer the maps and jobs to " + FieldCombo.SelectedItem.Value + ". Are you sure you want to save this change?", MsgBoxStyle.YesNo, "Change Customer?")
            ' With a Yes/No box, anything other than No goes ahead.
            If confirmed <> MsgBoxResult.No Then
                ShowWaitCursor()

                Dim currentCustomer As CustomerDTO = CustomerCombo.SelectedItem.Key
                Dim currentField As FieldDTO = FieldCombo.SelectedItem.key

                ' Latest boundary maps of the source field, of every boundary type; the blocks
                ' below pick out the working boundary and the field boundary by MapType.
                Dim workingBoundaries As List(Of MapDTO) = MapHandler.GetLatestBoundaryMapFilesForField(selectedCustomer, selectedField)


                ' Latest boundary maps of the destination field, read before anything is moved, so
                ' only boundaries that were already there get retyped.
                Dim fieldBoundaries As List(Of MapDTO) = MapHandler.GetLatestBoundaryMapFilesForField(currentCustomer, currentField)
                boundaryRetypeFailed = False
                ' If the check box of the working boundary to move is checked
                If IncludeWorkingBoundaryCheckBox.Checked Then
                    ' Destination working boundaries are retyped to OTHER before the source's
                    ' working boundary is moved in, so they do not sit beside it under the same
                    ' type.
                    Dim boundariesToMove As List(Of MapDTO) = fieldBoundaries.Where(Function(map) map.MapType = MapDTO.MapTypeEnum.WORKINGBOUNDARY).ToList
                    For Each boundary In boundariesToMove
                        changeBoundaryToOther(currentCustomer.Team.Id, boundary)
                    Next

                    Dim boundaryToRemove As MapDTO = workingBoundaries.Find(Function(map) map.MapType = MapDTO.MapTypeEnum.WORKINGBOUNDARY)
                    If boundaryToRemove IsNot Nothing Then
                        ' The source boundary joins the map move below rather than being moved on
                        ' its own.
                        selectedMaps.Add(boundaryToRemove)
                    End If

                End If

                ' If the check box of the field boundary to move is checked
                If IncludeFieldBoundaryCheckBox.Checked Then
                    Dim boundariesToMove As List(Of MapDTO) = fieldBoundaries.Where(Function(map) map.MapType = MapDTO.MapTypeEnum.BOUNDARY).ToList
                    For Each boundary In boundariesToMove
                        changeBoundaryToOther(currentCustomer.Team.Id, boundary)
                    Next

                    Dim boundaryToRemove As MapDTO = workingBoundaries.Find(Function(map) map.MapType = MapDTO.MapTypeEnum.BOUNDARY)
                    If boundaryToRemove IsNot Nothing Then
                        selectedMaps.Add(boundaryToRemove)
                    End If

                End If



                ' Stops before any map or job move when any retype failed.
                If boundaryRetypeFailed Then
                    HideWaitCursor()
                    Exit Sub
                End If

                Dim mapIdlist As List(Of Long) = selectedMaps.Select(Function(map) map.Id).ToList
                ' move the maps
                If mapIdlist.Count > 0 Then
                    Dim success = ExceptionHandling.HandleRequest(Function() MapControllerApi.MoveMapsToField(currentCustomer.Team.Id, currentField.Id, mapIdlist))
                    If Not success.isSuccessful Then
                        HideWaitCursor()
                        Exit Sub
                    End If
                    ' Field sizes are copied only inside this branch, so they are updated only
                    ' when at least one map was moved.
                    If IncludeWorkingBoundaryCheckBox.Checked Then
                        Dim size = FieldHandler.GetFieldSize(selectedField, FieldSizeDTO.SizeTypeEnum.WORKINGBOUNDARY)
                        If size IsNot Nothing Then
                            Dim updateResponse = FieldHandler.UpdateWorkingFieldSize(size.Size, currentCustomer, currentField)
                            If updateResponse IsNot Nothing Then
                                ' currentField is replaced by the field returned from the update,
                                ' so the field-size update and the job move after it use that
                                ' returned object.
                                currentField = updateResponse.getData
                            End If
                        End If
                    End If

                    If IncludeFieldBoundaryCheckBox.Checked Then
                        Dim size = FieldHandler.GetFieldSize(selectedField, FieldSizeDTO.SizeTypeEnum.BOUNDARY)
                        If size IsNot Nothing Then
                            FieldHandler.UpdateFieldSize(size.Size, currentCustomer, currentField)
                        End If
                    End If

                End If
                Dim jobIdlist As List(Of Long) = selectedJobs.Select(Function(job) job.Id).ToList
                ' move the jobs
                If jobIdlist.Count > 0 Then
                    ' Jobs move only after maps succeeded; a failed map move exits before this
                    ' point.
                    Dim success = ExceptionHandling.HandleRequest(Function() jobControllerApi.MoveJobsToField(currentCustomer.Team.Id, currentField.Id, jobIdlist))
                    If Not success.isSuccessful Then
                        HideWaitCursor()
                        Exit Sub
                    End If
                End If
                'Call to reload the data for the map
                CustomerStoreAPI.SetState(New CustomerAPIAction(CustomerActionAPIType.CLEAR_ALL, Nothing))
                ' After the store is cleared, the main customer view is re-rendered so it reloads
                ' the data.
                frmMain.MainLayout1.mainView.CustomerView.Render()
                HideWaitCursor()
                Me.Close()
            End If


        Else
            Exit Sub
        End If
    End Sub

    Private Sub changeBoundaryToOther(teamId As Long, boundary As MapDTO)

        ' The map's id, name, creation date and _Version are carried over; only the type changes
        ' to OTHER. A failed update is recorded in boundaryRetypeFailed.
        Dim updatedMapDto As UpdateMapDTO = New UpdateMapDTO(Nothing, Nothing, Nothing, Nothing, Nothing, boundary.Id, Nothing, boundary.Name, Nothing, Nothing)
        updatedMapDto.MapType = UpdateMapDTO.MapTypeEnum.OTHER
        updatedMapDto.CreationDate = boundary.CreationDate
        updatedMapDto._Version = boundary._Version
        ' Sends the count of the map's existing files, or 0 when MapFiles is Nothing.
        updatedMapDto.FilesToUpload = If(boundary.MapFiles Is Nothing, 0, boundary.MapFiles.Count)

        ' The update goes out under the destination customer's team Id passed in by the caller.
        Dim updateResponse = ExceptionHandling.HandleRequest(Function() MapControllerApi.UpdateMap(teamId, boundary.Id, updatedMapDto))
        If Not updateResponse.isSuccessful Then
            boundaryRetypeFailed = True
        End If
    End Sub

    Private Sub FieldCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FieldCombo.SelectedIndexChanged
        ' enable save/close buttons
        With ConfirmButton
            ' Enabled only for a real field; the placeholder at index 0 or no selection (-1)
            ' disables it.
            .Enabled = (FieldCombo.SelectedIndex > 0)
            If .Enabled Then
                .ForeColor = Color.White
                .FlatAppearance.BorderSize = 0
                .BackColor = Color.FromArgb(41, 78, 160)
                .FlatAppearance.MouseOverBackColor = Color.FromArgb(16, 46, 102)
            Else
                ' The disabled look uses grey text, a grey background with the same grey on hover,
                ' and a 2-pixel border in the enabled blue.
                .ForeColor = Color.FromArgb(191, 191, 191)
                .FlatAppearance.BorderSize = 2
                .FlatAppearance.BorderColor = Color.FromArgb(41, 78, 160)
                .BackColor = Color.FromArgb(230, 230, 230)
                .FlatAppearance.MouseOverBackColor = Color.FromArgb(230, 230, 230)
            End If
        End With
    End Sub

    Public Sub ShowWaitCursor()
        Me.Cursor = Cursors.WaitCursor
        ' DoEvents lets the form repaint with the wait cursor before the blocking backend calls
        ' that follow, and it also handles any other pending window messages.
        Application.DoEvents()
    End Sub

    Public Sub HideWaitCursor()
        Me.Cursor = Cursors.Default
        Application.DoEvents()
    End Sub

End Class
