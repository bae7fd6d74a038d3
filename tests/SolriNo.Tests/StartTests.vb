Imports Alriria.BlackBoxAPI.Client.Model
Imports SolriNo

''' <summary>
''' The program's start: frmMain's sign-in sequence through CoreSecurity against the stand-in.
''' </summary>
Public Class StartTests

    ''' <summary>
    ''' Both messages are collected inside the handler in click order, so index 0 belongs to the
    ''' empty-form click and index 1 to the unpaid click; the third click, after the subscription is
    ''' marked paid, is the one expected to succeed.
    ''' </summary>
    <Fact>
    Public Sub StartRefusesAnUnpaidSubscriptionAndOpensTheMainWindowOncePaid()
        Dim who = SignIn(paid:=False)
        Dim team = who.Teams.First()
        BlackBoxAPI.customerControllerApi.AddCustomer(team.Id, New NewCustomerDTO() With {.Name = "Hill Farm Ltd"})
        ' Signing out here means the next start must go through the login form again rather than
        ' reuse this session.
        CoreSecurity.AttemptLogout()

        Dim messages As New List(Of String)
        Dialogs.OnShown(Of LoginForm)(Sub(form)
                                          form.LoginButton.PerformClick()
                                          messages.Add(form.ErrorLabel.Text)
                                          form.EmailInput.Text = who.Email
                                          form.PasswordInput.Text = "secret"
                                          form.LoginButton.PerformClick()
                                          messages.Add(form.ErrorLabel.Text)
                                          Server.SetPaidSubscription(who.Company.Id, 1, 2)
                                          form.LoginButton.PerformClick()
                                      End Sub)
        ' Reading frmMain's default instance runs the sign-in sequence that the handler above
        ' answers, so every assertion below checks what that sequence left behind.
        Dim main = SolriNo.My.MyProject.Forms.frmMain
        Try
            Assert.Contains("e-mail address and password", messages(0))
            Assert.Contains("subscription has expired", messages(1))
            Assert.Equal(who.Id, CoreSecurity.LoggedInUserContext.Id)
            Assert.True(CoreSecurity.PHMappingContext)
            Assert.False(CoreSecurity.PCNModuleContext)

            ' DoEvents lets the window finish loading before the customer tree is read; the
            ' customer added before logout must appear there.
            main.Show()
            Application.DoEvents()
            Dim tree = main.MainLayout1.mainView.CustomerView.TreeCustomerList
            Assert.Contains("Hill Farm Ltd", tree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        Finally
            ' Disposing the default instance in Finally keeps a half-open main window from
            ' carrying over into later tests.
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub JobGridIsDrawnAfterARestartWithData()
        Dim c = OpenFarm(Of FieldContext)("Hill Farm Ltd", "Vale Farm", "Top Field", 1)
        MapBuilder.UploadBoundary(c.Customer, c.Farm, c.Field, Square(), MapDTO.MapTypeEnum.WorkingBoundary)
        ' Disposing and reopening the main window reproduces a restart over data that already
        ' holds a boundary.
        c.Main.Dispose()
        ' Mono hands an exception thrown while painting to this event (and then leaves the control undrawn).
        Dim errors As New List(Of Exception)
        ' The lambda is kept in a variable because RemoveHandler needs the same delegate instance
        ' that AddHandler received.
        Dim handler As Threading.ThreadExceptionEventHandler = Sub(sender, e) errors.Add(e.Exception)
        AddHandler Application.ThreadException, handler
        Dim main = BackEnd.OpenMain()
        Try
            Dim view = main.MainLayout1.mainView
            ' Nodes.Find looks only at top-level nodes, keyed by customer Id, and the customer
            ' node is expanded first so its farm can then be selected.
            view.CustomerView.TreeCustomerList.Nodes.Find(c.Customer.Id, False).First().Expand()
            view.CustomerView.selectFarmNode(c.Customer, c.Farm)
            ' Pumping messages here runs the pending paint, so any painting exception reaches the
            ' list before it is checked.
            Application.DoEvents()
            Assert.Empty(errors)
            Assert.Single(view.JobGrid.Rows)
        Finally
            ' Removed in Finally so later tests do not add to this list.
            RemoveHandler Application.ThreadException, handler
            main.Dispose()
        End Try
    End Sub

End Class
