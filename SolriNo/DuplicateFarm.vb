' Copies the selected farm into a new farm under the same customer. Each of its fields is copied
' too, optionally with the field's first working boundary and its latest sample job plus that
' job's zone map. The field operators ticked in the list are then allocated to each new job. A
' pair of filter links switches the list between operators of the customer's own team and
' operators on the other side of a data share. Ticked user ids gather in a form-level list that
' survives switching filters. Each helper calls the API through ExceptionHandling.HandleRequest
' and returns Nothing on failure, which the save loop checks in turn.
Imports System.IO
Imports Boxed.Mapping
Imports GeoJSON.Net.Geometry
Imports GMap.NET
Imports Alriria.BlackBoxAPI.Client
Imports Alriria.BlackBoxAPI.Client.Model
Imports Alriria.Libraries.PWXML.Win32

Public Class DuplicateFarm
  ''' <summary>
  ''' The enum names, turned into strings with ToString, are stored as each filter link's Tag, and
  ''' LinkClicked compares against those strings to decide which list to load.
  ''' </summary>
  Private Enum OperatorSelectionEnum
    MY_OPS
    OTHER_OPS
  End Enum

  ''' <summary>
  ''' Ids of the operators ticked under either filter. populateFieldOps reads it to restore ticks
  ''' after the list is rebuilt, and AllocateJob sends the whole list for every new sample job.
  ''' </summary>
  Private selectedFieldOps = New List(Of Long)
  Private infoText = "Only the latest sample job will be duplicated for each field." & vbNewLine &
                     "If the latest job has been completed, the new sample job will be" & vbNewLine &
                     "converted to a planned job with today's date."

  ''' <summary>
  ''' Renders the two filter links and wires each to LinkClicked before any selection is made. It
  ''' may hide the "Other" link, then selects the first link and loads its operator list.
  ''' </summary>
  Private Sub DuplicateFarm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    InfoToolTip.SetToolTip(InfoPictureBox, infoText)

    Dim operatorSelectionOptions = New Dictionary(Of String, String) From {
            {"My Field Operators", OperatorSelectionEnum.MY_OPS.ToString()},
            {"Other Field Operators", OperatorSelectionEnum.OTHER_OPS.ToString()}
        }
    OperatorViews.Render(operatorSelectionOptions)
    OperatorViews.Margin = New Padding(0)

    Dim filterLinks = OperatorViews.GetFilterLinks()
    filterLinks.ToList().ForEach(Sub(filterLink)
                                   AddHandler filterLink.LinkClicked, AddressOf LinkClicked
                                 End Sub)
    ' The share lookup runs only when the selected farm did not itself arrive through a share. If
    ' the request fails or the farm is shared with no team, there are no recipient operators to
    ' offer, so the OTHER_OPS link is hidden.
    If CustomerStoreAPI.GetState().selectedFarmDataShareInfo Is Nothing Then
      Dim customer = CustomerStoreAPI.GetState().selectedCustomer
      Dim selectedFarm = CustomerStoreAPI.GetState().selectedFarm

      Dim customerId = customer.Team.Id

      Dim dataShareFarmsResp = ExceptionHandling.HandleRequest(Function()
                                                                 Return BlackBoxAPI.dataShareApi.GetDataSharesForFarm(customerId, selectedFarm.Id)
                                                               End Function, Nothing, True, True)
      If Not dataShareFarmsResp.isSuccessful OrElse dataShareFarmsResp.getData.Count = 0 Then
        filterLinks.Where(Function(link) link.Tag = OperatorSelectionEnum.OTHER_OPS.ToString()).First().Visible = False
      End If
    End If

    OperatorViews.ResetFilterLinks()
    ' Selecting the first link in the filter control does not, on the shown code, fill the list,
    ' so the form's own handler is also called to load operators for that first link.
    OperatorViews.LinkClicked(filterLinks.First(), Nothing)
    LinkClicked(filterLinks.First(), Nothing)
  End Sub

  ''' <summary>
  ''' Handles both links. It branches on the filter control's currently selected link rather than on
  ''' sender, and clears AllocatedUserList before refilling it, so switching filters never stacks
  ''' the two lists.
  ''' </summary>
  Private Sub LinkClicked(sender As LinkLabel, e As LinkLabelLinkClickedEventArgs)
    If OperatorViews.getSelectedLink().Tag = OperatorSelectionEnum.MY_OPS.ToString() Then
      ShowWaitCursor()
      AllocatedUserList.Controls.Clear()
      Dim fieldOpsResp = getAllFieldOpsForCustomer()
      If fieldOpsResp.isSuccessful Then
        ' The own-team call returns a page object, so the user list is read from Content; the
        ' share calls return a plain list.
        populateFieldOps(fieldOpsResp.getData.Content)
        HideWaitCursor()
        Return
      End If
      HideWaitCursor()
    ElseIf OperatorViews.getSelectedLink().Tag = OperatorSelectionEnum.OTHER_OPS.ToString() Then
      ShowWaitCursor()
      Dim fieldOpsResp As APIResponsePayload(Of List(Of AppUserDTO))
      AllocatedUserList.Controls.Clear()
      ' A farm received through a share lists the sharer's operators, and a farm owned here lists
      ' the operators of teams it is shared with.
      If CustomerStoreAPI.GetState().selectedFarmDataShareInfo Is Nothing Then
        fieldOpsResp = getAllFieldOpsForSharer()
      Else
        fieldOpsResp = getAllFieldOpsForRecipient()
      End If
      ' getAllFieldOpsForSharer returns Nothing when the share lookup fails, so the response is
      ' null-checked before isSuccessful is read.
      If fieldOpsResp IsNot Nothing AndAlso fieldOpsResp.isSuccessful Then
        populateFieldOps(fieldOpsResp.getData)
      End If
      HideWaitCursor()
    End If
  End Sub

  Private Function getAllFieldOpsForCustomer() As APIResponsePayload(Of PageAppUserDTO)
    Dim recipientFarmDataShareInfo = CustomerStoreAPI.GetState().selectedFarmDataShareInfo
    Dim customer = CustomerStoreAPI.GetState().selectedCustomer

    ' For a farm received through a share, "my" operators belong to the team it was shared with
    ' (TeamSharedWithId), not to the customer's own team.
    Dim teamId = If(recipientFarmDataShareInfo Is Nothing, customer.Team.Id, recipientFarmDataShareInfo.TeamSharedWithId)

    Dim sortByFirstName As String = "firstName,asc"
    Dim sortByLastName As String = "lastName,asc"

    Dim sortParams As New List(Of String)
    sortParams.Add(sortByFirstName)
    sortParams.Add(sortByLastName)
    ' Requests a single page of up to 1000 users sorted by first name, then last name, so users
    ' beyond that first page are not listed.
    Dim pageable As New Pageable(Page:=0, Size:=1000, Sort:=sortParams)
    Return ExceptionHandling.HandleRequest(Function()
                                             Return BlackBoxAPI.appUserControllerApi.GetUsersInTeam(teamId, pageable, "com.alririagps.blackboxapi.model.appuser.AppUserDTO")
                                           End Function, Nothing, True, True)
  End Function

  ''' <summary>
  ''' Finds every share of the selected farm and asks for the field operators of all recipient teams
  ''' in one call. For example, shares to teams 7 and 9 produce the id list {7, 9}.
  ''' </summary>
  Private Function getAllFieldOpsForSharer() As APIResponsePayload(Of List(Of AppUserDTO))
    Dim customer = CustomerStoreAPI.GetState().selectedCustomer
    Dim selectedFarm = CustomerStoreAPI.GetState().selectedFarm
    Dim recipientTeamId = customer.Team.Id

    Dim dataShareFarmsResp = ExceptionHandling.HandleRequest(Function()
                                                               Return BlackBoxAPI.dataShareApi.GetDataSharesForFarm(recipientTeamId, selectedFarm.Id)
                                                             End Function, Nothing, True, True)

    If Not dataShareFarmsResp.isSuccessful Then
      Return Nothing
    Else
      Dim dataShareFarms = dataShareFarmsResp.getData
      Dim recipientTeamIds = dataShareFarms.Select(Function(DataShare) DataShare.TeamSharedWithId).ToList()
      Return ExceptionHandling.HandleRequest(Function()
                                               Return BlackBoxAPI.appUserControllerApi.GetFieldOperatorsForTeamIds(recipientTeamIds)
                                             End Function, Nothing, True, True)
    End If
  End Function

  ''' <summary>
  ''' On the recipient side, the "other" operators are those of the customer's own team, requested
  ''' as a one-element id list.
  ''' </summary>
  Private Function getAllFieldOpsForRecipient() As APIResponsePayload(Of List(Of AppUserDTO))
    Dim customer = CustomerStoreAPI.GetState().selectedCustomer
    Dim selectedFarm = CustomerStoreAPI.GetState().selectedFarm
    Dim customerId = customer.Team.Id
    Return ExceptionHandling.HandleRequest(Function()
                                             Return BlackBoxAPI.appUserControllerApi.GetFieldOperatorsForTeamIds(New List(Of Long) From {customerId})
                                           End Function, Nothing, True, True)
  End Function

  ''' <summary>
  ''' Keeps only enabled users whose roles include FIELDOP. Checked is set before the handler is
  ''' attached, so restoring a tick from selectedFieldOps does not fire CheckBox_CheckedChanged or
  ''' add the id a second time. Tag carries the whole DTO so the handler can read its Id.
  ''' </summary>
  Private Sub populateFieldOps(fieldOpsForCustomer As List(Of AppUserDTO))
    Dim fieldOps =
            fieldOpsForCustomer.FindAll(Function(user) _
                user.Roles.Select(Function(role) role.Name).ToList().Contains(Role.NameEnum.FIELDOP) AndAlso user.Enabled)
    Dim userCheckBoxes =
            fieldOps.Select(Function(fieldOp)
                              Dim newCheckBox = New CheckBox()
                              newCheckBox.Checked = selectedFieldOps.Contains(fieldOp.Id)
                              newCheckBox.Text = fieldOp.FirstName + " " + fieldOp.LastName
                              newCheckBox.Tag = fieldOp
                              AddHandler newCheckBox.CheckedChanged, AddressOf CheckBox_CheckedChanged
                              Return newCheckBox
                            End Function).ToArray()

    AllocatedUserList.Controls.AddRange(userCheckBoxes)
  End Sub

  ''' <summary>
  ''' Keeps selectedFieldOps in step with each tick. Remove drops only the first matching id, which
  ''' is enough because ticks are added once per change.
  ''' </summary>
  Private Sub CheckBox_CheckedChanged(sender, e)
    Dim fieldOp As AppUserDTO = sender.tag
    If sender.Checked Then
      selectedFieldOps.Add(fieldOp.Id)
    Else
      selectedFieldOps.Remove(fieldOp.Id)
    End If
  End Sub

  Private Sub getAllocatedFieldOpsForJob(jobId As Long)
    Dim customer = CustomerStoreAPI.GetState().selectedCustomer
    Dim allocatedFieldOpsForJobResp = ExceptionHandling.HandleRequest(Function()
                                                                        Return BlackBoxAPI.jobUserAllocationControllerApi.GetAllocatedUsersForJob(customer.Team.Id, jobId)
                                                                      End Function, Nothing, True, True)

    If allocatedFieldOpsForJobResp.isSuccessful Then
      allocatedFieldOpsForJobResp.getData.ForEach(Sub(fieldOp) selectedFieldOps.Add(fieldOp.Id))
    End If

  End Sub

  ''' <summary>
  ''' DoEvents lets the cursor change paint before the blocking API calls that follow on the UI
  ''' thread.
  ''' </summary>
  Sub ShowWaitCursor()
    Me.Cursor = Cursors.WaitCursor
    Application.DoEvents()
  End Sub

  Sub HideWaitCursor()
    Me.Cursor = Cursors.Default
    Application.DoEvents()
  End Sub

  Private Sub ShowError(errorMessage As String)
    ErrorLabel.Text = errorMessage
    ErrorLabel.Visible = True
  End Sub

  ''' <summary>
  ''' Runs the checks in order: empty, longer than 30 characters, bad characters. Only the first
  ''' failure is shown in ErrorLabel, and False stops the save.
  ''' </summary>
  Private Function Form_IsValid()

    If FormValidation.isInputEmpty(NewFarmNameTextBox.Text) Then

      ShowError("Please enter a Farm Name")
      Return False

    ElseIf FormValidation.isInputTooLong(NewFarmNameTextBox.Text, 30) Then

      ShowError("Farm name must not exceed 30 characters")
      Return False

    ElseIf FormValidation.isInvalidCustomerFarmFieldName(NewFarmNameTextBox.Text) Then

      ShowError("Farm name must not contain bad characters")
      Return False

    End If

    Return True
  End Function

  ''' <summary>
  ''' Copies the source farm's address field by field into the creation DTO, passing Nothing as the
  ''' sixth argument. A farm without an address yields Nothing.
  ''' </summary>
  Private Function BuildAddress(farm As FarmDTO) As NewAddressDTO
    If Not farm.Address Is Nothing Then
      Return New NewAddressDTO(farm.Address.AddressLine1, farm.Address.AddressLine2, farm.Address.City,
                      farm.Address.Country, farm.Address.County, Nothing, farm.Address.PostCode)
    End If
    Return Nothing
  End Function

  ''' <summary>
  ''' Builds the new farm from the old one's address and country plus the cleaned name from
  ''' NewFarmNameTextBox. Contact strings that are empty become Nothing, and a telephone number is
  ''' sent as a "GB" number. After the add, the customer is fetched again so the tree node and the
  ''' selected-farm state reflect the server. If that fetch fails, Nothing is returned even though
  ''' the farm has already been created.
  ''' </summary>
  Private Function DuplicateFarm(customer As CustomerDTO, farm As FarmDTO) As FarmDTO

    Dim newFarm = New NewFarmDTO(BuildAddress(farm), Nothing, farm.Country, 0, 0, Nothing, Nothing,
                                 If(NewFarmNameTextBox.Text.Equals(""), Nothing, FileHelper.CleanString(NewFarmNameTextBox.Text)), Nothing)

    If Not farm.Contact Is Nothing Then
      newFarm.Contact = New NewContactDTO(If(farm.Contact.ContactName = "", Nothing, farm.Contact.ContactName), If(farm.Contact.Email = "", Nothing, farm.Contact.Email), Nothing, Nothing, If(farm.Contact.Telephone = "", Nothing, New NewPhoneNumberDTO("GB", farm.Contact.Telephone)))
    End If

    Dim addFarmResp = ExceptionHandling.HandleRequest(Function()
                                                        Return BlackBoxAPI.farmControllerApi.AddFarm(customer.Team.Id, customer.Id, newFarm)
                                                      End Function, Nothing, True, True)

    If Not addFarmResp.isSuccessful Then
      Return Nothing
    End If

    Dim addFarm = addFarmResp.getData
    Dim getCustomerResp = ExceptionHandling.HandleRequest(Function()
                                                            Return BlackBoxAPI.customerControllerApi.GetCustomerById(customer.Team.Id, customer.Id)
                                                          End Function, Nothing, True, True)

    If Not getCustomerResp.isSuccessful Then
      Return Nothing
    End If

    ' Add farm to local customer
    frmMain.MainLayout1.mainView.CustomerView.updateCustomerNode(getCustomerResp.getData)
    ' Update the currently selected farm
    CustomerStoreAPI.SetState(New CustomerAPIAction(CustomerActionAPIType.UPDATE_SELECTED_FARM, New CustomerAPIPayload(getCustomerResp.getData(), addFarm)))

    ' The farm node is added only after the customer node and store state are updated, and it is
    ' built from the freshly fetched customer.
    frmMain.MainLayout1.mainView.CustomerView.addFarmNodeToCustomer(getCustomerResp.getData(), addFarm, CoreSecurity.GroupSettingsContext)

    Return addFarm

  End Function

  ''' <summary>
  ''' Copies the name, map reference, areas and soil ids; a missing soil type or texture becomes id
  ''' 0. Areas come from FieldSizes by type. For example, sizes [FIELD 12.5] give FieldArea 12.5 and
  ''' FieldWorkArea 0, because no WORKING entry exists.
  ''' </summary>
  Private Function DuplicateField(customer As CustomerDTO, newFarm As FarmDTO, field As FieldDTO) As FieldDTO

    Dim newField = New NewFieldDTO(Nothing, 0, Nothing, Nothing, Nothing, Nothing, If(field.Name.Equals(""), Nothing, FileHelper.CleanString(field.Name)), Nothing, 0, 0)

    Dim FieldSize As FieldSizeDTO = field.FieldSizes.Where(Function(size) size.SizeType = FieldSizeDTO.SizeTypeEnum.FIELD).FirstOrDefault()
    Dim FieldWorkSize As FieldSizeDTO = field.FieldSizes.Where(Function(size) size.SizeType = FieldSizeDTO.SizeTypeEnum.WORKING).FirstOrDefault()

    newField.MapReference = If(field.MapReference = "", Nothing, field.MapReference)
    newField.FieldArea = If(FieldSize IsNot Nothing, FieldSize.Size, 0)
    newField.FieldWorkArea = If(FieldWorkSize IsNot Nothing, FieldWorkSize.Size, 0)
    newField.SoilTypeId = If(field.SoilType Is Nothing, 0, field.SoilType.Id)
    newField.SoilTextureId = If(field.SoilTexture Is Nothing, 0, field.SoilTexture.Id)

    Dim addFieldResp = ExceptionHandling.HandleRequest(Function()
                                                         Return BlackBoxAPI.fieldControllerApi.AddField(customer.Team.Id, newFarm.Id, newField)
                                                       End Function, Nothing, True, True)

    If Not addFieldResp.isSuccessful Then
      Return Nothing
    End If

    Dim addField = addFieldResp.getData()
    Dim getCustomerResp = ExceptionHandling.HandleRequest(Function()
                                                            Return BlackBoxAPI.customerControllerApi.GetCustomerById(customer.Team.Id, customer.Id)
                                                          End Function, Nothing, True, True)
    If Not getCustomerResp.isSuccessful Then
      Return Nothing
    End If

    ' The farm is fetched again after the field add so the farm node and selected-field state
    ' include the new field.
    Dim getFarmResp = ExceptionHandling.HandleRequest(Function()
                                                        Return BlackBoxAPI.farmControllerApi.GetFarmById(customer.Team.Id, newFarm.Id)
                                                      End Function, Nothing, True, True)

    If Not getFarmResp.isSuccessful Then
      Return Nothing
    Else
      ' Add field to local customer
      frmMain.MainLayout1.mainView.CustomerView.updateCustomerNode(getCustomerResp.getData)
      frmMain.MainLayout1.mainView.CustomerView.updateFarmNode(getCustomerResp.getData, getFarmResp.getData)
      ' Update the currently selected field
      CustomerStoreAPI.SetState(New CustomerAPIAction(CustomerActionAPIType.UPDATE_SELECTED_FIELD, New CustomerAPIPayload(getCustomerResp.getData, getFarmResp.getData, addField)))

      frmMain.MainLayout1.mainView.CustomerView.addFieldNodeToFarm(getCustomerResp.getData, getFarmResp.getData, addField, CoreSecurity.GroupSettingsContext)

      ' For a customer received through a share, the sync status shown on the customer, farm and
      ' new field nodes is refreshed. The new field may not yet appear in the farm's share
      ' attributes, so ?. passes Nothing as its status.
      If getCustomerResp.getData.FromShare Then
        Dim customerShareAttributes = DataShareUtils.getCustomerShareAttributesForDataShare(getCustomerResp.getData)
        frmMain.MainLayout1.mainView.CustomerView.
                updateCustomerNodeSharedSynced(getCustomerResp.getData, customerShareAttributes.SyncStatus)

        Dim farmShareAttributes = DataShareUtils.getFarmShareAttributesForDataShare(getCustomerResp.getData, getFarmResp.getData)
        frmMain.MainLayout1.mainView.CustomerView.
                updateFarmNodeSharedSynced(getCustomerResp.getData,
                                           getFarmResp.getData.Id,
                                           farmShareAttributes.SyncStatus)

        Dim fieldShareAttributes As FieldShareAttributesDTO = farmShareAttributes.FieldShareAttributes.Where(Function(fieldShareAttributesToGet) fieldShareAttributesToGet.FieldId.Equals(addField.Id)).FirstOrDefault()

        frmMain.MainLayout1.mainView.CustomerView.
                updateFieldNodeSharedSynced(getCustomerResp.getData,
                                            getFarmResp.getData.Id,
                                            addField.Id,
                                            fieldShareAttributes?.SyncStatus)
      End If

      Return addField
    End If

  End Function

  ''' <summary>
  ''' Copies the first working boundary map of the old field onto the new field. Nothing is uploaded
  ''' when the field has no boundaries, no working boundary map is found, or the map's XML will not
  ''' load.
  ''' </summary>
  Private Sub DuplicateBoundary(customer As CustomerDTO, newFarm As FarmDTO, oldField As FieldDTO, newField As FieldDTO)

    ' Check for working boundaries
    If oldField.BoundaryCount = 0 Then
      Return
    End If

    Dim maps As List(Of MapDTO) = MapHandler.GetAllWorkingBoundariesForField(customer, oldField)
    If maps.Count = 0 Then
      Return
    End If

    ' The map XML is read from a local cache path and downloaded there first only when the file
    ' does not exist yet.
    Dim path As String = APIFileIO.GetXMLFilenameForMap(maps.First())

    If File.Exists(path) = False Then
      APIFileIO.DownloadMapFiles(customer, maps.First())
    End If

    Dim xmlparser As New PWXML

    If xmlparser.LoadXMLFile(path) Then
      xmlparser.ReadWholeJob()

      Dim points As New List(Of PointLatLng)

      For Each pt In xmlparser.PWXMLPoints

        ' Comparing a Double with Nothing compares it with 0, so points with a latitude or
        ' longitude of exactly zero are left out.
        If Not pt.Longitude = Nothing And Not pt.Latitude = Nothing Then
          points.Add(New PointLatLng(pt.Latitude, pt.Longitude))
        End If

      Next

      MapBuilder.UploadBoundary(customer, newFarm, newField, points, MapDTO.MapTypeEnum.WORKINGBOUNDARY)

    End If

  End Sub

  ''' <summary>
  ''' Rebuilds the zone map linked to the sample job as polygons on the new field and returns the
  ''' uploaded map, or Nothing when the job has no associated map or the XML will not load. Only the
  ''' first associated map is used.
  ''' </summary>
  Private Function DuplicateZoneMap(customer As CustomerDTO, newFarm As FarmDTO, oldField As FieldDTO, newField As FieldDTO, sampleJob As JobDTO)

    If sampleJob.AssociatedMaps.Count = 0 Then
      Return Nothing
    End If

    Dim zoneMap As MapDTO = MapHandler.GetMapByMapId(customer, sampleJob.AssociatedMaps.First().RelatedMap.Id)

    Dim path As String = APIFileIO.GetXMLFilenameForMap(zoneMap)

    If File.Exists(path) = False Then
      APIFileIO.DownloadMapFiles(customer, zoneMap)
    End If

    Dim xmlparser As New PWXML
    If xmlparser.LoadXMLFile(path) Then
      xmlparser.ReadWholeJob()

      Dim zonePolygons As New List(Of ZonePolygon)

      ' Each polyline becomes one ZonePolygon. Its points are converted from GPS to map
      ' coordinates, with longitude passed first, and points with a zero coordinate are skipped.
      For Each polyline In xmlparser.PWXMLPolyLine

        Dim zonePolygon As New ZonePolygon

        Dim pointList As New List(Of PointLatLng)
        For Each pt In polyline.Points

          If Not pt.Latitude = Nothing And Not pt.Longitude = Nothing Then
            Dim x As Double
            Dim y As Double
            Call GPSHelper.ConvertGPSToMap(pt.Longitude, pt.Latitude, x, y)
            zonePolygon.AddPoint(x, y)
          End If

        Next

        zonePolygons.Add(zonePolygon)

      Next

      Return MapBuilder.UploadZoneMap(customer, newFarm, newField, zonePolygons, "Previous Zone Map")

    End If

    Return Nothing
  End Function

  ''' <summary>
  ''' Copies only the most recent sample job of the old field, chosen by EndDate descending, and
  ''' returns the uploaded job or Nothing.
  ''' </summary>
  Private Function DuplicateSampleJob(customer As CustomerDTO, newFarm As FarmDTO, oldField As FieldDTO, newField As FieldDTO) As JobDTO

    ' Get latest sample job
    Dim sampleJobs As List(Of JobDTO) = JobHandler.GetSampleJobsForField(customer, oldField)
    If sampleJobs.Count = 0 Then
      Return Nothing
    End If
    Dim sampleJob = sampleJobs.OrderByDescending(Function(item) item.EndDate).FirstOrDefault()
    If sampleJob Is Nothing Then
      Return Nothing
    End If

    Dim selectedMap As MapDTO = Nothing

    If Not sampleJob Is Nothing Then
      ' The zone map is duplicated before the job so the new job can be linked to the new map
      ' through a MAP association.
      selectedMap = DuplicateZoneMap(customer, newFarm, oldField, newField, sampleJob)
    End If

    ' Check if xml file exists before attempting download
    Dim path As String = APIFileIO.GetXMLFilenameForJob(sampleJob)
    If File.Exists(path) = False Then
      APIFileIO.DownloadJobFiles(customer, sampleJob)
    End If

    ' Load XML
    Dim xmlparser As New PWXML
    If xmlparser.LoadXMLFile(path) = False Then
      Return Nothing
    End If
    xmlparser.ReadWholeJob()

    Dim samplePoints As New List(Of SamplePointLatLng)

    For Each pt In xmlparser.PWXMLPoints
      If Not pt.Longitude = Nothing And Not pt.Latitude = Nothing Then
        ' SamplePointLatLng takes longitude first, then latitude, and keeps each point's text so
        ' sample labels carry over.
        samplePoints.Add(New SamplePointLatLng(pt.Longitude, pt.Latitude, pt.Text))
      End If
    Next

    If selectedMap IsNot Nothing Then
      Dim associations = New List(Of NewAssociationDTO)
      associations.Add(New NewAssociationDTO(NewAssociationDTO.AssociationTypeEnum.MAP, selectedMap.Id))
      Return JobBuilder.UploadSampleJob(customer, newFarm, newField, samplePoints, "Previous Samples", associations, Nothing)
    Else
      Return JobBuilder.UploadSampleJob(customer, newFarm, newField, samplePoints, "Previous Samples", Nothing, Nothing)
    End If

  End Function

  ''' <summary>
  ''' Replaces the allocation of the new job with the full selectedFieldOps list. The same operators
  ''' are therefore allocated to every duplicated job; the response is not inspected.
  ''' </summary>
  Private Sub AllocateJob(customer As CustomerDTO, sampleJob As JobDTO)
    Dim updateJobAllocation = New UpdateJobAllocationDTO(sampleJob.Id, selectedFieldOps)
    Dim jobAllocationResp = ExceptionHandling.HandleRequest(Function()
                                                              Return BlackBoxAPI.jobUserAllocationControllerApi.UpdateJobAllocations(customer.Team.Id,
                                                                                                                                    sampleJob.Id,
                                                                                                                                    updateJobAllocation)
                                                            End Function, Nothing, True, True)
  End Sub

  ''' <summary>
  ''' Validates the name and creates the farm, then copies each old field in turn. A failed field
  ''' stops the loop, leaving the farm and the fields copied so far in place. Boundary and
  ''' sample-job steps do not stop the loop when they produce nothing. The tree is re-enabled and
  ''' the tabs refreshed only after the loop, before the form closes.
  ''' </summary>
  Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click

    If Not Form_IsValid() Then
      Return
    End If

    Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
    Dim oldFarm As FarmDTO = CustomerStoreAPI.GetState().selectedFarm
    Dim newFarm = DuplicateFarm(customer, oldFarm)
    If newFarm Is Nothing Then
      MsgBox("Unable to add a new farm")
      Return
    End If

    UtilHelper.ShowPleaseWait("Adding fields")

    For Each oldField In oldFarm.Fields

      'Duplicate field
      Dim newField = DuplicateField(customer, newFarm, oldField)
      If newField Is Nothing Then
        ' The please-wait dialog must be hidden before the message box, or it would stay open once
        ' the save stops.
        UtilHelper.HidePleaseWait()
        MsgBox("Unable to add new field")
        Return
      End If

      ' Duplicate Working Boundary
      If WorkingBoundariesCheckBox.Checked = True Then
        DuplicateBoundary(customer, newFarm, oldField, newField)
      End If

      ' Duplicate zone map / sample job
      If SampleJobsCheckBox.Checked = True Then
        Dim newJob = DuplicateSampleJob(customer, newFarm, oldField, newField)
        If newJob IsNot Nothing Then
          AllocateJob(customer, newJob)
        End If
      End If

    Next

    UtilHelper.HidePleaseWait()

    frmMain.MainLayout1.mainView.CustomerView.EnableTree()
    frmMain.MainLayout1.mainView.UpdateTabs(True)

    Me.Close()

  End Sub

  ''' <summary>
  ''' Marks the dialog as cancelled, then disposes the form without creating anything.
  ''' </summary>
  Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
    DialogResult = Windows.Forms.DialogResult.Cancel
    MyBase.Dispose()
  End Sub

End Class
