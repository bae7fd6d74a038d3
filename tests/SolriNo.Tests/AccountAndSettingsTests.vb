Imports Alriria.BlackBoxAPI.Client.Model
Imports SolriNo

''' <summary>
''' Sign-in, session and the settings pages (Account Settings → ConfigView) against the stand-in.
''' </summary>
Public Class AccountAndSettingsTests

    ''' <summary>
    ''' Signs a new paid user in (the company's first user, its group admin, unless a standard user is
    ''' asked for) and opens the main window through continue-as-user.
    ''' </summary>
    Private Shared Function OpenMain(Optional standardUser As Boolean = False) As frmMain
        Dim who = SignIn()
        ' The role is changed on the server before the main window opens, so the window is opened
        ' for a user who is already a standard user.
        If standardUser Then Server.SetStandardUser(who.Id)
        ' An account with a customer: with none the tree's placeholder keeps Mono's message queue busy.
        BlackBoxAPI.customerControllerApi.AddCustomer(who.Teams.First().Id, New NewCustomerDTO() With {.Name = "Hill Farm Ltd"})
        ' The caller owns the returned window, and every test disposes it in its Finally block.
        Return BackEnd.OpenMain()
    End Function

    ''' <summary>Opens Account Settings from the banner and the page of the given menu button.</summary>
    Private Shared Function OpenSettings(main As frmMain, Optional button As Button = Nothing) As ConfigView
        ' The banner button switches the main layout to its configView, and that same view is
        ' returned whether or not a page button is clicked afterwards.
        main.AccountSettings.AccountSettingsButton.PerformClick()
        Dim config = main.MainLayout1.configView
        ' With no button the view stays on the page it opens on, which
        ' AccountSettingsOpensOnTheFieldOperators shows is the field operators page.
        button?.PerformClick()
        Return config
    End Function

    Private Shared Sub ClickCard(card As ConfigCard)
        ' Control.OnClick is protected, so it is found by reflection and invoked on the card; the
        ' call is virtual, so it raises the card's Click as a user's click would, without
        ' hit-testing a visible control.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(card, {EventArgs.Empty})
    End Sub

    Private Shared Function Page(Of T As Control)(config As ConfigView) As T
        ' Page controls sit in ConfigPanel; First throws when the page shown is of another type,
        ' so a wrong page fails the test at that point.
        Return config.ConfigPanel.Controls.OfType(Of T)().First()
    End Function

    Private Shared Function Form(Of T As Control)(config As ConfigView) As T
        ' Add and edit forms, opened from a page's button or card, are hosted in
        ' formView.formContent rather than in ConfigPanel.
        Return config.formView.formContent.Controls.OfType(Of T)().First()
    End Function

    Private Shared Sub ClickLink(link As LinkLabel)
        ' OnLinkClicked is protected on LinkLabel, so it is invoked by reflection with a link of
        ' Nothing to raise LinkClicked as a click on the label would.
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(Nothing)})
    End Sub

    ''' <summary>The stand-in's stored record of an input product, as the program sent it.</summary>
    Private Shared Function StoredInput(id As Long) As Newtonsoft.Json.Linq.JToken
        ' store.json is read afresh on each call, so it holds what the last save wrote, and tests
        ' can check raw fields such as valueUnit as the program sent them.
        Dim store = Newtonsoft.Json.Linq.JObject.Parse(IO.File.ReadAllText(IO.Path.Combine(Server.DataFolder, "store.json")))
        ' Single throws unless exactly one stored input has this id.
        Return store("inputs").Single(Function(input) CLng(input("id")) = id)
    End Function

    ''' <summary>Picks the first page size of a list's pager, as the user does from its drop-down.</summary>
    Private Shared Sub ChoosePageSize(paginationPanel As Panel)
        ' A list's pagination panel holds one Pagination control, which Single requires.
        Dim pager = paginationPanel.Controls.OfType(Of Pagination)().Single()
        pager.pageSize.SelectedIndex = 0
        ' The index is set before the handler is called, so the handler reads the newly chosen
        ' size; the combo is passed as sender, as a click on it would pass.
        pager.pageSize_Click(pager.pageSize, EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub ContinueAsTheRememberedUserOpensTheMainWindow()
        Dim main = OpenMain()
        Try
            Assert.True(main.Visible)
            Assert.Contains("@farm.example", CoreSecurity.LoggedInUserContext.Email)
            ' Nodes holds only the tree's top-level nodes, so the customer added in OpenMain must
            ' be at the top level.
            Assert.Contains("Hill Farm Ltd", main.MainLayout1.mainView.CustomerView.TreeCustomerList.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
            Assert.True(CoreSecurity.PHMappingContext)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ContinueRefusesAnExpiredSubscriptionAndSignOutLeadsToSignIn()
        ' The user signed in here has no paid subscription, and the first message checks that
        ' continuing is refused for it.
        Dim who = SignIn(paid:=False)
        Dim messages As New List(Of String)
        ' The whole flow runs from handlers that act on each form while it is shown; the messages
        ' list collects what each step shows, to be checked after the forms have closed.
        Dialogs.OnShown(Of ContinueAsUserForm)(Sub(form)
                                                   form.ContinueAsButton.PerformClick()
                                                   ' The error label is read right after the click, so
                                                   ' it holds the refusal of the expired subscription.
                                                   messages.Add(form.ErrorLabel.Text)
                                                   ' This handler is registered before SignOut is
                                                   ' clicked, so it is in place when signing out brings
                                                   ' up the login form.
                                                   Dialogs.OnShown(Of LoginForm)(Sub(login)
                                                                                     ' Recorded first in the login form, so it shows
                                                                                     ' whether any session is left after signing out.
                                                                                     messages.Add(CoreSecurity.AmIAlreadyLoggedIn().ToString())
                                                                                     login.EmailInput.Text = who.Email
                                                                                     ' A wrong password first, so the login form reports
                                                                                     ' an error and stays open for a second attempt.
                                                                                     login.PasswordInput.Text = "wrong"
                                                                                     login.LoginButton.PerformClick()
                                                                                     messages.Add(login.ErrorLabel.Text)
                                                                                     ' The subscription is made paid on the server
                                                                                     ' between the two attempts, so the second, correct
                                                                                     ' password passes the subscription check.
                                                                                     Server.SetPaidSubscription(who.Company.Id, 1)
                                                                                     login.PasswordInput.Text = "secret"
                                                                                     login.LoginButton.PerformClick()
                                                                                 End Sub)
                                                   form.SignOutButton.PerformClick()
                                               End Sub)
        ' The default frmMain instance from My.Forms is taken so it can be disposed like the
        ' windows OpenMain returns.
        Dim main = SolriNo.My.MyProject.Forms.frmMain
        Try
            ' Messages are in order: the continue refusal, the session state after signing out,
            ' then the wrong-password error.
            Assert.Contains("subscription has expired", messages(0))
            Assert.Equal("False", messages(1))
            Assert.NotEqual("", messages(2))
            Assert.Equal(who.Id, CoreSecurity.LoggedInUserContext.Id)
            Assert.True(CoreSecurity.AmIAlreadyLoggedIn())
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub AccountSettingsOpensOnTheFieldOperators()
        Dim main = OpenMain()
        Try
            Dim config = OpenSettings(main)
            Assert.True(config.Visible)
            Dim operators = Page(Of FieldOpConfigView)(config)
            ' Each field-operator card carries its user in Tag, read late-bound here, and the
            ' signed-in user must have a card.
            Assert.Contains(operators.CardLayoutPanel.Controls.OfType(Of ConfigCard)(), Function(card) card.Tag.Email = CoreSecurity.LoggedInUserContext.Email)
            ' The company's first user is its group admin, so the group settings button is shown.
            Assert.True(config.GroupSettingsButton.Visible)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub LeavingAccountSettingsShowsTheFarmsJobGridAgain()
        Dim c = OpenFarm(Of FieldContext)("Hill Farm Ltd", "Vale Farm", "Top Field", 1)
        Try
            ' Cancel leaves settings without saving; the main view must then lay the job grid out
            ' across the full width of its panel again.
            OpenSettings(c.Main).CancelButton.PerformClick()
            Dim view = c.Main.MainLayout1.mainView
            Assert.True(view.Visible)
            Assert.Equal(view.SplitContainer3.Panel2.Width, view.JobGrid.Width)
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub LeavingAccountSettingsAfterDrawingABoundaryOnFieldRecords()
        Dim c = OpenFarm(Of FieldContext)("Hill Farm Ltd", "Vale Farm", "Top Field", 1)
        Try
            Dim view = c.Main.MainLayout1.mainView
            ' The field is selected in the customer tree first, so the field records tab opens on
            ' that field.
            view.CustomerView.selectFieldNodeByFieldId(c.Customer, c.Farm, c.Field.Id)
            view.tabMain.SelectedTab = view.tabFieldRecords
            ' DoEvents lets the tab change run its layout and handlers before the recording view
            ' is looked up.
            Application.DoEvents()
            view.RecordingLayout.Controls.OfType(Of FieldRecordingView)().First().DrawBoundaryButton.PerformClick()
            Dim draw = view.RecordingLayout.formView.formContent.Controls.OfType(Of AddFieldBoundaryForm)().Single()
            Dim map = draw.MapPanel.Controls.OfType(Of GMap.NET.WindowsForms.GMapControl)().Single()
            draw.DrawButton.PerformClick()
            ' Four clicks at the corners of a square, in map coordinates handled by
            ' MapEditTests.ClickMap.
            For Each corner In {New Double() {0, 0}, New Double() {100, 0}, New Double() {100, 100}, New Double() {0, 100}}
                MapEditTests.ClickMap(map, corner(0), corner(1))
            Next
            ' The last click, with hover set, lands on the first corner again before the boundary
            ' is saved.
            MapEditTests.ClickMap(map, 0, 0, hover:=True)
            draw.SaveBoundaryButton.PerformClick()
            ' Settings open straight on the templates page, and a template is saved there, so
            ' settings are left after both a boundary drawing and a save in another form.
            Dim config = OpenSettings(c.Main, c.Main.MainLayout1.configView.TemplateButton)
            config.ConfigPanel.Controls.OfType(Of TemplateView)().Single().MainTemplateView.Controls.OfType(Of SoilAnalysisTemplateView)().Single().AddTemplateButton.PerformClick()
            Dim add = Form(Of AddSoilAnalysisTemplate)(config)
            add.TemplateNameInput.Text = "Standard"
            add.AvailableTestItemsBox.SelectedIndex = 0
            add.AddTestItemButton.PerformClick()
            config.formView.SaveButton.PerformClick()
            config.CancelButton.PerformClick()
            ' The same width check as after a plain cancel, now after this longer sequence.
            Assert.Equal(view.SplitContainer3.Panel2.Size.Width, view.JobGrid.Width)
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub OnlyGroupAdminsChangeFieldOperatorAndGroupSettings()
        Dim main = OpenMain(standardUser:=True)
        Try
            Dim config = OpenSettings(main)
            ' A standard user can still open a field operator's settings form, but the whole form
            ' view is disabled.
            ClickCard(Page(Of FieldOpConfigView)(config).CardLayoutPanel.Controls.OfType(Of ConfigCard)().First())
            Assert.IsType(Of FieldOpSettingsForm)(config.formView.formContent.Controls(0))
            Assert.False(config.formView.Enabled)

            config.GroupSettingsButton.PerformClick()
            Dim settings = Form(Of GroupSettingsForm)(config)
            ' In group settings the option is disabled and the button bar with Save is hidden, so
            ' nothing can be changed or saved.
            Assert.False(settings.HighlightFieldsCheckBox.Enabled)
            Assert.False(config.formView.ButtonPanel.Visible)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub TheCompanysFirstUserSavesGroupSettings()
        Dim main = OpenMain()
        Try
            Dim config = OpenSettings(main, main.MainLayout1.configView.GroupSettingsButton)
            Form(Of GroupSettingsForm)(config).HighlightFieldsCheckBox.Checked = True
            ' The OK answer is queued before Save, so the message box the save shows is answered
            ' without blocking the test.
            AnswerMessageBox(DialogResult.OK)
            config.formView.SaveButton.PerformClick()
            ' The saved value is read back from the server through the API, not from the form.
            Assert.True(BlackBoxAPI.groupControllerApi.GetGroupSettings(CoreSecurity.LoggedInUserContext.Group.Id).HighlightFieldsWithNoBoundaries)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub MachineryIsAddedAndEdited()
        Dim main = OpenMain()
        Try
            Dim config = OpenSettings(main)
            config.MachineryButton.PerformClick()
            Page(Of MachineryConfigView)(config).AddMachineryButton.PerformClick()
            Dim add = Form(Of AddMachineryForm)(config)
            add.MachineNameInput.Text = "Spreader 1"
            ' Index 1 picks the second machine type in the combo.
            add.MachineTypeCombo.SelectedIndex = 1
            config.formView.SaveButton.PerformClick()
            Dim groupId = CoreSecurity.LoggedInUserContext.Group.Id
            ' Page 0 of up to 100 machines, sorted by name; Single requires that the save created
            ' exactly one.
            Dim machine = BlackBoxAPI.machineControllerApi.QueryMachinesByGroupId(groupId, TemplateHandler.GetPageableByName(0, 100), Nothing).Content.Single()
            Assert.Equal("Spreader 1", machine.Name)

            ' The list now holds one card, the new machine, and clicking it opens the edit form.
            ClickCard(Page(Of MachineryConfigView)(config).CardLayoutPanel.Controls.OfType(Of ConfigCard)().Single())
            Form(Of EditMachineryForm)(config).MachineNameInput.Text = "Spreader 2"
            config.formView.SaveButton.PerformClick()
            ' Editing renames the same machine: there is still a single machine, now with the new
            ' name.
            Assert.Equal("Spreader 2", BlackBoxAPI.machineControllerApi.QueryMachinesByGroupId(groupId, TemplateHandler.GetPageableByName(0, 100), Nothing).Content.Single().Name)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub SaveStaysInItsBarAfterGroupSettingsAndAnAddedInput()
        Dim main = OpenMain()
        Try
            Dim config = OpenSettings(main, main.MainLayout1.configView.GroupSettingsButton)
            config.InputsButton.PerformClick()
            Page(Of InputConfigView)(config).AddInputButton.PerformClick()
            Dim bar = config.formView.ButtonPanel
            ' Save's right edge must lie within the bar's client width, so Save is not pushed out
            ' of view.
            Assert.InRange(config.formView.SaveButton.Right, 0, bar.ClientSize.Width)
            Dim add = Form(Of AddInputForm)(config)
            add.InputNameInput.Text = "Calcium lime"
            add.LimeNVInput.Value = 52
            config.formView.SaveButton.PerformClick()
            config.ColourBandingsButton.PerformClick()
            ' The bar is checked again after a save and a switch to another page.
            Assert.InRange(config.formView.SaveButton.Right, 0, bar.ClientSize.Width)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub MachineCapacityBeyondTheStoredRangeIsShownAsAnErrorOnSave()
        Dim main = OpenMain()
        Try
            Dim config = OpenSettings(main)
            config.MachineryButton.PerformClick()
            Page(Of MachineryConfigView)(config).AddMachineryButton.PerformClick()
            Dim add = Form(Of AddMachineryForm)(config)
            add.MachineNameInput.Text = "Spreader 1"
            add.MachineTypeCombo.SelectedIndex = 1
            ' 3,000,000,000 is above Int32.MaxValue (2,147,483,647).
            add.CapacityNumericEntry.Value = 3000000000D
            config.formView.SaveButton.PerformClick()
            ' The error is shown as a label inside the add form, which stays open.
            Assert.Contains(add.MainLayoutPanel.Controls.OfType(Of Label)(), Function(label) label.Text = "Please enter a smaller number")
            Dim groupId = CoreSecurity.LoggedInUserContext.Group.Id
            ' Nothing reached the server: the group has no machines.
            Assert.Empty(BlackBoxAPI.machineControllerApi.QueryMachinesByGroupId(groupId, TemplateHandler.GetPageableByName(0, 100), Nothing).Content)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub OperationTypeIsAdded()
        Dim main = OpenMain()
        Try
            Dim config = OpenSettings(main)
            config.OperationTypesButton.PerformClick()
            Page(Of OperationTypesView)(config).AddOperationButton.PerformClick()
            Dim add = Form(Of AddOperationForm)(config)
            add.OperationNameInput.Text = "Liming"
            ' Index 1 picks the second task type in the combo.
            add.TaskTypeCombo.SelectedIndex = 1
            config.formView.SaveButton.PerformClick()
            Dim cards = Page(Of OperationTypesView)(config).CardLayoutPanel.Controls.OfType(Of ConfigCard)()
            ' The card's Tag holds the saved operation, read late-bound by name.
            Assert.Equal("Liming", cards.Single().Tag.Name)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub InputIsAdded()
        Dim main = OpenMain()
        Try
            Dim config = OpenSettings(main)
            config.InputsButton.PerformClick()
            Page(Of InputConfigView)(config).AddInputButton.PerformClick()
            Dim add = Form(Of AddInputForm)(config)
            ' The type combo holds key-value pairs of enum and label, and the labels must be
            ' exactly these three, in this order.
            Assert.Equal({"Lime", "Fertiliser", "Organic"}, add.InputTypeCombo.Items.Cast(Of KeyValuePair(Of InputProductDTOType.InputTypeEnum, String))().Select(Function(item) item.Value))
            add.InputNameInput.Text = "Calcium lime"
            add.LimeNVInput.Value = 52
            add.CaInput.Value = 38
            config.formView.SaveButton.PerformClick()
            Dim user = CoreSecurity.LoggedInUserContext
            Dim stored = BlackBoxAPI.inputProductControllerApi.QueryInputProductsByGroupId(user.Group.Id, TemplateHandler.GetPageableByName(0, 100), Nothing, Nothing).Content.Single()
            Assert.Equal("Calcium lime", stored.Name)
            Assert.Equal(InputProductDTOType.InputTypeEnum.Lime, stored.InputType)
            ' Ca comes back as typed, and the raw stored record shows the lime's nutrient elements
            ' were sent in PERCENT.
            Assert.Equal(38.0, stored.NutrientElements.Ca)
            Assert.Equal("PERCENT", CStr(StoredInput(stored.Id)("nutrientElements")("valueUnit")))
            Page(Of InputConfigView)(config).AddInputButton.PerformClick()
            add = Form(Of AddInputForm)(config)
            ' Choosing Organic by SelectedValue switches the form to an organic input, which takes
            ' N and N availability.
            add.InputTypeCombo.SelectedValue = InputProductDTOType.InputTypeEnum.Organic
            add.InputNameInput.Text = "Cattle slurry"
            add.NInput.Value = 3
            config.formView.SaveButton.PerformClick()
            ' Two inputs exist now, so the slurry's card is chosen by its Tag name.
            Dim card = Page(Of InputConfigView)(config).CardLayoutPanel.Controls.OfType(Of ConfigCard)().Single(Function(c) c.Tag.Name = "Cattle slurry")
            ClickCard(card)
            Form(Of EditInputForm)(config).NAvailInput.Value = 40
            config.formView.SaveButton.PerformClick()
            Dim slurry = StoredInput(card.Tag.Id)
            ' For the organic input, availability is in PERCENT while nutrient elements are per
            ' 1000 litres.
            Assert.Equal({"PERCENT", "KG_PER_1000_LITRES"}, {CStr(slurry("nutrientAvailability")("valueUnit")), CStr(slurry("nutrientElements")("valueUnit"))})
            ' Availability 40 from the edit and N 3 from the add are both stored, so editing one
            ' value keeps the other.
            Assert.Equal({40.0, 3.0}, {CDbl(slurry("nutrientAvailability")("n")), CDbl(slurry("nutrientElements")("n"))})
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub SoilAnalysisTemplateIsAddedAndEdited()
        Dim main = OpenMain()
        Try
            Dim config = OpenSettings(main)
            config.TemplateButton.PerformClick()
            Dim templates = config.ConfigPanel.Controls.OfType(Of TemplateView)().Single()
            Dim list = templates.MainTemplateView.Controls.OfType(Of SoilAnalysisTemplateView)().Single()
            list.AddTemplateButton.PerformClick()
            Dim add = Form(Of AddSoilAnalysisTemplate)(config)
            add.TemplateNameInput.Text = "Standard"
            ' The first available test item is moved into the template, and the stored template
            ' must hold exactly that one item.
            add.AvailableTestItemsBox.SelectedIndex = 0
            add.AddTestItemButton.PerformClick()
            config.formView.SaveButton.PerformClick()
            Dim user = CoreSecurity.LoggedInUserContext
            Dim stored = BlackBoxAPI.soilAnalysisTemplateControllerApi.QuerySoilAnalysisTemplates(user.Group.Id, TemplateHandler.GetPageableById(0, 100), Nothing, False).Content.Single(Function(t) t.Name = "Standard")
            Assert.Single(stored.TestItems)

            ' The list view is looked up afresh after the save, and the card is taken from the
            ' list now shown.
            list = templates.MainTemplateView.Controls.OfType(Of SoilAnalysisTemplateView)().Single()
            ' The card is picked by its Tag name rather than by position.
            ClickCard(list.CardLayoutPanel.Controls.OfType(Of ConfigCard)().Single(Function(c) c.Tag.Name = "Standard"))
            Dim edit = Form(Of EditSoilAnalysisTemplate)(config)
            edit.TemplateNameInput.Text = "Standard 2"
            config.formView.SaveButton.PerformClick()
            Assert.Contains(BlackBoxAPI.soilAnalysisTemplateControllerApi.QuerySoilAnalysisTemplates(user.Group.Id, TemplateHandler.GetPageableById(0, 100), Nothing, False).Content, Function(t) t.Name = "Standard 2")
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub TheSoilAnalysisTemplateSearchHoldsWhenThePageSizeChanges()
        Dim main = OpenMain()
        Try
            Dim user = CoreSecurity.LoggedInUserContext
            For Each name In {"Standard", "Extra"}
                ' Two templates, each with test item 1, are added through the API, so the search
                ' has one to filter out.
                BlackBoxAPI.soilAnalysisTemplateControllerApi.AddSoilAnalysisTemplate(user.Company.Id, user.Group.Id, New NewSoilAnalysisTemplateDTO(name, New List(Of Long) From {1}))
            Next
            Dim config = OpenSettings(main)
            config.TemplateButton.PerformClick()
            Dim list = config.ConfigPanel.Controls.OfType(Of TemplateView)().Single().MainTemplateView.Controls.OfType(Of SoilAnalysisTemplateView)().Single()
            list.TemplateSearchBox.Text = "Extra"
            list.TemplateSearchButton.PerformClick()
            ' A new page size loads the list again, and the result must still be filtered by the
            ' search text.
            ChoosePageSize(list.PaginationPanel)
            Assert.Equal({"Extra"}, list.CardLayoutPanel.Controls.OfType(Of ConfigCard)().Select(Function(c) CStr(c.Tag.Name)))
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub HelpAboutShowsTheProgramsVersion()
        Dim main = OpenMain()
        Try
            Dim shown As New List(Of String)
            Dialogs.OnShown(Of AboutForm)(Sub(about)
                                              shown.Add(about.TitleLabel.Text)
                                              shown.Add(about.VersionLabel.Text)
                                              about.OKButton.PerformClick()
                                          End Sub)
            ' The Help menu is opened before its About item is clicked, as the user would do.
            main.HelpMenu.ShowDropDown()
            main.HelpMenuAbout.PerformClick()
            Assert.NotEqual("", shown(0))
            ' The version label must show the version of the assembly that holds AboutForm.
            Assert.Equal("Version " & GetType(AboutForm).Assembly.GetName().Version.ToString(), shown(1))
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub VRLimeTemplateIsAdded()
        Dim main = OpenMain()
        Try
            Dim user = CoreSecurity.LoggedInUserContext
            BlackBoxAPI.inputProductControllerApi.AddLimeInput(user.Group.Id, New NewLimeInputDTO(0, 0, "Calcium lime", New NewNutrientElementsDTO(), Nothing) With {.LimeNV = 52})
            Dim config = OpenSettings(main)
            config.TemplateButton.PerformClick()
            Dim templates = config.ConfigPanel.Controls.OfType(Of TemplateView)().Single()
            ClickLink(templates.FilterLinksView.GetFilterLinks().Single(Function(link) link.Text = "VR Lime"))
            templates.MainTemplateView.Controls.OfType(Of VRTemplateView)().Single().AddTemplateButton.PerformClick()
            Dim add = Form(Of AddVRTemplateForm)(config)
            add.TemplateNameInput.Text = "Chalk"
            ' The input added above sits at index 1 of the drop-down, as the stored LimeInputName
            ' confirms.
            add.LimeInputDropDown.SelectedIndex = 1
            add.NumberOfBands.Value = 3
            ' Update builds the grid for the three bands, so rows 0 to 2 exist for the edits
            ' below.
            add.UpdateButton.PerformClick()
            ' Row 1 takes a typed pH of 6.00 and a rate of 2, and row 2 a rate of 4, with its pH
            ' left alone.
            add.phDataGrid.Rows(1).Cells(0).Value = "6.00"
            add.phDataGrid.Rows(1).Cells(1).Value = 2
            add.phDataGrid.Rows(2).Cells(1).Value = 4
            config.formView.SaveButton.PerformClick()
            Dim stored = BlackBoxAPI.vrtControllerApi.QueryVRTemplatesByGroupId(user.Company.Id, user.Group.Id, TemplateHandler.GetPageableByName(0, 100), Nothing).Content.Single()
            Assert.Equal("Calcium lime", stored.LimeInputName)
            ' The stored bands' pH: row 0 keeps 6.5 untouched, row 1 holds the typed 6.0, and the
            ' bottom band is stored as 0.
            Assert.Equal({6.5, 6.0, 0.0}, stored.VrtBands.Select(Function(b) b.PhValue))

        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub TheVRTemplateSearchHoldsWhenThePageSizeChanges()
        Dim main = OpenMain()
        Try
            Dim user = CoreSecurity.LoggedInUserContext
            Dim lime = BlackBoxAPI.inputProductControllerApi.AddLimeInput(user.Group.Id, New NewLimeInputDTO(Nothing, 52, "Calcium lime", New NewNutrientElementsDTO()))
            For Each name In {"Chalk", "Dolomite"}
                ' Both templates use the same lime input and a single band.
                BlackBoxAPI.vrtControllerApi.AddVRTemplate(user.Company.Id, user.Group.Id, New NewVRTemplateDTO(lime.Id, 5, name, 6.5, New List(Of NewVRTBandDTO) From {New NewVRTBandDTO("#F9DA78", 6.0, 2)}))
            Next
            Dim config = OpenSettings(main)
            config.TemplateButton.PerformClick()
            Dim templates = config.ConfigPanel.Controls.OfType(Of TemplateView)().Single()
            ClickLink(templates.FilterLinksView.GetFilterLinks().Single(Function(link) link.Text = "VR Lime"))
            Dim list = templates.MainTemplateView.Controls.OfType(Of VRTemplateView)().Single()
            list.TemplateSearchBox.Text = "Dolomite"
            list.TemplateSearchButton.PerformClick()
            ChoosePageSize(list.PaginationPanel)
            ' After the page-size change only the searched template is listed.
            Assert.Equal({"Dolomite"}, list.CardLayoutPanel.Controls.OfType(Of ConfigCard)().Select(Function(c) CStr(c.Tag.Name)))
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ColourBandingsShowTheGroupsPhBands()
        Dim main = OpenMain()
        Try
            Dim config = OpenSettings(main)
            config.ColourBandingsButton.PerformClick()
            Dim bandings = config.ConfigPanel.Controls.OfType(Of ColourBandingsView)().Single()
            Dim ph = bandings.MainBandingsView.Controls.OfType(Of FormView)().Single().formContent.Controls.OfType(Of PhMappingSettingsView)().Single()
            Dim user = CoreSecurity.LoggedInUserContext
            ' The group's default pH bands come from the API, and the grid must show one row per
            ' band.
            Dim bands = BlackBoxAPI.phControllerApi.GetDefaultPhValues(user.Company.Id, user.Group.Id)
            Assert.Equal(bands.Count, ph.phDataGrid.Rows.Count)
            ' The second cell of row 0 shows the first band's value rounded to two places with a
            ' "> " prefix; for example, 6.456 would show as "> 6.46".
            Assert.Equal("> " & Math.Round(bands(0).Value, 2).ToString(), ph.phDataGrid.Rows(0).Cells(1).Value)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ResetToDefaultShowsTheDefaultBandsAndColourBandingsOpensAgain()
        Dim main = OpenMain()
        Try
            Dim config = OpenSettings(main, main.MainLayout1.configView.ColourBandingsButton)
            ' The Yes answer is queued for the confirmation Reset asks for.
            AnswerMessageBox(DialogResult.Yes)
            Form(Of PhMappingSettingsView)(config).ResetButton.PerformClick()
            ' After the reset the pH grid has 7 rows and the phosphorus grid 6.
            Assert.Equal(7, Form(Of PhMappingSettingsView)(config).phDataGrid.Rows.Count)
            ClickLink(Page(Of ColourBandingsView)(config).FilterLinksView.GetFilterLinks().Single(Function(l) l.Text = "Phosphorus"))
            AnswerMessageBox(DialogResult.Yes)
            Form(Of PSoilBandsView)(config).ResetButton.PerformClick()
            Assert.Equal(6, Form(Of PSoilBandsView)(config).pDataGrid.Rows.Count)
            ' Colour Bandings opens again (from another page) on the reset pH bands.
            config.MachineryButton.PerformClick()
            config.ColourBandingsButton.PerformClick()
            Assert.Equal(7, Form(Of PhMappingSettingsView)(config).phDataGrid.Rows.Count)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub SavedPhosphorusBandsOpenAgainWithTheBottomBandAtZero()
        Dim main = OpenMain()
        Try
            Dim config = OpenSettings(main, main.MainLayout1.configView.ColourBandingsButton)
            ClickLink(Page(Of ColourBandingsView)(config).FilterLinksView.GetFilterLinks().Single(Function(l) l.Text = "Phosphorus"))
            ' The indexer takes column, then row: column 0 of row 1 is set to 50.
            Form(Of PSoilBandsView)(config).pDataGrid(0, 1).Value = "50"
            ' DoEvents lets the grid handle the change before Save is clicked.
            Application.DoEvents()
            ' "Are you sure?" and "P bands saved".
            AnswerMessageBox(DialogResult.OK, count:=2)
            config.formView.SaveButton.PerformClick()
            config.MachineryButton.PerformClick()
            config.ColourBandingsButton.PerformClick()
            ClickLink(Page(Of ColourBandingsView)(config).FilterLinksView.GetFilterLinks().Single(Function(l) l.Text = "Phosphorus"))
            Dim grid = Form(Of PSoilBandsView)(config).pDataGrid
            ' Column 0 of rows 0, 1 and 5 after reopening: 71 at the top, the typed 50, and 0 in
            ' the bottom row.
            Assert.Equal({"71", "50", "0"}, {grid(0, 0).Value, grid(0, 1).Value, grid(0, 5).Value})
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub AnEditedBandMinimumRecomputesTheRangeBelow()
        Dim main = OpenMain()
        Try
            Dim bandings = Page(Of ColourBandingsView)(OpenSettings(main, main.MainLayout1.configView.ColourBandingsButton))
            ClickLink(bandings.FilterLinksView.GetFilterLinks().Single(Function(link) link.Text = "Potassium"))
            Dim grid = bandings.MainBandingsView.Controls.OfType(Of FormView)().Single().formContent.Controls.OfType(Of KSoilBandsView)().Single().kDataGrid
            ' The user types 250 over the second band's minimum (241) and presses Return (WM_KEYDOWN).
            grid.CurrentCell = grid(0, 1)
            ' BeginEdit(True) selects the cell's text, so the typed text replaces it.
            grid.BeginEdit(True)
            grid.EditingControl.Text = "250"
            ' PreProcessMessage passes Enter through the editing control's and the grid's key
            ' handling, where it ends the edit as a real key press would.
            grid.EditingControl.PreProcessMessage(Message.Create(grid.EditingControl.Handle, &H100, New IntPtr(Keys.Enter), IntPtr.Zero))
            Application.DoEvents()
            ' Column 1 of row 2 must become 249, one below the new minimum of 250 typed in row 1.
            Assert.Equal("249", grid(1, 2).Value)
        Finally
            main.Dispose()
        End Try
    End Sub

End Class
