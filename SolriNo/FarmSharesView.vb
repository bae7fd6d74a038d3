' Lists the data shares of one farm as rows in a scrolling flow panel, with thin separator panels
' between rows. render fetches the shares, disposes the rows shown before, and builds two labels
' per row plus either a Manage/View button or an empty spacer. Which one a row gets depends on
' whether the logged-in user belongs to the selected customer's team or to the team the farm is
' shared with. Buttons carry their share in Tag, and their click handlers, like the new-share
' button, open admin panel pages through Process.Start. A resize handler keeps every child's width
' tied to the panel's width.
Imports Alriria.BlackBoxAPI.Client.Api
Imports Alriria.BlackBoxAPI.Client.Model

Public Class FarmSharesView
    Public Sub New()
        InitializeComponent()
        ' disable horizontal scroll
        LayoutContent.AutoScroll = False
        LayoutContent.HorizontalScroll.Maximum = 0
        LayoutContent.VerticalScroll.Visible = True
        LayoutContent.AutoScroll = True
    End Sub

    ''' <summary>
    ''' A selected customer with a Team must already be in the store, since customer.Team.Id is read
    ''' before the request result is checked; if the request fails, the rows already on screen are
    ''' left untouched.
    ''' </summary>
    Sub render(teamId As Long, farmId As Long)
        Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim shareRes = ExceptionHandling.HandleRequest(Of List(Of FarmDataShareDTO))((Function() BlackBoxAPI.dataShareApi.GetDataSharesForFarm(teamId, farmId)), Nothing, True, True)
        Dim usersTeams = CoreSecurity.LoggedInUserContext.Teams.Select(Function(team) team.Id).ToList()
        ' Membership in the customer's own team counts as admin access and gives every row a
        ' Manage button.
        Dim userHasAdminAccess = usersTeams.Contains(customer.Team.Id)

        If shareRes.isSuccessful Then
            ' The old controls are copied to a list before Clear so they can still be disposed
            ' once removed, because Clear only detaches them.
            Dim oldControls = LayoutContent.Controls.Cast(Of Control).ToList()
            LayoutContent.Controls.Clear()
            oldControls.ForEach(AddressOf DisposeControlTree)
            If shareRes.getData.Count = 0 Then
                Dim nothingLabel As New Label()
                nothingLabel.Text = "You haven't shared this farm with anyone yet"
                nothingLabel.Font = New Font("Arial", 10, FontStyle.Regular)
                nothingLabel.AutoSize = False
                ' Width is the panel width less four left margins, so a 400 pixel panel with a 3
                ' pixel margin gives 388; the rows, separators and the resize handler all use this
                ' same formula.
                nothingLabel.Width = LayoutContent.Width - LayoutContent.Margin.Left * 4
                nothingLabel.Height = 100
                nothingLabel.TextAlign = ContentAlignment.MiddleCenter

                Me.LayoutContent.Controls.Add(nothingLabel)
            Else

                'create row layout for each one with a line under it
                Dim shareRows As TableLayoutPanel() = shareRes.getData.Select(Function(share)
                                                                                  Dim tl As New TableLayoutPanel
                                                                                  tl.Width = LayoutContent.Width - LayoutContent.Margin.Left * 4
                                                                                  tl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 40))
                                                                                  tl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 40))
                                                                                  tl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 20))
                                                                                  tl.Height = 50

                                                                                  Dim nameLabel As New Label()
                                                                                  ' Three lines of text: the invited user, then
                                                                                  ' "Entire Farm" or a count such as "3 of 10 fields"
                                                                                  ' when FieldIds holds 3 of TotalFieldCount 10, then
                                                                                  ' the permission text; DataSharePermissionType must
                                                                                  ' hold a value here.
                                                                                  nameLabel.Text = share.InvitedUserName + vbCrLf + If(share.ShareAllFields, "Entire Farm", share.FieldIds.Count.ToString() + " of " + share.TotalFieldCount.ToString() + " fields") + vbCrLf + DataShareUtils.dataSharePermissionsToString(share.DataSharePermissionType.Value)
                                                                                  nameLabel.AutoSize = False
                                                                                  nameLabel.Dock = DockStyle.Fill
                                                                                  nameLabel.TextAlign = ContentAlignment.MiddleCenter
                                                                                  nameLabel.Font = New Font("Arial", 10, FontStyle.Regular)

                                                                                  Dim invitedLabel As New Label()
                                                                                  invitedLabel.Text = "Invited by" + vbCrLf + share.CreatedByName
                                                                                  invitedLabel.AutoSize = False
                                                                                  invitedLabel.Dock = DockStyle.Fill
                                                                                  invitedLabel.TextAlign = ContentAlignment.MiddleCenter
                                                                                  invitedLabel.Font = New Font("Arial", 10, FontStyle.Regular)

                                                                                  tl.Controls.Add(nameLabel, 0, 0)
                                                                                  tl.Controls.Add(invitedLabel, 1, 0)

                                                                                  ' Non-admins see a button only on shares made with
                                                                                  ' one of their own teams, and it reads View instead
                                                                                  ' of Manage.
                                                                                  If userHasAdminAccess OrElse usersTeams.Contains(share.TeamSharedWithId) Then
                                                                                      Dim button As New Button()
                                                                                      button.Dock = DockStyle.Right
                                                                                      button.Text = If(userHasAdminAccess, "Manage", "View")
                                                                                      button.Size = New Size(80, 30)
                                                                                      button.Margin = New Padding(0, 0, 20, 0)
                                                                                      ' The share rides along in Tag so the click handler
                                                                                      ' can recover it without any lookup.
                                                                                      button.Tag = share
                                                                                      If userHasAdminAccess Then
                                                                                          AddHandler button.Click, AddressOf ManageShareInAdminPanel
                                                                                      Else
                                                                                          AddHandler button.Click, AddressOf ViewShareInAdminPanel
                                                                                      End If

                                                                                      tl.Controls.Add(button, 2, 0)
                                                                                  Else
                                                                                      ' The spacer has the button's size and margin so the
                                                                                      ' third column stays filled and rows without a
                                                                                      ' button line up with the others.
                                                                                      Dim placeholder As New Panel()
                                                                                      placeholder.Dock = DockStyle.Right
                                                                                      placeholder.Size = New Size(80, 30)
                                                                                      placeholder.Margin = New Padding(0, 0, 20, 0)

                                                                                      tl.Controls.Add(placeholder, 2, 0)
                                                                                  End If

                                                                                  Return tl
                                                                              End Function).ToArray()

                Dim controlsToAdd As New List(Of Control)
                Dim i = 0
                ' Each row is followed by a separator except the last, so three shares give row,
                ' line, row, line, row, five controls in all.
                Do While i <= shareRows.Count() - 1
                    controlsToAdd.Add(shareRows(i))
                    If i < shareRows.Length - 1 Then
                        Dim line As New TableLayoutPanel
                        line.Width = LayoutContent.Width - LayoutContent.Margin.Left * 4
                        line.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 40))
                        line.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 40))
                        line.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 20))
                        ' A one pixel high panel with a single border is what draws as the
                        ' dividing line.
                        line.Height = 1
                        line.BorderStyle = BorderStyle.FixedSingle

                        controlsToAdd.Add(line)
                    End If
                    i = i + 1
                Loop

                ' All rows and separators go in with one AddRange after they are built, in the
                ' order collected above.
                LayoutContent.Controls.AddRange(controlsToAdd.ToArray())
            End If

        End If
    End Sub

    ''' <summary>
    ''' Children are disposed before their parent, and the child list is copied first because
    ''' disposing a child removes it from the collection being walked.
    ''' </summary>
    Private Sub DisposeControlTree(control As Control)
        For Each child As Control In control.Controls.Cast(Of Control).ToList()
            DisposeControlTree(child)
        Next
        ' Labels built by render each own the font assigned to them.
        Dim ownFont As Font = If(TypeOf control Is Label, control.Font, Nothing)
        control.Dispose()
        If ownFont IsNot Nothing Then ownFont.Dispose()
    End Sub

    Private Sub ManageShareInAdminPanel(sender As Object, e As EventArgs)
        Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        ' The late-bound Tag read relies on render having stored a FarmDataShareDTO on the button.
        Dim share As FarmDataShareDTO = sender.tag

        ' The team id comes from the customer selected at click time, not the one in the store
        ' when the rows were rendered.
        Process.Start(BuildConfig.AdminPanelBasePath + "/sharing/manage/team/" + customer.Team.Id.ToString() + "/dataShare/" + share.Id.ToString())
    End Sub

    Private Sub ViewShareInAdminPanel(sender As Object, e As EventArgs)
        Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim share As FarmDataShareDTO = sender.tag

        ' Same page as Manage with a view segment and the shared-with team id added, matching the
        ' team check that put the View button on this row.
        Process.Start(BuildConfig.AdminPanelBasePath + "/sharing/manage/team/" + customer.Team.Id.ToString() + "/dataShare/" + share.Id.ToString() + "/view/" + share.TeamSharedWithId.ToString())
    End Sub

    Private Sub LayoutContent_resize(sender As Object, e As EventArgs) Handles LayoutContent.Resize
        ' Every child, including the empty message label and the separators, is resized with the
        ' same width formula render used.
        Dim sender2 As FlowLayoutPanel = sender
        sender2.Controls.Cast(Of Control).ToList().ForEach(Sub(control) control.Width = sender2.Width - sender2.Margin.Left * 4)
    End Sub

    Private Sub FarmShareButton_Click(sender As Object, e As EventArgs) Handles FarmShareButton.Click
        Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim farm As FarmDTO = CustomerStoreAPI.GetState().selectedFarm
        Dim userId As Long = CoreSecurity.LoggedInUserContext.Id
        ' The new-share page gets the customer's team and id in the path, with the selected farm
        ' and logged-in user passed as query parameters.
        Process.Start(BuildConfig.AdminPanelBasePath + "/sharing/new/team/" + customer.Team.Id.ToString() + "/customer/" + customer.Id.ToString() + "?farmId=" + farm.Id.ToString() + "&userId=" + userId.ToString())
    End Sub
End Class
