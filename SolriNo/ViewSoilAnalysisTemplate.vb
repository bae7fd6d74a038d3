' Fills a form from one soil analysis template passed to the constructor: the name box, a category
' combo holding exactly one entry, and a list box of the template's test items. Nothing is read
' back from the controls, and Save always reports success.
Imports Alriria.BlackBoxAPI.Client.Model

Public Class ViewSoilAnalysisTemplate
    Implements IsForm

    Public Sub New(soilAnalysisTemplate As SoilAnalysisTemplateDTO)

        InitializeComponent()
        initAnalysisCategories(soilAnalysisTemplate)
        TemplateNameInput.Text = soilAnalysisTemplate.Name

        ' Each list entry pairs the test item itself (Key) with its label (Value), so "Value" is
        ' what is shown.
        SelectedTestItemsBox.DisplayMember = "Value"
        SelectedTestItemsBox.ValueMember = "Key"
        SelectedTestItemsBox.DataSource =
            soilAnalysisTemplate.TestItems.Select(Function(testitem)
                                                      ' An Element of "A" with Description "B" gives the
                                                      ' label "A (B)".
                                                      Dim key = testitem.Element & " (" & testitem.Description & ")"
                                                      Return New KeyValuePair(Of TestItemDTO, String)(testitem, key)
                                                  End Function).ToList()
        ' Clears the first item that binding selects.
        SelectedTestItemsBox.SelectedItem = Nothing
    End Sub

    Private Sub initAnalysisCategories(soilAnalysisTemplate As SoilAnalysisTemplateDTO)
        ' A single PCN test item is enough to label the whole template "PCN Analysis".
        If soilAnalysisTemplate.TestItems.Where(Function(testItem) testItem.Category.Equals(TestItemDTO.CategoryEnum.PCN)).ToList.Count > 0 Then
            AnalysisCategoryComboBox.Items.Add("PCN Analysis")
        Else
            AnalysisCategoryComboBox.Items.Add("Soil Analysis")
        End If

        ' Exactly one entry is added above, so index 0 always exists.
        AnalysisCategoryComboBox.SelectedIndex = 0
    End Sub

    Private Sub Validate() Implements IsForm.Validate

    End Sub

    Public Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus

    End Function

    Public Function Serialize() As Object Implements IsForm.Serialize

    End Function

    Public Function Save() As Boolean Implements IsForm.Save
        Return True
    End Function

End Class
