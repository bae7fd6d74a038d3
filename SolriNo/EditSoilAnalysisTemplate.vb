Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' Edits a group's own soil analysis template: the add form's inputs, filled from the template,
''' saved as an update, and deletable.
''' </summary>
Public Class EditSoilAnalysisTemplate
    Implements IsDeleteableForm

    ''' <summary>
    ''' The template passed to the constructor. Its Id is used as the target of Save and Delete, and
    ''' its Name is shown in the delete prompt.
    ''' </summary>
    Private editingTemplate As SoilAnalysisTemplateDTO
    ''' <summary>
    ''' Input_Changed sets this flag. It is cleared at the end of Load and after a successful Save,
    ''' and getDirtyStatus reports it.
    ''' </summary>
    Private isDirty As Boolean = False

    Public Sub New(soilAnalysisTemplate As SoilAnalysisTemplateDTO)
        MyBase.New()
        ' This call is required by the designer.
        InitializeComponent()
        editingTemplate = soilAnalysisTemplate
    End Sub

    ''' <summary>
    ''' Runs after the add form's Load, which has filled the category and the available items.
    ''' </summary>
    Private Sub EditSoilAnalysisTemplate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A template with no TestItems is treated as an empty list, so the category check and the
        ' loop below do nothing.
        TemplateNameInput.Text = editingTemplate.Name
        Dim templateItems As List(Of TestItemDTO) = If(editingTemplate.TestItems, New List(Of TestItemDTO))
        ' PCN is chosen only when at least one item has the PCN category and the combo box holds
        ' that exact text; otherwise the category picked by the add form's Load stays.
        If templateItems.Exists(Function(testItem) testItem.Category.Equals(TestItemDTO.CategoryEnum.PCN)) AndAlso AnalysisCategoryComboBox.Items.Contains("PCN Analysis") Then
            AnalysisCategoryComboBox.SelectedItem = "PCN Analysis"
        End If
        ' Moves the template's items from the available list to the selected list.
        For Each testItem In templateItems
            ' FirstOrDefault on a KeyValuePair gives a pair whose Key is Nothing when no id
            ' matches. The check below therefore skips template items that are not in the
            ' available list, without any message.
            Dim available = AvailableTestItemsBox.Items.Cast(Of KeyValuePair(Of TestItemDTO, String)).FirstOrDefault(Function(pair) pair.Key.Id = testItem.Id)
            If available.Key IsNot Nothing Then
                AvailableTestItemsBox.SelectedItem = available
                ' Clicking the add button reuses its own move logic. The click also reaches
                ' Input_Changed, which is why isDirty is reset after the loop.
                AddTestItemButton.PerformClick()
            End If
        Next
        ' Clears the selection that the moves above leave behind.
        SelectedTestItemsBox.SelectedItem = Nothing
        isDirty = False
    End Sub

    ''' <summary>
    ''' The add and remove clicks count as edits, so changing the selection of items also marks the
    ''' form dirty.
    ''' </summary>
    Private Sub Input_Changed(sender As Object, e As EventArgs) Handles TemplateNameInput.TextChanged, AddTestItemButton.Click, RemoveTestItemButton.Click
        isDirty = True
    End Sub

    ''' <summary>
    ''' Only shows the message and reports no result, so Save repeats the empty-name check itself to
    ''' decide whether to stop.
    ''' </summary>
    Private Sub IsForm_Validate() Implements IsForm.Validate
        If FormValidation.isInputEmpty(TemplateNameInput.Text) Then
            MessageBox.Show("Please enter a template name", "Soil Analysis Template", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Public Shadows Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus
        Return isDirty
    End Function

    ''' <summary>
    ''' The add form builds the name and item ids. Only those two values are copied onto the update,
    ''' together with the edited template's Id.
    ''' </summary>
    Public Shadows Function Serialize() As Object Implements IsForm.Serialize
        Dim newTemplate As NewSoilAnalysisTemplateDTO = MyBase.Serialize()
        Return New UpdateSoilAnalysisTemplateDTO() With {.Id = editingTemplate.Id, .Name = newTemplate.Name, .TestItemIds = newTemplate.TestItemIds}
    End Function

    Public Shadows Function Save() As Boolean Implements IsForm.Save
        If FormValidation.isInputEmpty(TemplateNameInput.Text) Then
            IsForm_Validate()
            Return False
        End If
        Dim update As UpdateSoilAnalysisTemplateDTO = Serialize()
        Dim user As AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext
        Dim result = ExceptionHandling.HandleRequest(Of SoilAnalysisTemplateDTO)(Function() BlackBoxAPI.soilAnalysisTemplateControllerApi.UpdateSoilAnalysisTemplate(user.Company.Id, user.Group.Id, editingTemplate.Id, update), Nothing, True, True)
        ' A failed request returns False and leaves isDirty set, so the form still counts as
        ' unsaved.
        If Not result.isSuccessful Then Return False
        isDirty = False
        Return True
    End Function

    Public Function Delete() As Boolean Implements IsDeleteableForm.Delete
        ' Answering No returns False before any request is made.
        If MessageBox.Show("Are you sure you want to delete the template " & editingTemplate.Name & "?", "Delete Template", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> DialogResult.Yes Then
            Return False
        End If
        Dim user As AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext
        Dim deleteTemplate As New DeleteSoilAnalysisTemplateDTO() With {.Id = editingTemplate.Id}
        ' The template's Id goes both in the call's path and in the delete body. The result is
        ' simply whether the request succeeded.
        Return ExceptionHandling.HandleRequest(Of Long)(Function() BlackBoxAPI.soilAnalysisTemplateControllerApi.DeleteSoilAnalysisTemplate(user.Company.Id, user.Group.Id, editingTemplate.Id, deleteTemplate), Nothing, True, True).isSuccessful
    End Function
End Class
