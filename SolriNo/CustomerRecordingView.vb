Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' Field Records page for a selected customer: its details, with Edit Customer and Add Farm going
''' through the customer tree's own menu actions (and so through their licence checks).
''' </summary>
Public Class CustomerRecordingView
    Implements CanRender

    Public Sub render() Implements CanRender.render
        Dim customer As CustomerDTO = CustomerStoreAPI.GetState.selectedCustomer
        If customer Is Nothing Then Return
        TitleLabel.Text = customer.Name
        Dim lines As New List(Of String)
        If customer.ExternalLink IsNot Nothing AndAlso Not String.IsNullOrEmpty(customer.ExternalLink.ReferenceId) Then lines.Add("Reference: " & customer.ExternalLink.ReferenceId)
        If customer.Team IsNot Nothing Then lines.Add("Team: " & customer.Team.Name)
        If customer.Contact IsNot Nothing Then
            If Not String.IsNullOrEmpty(customer.Contact.ContactName) Then lines.Add("Contact: " & customer.Contact.ContactName)
            If Not String.IsNullOrEmpty(customer.Contact.Email) Then lines.Add("E-mail: " & customer.Contact.Email)
        End If
        If customer.FromShare Then lines.Add("Shared with you")
        DetailsLabel.Text = String.Join(vbNewLine, lines)
        ' A shared customer's farms can't be added to from here.
        AddFarmButton.Enabled = Not customer.FromShare
    End Sub

    Private Sub EditCustomerButton_Click(sender As Object, e As EventArgs) Handles EditCustomerButton.Click
        frmMain.MainLayout1.mainView.CustomerView.CustomerContextMenuEditCustomer.PerformClick()
    End Sub

    Private Sub AddFarmButton_Click(sender As Object, e As EventArgs) Handles AddFarmButton.Click
        frmMain.MainLayout1.mainView.CustomerView.CustomerContextMenuAddFarm.PerformClick()
    End Sub
End Class
