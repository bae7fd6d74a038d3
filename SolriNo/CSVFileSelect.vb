Imports Newtonsoft.Json

''' <summary>
''' First step of the CSV import wizard: the file, what it holds and the saved column template to
''' start from. Next hands the file name and a CSVImportTemplate on as wizardData items 0 and 1,
''' where CSVFileSelectOptions maps the columns and imports.
''' </summary>
Public Class CSVFileSelect
    Implements IsWizardForm

    Private wizardForm As WizardView

    ''' <summary>
    ''' The data types offered, in the order of DataTypeListBox.
    ''' </summary>
    Public Shared ReadOnly FileTypes As CSVFileType() = {CSVFileType.Boundary, CSVFileType.SamplePoints, CSVFileType.ECPointValues, CSVFileType.PKPoints, CSVFileType.pHPoints, CSVFileType.YieldValues}
    Private Shared ReadOnly FileTypeNames As String() = {"Boundary", "Sample points", "EC values", "P, K, Mg and pH results", "pH results", "Yield values"}

    Private Sub CSVFileSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The first page sits in the wizard's FormPanel, so the wizard is the parent's parent.
        wizardForm = CType(Me.Parent.Parent, WizardView)
        Me.Dock = DockStyle.Fill
        ButtonHelper.UpdateGeneralButtonStyle(BrowseButton)
        DataTypeListBox.Items.Clear()
        DataTypeListBox.Items.AddRange(FileTypeNames)
        CSVImportTemplateHelper.Load()
        FillTemplates()
        UpdateFieldText()
        ClearError()
    End Sub

    Private Sub UpdateFieldText()
        Dim field = CustomerStoreAPI.GetState().selectedField
        FieldLabel.Text = If(field Is Nothing, "Select a field in the customer tree", "Field: " & field.Name)
    End Sub

    Private Function SelectedFileType() As CSVFileType
        If DataTypeListBox.SelectedIndex < 0 Then Return CSVFileType.None
        Return FileTypes(DataTypeListBox.SelectedIndex)
    End Function

    ''' <summary>
    ''' Lists the saved templates for the chosen data type, after a "New template" entry.
    ''' </summary>
    Private Sub FillTemplates()
        TemplateComboBox.Items.Clear()
        TemplateComboBox.Items.Add("New template")
        Dim fileType = SelectedFileType()
        For Each template In CSVImportTemplateHelper.CSVImportTemplates
            If template.CSVFileType = fileType Then TemplateComboBox.Items.Add(template.TemplateName)
        Next
        TemplateComboBox.SelectedIndex = 0
    End Sub

    Private Function SelectedTemplate() As CSVImportTemplate
        If TemplateComboBox.SelectedIndex <= 0 Then Return Nothing
        Dim name = CStr(TemplateComboBox.SelectedItem)
        Dim fileType = SelectedFileType()
        Return CSVImportTemplateHelper.CSVImportTemplates.Find(Function(t) t.CSVFileType = fileType AndAlso t.TemplateName = name)
    End Function

    Private Sub DataTypeListBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DataTypeListBox.SelectedIndexChanged
        FillTemplates()
    End Sub

    Private Sub TemplateComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TemplateComboBox.SelectedIndexChanged
        Dim template = SelectedTemplate()
        If template IsNot Nothing Then
            FirstRowAsHeaderCheckBox.Checked = template.FirstRowAsHeader
            RowsToSkipNumeric.Value = Math.Max(0, Math.Min(RowsToSkipNumeric.Maximum, template.NoOfRowsToSkip))
        End If
    End Sub

    Private Sub BrowseButton_Click(sender As Object, e As EventArgs) Handles BrowseButton.Click
        If OpenFileDialog.ShowDialog() = DialogResult.OK Then
            FilenameText.Text = OpenFileDialog.FileName
        End If
    End Sub

    Private Sub ClearError()
        ErrorLabel.Visible = False
    End Sub

    Private Sub ShowError(errorText As String)
        ErrorLabel.Text = errorText
        ErrorLabel.ForeColor = Color.Red
        ErrorLabel.Visible = True
    End Sub

    Public Sub UpdateNextButton(ByRef nextButton As Button) Implements IsWizardForm.UpdateNextButton
        UpdateFieldText()
        nextButton.Text = "Next"
    End Sub

    Public Sub ProcessCancelButton() Implements IsWizardForm.ProcessCancelButton
    End Sub

    Public Function ProcessNextButton() As Boolean Implements IsWizardForm.ProcessNextButton
        UpdateFieldText()
        If CustomerStoreAPI.GetState().selectedField Is Nothing Then
            ShowError("Select the field to import into")
            Return False
        End If
        If FilenameText.Text = "" OrElse Not IO.File.Exists(FilenameText.Text) Then
            ShowError("Select the CSV file to import")
            Return False
        End If
        If SelectedFileType() = CSVFileType.None Then
            ShowError("Select what the file holds")
            Return False
        End If
        If Not CSVData.ImportCSVDataWithOptions(FilenameText.Text, FirstRowAsHeaderCheckBox.Checked) OrElse CSVData.CSVDataString.Count <= RowsToSkipNumeric.Value Then
            ShowError("The file could not be read or holds no rows")
            Return False
        End If

        ' A saved template is copied, so changes on the next page do not touch the saved one until
        ' it is saved again.
        Dim template As CSVImportTemplate
        Dim saved = SelectedTemplate()
        If saved IsNot Nothing Then
            template = JsonConvert.DeserializeObject(Of CSVImportTemplate)(JsonConvert.SerializeObject(saved))
        Else
            template = New CSVImportTemplate()
        End If
        template.CSVFileType = SelectedFileType()
        template.FirstRowAsHeader = FirstRowAsHeaderCheckBox.Checked
        template.NoOfRowsToSkip = CShort(RowsToSkipNumeric.Value)

        ClearError()
        wizardForm.wizardData.Clear()
        wizardForm.wizardData.Add(FilenameText.Text)
        wizardForm.wizardData.Add(template)
        Return True
    End Function
End Class
