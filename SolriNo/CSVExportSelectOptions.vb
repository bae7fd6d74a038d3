''' <summary>
''' Lets the user pick, edit and save CSV export templates as one wizard page hosted inside a
''' WizardView, showing the options only while a farm is selected. On load it reads the template
''' settings before filling the combo box, so the last-used template name can be selected again. It
''' subscribes to CustomerStore state changes to redraw the layout and unsubscribes on dispose. The
''' combo box items are added in the same order as CSVExportTemplateHelper.CSVExportTemplates, so
''' SelectedIndex is used directly as an index into that list. ProcessNextButton hands the chosen
''' template to the wizard through wizardData.
''' </summary>
Public Class CSVExportSelectOptions
    Implements IsWizardForm

    Private wizardForm As WizardView

    Private Sub CSVExportSelectOptions_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The page sits two levels below the WizardView, and DirectCast throws if that grandparent
        ' is another type; wizardForm must be set before UpdateButtons and render use it.
        wizardForm = DirectCast(Me.Parent.Parent, WizardView)

        ' Settings must be loaded first because UpdateTemplateList reads CSVExportTemplateName
        ' from them.
        TemplateSettingsHelper.Load()
        UpdateTemplateList()

        EventInit()
        render()
        UpdateButtons()
    End Sub

    Private Sub UpdateButtons()
        If wizardForm IsNot Nothing Then
            ButtonHelper.UpdateGeneralSmallButtonStyle(ClearTemplateButton)
            ButtonHelper.UpdateGeneralSmallButtonStyle(SaveTemplateButton)
            ButtonHelper.UpdateGeneralSmallButtonStyle(SaveAsTemplateButton)

            ' Save needs an existing template to overwrite, so it is disabled with no selection
            ' (-1), while Save As is always allowed.
            If ExportTemplateComboBox.SelectedIndex = -1 Then
                SaveTemplateButton.Enabled = False
                SaveAsTemplateButton.Enabled = True
            Else
                SaveTemplateButton.Enabled = True
                SaveAsTemplateButton.Enabled = True
            End If

            wizardForm.PreviousButton.Visible = False
        End If
    End Sub

    Private Sub EventInit()
        ' The handler is removed again in the Disposed handler, so the store no longer calls into
        ' this page after it is disposed.
        AddHandler CustomerStore.stateChange, AddressOf HandleCustomerStateChange
    End Sub

    Private Sub CSVExportSelectOptions_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        RemoveHandler CustomerStore.stateChange, AddressOf HandleCustomerStateChange
    End Sub

    Private Sub HandleCustomerStateChange(customerState As CustomerState)
        RenderLayout(customerState)
    End Sub

    Private Sub RenderLayout(customerState As CustomerState)
        DialogHelper.CloseDialogs()

        Dim selectedType As CustomerSelectedType = customerState.getSelectedType()

        ' Only the FARM selection type shows the option panels and the Next button; every other
        ' type hides them and asks for a farm.
        If selectedType.Equals(CustomerSelectedType.FARM) Then
            Me.FieldSelectionLabel.Text = "Selected Farm: " + customerState.selectedFarm.Name
            Me.FieldSelectionLabel.ForeColor = Color.Green
            Me.MainPanel.Visible = True
            Me.TableLayoutPanel11.Visible = True
            Me.TableLayoutPanel2.Visible = True

            Me.wizardForm.NextButton.Visible = True
            ButtonHelper.UpdatePrimaryEnabledButtonStyle(Me.wizardForm.NextButton)
        Else
            Me.FieldSelectionLabel.Text = "Please select a farm from the panel on the left"
            Me.FieldSelectionLabel.ForeColor = Color.Black
            Me.MainPanel.Visible = False
            Me.TableLayoutPanel11.Visible = False
            Me.TableLayoutPanel2.Visible = False

            Me.wizardForm.NextButton.Visible = False
            ButtonHelper.UpdatePrimaryDisabledButtonStyle(Me.wizardForm.NextButton)

        End If

    End Sub

    Public Sub render()
        RenderLayout(CustomerStore.GetState())
    End Sub

    Private Sub UpdateTemplateList()
        CSVExportTemplateHelper.Load()

        Me.ExportTemplateComboBox.Items.Clear()
        For Each template As CSVExportTemplate In CSVExportTemplateHelper.CSVExportTemplates
            Me.ExportTemplateComboBox.Items.Add(template.TemplateName)
        Next

        ' Setting SelectedItem raises SelectedIndexChanged, which copies that template's flags
        ' into the checkboxes and saves the name again.
        If TemplateSettingsHelper.settings.CSVExportTemplateName <> "" Then
            Me.ExportTemplateComboBox.SelectedItem = TemplateSettingsHelper.settings.CSVExportTemplateName
        End If


    End Sub

    Public Sub UpdateNextButton(ByRef nextButton As System.Windows.Forms.Button) Implements IsWizardForm.UpdateNextButton
        nextButton.Text = "Next"
    End Sub

    Public Sub ProcessCancelButton() Implements IsWizardForm.ProcessCancelButton

    End Sub

    Public Function ProcessNextButton() As Boolean Implements IsWizardForm.ProcessNextButton

        ' Returning False keeps the wizard on this page until a template is chosen.
        If Me.ExportTemplateComboBox.SelectedIndex = -1 Then
            ErrorLabel.Text = "Please select a template"
            ErrorLabel.Font = New Font("Arial", 12)
            ErrorLabel.Visible = True

            Return False
        End If

        ErrorLabel.Visible = False

        ' Clearing first leaves the selected template as the only wizardData entry.
        Me.wizardForm.wizardData.Clear()
        Me.wizardForm.wizardData.Add(CSVExportTemplateHelper.CSVExportTemplates(Me.ExportTemplateComboBox.SelectedIndex))

        Return True

    End Function

    Private Sub SaveAsTemplateButton_Click(sender As Object, e As EventArgs) Handles SaveAsTemplateButton.Click
        Dim templateName As String = InputBox("Please enter a template name", "Save template")
        ' InputBox returns an empty string when the user cancels or enters nothing, and then no
        ' template is created.
        If templateName <> "" Then
            CSVExportTemplateHelper.Add(New CSVExportTemplate With {
                .TemplateName = templateName,
                .ExportBoundary = Me.ExportOptionsCheckBoxes.GetItemChecked(0),
                .ExportSamples = Me.ExportOptionsCheckBoxes.GetItemChecked(1)
            })

            ExportTemplateComboBox.Items.Add(templateName)
            ' Selecting the new last item raises SelectedIndexChanged, which stores the name as
            ' the remembered template and refreshes the buttons.
            ExportTemplateComboBox.SelectedIndex = ExportTemplateComboBox.Items.Count - 1

            MsgBox("The template was saved", vbOKOnly, "Success")
        End If

    End Sub

    Private Sub SaveTemplateButton_Click(sender As Object, e As EventArgs) Handles SaveTemplateButton.Click
        If ExportTemplateComboBox.SelectedIndex > -1 Then
            ' The template object in the helper's list is edited in place, and Save then writes
            ' the list out.
            Dim template As CSVExportTemplate = CSVExportTemplateHelper.CSVExportTemplates(ExportTemplateComboBox.SelectedIndex)
            template.ExportBoundary = Me.ExportOptionsCheckBoxes.GetItemChecked(0)
            template.ExportSamples = Me.ExportOptionsCheckBoxes.GetItemChecked(1)

            CSVExportTemplateHelper.Save()

            MsgBox("The template was updated", vbOKOnly, "Success")
        End If

    End Sub

    Private Sub ExportTemplateComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ExportTemplateComboBox.SelectedIndexChanged
        If ExportTemplateComboBox.SelectedIndex > -1 Then
            Dim template As CSVExportTemplate = CSVExportTemplateHelper.CSVExportTemplates(ExportTemplateComboBox.SelectedIndex)

            ' Checkbox 0 holds ExportBoundary and checkbox 1 holds ExportSamples, the same
            ' positions the two save handlers read.
            Me.ExportOptionsCheckBoxes.SetItemChecked(0, template.ExportBoundary)
            Me.ExportOptionsCheckBoxes.SetItemChecked(1, template.ExportSamples)

            UpdateButtons()

            ' Remembers the chosen name so the next load selects it again.
            TemplateSettingsHelper.settings.CSVExportTemplateName = CStr(ExportTemplateComboBox.SelectedItem)
            TemplateSettingsHelper.Save()

        End If
    End Sub

    Private Sub ClearTemplateButton_Click(sender As Object, e As EventArgs) Handles ClearTemplateButton.Click
        ' With the index at -1, the SelectedIndexChanged handler skips its body, so the saved
        ' template name is left as it was.
        Me.ExportTemplateComboBox.SelectedIndex = -1

        ' Unchecks every option, whatever the number of items in the list.
        For i As Integer = 0 To Me.ExportOptionsCheckBoxes.Items.Count - 1

            Me.ExportOptionsCheckBoxes.SetItemCheckState(i, CheckState.Unchecked)

        Next

    End Sub

End Class
