Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' Field Records page for a selected farm: its details and fields, the farm's data shares
''' (FarmSharesView), its job records in the recording crop season, and Edit Farm, Add Field and
''' Duplicate Farm. Edit and Add go through the customer tree's menu actions; duplicating adds a
''' farm, so it meets the same farm limit as Add Farm.
''' </summary>
Public Class FarmRecordingView
    Implements CanRender

    Private farmShares As New FarmSharesView()

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        farmShares.Dock = DockStyle.Fill
        SharesPanel.Controls.Add(farmShares)
    End Sub

    Public Sub render() Implements CanRender.render
        Dim customer As CustomerDTO = CustomerStoreAPI.GetState.selectedCustomer
        Dim farm As FarmDTO = CustomerStoreAPI.GetState.selectedFarm
        If customer Is Nothing OrElse farm Is Nothing Then Return

        TitleLabel.Text = farm.Name
        Dim lines As New List(Of String) From {"Customer: " & customer.Name}
        If farm.Address IsNot Nothing AndAlso Not String.IsNullOrEmpty(farm.Address.PostCode) Then lines.Add("Postcode: " & farm.Address.PostCode)
        Dim fields As List(Of FieldDTO) = If(farm.Fields, New List(Of FieldDTO))
        lines.Add("Fields: " & fields.Count)
        DetailsLabel.Text = String.Join(vbNewLine, lines)

        FieldsListView.Items.Clear()
        For Each field As FieldDTO In fields
            Dim working = If(field.FieldSizes Is Nothing, Nothing, FieldHandler.GetFieldSize(field, FieldSizeDTO.SizeTypeEnum.WorkArea))
            Dim item As New ListViewItem(field.Name)
            item.SubItems.Add(If(working Is Nothing, "-", FieldHandler.GetFieldAreaFromFarm(working.Size, farm, True)))
            item.SubItems.Add(If(field.MapReference, ""))
            FieldsListView.Items.Add(item)
        Next

        ' The farm's job records are listed for the crop season chosen for recording (Tools, Crop Season).
        Dim season As CropSeason = CropSeasonStore.GetCropSeasonStateForForm(FieldRecordingView.CropSeasonFormName)
        JobsLabel.Text = If(season Is Nothing, "Job records (choose a crop season under Tools)", "Job records for " & season.Name)
        JobsListView.Items.Clear()
        If season IsNot Nothing Then
            For Each job As JobInfoForFarm In If(JobRecordingWS.GetJobsForFarm(CustomerStore.IdGuid(farm.Id), season.Id), New List(Of JobInfoForFarm))
                Dim jobItem As New ListViewItem(job.croppingFieldName)
                jobItem.SubItems.AddRange({job.jobTypeValue, job.status, job.endDate.ToShortDateString(), job.operatorName, job.productName, job.rate, job.total, job.reason})
                JobsListView.Items.Add(jobItem)
            Next
        End If

        ' Shares are listed for farms owned here, not for farms received through a share.
        If customer.FromShare Then
            farmShares.Hide()
        Else
            farmShares.Show()
            farmShares.render(customer.Team.Id, farm.Id)
        End If
    End Sub

    Private Sub EditFarmButton_Click(sender As Object, e As EventArgs) Handles EditFarmButton.Click
        frmMain.MainLayout1.mainView.CustomerView.FarmContextMenuEditFarm.PerformClick()
    End Sub

    Private Sub AddFieldButton_Click(sender As Object, e As EventArgs) Handles AddFieldButton.Click
        frmMain.MainLayout1.mainView.CustomerView.FarmContextMenuAddField.PerformClick()
    End Sub

    Private Sub DuplicateFarmButton_Click(sender As Object, e As EventArgs) Handles DuplicateFarmButton.Click
        If Not CanAddFarm() Then Return
        Using duplicateDialog As New DuplicateFarm()
            duplicateDialog.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' The farm limit of the subscription, as CustomerView checks it before Add Farm.
    ''' </summary>
    Private Function CanAddFarm() As Boolean
        Dim getSubscriptionResponse = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.subscriptionControllerApi.GetSubscriptionByCompanyId(CoreSecurity.LoggedInUserContext.Company.Id), Nothing, True, True)
        If Not getSubscriptionResponse.isSuccessful Then Return False
        Dim subscription As SubscriptionDTO = getSubscriptionResponse.getData
        If Not subscription.Enterprise AndAlso subscription.TotalFarmsInAccount >= subscription.Farms Then
            If MessageBox.Show("You have reached the maximum number of farms allowed in your current BlackBox Core plan." & vbNewLine & vbNewLine &
                               "Would you like to view your upgrade options now?", "Maximum farms reached", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                Process.Start(BuildConfig.AdminPanelBasePath + "/billing/subscription?userId=" + CoreSecurity.LoggedInUserContext.Id.ToString())
            End If
            Return False
        End If
        Return True
    End Function
End Class
