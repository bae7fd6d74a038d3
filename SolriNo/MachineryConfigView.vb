Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' Settings page listing the group's machinery as cards. Add opens AddMachineryForm; a card opens
''' EditMachineryForm.
''' </summary>
Public Class MachineryConfigView
    Implements CanRender

    Public Sub render() Implements CanRender.render
        Dim user As AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext
        Dim response = ExceptionHandling.HandleRequest(Of PageMachineDTO)(Function() BlackBoxAPI.machineControllerApi.QueryMachinesByGroupId(user.Group.Id, TemplateHandler.GetPageableByName(0, 1000), Nothing), Nothing, True, True)
        ' A failed request, or a page with no content, gives an empty list, so the page shows "No
        ' machinery available" instead of an error.
        Dim machines As List(Of MachineDTO) = If(response.isSuccessful AndAlso response.getData.Content IsNot Nothing, response.getData.Content, New List(Of MachineDTO))
        ' Each card is titled with the machine name and shows its readable type and registration
        ' number on two lines, with a missing value left blank. The machine itself is kept in Tag
        ' for the click handler.
        ConfigViewHelper.ShowCards(CardLayoutPanel, "No machinery available",
                                   machines.Select(Function(machine) New ConfigCard(machine.Name, If(machine.MachineType.HasValue, ConfigHumanReadable.MachineTypeHumanReadable(machine.MachineType.Value), "") & vbCrLf & If(machine.RegistrationNumber, ""), False) With {.Tag = machine}).ToList(),
                                   AddressOf MachineCardClicked)
    End Sub

    Private Sub MachineCardClicked(sender As ConfigCard, e As EventArgs)
        ' Tag holds the MachineDTO that render attached to this card.
        Dim machine As MachineDTO = sender.Tag
        ConfigViewHelper.FindConfigView(Me).ShowFormView(New EditMachineryForm(machine), "Machinery Details", {"Configuration", "Machinery"}, False, False, Nothing, True, False, False)
    End Sub

    Private Sub AddMachineryButton_Click(sender As Object, e As EventArgs) Handles AddMachineryButton.Click
        ' Opens the same way as the edit view, with the same breadcrumb, except that the eighth
        ' argument is True.
        ConfigViewHelper.FindConfigView(Me).ShowFormView(New AddMachineryForm(), "Add Machinery", {"Configuration", "Machinery"}, False, False, Nothing, True, True, False)
    End Sub
End Class
