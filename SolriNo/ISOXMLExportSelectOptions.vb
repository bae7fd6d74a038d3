''' <summary>
''' First step of the ISOXML export wizard: what to export (boundaries, VRT plans of which products
''' and years) and how (grid type, zip, field name in the task name), kept as named templates in
''' ISOXMLExportTemplateHelper. Next hands the chosen ISOXMLExportTemplate on as the first
''' wizardData item, where ISOXMLExportSelectFields reads it.
''' </summary>
Public Class ISOXMLExportSelectOptions
    Implements IsWizardForm

    ''' <summary>
    ''' Set when the page loads and used by ProcessNextButton to hand on the wizard data, so Next
    ''' only works after Load has run.
    ''' </summary>
    Private wizardForm As WizardView
    ''' <summary>
    ''' True while FillTemplates refills the combo box, so that SelectedIndexChanged ignores the
    ''' changes caused by clearing and adding items.
    ''' </summary>
    Private loadingTemplate As Boolean = False

    Private Sub ISOXMLExportSelectOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The first page sits in the wizard's FormPanel, so the wizard is the parent's parent.
        wizardForm = CType(Me.Parent.Parent, WizardView)
        Me.Dock = DockStyle.Fill
        ButtonHelper.UpdateGeneralButtonStyle(SaveTemplateButton)
        ButtonHelper.UpdateGeneralButtonStyle(DeleteTemplateButton)
        ' Reloads the shared template list before the combo box is filled, so that each combo
        ' index matches the same index in ISOXMLExportTemplates.
        ISOXMLExportTemplateHelper.Load()
        FillTemplates()
        ClearError()
    End Sub

    ''' <summary>
    ''' Items are added in list order, which is why later code can use a combo index directly as a
    ''' list index.
    ''' </summary>
    Private Sub FillTemplates()
        loadingTemplate = True
        TemplateComboBox.Items.Clear()
        For Each template In ISOXMLExportTemplateHelper.ISOXMLExportTemplates
            TemplateComboBox.Items.Add(template.TemplateName)
        Next
        loadingTemplate = False
        ' FindIndex returns -1 when no template is flagged. Setting SelectedIndex after
        ' loadingTemplate is cleared fires SelectedIndexChanged, which shows that template. If
        ' templates exist but none is flagged, the fields keep their current values.
        Dim lastIndex = ISOXMLExportTemplateHelper.ISOXMLExportTemplates.FindIndex(Function(t) t.lastSelected)
        If lastIndex >= 0 Then
            TemplateComboBox.SelectedIndex = lastIndex
        ElseIf TemplateComboBox.Items.Count = 0 Then
            ' With no templates at all, the page shows a default of VRT, grid 1, lime and year 1.
            ' This default passes ValidateTemplate.
            ShowTemplate(New ISOXMLExportTemplate With {.ExportVRT = True, .OptionGrid1 = True, .ProductLime = True, .Year1 = True})
        End If
    End Sub

    Private Sub ShowTemplate(template As ISOXMLExportTemplate)
        TemplateNameText.Text = template.TemplateName
        ExportBoundaryCheckBox.Checked = template.ExportBoundary
        ExportVRTCheckBox.Checked = template.ExportVRT
        ' Grid 1 wins unless only OptionGrid2 is set. For example, neither flag set gives grid 1,
        ' and both flags set also gives grid 1. Grid 2 is then set to the opposite, so exactly one
        ' radio button is checked.
        Grid1RadioButton.Checked = template.OptionGrid1 Or Not template.OptionGrid2
        Grid2RadioButton.Checked = Not Grid1RadioButton.Checked
        ZipCheckBox.Checked = template.OptionZipAtEnd
        TaskFieldNameCheckBox.Checked = template.OptionTaskAddFieldName
        TSPCheckBox.Checked = template.ProductTSP
        MOPCheckBox.Checked = template.ProductMOP
        CalMagCheckBox.Checked = template.ProductCalMag
        LimeCheckBox.Checked = template.ProductLime
        Year1CheckBox.Checked = template.Year1
        Year2CheckBox.Checked = template.Year2
        Year3CheckBox.Checked = template.Year3
        Year4CheckBox.Checked = template.Year4
    End Sub

    ''' <summary>
    ''' Builds a new template from the screen each time. The name is trimmed, so "  North " is
    ''' stored as "North". lastSelected is left at its default.
    ''' </summary>
    Private Function ReadTemplate() As ISOXMLExportTemplate
        Return New ISOXMLExportTemplate With {
            .TemplateName = TemplateNameText.Text.Trim(),
            .ExportBoundary = ExportBoundaryCheckBox.Checked,
            .ExportVRT = ExportVRTCheckBox.Checked,
            .OptionGrid1 = Grid1RadioButton.Checked,
            .OptionGrid2 = Grid2RadioButton.Checked,
            .OptionZipAtEnd = ZipCheckBox.Checked,
            .OptionTaskAddFieldName = TaskFieldNameCheckBox.Checked,
            .ProductTSP = TSPCheckBox.Checked,
            .ProductMOP = MOPCheckBox.Checked,
            .ProductCalMag = CalMagCheckBox.Checked,
            .ProductLime = LimeCheckBox.Checked,
            .Year1 = Year1CheckBox.Checked,
            .Year2 = Year2CheckBox.Checked,
            .Year3 = Year3CheckBox.Checked,
            .Year4 = Year4CheckBox.Checked}
    End Function

    ''' <summary>
    ''' The reason the options cannot be exported, or "" when they can.
    ''' </summary>
    Public Shared Function ValidateTemplate(template As ISOXMLExportTemplate) As String
        ' Checks run in this order and the first failure is returned. Product and year checks
        ' apply only to VRT, so a boundary-only export with no products passes.
        If Not template.ExportBoundary And Not template.ExportVRT Then
            Return "Select boundaries, VRT plans or both to export"
        End If
        If template.ExportVRT Then
            If Not (template.ProductTSP Or template.ProductMOP Or template.ProductCalMag Or template.ProductLime) Then
                Return "Select at least one product to export"
            End If
            If Not (template.Year1 Or template.Year2 Or template.Year3 Or template.Year4) Then
                Return "Select at least one year to export"
            End If
        End If
        Return ""
    End Function

    Private Sub TemplateComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TemplateComboBox.SelectedIndexChanged
        ' Also skips the -1 index that appears when the selection is cleared.
        If loadingTemplate OrElse TemplateComboBox.SelectedIndex < 0 Then Return
        ShowTemplate(ISOXMLExportTemplateHelper.ISOXMLExportTemplates(TemplateComboBox.SelectedIndex))
        ClearError()
    End Sub

    Private Sub SaveTemplateButton_Click(sender As Object, e As EventArgs) Handles SaveTemplateButton.Click
        Dim template = ReadTemplate()
        ' The trimmed name is checked, so a name made only of spaces is rejected.
        If template.TemplateName = "" Then
            ShowError("Enter a name for the template")
            Return
        End If
        Dim message = ValidateTemplate(template)
        If message <> "" Then
            ShowError(message)
            Return
        End If
        ' Flagged so that FillTemplates reselects this template after the refill.
        template.lastSelected = True
        ' Names match case-insensitively, so saving "field a" replaces an existing "Field A" in
        ' place instead of adding a second entry.
        Dim index = ISOXMLExportTemplateHelper.ISOXMLExportTemplates.FindIndex(Function(t) String.Equals(t.TemplateName, template.TemplateName, StringComparison.OrdinalIgnoreCase))
        If index >= 0 Then
            ISOXMLExportTemplateHelper.Update(template, index)
        Else
            ' For a new name, every other template loses the flag first, so that FindIndex in
            ' FillTemplates lands on the one just added.
            For Each other In ISOXMLExportTemplateHelper.ISOXMLExportTemplates
                other.lastSelected = False
            Next
            ISOXMLExportTemplateHelper.Add(template)
        End If
        FillTemplates()
        ClearError()
    End Sub

    Private Sub DeleteTemplateButton_Click(sender As Object, e As EventArgs) Handles DeleteTemplateButton.Click
        Dim index = TemplateComboBox.SelectedIndex
        If index < 0 Then Return
        If MsgBox("Delete the template " & CStr(TemplateComboBox.SelectedItem) & "?", MsgBoxStyle.YesNo, "Delete template") = MsgBoxResult.Yes Then
            ' The combo index is used as the list index, which holds because FillTemplates adds
            ' items in list order.
            ISOXMLExportTemplateHelper.Delete(index)
            FillTemplates()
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
        nextButton.Text = "Next"
    End Sub

    Public Sub ProcessCancelButton() Implements IsWizardForm.ProcessCancelButton
    End Sub

    ''' <summary>
    ''' Validates what is on screen, not the saved template, so unsaved edits are still passed on.
    ''' </summary>
    Public Function ProcessNextButton() As Boolean Implements IsWizardForm.ProcessNextButton
        Dim template = ReadTemplate()
        Dim message = ValidateTemplate(template)
        If message <> "" Then
            ShowError(message)
            Return False
        End If
        ClearError()
        ' Clearing first makes the template wizardData item 0 and drops anything left from an
        ' earlier pass through the wizard.
        wizardForm.wizardData.Clear()
        wizardForm.wizardData.Add(template)
        Return True
    End Function
End Class
