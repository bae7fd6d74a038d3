Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' Settings page listing the group's input products (lime, fertiliser, organic) as cards, filtered
''' by type. Add opens AddInputForm for the chosen type; a card opens EditInputForm, read-only for
''' users who are not group administrators.
''' </summary>
Public Class InputConfigView
    Implements CanRender

    ''' <summary>
    ''' The order of these four entries must match SelectedInputType and the type names in render.
    ''' Setting SelectedIndex fires SelectedIndexChanged, which renders only once the view has a
    ''' parent.
    ''' </summary>
    Public Sub InitialiseComponent()
        TypeFilterCombo.Items.Clear()
        TypeFilterCombo.Items.AddRange(New Object() {"All", "Lime", "Fertiliser", "Organic"})
        TypeFilterCombo.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Index 0 ("All") or no selection returns Nothing, so AddInputForm gets no preset type.
    ''' </summary>
    Private Function SelectedInputType() As InputProductDTOType.InputTypeEnum?
        Select Case TypeFilterCombo.SelectedIndex
            Case 1 : Return InputProductDTOType.InputTypeEnum.Lime
            Case 2 : Return InputProductDTOType.InputTypeEnum.Fertiliser
            Case 3 : Return InputProductDTOType.InputTypeEnum.Organic
        End Select
        Return Nothing
    End Function

    Public Sub render() Implements CanRender.render
        Dim user As AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext
        ' The server's names for the types, as AddVRTemplateForm sends "LIME".
        Dim typeName As String = {Nothing, "LIME", "FERTILISER", "ORGANIC"}(Math.Max(TypeFilterCombo.SelectedIndex, 0))
        ' Asks for one page of up to 1000 inputs sorted by name. A failed request or empty content
        ' falls back to an empty list, so the "No inputs available" text shows.
        Dim response = ExceptionHandling.HandleRequest(Of PageInputProductDTOType)(Function() BlackBoxAPI.inputProductControllerApi.QueryInputProductsByGroupId(user.Group.Id, TemplateHandler.GetPageableByName(0, 1000), Nothing, typeName), Nothing, True, True)
        Dim inputs As List(Of InputProductDTOType) = If(response.isSuccessful AndAlso response.getData.Content IsNot Nothing, response.getData.Content, New List(Of InputProductDTOType))
        ' Each card carries its input as Tag for the click handler, and is marked read-only for
        ' users who are not group administrators.
        ConfigViewHelper.ShowCards(CardLayoutPanel, "No inputs available",
                                   inputs.Select(Function(input) New ConfigCard(input.Name, If(input.InputType.HasValue, ConfigHumanReadable.InputTypeHumanReadable(input.InputType.Value), ""), Not CoreSecurity.IsGroupAdmin(user)) With {.Tag = input}).ToList(),
                                   AddressOf InputCardClicked)
    End Sub

    Private Sub InputCardClicked(sender As ConfigCard, e As EventArgs)
        Dim input As InputProductDTOType = sender.Tag
        ' The administrator check is made again at click time, and the same flag goes both to the
        ' form and to ShowFormView.
        Dim isReadOnly As Boolean = Not CoreSecurity.IsGroupAdmin(CoreSecurity.LoggedInUserContext)
        ConfigViewHelper.FindConfigView(Me).ShowFormView(New EditInputForm(input, isReadOnly), "Input Details", {"Configuration", "Inputs"}, False, isReadOnly, Nothing, True, isReadOnly, False)
    End Sub

    Private Sub AddInputButton_Click(sender As Object, e As EventArgs) Handles AddInputButton.Click
        ConfigViewHelper.FindConfigView(Me).ShowFormView(New AddInputForm(SelectedInputType()), "Add Input", {"Configuration", "Inputs"}, False, False, Nothing, True, True, False)
    End Sub

    Private Sub TypeFilterCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TypeFilterCombo.SelectedIndexChanged
        ' The Parent check prevents a server request while InitialiseComponent sets the first
        ' index before the view is placed on screen.
        If Me.Parent IsNot Nothing Then render()
    End Sub
End Class
