Imports System.IO
Imports Alriria.BlackBoxAPI.Client.Model
Imports SolriNo

''' <summary>
''' Customers, farms and fields (the customer tree's menus and the Field Records tab) against the
''' stand-in, and the server's customer paging and map files through the program's handlers.
''' </summary>
Public Class CustomerFarmFieldTests

    ''' <summary>
    ''' Each call signs in a brand-new paid account, and its first sign-in creates its company, so
    ''' the team starts with no customers. The Single() calls and the Nodes(0) lookups in the tests
    ''' rely on that empty start.
    ''' </summary>
    Private Shared Function OpenMain() As frmMain
        SignIn()
        Return BackEnd.OpenMain()
    End Function

    ''' <summary>
    ''' Every REST call in these tests is scoped by this team's Id, taken from the context that
    ''' SignIn stores on CoreSecurity.
    ''' </summary>
    Private Shared Function Team() As TeamDTO
        Return CoreSecurity.LoggedInUserContext.Teams.First()
    End Function

    ''' <summary>
    ''' Nodes nest customer, then farm, then field, and SelectNode walks them in that order.
    ''' </summary>
    Private Shared Function Tree(main As frmMain) As TreeView
        Return main.MainLayout1.mainView.CustomerView.TreeCustomerList
    End Function

    ''' <summary>
    ''' The menus and buttons load their add and edit forms into this one panel, so the form under
    ''' test is found by its type. First throws when no such form is loaded, which is why the
    ''' plan-limit test checks the panel with OfType and Assert.Empty instead.
    ''' </summary>
    Private Shared Function Form(Of T As Control)(main As frmMain) As T
        Return main.MainLayout1.mainView.RecordingLayout.formView.formContent.Controls.OfType(Of T)().First()
    End Function

    ''' <summary>
    ''' The Save button belongs to the shared form view and acts on whichever form is loaded in the
    ''' panel at the time.
    ''' </summary>
    Private Shared Sub Save(main As frmMain)
        main.MainLayout1.mainView.RecordingLayout.formView.SaveButton.PerformClick()
    End Sub

    ''' <summary>A customer with a farm and a field made on the server; the tree shows them after Refresh.</summary>
    Private Shared Function AddCustomerFarmField(main As frmMain, Optional workArea As Double = 4) As Tuple(Of CustomerDTO, FarmDTO, FieldDTO)
        ' The records are made through the REST client, not the UI, so the tree only learns of
        ' them through the Refresh below. The field gets an area of 5 and the working area passed
        ' in, which is 4 unless the caller says otherwise.
        Dim customer = BlackBoxAPI.customerControllerApi.AddCustomer(Team().Id, New NewCustomerDTO() With {.Name = "Brook Farms"})
        Dim farm = BlackBoxAPI.farmControllerApi.AddFarm(Team().Id, customer.Id, New NewFarmDTO(name:="Brook"))
        Dim field = BlackBoxAPI.fieldControllerApi.AddField(Team().Id, farm.Id, FieldHandler.BuildNewFieldDTO("Long Acre", 5, workArea))
        main.MainLayout1.mainView.CustomerView.RefreshButton.PerformClick()
        ' DoEvents runs the queued window messages so the rebuilt nodes exist before the caller
        ' looks at them.
        Application.DoEvents()
        Return Tuple.Create(customer, farm, field)
    End Function

    ''' <summary>
    ''' Walks down the tree one name per level. The first node whose text starts with the name is
    ''' selected and expanded, which fills its child nodes for the next name. A name that matches
    ''' nothing makes First throw. The last node reached is returned, or Nothing when no names are
    ''' given.
    ''' </summary>
    Private Shared Function SelectNode(main As frmMain, ParamArray names As String()) As TreeNode
        Dim nodes = Tree(main).Nodes
        Dim node As TreeNode = Nothing
        For Each name In names
            ' StartsWith is used, not equality. At the top level "Brook" would also match "Brook
            ' Farms", so a farm name only gives the right node because it is looked up under its
            ' customer.
            node = nodes.Cast(Of TreeNode)().First(Function(n) n.Text.StartsWith(name))
            Tree(main).SelectedNode = node
            node.Expand()
            Application.DoEvents()
            nodes = node.Nodes
        Next
        Return node
    End Function

    <Fact>
    Public Sub NewCustomerFromTheFileMenuIsStoredAndListed()
        Dim main = OpenMain()
        Try
            ' The File menu loads the add-customer form into the form panel, where Form(Of
            ' AddCustomerForm) finds it.
            main.FileMenuNewCustomer.PerformClick()
            Form(Of AddCustomerForm)(main).CompanyNameInput.Text = "Ash Farm Ltd"
            Save(main)
            ' Single holds because the account is new: its team has just this one customer, read
            ' from the first page of ten.
            Dim stored = BlackBoxAPI.customerControllerApi.QueryCustomersByTeamId(New List(Of Long) From {Team().Id}, New Pageable(0, 10), Nothing).Content.Single()
            Assert.Equal("Ash Farm Ltd", stored.Name)
            Assert.Equal("Ash Farm Ltd", Tree(main).Nodes(0).Text)
        Finally
            ' Disposing in Finally closes the main window even when an assertion fails, so it does
            ' not outlive the test.
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub EditCustomerSavesTheNameAndTelephone()
        Dim main = OpenMain()
        Try
            Dim made = AddCustomerFarmField(main)
            SelectNode(main, "Brook Farms")
            ' The edit item acts on the selected node, which is why the customer is selected
            ' first.
            main.MainLayout1.mainView.CustomerView.CustomerContextMenuEditCustomer.PerformClick()
            Form(Of EditCustomerForm)(main).CompanyNameInput.Text = "Brook Estates"
            Form(Of EditCustomerForm)(main).ContactTelephoneInput.Text = "01234 567890"
            Save(main)
            Assert.Equal("Brook Estates", BlackBoxAPI.customerControllerApi.GetCustomerById(Team().Id, made.Item1.Id).Name)
            ' The account's customer list still reads, with the number as text.
            Assert.Equal("01234 567890", BlackBoxAPI.customerControllerApi.QueryCustomersByTeamId(New List(Of Long) From {Team().Id}, New Pageable(0, 10), Nothing).Content.Single().Contact.Telephone)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub EditCustomerSavesAFortyCharacterReference()
        Dim main = OpenMain()
        Try
            Dim made = AddCustomerFarmField(main)
            SelectNode(main, "Brook Farms")
            main.MainLayout1.mainView.CustomerView.CustomerContextMenuEditCustomer.PerformClick()
            ' The form allows a reference of up to 50 characters.
            Dim reference = New String("R"c, 40)
            Form(Of EditCustomerForm)(main).ExternalIdInput.Text = reference
            Save(main)
            ' The reference comes back in the customer's external link, not as a property of its
            ' own.
            Assert.Equal(reference, BlackBoxAPI.customerControllerApi.GetCustomerById(Team().Id, made.Item1.Id).ExternalLink.ReferenceId)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub SyncIconOfANewCustomerOpensTheSyncFormWhichSaves()
        Dim main = OpenMain()
        Try
            Dim made = AddCustomerFarmField(main)
            ' The new account has one customer, so it is the first top-level node.
            Dim node = Tree(main).Nodes(0)
            ' The answer is registered before the click so it is ready when the click opens the
            ' sync form. Pressing that form's set-status button is what saves the status.
            Dialogs.OnShown(Of SyncSelectionForm)(Sub(form) form.SetSyncStatusButton.PerformClick())
            ' A click on the sync icon, drawn just left of the node's text.
            GetType(TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Tree(main), {New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, node.Bounds.X - 5, node.Bounds.Y + 2)})
            Assert.Equal(CustomerDTO.SyncStatusEnum.SYNC_TO_OPERATOR, BlackBoxAPI.customerControllerApi.GetCustomerById(Team().Id, made.Item1.Id).SyncStatus)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub AddFarmFromTheCustomerMenuIsStoredUnderTheCustomer()
        Dim main = OpenMain()
        Try
            Dim made = AddCustomerFarmField(main)
            ' The add-farm item acts on the selected customer, which becomes the new farm's owner.
            SelectNode(main, "Brook Farms")
            main.MainLayout1.mainView.CustomerView.CustomerContextMenuAddFarm.PerformClick()
            Dim add = Form(Of AddFarmForm)(main)
            add.FarmNameInput.Text = "Top Farm"
            add.PostCodeInput.Text = "AB1 2CD"
            Save(main)
            ' The customer already has the farm "Brook", so the new farm is picked out by its
            ' name.
            Dim stored = BlackBoxAPI.farmControllerApi.GetFarmsByCustomerId(Team().Id, made.Item1.Id).Single(Function(f) f.Name = "Top Farm")
            Assert.Equal("AB1 2CD", stored.Address.PostCode)
            ' The other parts are empty text, as the report builders read them.
            Assert.Equal({"", "", ""}, {stored.Address.AddressLine1, stored.Address.City, stored.Address.County})
            ' The new farm shows as a child node of the customer, which is the only top-level
            ' node.
            Assert.Contains("Top Farm", Tree(main).Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub CustomerPageOfTheFieldRecordsTabShowsTheCustomerAndAddsAFarm()
        Dim main = OpenMain()
        Try
            Dim made = AddCustomerFarmField(main)
            ' With the Field Records tab in front, selecting a customer loads its
            ' CustomerRecordingView page into the recording layout, which the next lines look for.
            main.MainLayout1.mainView.tabMain.SelectedTab = main.MainLayout1.mainView.tabFieldRecords
            SelectNode(main, "Brook Farms")
            Dim page = main.MainLayout1.mainView.RecordingLayout.Controls.OfType(Of CustomerRecordingView)().Single()
            Assert.Equal("Brook Farms", page.TitleLabel.Text)
            ' The page's button loads the same add-farm form as the tree's menu does.
            page.AddFarmButton.PerformClick()
            Dim add = Form(Of AddFarmForm)(main)
            add.FarmNameInput.Text = "Low Farm"
            add.PostCodeInput.Text = "AB1 2CD"
            Save(main)
            Assert.Contains(BlackBoxAPI.farmControllerApi.GetFarmsByCustomerId(Team().Id, made.Item1.Id), Function(f) f.Name = "Low Farm")
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub EditFarmRenamesAndDeleteFarmRemovesIt()
        Dim main = OpenMain()
        Try
            Dim made = AddCustomerFarmField(main)
            ' Selecting the customer and then the farm makes the farm menu items act on that farm.
            SelectNode(main, "Brook Farms", "Brook")
            main.MainLayout1.mainView.CustomerView.FarmContextMenuEditFarm.PerformClick()
            Form(Of EditFarmForm)(main).FarmNameInput.Text = "Brook Hall"
            Save(main)
            Assert.Equal("Brook Hall", BlackBoxAPI.farmControllerApi.GetFarmById(Team().Id, made.Item2.Id).Name)

            ' The farm node is still selected, so the edit form opens again for the same farm. Its
            ' Delete button is on the shared form view.
            main.MainLayout1.mainView.CustomerView.FarmContextMenuEditFarm.PerformClick()
            ' The confirmation is answered Yes in advance, since the delete asks before removing
            ' the farm.
            AnswerMessageBox(DialogResult.Yes)
            main.MainLayout1.mainView.RecordingLayout.formView.DeleteButton.PerformClick()
            ' Empty, because "Brook" was the customer's only farm.
            Assert.Empty(BlackBoxAPI.farmControllerApi.GetFarmsByCustomerId(Team().Id, made.Item1.Id))
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub AddFieldFromTheFarmMenuIsStoredWithItsArea()
        Dim main = OpenMain()
        Try
            Dim made = AddCustomerFarmField(main)
            SelectNode(main, "Brook Farms", "Brook")
            main.MainLayout1.mainView.CustomerView.FarmContextMenuAddField.PerformClick()
            Dim add = Form(Of AddFieldForm)(main)
            add.FieldNameInput.Text = "Church Field"
            add.FieldAreaInput.Text = "7.5"
            add.MapReferenceInput.Text = "SK1234"
            Save(main)
            Dim stored = BlackBoxAPI.fieldControllerApi.GetFieldsByFarmId(Team().Id, made.Item2.Id).Single(Function(f) f.Name = "Church Field")
            Assert.Equal("SK1234", stored.MapReference)
            ' The area typed as text is read back through FieldHandler.GetFieldSize as the Area
            ' size and compared to three decimal places.
            Assert.Equal(7.5, FieldHandler.GetFieldSize(stored, FieldSizeDTO.SizeTypeEnum.Area).Size, 3)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub EditFieldSavesAndDeleteFieldRemovesIt()
        Dim main = OpenMain()
        Try
            Dim made = AddCustomerFarmField(main)
            ' The three names select the customer, then the farm, then the field.
            SelectNode(main, "Brook Farms", "Brook", "Long Acre")
            main.MainLayout1.mainView.CustomerView.FieldContextMenuEditField.PerformClick()
            Dim edit = Form(Of EditFieldForm)(main)
            ' The edit form shows the stored area of 5 with two decimals.
            Assert.Equal("5.00", edit.FieldAreaInput.Text)
            edit.FieldNameInput.Text = "Short Acre"
            edit.FieldAreaInput.Text = "6"
            Save(main)
            Dim stored = BlackBoxAPI.fieldControllerApi.GetFieldById(Team().Id, made.Item3.Id)
            Assert.Equal("Short Acre", stored.Name)
            Assert.Equal(6.0, FieldHandler.GetFieldSize(stored, FieldSizeDTO.SizeTypeEnum.Area).Size, 3)

            ' The field stays selected, so the same edit form opens again for the delete. The Yes
            ' below answers its confirmation.
            main.MainLayout1.mainView.CustomerView.FieldContextMenuEditField.PerformClick()
            AnswerMessageBox(DialogResult.Yes)
            main.MainLayout1.mainView.RecordingLayout.formView.DeleteButton.PerformClick()
            Assert.Empty(BlackBoxAPI.fieldControllerApi.GetFieldsByFarmId(Team().Id, made.Item2.Id))
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub SearchListsOnlyMatchingCustomers()
        Dim main = OpenMain()
        Try
            For Each name In {"Alder", "Birch", "Alderley"}
                BlackBoxAPI.customerControllerApi.AddCustomer(Team().Id, New NewCustomerDTO() With {.Name = name})
            Next
            Dim view = main.MainLayout1.mainView.CustomerView
            ' The lower-case search text still finds "Alder" and "Alderley" but not "Birch", so
            ' the match ignores case. The expected list keeps them in that order.
            view.InputSearchBox.Text = "alder"
            view.InputSearchButton.PerformClick()
            Assert.Equal({"Alder", "Alderley"}, Tree(main).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
            ' Clearing the search brings back all three customers.
            view.ClearButton.PerformClick()
            Assert.Equal(3, Tree(main).Nodes.Count)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub SelectedTreeNodeIsDrawnOnTheHighlight()
        ' The main window comes from OpenFarm with the customer, farm and field named here. The
        ' check only needs its tree to have a selected node.
        Dim c = OpenFarm(Of FieldContext)("Hill Farm Ltd", "Vale Farm", "Top Field", 1)
        Try
            Dim view = Tree(c.Main)
            Using picture As New Bitmap(view.Width, view.Height)
                ' The tree is drawn into a bitmap of its own size so that the selected node's
                ' bounds can be used as pixel positions.
                view.DrawToBitmap(picture, New Rectangle(Point.Empty, picture.Size))
                Dim bounds = view.SelectedNode.Bounds
                ' A pixel 3 pixels in from the node's top-left corner must have the system
                ' MenuHighlight colour.
                Assert.Equal(SystemColors.MenuHighlight.ToArgb(), picture.GetPixel(bounds.X + 3, bounds.Y + 3).ToArgb())
            End Using
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub MoveFieldTakesTheFieldToTheChosenFarm()
        Dim main = OpenMain()
        Try
            Dim made = AddCustomerFarmField(main)
            ' A second farm, "Other", gives the move dialog somewhere to send the field. The
            ' Refresh lets the tree load it.
            Dim other = BlackBoxAPI.farmControllerApi.AddFarm(Team().Id, made.Item1.Id, New NewFarmDTO(name:="Other"))
            main.MainLayout1.mainView.CustomerView.RefreshButton.PerformClick()
            SelectNode(main, "Brook Farms", "Brook", "Long Acre")
            ' The Field Records tab shows the selected field's FieldRecordingView, which holds the
            ' move button.
            main.MainLayout1.mainView.tabMain.SelectedTab = main.MainLayout1.mainView.tabFieldRecords
            ' The handler runs when the move dialog shows. It picks index 1 of the farm list,
            ' which the check below expects to be "Other". It also registers the Yes before
            ' pressing Confirm, whose confirmation it answers.
            Dialogs.OnShown(Of MoveFieldDialog)(Sub(dialog)
                                                     dialog.FarmCombo.SelectedIndex = 1
                                                     AnswerMessageBox(DialogResult.Yes)
                                                     dialog.ConfirmButton.PerformClick()
                                                 End Sub)
            FieldView(main).MoveFieldButton.PerformClick()
            ' The field now sits only under "Other", and "Brook" has no fields left.
            Assert.Equal("Long Acre", BlackBoxAPI.fieldControllerApi.GetFieldsByFarmId(Team().Id, other.Id).Single().Name)
            Assert.Empty(BlackBoxAPI.fieldControllerApi.GetFieldsByFarmId(Team().Id, made.Item2.Id))
        Finally
            main.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The field page that the Field Records tab loads for the selected field.
    ''' </summary>
    Private Shared Function FieldView(main As frmMain) As FieldRecordingView
        Return main.MainLayout1.mainView.RecordingLayout.Controls.OfType(Of FieldRecordingView)().First()
    End Function

    <Fact>
    Public Sub FarmLimitRefusesAddFarmWhenThePlanIsFull()
        Dim main = OpenMain()
        Try
            AddCustomerFarmField(main)
            ' With one farm already stored, a plan of one farm is full. The area limit is set high
            ' so that only the farm count matters.
            Server.SetPlanLimits(CoreSecurity.LoggedInUserContext.Company.Id, 1, 100000)
            SelectNode(main, "Brook Farms")
            Dim texts As New List(Of String)
            ' The message is answered No and its text is collected, so the check can read what was
            ' shown.
            AnswerMessageBox(DialogResult.No, texts)
            main.MainLayout1.mainView.CustomerView.CustomerContextMenuAddFarm.PerformClick()
            Assert.Contains("maximum number of farms", texts.Single())
            ' The farm is refused: the message is shown and no add-farm form is loaded.
            Assert.Empty(main.MainLayout1.mainView.RecordingLayout.formView.formContent.Controls.OfType(Of AddFarmForm)())

            ' Raising the farm limit to two lets the same menu item load the form; Form would
            ' throw if none were loaded.
            Server.SetPlanLimits(CoreSecurity.LoggedInUserContext.Company.Id, 2, 100000)
            main.MainLayout1.mainView.CustomerView.CustomerContextMenuAddFarm.PerformClick()
            Assert.NotNull(Form(Of AddFarmForm)(main))
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub FarmsBeyondThePlansFarmCountAreGreyed()
        Dim main = OpenMain()
        Try
            Dim made = AddCustomerFarmField(main)
            BlackBoxAPI.farmControllerApi.AddFarm(Team().Id, made.Item1.Id, New NewFarmDTO(name:="Newer"))
            Server.SetPlanLimits(CoreSecurity.LoggedInUserContext.Company.Id, 1, 100000)
            Dim texts As New List(Of String)
            AnswerMessageBox(DialogResult.No, texts)
            ' The refresh shows the upgrade message exactly once, which texts.Single() checks.
            main.MainLayout1.mainView.CustomerView.RefreshButton.PerformClick()
            Application.DoEvents()
            Assert.Contains("upgrade your Blackbox Core Plan", texts.Single())
            ' Selecting the customer expands it, so its farm nodes are loaded for the colour
            ' check.
            Dim farms = SelectNode(main, "Brook Farms").Nodes.Cast(Of TreeNode)()
            ' The newer farm is drawn grey.
            Assert.Equal({False, True}, {"Brook", "Newer"}.Select(Function(name) farms.Single(Function(n) n.Text.StartsWith(name)).ForeColor = Color.FromArgb(255, 128, 128, 128)))
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub RightClickOnAFarmBeyondThePlanClosesItsMenuAndOffersTheUpgrade()
        Dim main = OpenMain()
        Try
            Dim made = AddCustomerFarmField(main)
            BlackBoxAPI.farmControllerApi.AddFarm(Team().Id, made.Item1.Id, New NewFarmDTO(name:="Newer"))
            Server.SetPlanLimits(CoreSecurity.LoggedInUserContext.Company.Id, 1, 100000)
            ' Expanding the customer again loads its farms, the newer one beyond the plan.
            Tree(main).Nodes(0).Collapse()
            ' Selecting the customer expands it again, which loads the farm nodes with the plan
            ' limit applied.
            Dim farm = SelectNode(main, "Brook Farms").Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text.StartsWith("Newer"))
            Dim texts As New List(Of String)
            AnswerMessageBox(DialogResult.No, texts)
            ' A right-click on the farm, as the tree reports it.
            GetType(TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Tree(main), {New TreeNodeMouseClickEventArgs(farm, MouseButtons.Right, 1, farm.Bounds.X + 5, farm.Bounds.Y + 2)})
            ' Lets the handler's message and the closing of the menu run before the checks.
            Application.DoEvents()
            Assert.False(main.MainLayout1.mainView.CustomerView.FarmContextMenu.Visible)
            Assert.Contains("edit this farm", texts.Single())
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub AreaLimitRefusesAFieldThatTakesTheAccountOverItsWorkingArea()
        Dim main = OpenMain()
        Try
            ' A working area of 10 against a plan limit of 15 leaves room for 5 more.
            Dim made = AddCustomerFarmField(main, workArea:=10)
            Server.SetPlanLimits(CoreSecurity.LoggedInUserContext.Company.Id, 1000, 15)
            SelectNode(main, "Brook Farms", "Brook")
            main.MainLayout1.mainView.CustomerView.FarmContextMenuAddField.PerformClick()
            Dim add = Form(Of AddFieldForm)(main)
            add.FieldNameInput.Text = "Big Field"
            add.FieldAreaInput.Text = "5.5"
            Dim texts As New List(Of String)
            AnswerMessageBox(DialogResult.No, texts)
            ' 10 + 5.5 = 15.5 is over the limit of 15, so the save is refused with a message and
            ' only the first field remains.
            Save(main)
            Assert.Contains("maximum area", texts.Single())
            Assert.Single(BlackBoxAPI.fieldControllerApi.GetFieldsByFarmId(Team().Id, made.Item2.Id))

            ' 10 + 5 = 15 equals the limit and is accepted. The form stays loaded after a refusal,
            ' so the same form is saved again.
            add.FieldAreaInput.Text = "5"
            Save(main)
            Assert.Equal(2, BlackBoxAPI.fieldControllerApi.GetFieldsByFarmId(Team().Id, made.Item2.Id).Count)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub CustomersArePagedInNameOrder()
        ' No window is opened here; the paging is checked on the server through the REST client
        ' alone.
        SignIn()
        For Each name In {"Elm", "Ash", "Oak", "Beech", "Yew"}
            BlackBoxAPI.customerControllerApi.AddCustomer(Team().Id, New NewCustomerDTO() With {.Name = name})
        Next
        Dim teams As New List(Of Long) From {Team().Id}
        ' This asks for page index 1 of size 2, sorted by name. The names Ash, Beech, Elm, Oak,
        ' Yew give the pages {Ash, Beech}, {Elm, Oak}, {Yew}, so this page holds Elm and Oak and
        ' there are three pages.
        Dim page = BlackBoxAPI.customerControllerApi.QueryCustomersByTeamId(teams, New Pageable(1, 2, New List(Of String) From {"name,asc"}), Nothing)
        Assert.Equal({"Elm", "Oak"}, page.Content.Select(Function(c) c.Name).ToArray())
        Assert.Equal(3, page.TotalPages)
        Assert.Equal(2, page.NumberOfElements)
    End Sub

    <Fact>
    Public Sub MapFileUploadedThroughAPIFileIOComesBackIntact()
        SignIn()
        Dim customer = BlackBoxAPI.customerControllerApi.AddCustomer(Team().Id, New NewCustomerDTO() With {.Name = "Map Co"})
        Dim farm = BlackBoxAPI.farmControllerApi.AddFarm(Team().Id, customer.Id, New NewFarmDTO(name:="Map Farm"))
        Dim field = BlackBoxAPI.fieldControllerApi.AddField(Team().Id, farm.Id, FieldHandler.BuildNewFieldDTO("Map Field", 3))
        ' Makes the program's folders, such as TempFolder and LocalStorage, which the upload and
        ' download below use.
        FileHelper.SetupProgramDirectories()
        ' A unique name keeps this test's files and folder apart from any others.
        Dim name = "bnd" & Guid.NewGuid().ToString("N").Substring(0, 8)
        ' 3000 bytes of a pattern that runs through every byte value, so any change in transfer
        ' shows in the comparison.
        Dim bytes = Enumerable.Range(0, 3000).Select(Function(i) CByte((i * 7) Mod 256)).ToArray()
        File.WriteAllBytes(Path.Combine(FileHelper.TempFolder, name & ".xml"), bytes)

        ' The file is picked up from TempFolder by its name and stored with the new map.
        Dim map = APIFileIO.AddMapJobAndFiles(customer, field, New List(Of String) From {name & ".xml"}, MapDTO.MapTypeEnum.FIELD_BOUNDARY, 3, name)
        Assert.NotNull(map)
        ' Removing the local copy makes GetMissingMapFiles download the file again from the
        ' server.
        Directory.Delete(Path.Combine(FileHelper.LocalStorage, name), True)
        MapHandler.GetMissingMapFiles(customer, MapHandler.GetMapByMapId(customer, map.Id))
        Assert.Equal(bytes, File.ReadAllBytes(Path.Combine(FileHelper.LocalStorage, name, name & ".xml")))
    End Sub

End Class
