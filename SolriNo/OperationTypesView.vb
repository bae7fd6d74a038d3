Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' Settings page listing the group's operation types (tasks) as cards, with a name search. Add
''' opens AddOperationForm; a card opens EditOperationForm.
''' </summary>
Public Class OperationTypesView
    Implements CanRender

    ''' <summary>
    ''' An empty search box makes the next render list every operation type of the group.
    ''' </summary>
    Public Sub InitialiseComponent()
        SearchBox.Text = ""
    End Sub

    Public Sub render() Implements CanRender.render
        Dim user As AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext
        ' A blank or space-only search is passed as Nothing, so no name filter is sent; otherwise
        ' the trimmed text is sent.
        Dim nameSearch As String = If(SearchBox.Text.Trim() = "", Nothing, SearchBox.Text.Trim())
        Dim response = ExceptionHandling.HandleRequest(Of PageOperationDTO)(Function() BlackBoxAPI.operationControllerApi.QueryOperationsByGroupId(user.Group.Id, TemplateHandler.GetPageableByName(0, 1000), nameSearch, Nothing), Nothing, True, True)
        ' A failed request or one with no content gives an empty list, so ShowCards shows "No
        ' operation types available" instead of failing.
        Dim operations As List(Of OperationDTO) = If(response.isSuccessful AndAlso response.getData.Content IsNot Nothing, response.getData.Content, New List(Of OperationDTO))
        ' Each card shows the operation name, with the job type as readable text (its value
        ' converted through its integer to JobDTO.JobTypeEnum) or blank when unset; Tag carries
        ' the DTO for the click handler.
        ConfigViewHelper.ShowCards(CardLayoutPanel, "No operation types available",
                                   operations.Select(Function(operation) New ConfigCard(operation.Name, If(operation.JobType.HasValue, ConfigHumanReadable.JobTypeHumanReadable(CType(CInt(operation.JobType.Value), JobDTO.JobTypeEnum)), ""), False) With {.Tag = operation}).ToList(),
                                   AddressOf OperationCardClicked)
    End Sub

    Private Sub OperationCardClicked(sender As ConfigCard, e As EventArgs)
        ' Tag was set to the OperationDTO in render.
        Dim operation As OperationDTO = sender.Tag
        ConfigViewHelper.FindConfigView(Me).ShowFormView(New EditOperationForm(operation), "Operation Type Details", {"Configuration", "Operation Types"}, False, False, Nothing, True, False, False)
    End Sub

    Private Sub AddOperationButton_Click(sender As Object, e As EventArgs) Handles AddOperationButton.Click
        ' Opens in the same enclosing config view and breadcrumb as the edit form; the calls
        ' differ only in the form, the title and the eighth argument.
        ConfigViewHelper.FindConfigView(Me).ShowFormView(New AddOperationForm(), "Add Operation Type", {"Configuration", "Operation Types"}, False, False, Nothing, True, True, False)
    End Sub

    Private Sub SearchButton_Click(sender As Object, e As EventArgs) Handles SearchButton.Click
        render()
    End Sub

    ''' <summary>
    ''' Enter runs the same search as the button; suppressing the key press keeps the Enter from
    ''' reaching the text box.
    ''' </summary>
    Private Sub SearchBox_KeyDown(sender As Object, e As KeyEventArgs) Handles SearchBox.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            e.SuppressKeyPress = True
            render()
        End If
    End Sub
End Class
