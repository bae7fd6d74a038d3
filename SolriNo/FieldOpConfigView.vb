Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' Settings page listing the field operators of the user's teams as cards. A card opens the
''' operator's app settings (FieldOpSettingsForm), which only group administrators may change.
''' </summary>
Public Class FieldOpConfigView
    Implements CanRender

    Public Sub render() Implements CanRender.render
        Dim response = ExceptionHandling.HandleRequest(Of PageAppUserWithMoreDetailDTO)(Function() BlackBoxAPI.appUserControllerApi.GetFieldOperatorsInTeams(TemplateHandler.GetPageableById(0, 1000), Nothing), Nothing, True, True)
        Dim operators As List(Of AppUserWithMoreDetailDTO) = If(response.isSuccessful AndAlso response.getData.Content IsNot Nothing, response.getData.Content, New List(Of AppUserWithMoreDetailDTO))
        ConfigViewHelper.ShowCards(CardLayoutPanel, "No field operators available",
                                   operators.Select(Function(fieldOp) New ConfigCard(fieldOp.FirstName & " " & fieldOp.LastName, fieldOp.Email, False) With {.Tag = fieldOp}).ToList(),
                                   AddressOf FieldOpCardClicked)
    End Sub

    Private Sub FieldOpCardClicked(sender As ConfigCard, e As EventArgs)
        ' The listed operators carry their teams, which the settings form needs.
        Dim fieldOp As AppUserWithMoreDetailDTO = sender.Tag
        ConfigViewHelper.FindConfigView(Me).ShowFormView(New FieldOpSettingsForm(fieldOp), "Field Operator Settings", {"Configuration", "Field Operators"}, False, False, Nothing, True, True, True)
    End Sub
End Class
