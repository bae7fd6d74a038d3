''' <summary>
''' A wizard page for choosing, editing and saving pH-only farm report templates, and for handing
''' the chosen one to later wizard steps. On load it finds its wizard host, loads the remembered
''' template name and the template list, subscribes to customer state changes, and shows or hides
''' its controls depending on whether a farm is selected. Picking a template in the combo box copies
''' that template's fields into the text boxes, checked lists and map-style combo. Save writes the
''' controls back into the template at that index, while Save As appends a new one.
''' ProcessNextButton passes an output PDF path and the stored template, not unsaved control edits,
''' through wizardData.
''' </summary>
Public Class FarmReportpHOnlySelectSections
    Implements IsWizardForm
    ''' <summary>
    ''' Set from Parent.Parent on Load and Nothing before that; UpdateButtons checks for Nothing but
    ''' RenderLayout does not, so layout must not run before Load.
    ''' </summary>
    Private wizardForm As WizardView

    Private Sub FarmReportSelectSections_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The page is expected to sit two containers deep inside the wizard view; the grandparent
        ' is converted to WizardView here.
        wizardForm = Parent.Parent

        ' Settings must be loaded first because UpdateTemplateList reads the remembered pH
        ' template name from them.
        TemplateSettingsHelper.Load()

        ' Restoring the remembered selection raises SelectedIndexChanged, which fills the controls
        ' and calls UpdateButtons before Init runs.
        UpdateTemplateList()

        EventInit()

        ' render needs wizardForm, which was assigned above, because it toggles the wizard's Next
        ' button.
        render()

        Init()
    End Sub

    Private Sub Init()

        UpdateButtons()

        Me.Dock = DockStyle.Fill
    End Sub

    Private Sub UpdateButtons()
        If wizardForm IsNot Nothing Then
            ButtonHelper.UpdateGeneralSmallButtonStyle(ClearTemplateButton)
            ButtonHelper.UpdateGeneralSmallButtonStyle(SaveTemplateButton)
            ButtonHelper.UpdateGeneralSmallButtonStyle(SaveAsTemplateButton)

            ' Save overwrites an existing template, so it needs a selection; Save As creates a new
            ' one and is always enabled.
            If ReportTemplateComboBox.SelectedIndex = -1 Then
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
        ' The event is shared, so the Disposed handler removes it; without that the store would
        ' keep calling into a disposed page.
        AddHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
    End Sub

    Private Sub FarmReportSelectSections_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        RemoveHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
    End Sub

    Private Sub HandleCustomerStateChange(ByVal customerState As CustomerAPIState)
        RenderLayout(customerState)
    End Sub

    Private Sub RenderLayout(ByVal customerState As CustomerAPIState)

        ' Open dialogs are closed before the layout changes under them.
        DialogHelper.CloseDialogs()

        Dim selectedType As CustomerSelectedAPIType = customerState.getSelectedType()

        ' Only a FARM selection shows the report controls and enables Next; any other selected
        ' type hides them and styles Next as disabled.
        If selectedType.Equals(CustomerSelectedAPIType.FARM) Then
            FieldSelectionLabel.Text = "Selected Farm: " & customerState.selectedFarm.Name
            FieldSelectionLabel.ForeColor = Color.Green
            FileListPanel.Visible = True
            TableLayoutPanel2.Visible = True
            wizardForm.NextButton.Visible = True

            ClearTemplateButton.Visible = True
            SaveTemplateButton.Visible = True
            SaveAsTemplateButton.Visible = True
            TableLayoutPanel9.Visible = True

            ButtonHelper.UpdatePrimaryEnabledButtonStyle(wizardForm.NextButton)
        Else
            FieldSelectionLabel.Text = "Please select a farm from the panel on the left"
            FieldSelectionLabel.ForeColor = Color.Black

            FileListPanel.Visible = False
            TableLayoutPanel2.Visible = False
            wizardForm.NextButton.Visible = False
            ClearTemplateButton.Visible = False
            SaveTemplateButton.Visible = False
            SaveAsTemplateButton.Visible = False
            TableLayoutPanel9.Visible = False

            ButtonHelper.UpdatePrimaryDisabledButtonStyle(wizardForm.NextButton)
        End If
    End Sub

    Public Sub render()
        Dim customerState As CustomerAPIState = CustomerStoreAPI.GetState()
        RenderLayout(customerState)
    End Sub

    ''' <summary>
    ''' Only the caption is set; validation happens in ProcessNextButton.
    ''' </summary>
    Public Sub UpdateNextButton(ByRef nextButton As Button) Implements IsWizardForm.UpdateNextButton
        nextButton.Text = "Next"
    End Sub

    Public Function ProcessNextButton() As Boolean Implements IsWizardForm.ProcessNextButton
        ' Next is refused until a template is chosen, because the template object itself is what
        ' gets passed on.
        If ReportTemplateComboBox.SelectedIndex = -1 Then
            ErrorLabel.Text = "Please select a template"
            ErrorLabel.Font = New Font("Arial", 12)
            ErrorLabel.Visible = True
            Return False
        Else
            ErrorLabel.Visible = False
        End If

        ' Clearing first keeps the layout fixed for later steps: item 0 is the output PDF path and
        ' item 1 is the template, even after repeated Next clicks.
        wizardForm.wizardData.Clear()
        ' No separator is inserted between the temp folder and the file name.
        wizardForm.wizardData.Add(FileHelper.TempFolder & "FarmReport.pdf")

        wizardForm.wizardData.Add(FarmReportpHOnlyTemplateHelper.FarmReportTemplates(ReportTemplateComboBox.SelectedIndex))

        Return True
    End Function

    Private Sub ClearTemplateButton_Click(sender As Object, e As EventArgs) Handles ClearTemplateButton.Click
        ' Setting -1 raises SelectedIndexChanged, but that handler ignores -1, so the controls are
        ' reset explicitly below.
        ReportTemplateComboBox.SelectedIndex = -1

        FrontPageTextBox.Text = ""
        BackPageTextBox.Text = ""
        ' Map style goes back to the first entry, not to an empty selection.
        MapStyleComboBox.SelectedIndex = 0

        ' Each checked list is unchecked item by item, for every item it holds.
        For I = 0 To FarmReportSectionCheckBoxes.Items.Count - 1
            FarmReportSectionCheckBoxes.SetItemCheckState(I, CheckState.Unchecked)
        Next

        For I = 0 To FarmReportNutrientCheckBoxes.Items.Count - 1
            FarmReportNutrientCheckBoxes.SetItemCheckState(I, CheckState.Unchecked)
        Next

        For I = 0 To FarmReportProductsCheckBoxes.Items.Count - 1
            FarmReportProductsCheckBoxes.SetItemCheckState(I, CheckState.Unchecked)
        Next

        For I = 0 To FarmReportOptionsCheckBoxes.Items.Count - 1
            FarmReportOptionsCheckBoxes.SetItemCheckState(I, CheckState.Unchecked)
        Next

        For I = 0 To FarmReportYearCheckBoxes.Items.Count - 1
            FarmReportYearCheckBoxes.SetItemCheckState(I, CheckState.Unchecked)
        Next
    End Sub

    Private Sub UpdateTemplateList()

        FarmReportpHOnlyTemplateHelper.Load()

        ReportTemplateComboBox.Items.Clear()

        ' Names are added in list order, so a combo index equals the template's index in
        ' FarmReportTemplates; Save, Next and SelectedIndexChanged all rely on that.
        For Each template As FarmReportpHOnlyTemplate In FarmReportpHOnlyTemplateHelper.FarmReportTemplates
            ReportTemplateComboBox.Items.Add(template.TemplateName)
        Next

        ' A matching remembered name selects that entry and raises SelectedIndexChanged, which
        ' fills the controls from the template.
        If TemplateSettingsHelper.settings.pHFarmReportTemplateName <> "" Then
            ReportTemplateComboBox.SelectedItem = TemplateSettingsHelper.settings.pHFarmReportTemplateName
        End If

    End Sub

    Private Sub SaveTemplateButton_Click(sender As Object, e As EventArgs) Handles SaveTemplateButton.Click
        If ReportTemplateComboBox.SelectedIndex > -1 Then
            ' The template object is taken from the list by combo index and changed in place, then
            ' the helper saves the list.
            Dim farmReportTemplateData = FarmReportpHOnlyTemplateHelper.FarmReportTemplates(ReportTemplateComboBox.SelectedIndex)

            farmReportTemplateData.FrontPageFilename = FrontPageTextBox.Text
            farmReportTemplateData.BackPageFilename = BackPageTextBox.Text

            ' Checked-list positions are fixed: section items 0 to 5 map to these six properties
            ' in this order, and SaveAs and SelectedIndexChanged use the same mapping, so all
            ' three must change together.
            farmReportTemplateData.SectionCoverPage = FarmReportSectionCheckBoxes.GetItemChecked(0)
            farmReportTemplateData.SectionFarmMap = FarmReportSectionCheckBoxes.GetItemChecked(1)
            farmReportTemplateData.SectionFarmpHMaps = FarmReportSectionCheckBoxes.GetItemChecked(2)
            farmReportTemplateData.SectionDetailedpHMaps = FarmReportSectionCheckBoxes.GetItemChecked(3)
            farmReportTemplateData.SectionLimeMaps = FarmReportSectionCheckBoxes.GetItemChecked(4)
            farmReportTemplateData.SectionSummaryPage = FarmReportSectionCheckBoxes.GetItemChecked(5)

            farmReportTemplateData.NutrientpH = FarmReportNutrientCheckBoxes.GetItemChecked(0)

            farmReportTemplateData.ProductLime = FarmReportProductsCheckBoxes.GetItemChecked(0)

            ' The map style is stored as the combo index; for example, index 2 is saved as 2 and
            ' selected again when the template is loaded.
            farmReportTemplateData.MapStyle = MapStyleComboBox.SelectedIndex
            farmReportTemplateData.DisplayFieldNamesOnMaps = FarmReportOptionsCheckBoxes.GetItemChecked(0)
            farmReportTemplateData.DisplaypHOnMaps = FarmReportOptionsCheckBoxes.GetItemChecked(1)

            farmReportTemplateData.Year1 = FarmReportYearCheckBoxes.GetItemChecked(0)
            farmReportTemplateData.Year2 = FarmReportYearCheckBoxes.GetItemChecked(1)

            FarmReportpHOnlyTemplateHelper.Save()

            MsgBox("The template was updated", vbOKOnly, "Success")
        End If
    End Sub

    Private Sub SaveAsTemplateButton_Click(sender As Object, e As EventArgs) Handles SaveAsTemplateButton.Click
        ' InputBox returns an empty string both on Cancel and on an empty entry, so either case
        ' skips saving.
        Dim templateName As String = InputBox("Please enter a template name", "Save template")

        If templateName <> "" Then

            ' Duplicate template names are not checked here.
            FarmReportpHOnlyTemplateHelper.Add(New FarmReportpHOnlyTemplate With {
                .TemplateName = templateName,
                .FrontPageFilename = FrontPageTextBox.Text,
                .BackPageFilename = BackPageTextBox.Text,
                .SectionCoverPage = FarmReportSectionCheckBoxes.GetItemChecked(0),
                .SectionFarmMap = FarmReportSectionCheckBoxes.GetItemChecked(1),
                .SectionFarmpHMaps = FarmReportSectionCheckBoxes.GetItemChecked(2),
                .SectionDetailedpHMaps = FarmReportSectionCheckBoxes.GetItemChecked(3),
                .SectionLimeMaps = FarmReportSectionCheckBoxes.GetItemChecked(4),
                .SectionSummaryPage = FarmReportSectionCheckBoxes.GetItemChecked(5),
                .NutrientpH = FarmReportNutrientCheckBoxes.GetItemChecked(0),
                .ProductLime = FarmReportProductsCheckBoxes.GetItemChecked(0),
                .MapStyle = MapStyleComboBox.SelectedIndex,
                .DisplayFieldNamesOnMaps = FarmReportOptionsCheckBoxes.GetItemChecked(0),
                .DisplaypHOnMaps = FarmReportOptionsCheckBoxes.GetItemChecked(1),
                .Year1 = FarmReportYearCheckBoxes.GetItemChecked(0),
                .Year2 = FarmReportYearCheckBoxes.GetItemChecked(1)
            })

            ' Selecting the last index raises SelectedIndexChanged, which reads the template at
            ' that index back into the controls and remembers its name.
            ReportTemplateComboBox.Items.Add(templateName)
            ReportTemplateComboBox.SelectedIndex = ReportTemplateComboBox.Items.Count - 1

            MsgBox("The template was saved", vbOKOnly, "Success")
        End If
    End Sub

    Private Sub FrontPageButton_Click(sender As Object, e As EventArgs) Handles FrontPageButton.Click
        ' The shared dialog is given the four accepted page formats, and its file name is cleared
        ' so the previous pick is not prefilled.
        OpenFileDialog.Filter = "PDF File (*.pdf)|*.pdf|PNG File (*.png)|*.png|JPG Files (*.jpg)|*.jpg|Bitmap Files (*.bmp)|*.bmp"
        OpenFileDialog.FileName = ""

        If OpenFileDialog.ShowDialog() = DialogResult.OK Then
            FrontPageTextBox.Text = OpenFileDialog.FileName
        End If
    End Sub

    Private Sub BackPageButton_Click(sender As Object, e As EventArgs) Handles BackPageButton.Click
        ' Uses the same filter and reset as the front-page picker, since both buttons share one
        ' dialog.
        OpenFileDialog.Filter = "PDF File (*.pdf)|*.pdf|PNG File (*.png)|*.png|JPG Files (*.jpg)|*.jpg|Bitmap Files (*.bmp)|*.bmp"
        OpenFileDialog.FileName = ""

        If OpenFileDialog.ShowDialog() = DialogResult.OK Then
            BackPageTextBox.Text = OpenFileDialog.FileName
        End If
    End Sub

    Private Sub ReportTemplateComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ReportTemplateComboBox.SelectedIndexChanged
        ' A cleared selection (-1) leaves the controls unchanged, which lets Clear reset them
        ' itself.
        If ReportTemplateComboBox.SelectedIndex > -1 Then
            Dim farmReportTemplateData = FarmReportpHOnlyTemplateHelper.FarmReportTemplates(ReportTemplateComboBox.SelectedIndex)

            FrontPageTextBox.Text = farmReportTemplateData.FrontPageFilename
            BackPageTextBox.Text = farmReportTemplateData.BackPageFilename

            FarmReportSectionCheckBoxes.SetItemChecked(0, farmReportTemplateData.SectionCoverPage)
            FarmReportSectionCheckBoxes.SetItemChecked(1, farmReportTemplateData.SectionFarmMap)
            FarmReportSectionCheckBoxes.SetItemChecked(2, farmReportTemplateData.SectionFarmpHMaps)
            FarmReportSectionCheckBoxes.SetItemChecked(3, farmReportTemplateData.SectionDetailedpHMaps)
            FarmReportSectionCheckBoxes.SetItemChecked(4, farmReportTemplateData.SectionLimeMaps)
            FarmReportSectionCheckBoxes.SetItemChecked(5, farmReportTemplateData.SectionSummaryPage)

            FarmReportNutrientCheckBoxes.SetItemChecked(0, farmReportTemplateData.NutrientpH)

            FarmReportProductsCheckBoxes.SetItemChecked(0, farmReportTemplateData.ProductLime)

            ' A stored index outside the map-style combo's range would throw when assigned here.
            MapStyleComboBox.SelectedIndex = farmReportTemplateData.MapStyle
            FarmReportOptionsCheckBoxes.SetItemChecked(0, farmReportTemplateData.DisplayFieldNamesOnMaps)
            FarmReportOptionsCheckBoxes.SetItemChecked(1, farmReportTemplateData.DisplaypHOnMaps)

            FarmReportYearCheckBoxes.SetItemChecked(0, farmReportTemplateData.Year1)
            FarmReportYearCheckBoxes.SetItemChecked(1, farmReportTemplateData.Year2)

            ' A template is now selected, so Save becomes enabled.
            UpdateButtons()

            ' The name is saved on every selection so that the next load of this page selects the
            ' same template again in UpdateTemplateList.
            TemplateSettingsHelper.settings.pHFarmReportTemplateName = ReportTemplateComboBox.SelectedItem
            TemplateSettingsHelper.Save()
        End If
    End Sub

    ''' <summary>
    ''' The interface requires this method; cancelling needs no work on this page.
    ''' </summary>
    Public Sub ProcessCancelButton() Implements IsWizardForm.ProcessCancelButton
    End Sub
End Class
