Imports System.Reflection
Imports Alriria.BlackBoxAPI.Client.Model
Imports SolriNo

''' <summary>
''' Support login, crop seasons, VR template edit and the Field Records pages' dialogs (farm and
''' field recording views) against the stand-in.
''' </summary>
Public Class RecordingAndDialogTests

    ''' <summary>Signs a new paid user in (with one customer) and opens the main window and the SOAP session.</summary>
    Friend Shared Function OpenMain(Optional ByRef who As AppUserWithMoreDetailDTO = Nothing) As frmMain
        ' The signed-in user goes back to the caller through the ByRef parameter, so tests can
        ' reach its team, group and company.
        who = SignIn()
        ' With no customer the tree's placeholder keeps Mono's message queue busy.
        BlackBoxAPI.customerControllerApi.AddCustomer(who.Teams.First().Id, New NewCustomerDTO() With {.Name = "Vale Farms"})
        ' The window opens while the new user is signed in, so it loads that user's customer.
        Dim main = BackEnd.OpenMain()
        ' BBCoreWSHelper.LogOut is called only after the window has opened; the caller owns the
        ' returned window and disposes it.
        BBCoreWSHelper.LogOut()
        Return main
    End Function

    ''' <summary>
    ''' Opens the main window (as OpenMain), adds a farm with one 5 ha field to a new customer and
    ''' selects the farm in the tree on the Field Records tab.
    ''' </summary>
    Friend Shared Function OpenFarm() As FieldContext
        ' who has to exist before the context is built, because OpenMain fills it by reference.
        Dim who As AppUserWithMoreDetailDTO = Nothing
        Dim c As New FieldContext With {.Main = OpenMain(who)}
        ' The team is the user's first one; the customer, farm and field below are all created in
        ' it.
        c.Team = who.Teams.First()
        c.Customer = BlackBoxAPI.customerControllerApi.AddCustomer(c.Team.Id, New NewCustomerDTO() With {.Name = "Hill Farms Ltd"})
        c.Farm = BlackBoxAPI.farmControllerApi.AddFarm(c.Team.Id, c.Customer.Id, New NewFarmDTO(name:="Hill Farm", defaultAreaUnit:=FarmDTO.DefaultAreaUnitEnum.HECTARES))
        c.Field = BlackBoxAPI.fieldControllerApi.AddField(c.Team.Id, c.Farm.Id, FieldHandler.BuildNewFieldDTO("Long Meadow", 5, 5))
        ' The farm is read again so its Fields list includes the new field.
        c.Farm = BlackBoxAPI.farmControllerApi.GetFarmById(c.Team.Id, c.Farm.Id)
        Dim view = c.Main.MainLayout1.mainView.CustomerView
        ' The refresh brings in the customer that was added after the window opened.
        view.RefreshButton.PerformClick()
        Application.DoEvents()
        Dim node = view.TreeCustomerList.Nodes.Find(c.Customer.Id, False).First()
        ' The customer node is selected and expanded before the farm node beneath it is selected.
        view.TreeCustomerList.SelectedNode = node
        node.Expand()
        Application.DoEvents()
        ' The Field Records tab is chosen before the farm is selected, so the farm's recording
        ' page is the one Page later finds.
        c.Main.MainLayout1.mainView.tabMain.SelectedTab = c.Main.MainLayout1.mainView.tabFieldRecords
        view.selectFarmNode(c.Customer, c.Farm)
        Application.DoEvents()
        Return c
    End Function

    ''' <summary>Selects the farm's field in the tree with a crop season chosen for recording (as Tools, Crop Season does).</summary>
    Friend Shared Function SelectFieldInSeason(c As FieldContext) As CropSeason
        ' A six-character GUID suffix keeps season names distinct between tests that share the
        ' server.
        Dim season = CropSeasonWS.AddCropSeason("Season " & Guid.NewGuid().ToString("N").Substring(0, 6), New Date(2026, 1, 1), New Date(2026, 12, 31))
        ' The season is stored directly as the recording form's choice, so the field page opens
        ' with it without the Crop Season dialog.
        CropSeasonStore.SetCropSeasonStateForForm(FieldRecordingView.CropSeasonFormName, season)
        c.Main.MainLayout1.mainView.CustomerView.selectFieldNodeByFieldId(c.Customer, c.Farm, c.Field.Id)
        Application.DoEvents()
        Return season
    End Function

    ''' <summary>
    ''' Single throws unless RecordingLayout holds exactly one control of type T, so a page that was
    ''' not loaded, or was loaded twice, fails here.
    ''' </summary>
    Friend Shared Function Page(Of T As Control)(main As frmMain) As T
        Return main.MainLayout1.mainView.RecordingLayout.Controls.OfType(Of T)().Single()
    End Function

    <Fact>
    Public Sub SupportLoginSignsTheAdministratorInAsAnotherUser()
        ' The other user is created first and given a customer, so seeing that customer in the
        ' tree later proves the session switched.
        Dim other = SignIn()
        BlackBoxAPI.customerControllerApi.AddCustomer(other.Teams.First().Id, New NewCustomerDTO() With {.Name = "Other Farms"})
        Dim admin = SignIn()
        ' The administrator flag is set on the server before the window opens, so the support
        ' login item is offered from the start.
        Server.SetAlririaAdmin(admin.Id)
        BlackBoxAPI.customerControllerApi.AddCustomer(admin.Teams.First().Id, New NewCustomerDTO() With {.Name = "Support Farms"})
        Dim main = BackEnd.OpenMain()
        Try
            Assert.True(main.OneTimeLoginToolStripMenuItem.Available)
            Dim errors As New List(Of String)
            ' The handler searches for the other user's email and logs in as them; if the dialog
            ' did not end with OK, it records the error text and closes the dialog so the modal
            ' call returns.
            Dialogs.OnShown(Of OTLDialog)(Sub(dialog)
                                              dialog.EmailInput.Text = other.Email
                                              dialog.SearchButton.PerformClick()
                                              dialog.LoginAsButton.PerformClick()
                                              If dialog.DialogResult <> DialogResult.OK Then
                                                  errors.Add(dialog.ErrorLabel.Text)
                                                  dialog.CloseButton.PerformClick()
                                              End If
                                          End Sub)
            ' The Help drop-down is opened before its item is clicked, as a user would do.
            main.HelpMenu.ShowDropDown()
            main.OneTimeLoginToolStripMenuItem.PerformClick()
            Assert.Empty(errors)
            ' After the dialog, the logged-in context belongs to the other user and the who-am-I
            ' call marks the session as a one-time login.
            Assert.Equal(other.Id, CoreSecurity.LoggedInUserContext.Id)
            Assert.True(CoreSecurity.AttemptWhoAmi().Otl)
            ' The main window now shows the support session and offers no further support login.
            Assert.True(main.SupportLabel.Visible)
            Assert.False(main.OneTimeLoginToolStripMenuItem.Available)
            ' The tree lists the other user's customer, so the window reloaded its data for that
            ' user.
            Assert.Contains("Other Farms", main.MainLayout1.mainView.CustomerView.TreeCustomerList.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub CropSeasonIsAddedAndChosenForRecording()
        Dim main = OpenMain()
        Try
            ' A GUID suffix keeps the name distinct from seasons stored by earlier tests.
            Dim name = "Harvest " & Guid.NewGuid().ToString("N").Substring(0, 6)
            Dialogs.OnShown(Of CropSeasonDialog)(Sub(dialog)
                                                     dialog.NameInput.Text = name
                                                     dialog.AddSeasonButton.PerformClick()
                                                     ' Select is clicked after Add so the new season is
                                                     ' the one chosen; if the dialog did not end with OK,
                                                     ' it is closed so the menu click returns.
                                                     dialog.SelectButton.PerformClick()
                                                     If dialog.DialogResult <> DialogResult.OK Then dialog.CloseButton.PerformClick()
                                                 End Sub)
            main.ToolsMenu.ShowDropDown()
            main.ToolsMenuCropSeason.PerformClick()
            ' The store's choice for the recording form must be the new season by name, and the
            ' server's list must hold it with the same GUID.
            Dim chosen = CropSeasonStore.GetCropSeasonStateForForm(FieldRecordingView.CropSeasonFormName)
            Assert.Equal(name, chosen.Name)
            ' The server's seasons are read back through the recording service with the session's
            ' API key and user GUID.
            Dim stored = CropSeasonWS.recordingWS.GetCropSeasonByUserGUID(BBCoreWSHelper.APIKey, BBCoreWSHelper.UserGuidCheck.ToString()).data
            Assert.Contains(stored, Function(season) season.Name = name AndAlso Guid.Parse(season.CropSeasonGUID) = chosen.Guid)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub VRLimeTemplateIsEdited()
        Dim who As AppUserWithMoreDetailDTO = Nothing
        Dim main = OpenMain(who)
        Try
            ' The template is built on this lime input, through lime.Id.
            Dim lime = BlackBoxAPI.inputProductControllerApi.AddLimeInput(who.Group.Id, New NewLimeInputDTO(0, 0, "Calcium lime", New NewNutrientElementsDTO(), Nothing) With {.LimeNV = 52})
            ' Each band is a colour, a pH and a rate: pH 6.5 with rate 0, 6.0 with 2 and 0 with 4;
            ' the edit form's first column shows these pH values.
            Dim bands = New List(Of NewVRTBandDTO) From {New NewVRTBandDTO("#FF0000", 6.5, 0), New NewVRTBandDTO("#00FF00", 6.0, 2), New NewVRTBandDTO("#0000FF", 0, 4)}
            BlackBoxAPI.vrtControllerApi.AddVRTemplate(who.Company.Id, who.Group.Id, New NewVRTemplateDTO(lime.Id, 10, "Chalk", 6.5, bands))
            main.AccountSettings.AccountSettingsButton.PerformClick()
            Dim config = main.MainLayout1.configView
            config.TemplateButton.PerformClick()
            Dim templates = config.ConfigPanel.Controls.OfType(Of TemplateView)().Single()
            Dim link = templates.FilterLinksView.GetFilterLinks().Single(Function(l) l.Text = "VR Lime")
            ' LinkLabel has no public click method, so the protected OnLinkClicked is invoked
            ' through reflection to raise LinkClicked as a real click would.
            GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(Nothing)})
            Dim card = templates.MainTemplateView.Controls.OfType(Of VRTemplateView)().Single().CardLayoutPanel.Controls.OfType(Of ConfigCard)().Single()
            ' The card's protected OnClick is invoked the same way, which opens the template in
            ' the edit form.
            GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(card, {EventArgs.Empty})
            Dim edit = config.formView.formContent.Controls.OfType(Of EditVRTemplateForm)().Single()
            ' The pH column shows two decimals, in the order the bands were created.
            Assert.Equal({"6.50", "6.00", "0.00"}, edit.phDataGrid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)))
            edit.TemplateNameInput.Text = "Chalk 2"
            ' The second band's rate is changed to 3; after saving, the stored band 1 must hold
            ' 3.0, proving the grid edit reached the server.
            edit.phDataGrid.Rows(1).Cells(1).Value = 3
            config.formView.SaveButton.PerformClick()
            ' Single expects the group to hold only this template, created in this test.
            Dim stored = BlackBoxAPI.vrtControllerApi.QueryVRTemplatesByGroupId(who.Company.Id, who.Group.Id, TemplateHandler.GetPageableByName(0, 100), Nothing).Content.Single()
            Assert.Equal("Chalk 2", stored.Name)
            Assert.Equal(3.0, stored.VrtBands(1).Rate)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub DuplicateFarmStoresTheNewFarmWithItsFields()
        Dim c = OpenFarm()
        Dim main = c.Main
        Try
            Dim errors As New List(Of String)
            ' A visible error label means the save was refused; the text is recorded and the
            ' dialog is closed so the button click returns.
            Dialogs.OnShown(Of DuplicateFarm)(Sub(dialog)
                                                  dialog.NewFarmNameTextBox.Text = "Hill Farm 2"
                                                  dialog.SaveButton.PerformClick()
                                                  If dialog.ErrorLabel.Visible Then
                                                      errors.Add(dialog.ErrorLabel.Text)
                                                      dialog.CloseButton.PerformClick()
                                                  End If
                                              End Sub)
            ' Page finds the farm's recording page, loaded when OpenFarm selected the farm.
            Page(Of FarmRecordingView)(main).DuplicateFarmButton.PerformClick()
            Assert.Empty(errors)
            Dim farms = BlackBoxAPI.farmControllerApi.GetFarmsByCustomerId(c.Customer.Team.Id, c.Customer.Id)
            Dim copy = farms.Single(Function(f) f.Name = "Hill Farm 2")
            ' The copy has to carry exactly the original farm's single field, matched by name.
            Assert.Equal({"Long Meadow"}, BlackBoxAPI.farmControllerApi.GetFarmById(c.Customer.Team.Id, copy.Id).Fields.Select(Function(f) f.Name))
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub FarmPageListsTheFarmsSharesAndNoneAtFirst()
        Dim c = OpenFarm()
        Dim main = c.Main
        Try
            ' For a farm shared with nobody, the shares view holds a single control carrying the
            ' placeholder message.
            Dim shares = Page(Of FarmRecordingView)(main).SharesPanel.Controls.OfType(Of FarmSharesView)().Single()
            Assert.True(shares.Visible)
            Assert.Equal("You haven't shared this farm with anyone yet", shares.LayoutContent.Controls.Cast(Of Control)().Single().Text)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub CroppingIsAddedToTheFieldInTheChosenSeason()
        Dim c = OpenFarm()
        Dim main = c.Main
        Try
            ' The season is chosen before the dialog opens, and the saved cropping is looked up
            ' under it.
            Dim season = SelectFieldInSeason(c)
            Dim errors As New List(Of String)
            Dialogs.OnShown(Of CropFieldDialog)(Sub(dialog)
                                                    dialog.WholeFieldOption.Checked = True
                                                    ' Index 1 picks whatever crop is second in the list;
                                                    ' the test checks the area and whole-field flag, not
                                                    ' the crop.
                                                    dialog.CropCombo.SelectedIndex = 1
                                                    dialog.CroppingAreaInput.Text = "4.5"
                                                    dialog.SaveButton.PerformClick()
                                                    ' The test treats a dialog that is not yet disposed
                                                    ' after Save as a refused save, then closes it so
                                                    ' the button click returns.
                                                    If Not dialog.IsDisposed Then
                                                        errors.Add("not saved")
                                                        dialog.CloseButton.PerformClick()
                                                    End If
                                                End Sub)
            Dim view = Page(Of FieldRecordingView)(main)
            view.AddCroppingButton.PerformClick()
            Assert.Empty(errors)
            ' IdGuid turns the field id into the GUID the recording service uses as its key;
            ' Single expects exactly one cropping in the season.
            Dim stored = FieldInfoWS.GetCroppingFieldsByCropSeason(CustomerStore.IdGuid(c.Field.Id), season.Guid).Single()
            Assert.Equal(4.5, stored.cropArea)
            Assert.True(stored.isWholeField)
            ' The view's grid shows the new cropping without a manual reload.
            Assert.Equal(1, view.CroppingGrid.Rows.Count)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub FieldInfoIsAddedThroughTheDialogWithAReferenceFromTheMapSearch()
        Dim c = OpenFarm()
        Dim main = c.Main
        Try
            ' The field is selected directly, with no crop season set, before the field info
            ' dialog is opened.
            main.MainLayout1.mainView.CustomerView.selectFieldNodeByFieldId(c.Customer, c.Farm, c.Field.Id)
            Application.DoEvents()
            Dim errors As New List(Of String), reference As String = Nothing
            Dialogs.OnShown(Of FieldInfoDialog)(Sub(dialog)
                                                    ' This handler is registered inside the field
                                                    ' dialog's handler, because the map search form is
                                                    ' opened modally from that dialog by its Search
                                                    ' button.
                                                    Dialogs.OnShown(Of MapSearchForm)(Sub(search)
                                                                                          search.OSLookupOption.Checked = True
                                                                                          search.SearchText.Text = "SK 12345 67890"
                                                                                          search.SearchButton.PerformClick()
                                                                                          ' The reference is read after the search and before
                                                                                          ' Save, so it is the text the dialog should receive.
                                                                                          reference = search.OSMapReferenceOutput.Text
                                                                                          search.SaveButton.PerformClick()
                                                                                          If Not search.IsDisposed Then
                                                                                              errors.Add("no reference")
                                                                                              search.CancelButton.PerformClick()
                                                                                          End If
                                                                                      End Sub)
                                                    dialog.SearchButton.PerformClick()
                                                    dialog.AreaInput.Text = "4.5"
                                                    dialog.SoilTypeCombo.SelectedIndex = 1
                                                    dialog.SoilTextureCombo.SelectedIndex = 1
                                                    dialog.SaveButton.PerformClick()
                                                    If Not dialog.IsDisposed Then
                                                        errors.Add("not saved")
                                                        dialog.CloseButton.PerformClick()
                                                    End If
                                                End Sub)
            Page(Of FieldRecordingView)(main).FieldInfoButton.PerformClick()
            Assert.Empty(errors)
            Dim stored = FieldInfoWS.GetFieldInfoByFieldGuid(CustomerStore.IdGuid(c.Field.Id)).data
            ' The kept reference is the search output, which differs from the typed text, and the
            ' stored FieldRef must match it exactly.
            Assert.StartsWith("SK 12344 6788", reference)
            Assert.Equal(reference, stored.FieldRef)
            ' The area typed in the dialog, 4.5, becomes the selected field's customer size in the
            ' store.
            Assert.Equal(4.5, CustomerStore.GetState().selectedField.sizeCustomer)
            ' A second opening edits the field's record.
            Dim shownArea As String = Nothing
            Dialogs.OnShown(Of FieldInfoDialog)(Sub(dialog)
                                                    ' The area shown on the second opening is captured
                                                    ' before it is changed, to prove the saved 4.5 is
                                                    ' loaded back.
                                                    shownArea = dialog.AreaInput.Text
                                                    dialog.AreaInput.Text = "5.5"
                                                    dialog.SaveButton.PerformClick()
                                                    If Not dialog.IsDisposed Then dialog.CloseButton.PerformClick()
                                                End Sub)
            Page(Of FieldRecordingView)(main).FieldInfoButton.PerformClick()
            Assert.Equal(4.5, Double.Parse(shownArea))
            Assert.Equal(5.5, CustomerStore.GetState().selectedField.sizeCustomer)
            ' Changing only the area leaves the stored reference as it was.
            Assert.Equal(reference, FieldInfoWS.GetFieldInfoByFieldGuid(CustomerStore.IdGuid(c.Field.Id)).data.FieldRef)
        Finally
            main.Dispose()
        End Try
    End Sub

End Class
