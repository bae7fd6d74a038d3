' Wizard step where the user builds options for a farm pH or soil-sample report and saves them as
' named templates in a JSON file, chosen by module type. The constructor calls init, which picks
' the template file and routes every checkbox, radio button and label change to SomethingChanged.
' Load then lays out the form for the current customer selection and subscribes to customer store
' changes. SomethingChanged compares the controls with the selected template to set the Next
' button text and, when they differ, adds a "Save & Next" button. ProcessNextButton and
' SaveAndNext write the template file, then put the output PDF path and the chosen settings into
' the wizard's shared data.
Imports System.IO
Imports System.Text
Imports Newtonsoft.Json
Imports Alriria.BlackBoxAPI.Client.Model

Public Class FarmSoilReportOptions
    Implements IsWizardForm
    Private wizardForm As WizardView
    Private moduleType As ModuleDTO.ModuleTypeEnum
    ''' <summary>
    ''' Path of the JSON template file that every read and write in this class uses; init sets it
    ''' from the module type.
    ''' </summary>
    Dim templatesOptionsFileLocation As String
    ''' <summary>
    ''' init copies one of these two paths into templatesOptionsFileLocation: the pH file for PH
    ''' modules and the PK file otherwise.
    ''' </summary>
    Private pHFileLocation As Object = FileHelper.TemplateFolder & "pHReport.json"
    Private PKFileLocation As Object = FileHelper.TemplateFolder & "PKReport.json"

    Sub New(ByVal moduleType As ModuleDTO.ModuleTypeEnum, wizardView As WizardView)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        init(moduleType, wizardView)

    End Sub

    ''' <summary>
    ''' RenderLayout runs before EventInit, so the first layout comes from the store state at load
    ''' time and later store changes re-render through HandleCustomerStateChange.
    ''' </summary>
    Private Sub FarmSoilReportOptions_Load(sender As Object, e As EventArgs) Handles Me.Load
        RenderLayout()
        EventInit()
    End Sub

    ''' <summary>
    ''' reloadForm also calls this after it recreates the designer controls, so the handlers below
    ''' are attached to the fresh controls each time.
    ''' </summary>
    Sub init(ByVal moduleType As ModuleDTO.ModuleTypeEnum, wizardView As WizardView)

        Me.moduleType = moduleType
        Me.wizardForm = wizardView
        ' In PH mode pH is the only nutrient, so its checkbox starts checked; formHasValue ignores
        ' it so that this automatic tick does not count as user input.
        If moduleType = ModuleDTO.ModuleTypeEnum.PH Then
            Me.phCheckBox.Checked = True
        End If
        Me.templatesOptionsFileLocation = If(moduleType = ModuleDTO.ModuleTypeEnum.PH, pHFileLocation, PKFileLocation)

        ' The three lists are collected recursively, so controls inside panels also raise
        ' SomethingChanged.
        Dim gettedChecks = Me.GetAll(Me, GetType(CheckBox))
        Dim gettedRadios = Me.GetAll(Me, GetType(RadioButton))
        Dim gettedLabels = Me.GetAll(Me, GetType(Label))

        gettedChecks.ForEach(Sub(control As Control)
                                 AddHandler DirectCast(control, CheckBox).CheckedChanged, AddressOf SomethingChanged
                             End Sub)

        gettedRadios.ForEach(Sub(control As Control)
                                 AddHandler DirectCast(control, RadioButton).CheckedChanged, AddressOf SomethingChanged
                             End Sub)

        gettedLabels.ForEach(Sub(control As Control)
                                 AddHandler DirectCast(control, Label).TextChanged, AddressOf SomethingChanged
                             End Sub)
    End Sub

    ''' <summary>
    ''' Returns every descendant whose runtime type exactly equals type, so subclasses do not match.
    ''' For each child it first recurses, then appends the direct children. For example, a form
    ''' holding a Panel with CheckBox A and a top-level CheckBox B yields [A, B].
    ''' </summary>
    Function GetAll(ByVal control As Control, ByVal type As Type) As List(Of Control)
        Dim grandChildren = control.Controls.Cast(Of Control)()
        Return grandChildren.SelectMany(Function(ctrl) GetAll(ctrl, type)).Concat(grandChildren).Where(Function(ctrl) ctrl.GetType() = type).ToList()
    End Function

    ''' <summary>
    ''' True when a front or back page file is set, or when any checkbox on the form is checked.
    ''' This includes section and option checkboxes, not only nutrients. In PH mode phCheckBox is
    ''' left out, so a PH form with only pH ticked and no files returns False.
    ''' </summary>
    Private Function formHasValue() As Boolean
        Dim hasFile = Not pageFilePathFront.Tag Is Nothing Or Not pageFilePathBack.Tag Is Nothing
        Dim gettedChecks = Me.GetAll(Me, GetType(CheckBox))
        Dim hasChecked = gettedChecks.FindAll(Function(checkbox) DirectCast(checkbox, CheckBox).Checked) _
                        .FindAll(Function(checkbox) If(moduleType.Equals(ModuleDTO.ModuleTypeEnum.PH), Not checkbox.Equals(phCheckBox), True))


        If Not hasFile AndAlso hasChecked.Count = 0 Then
            Return False
        End If
        Return True
    End Function


    ''' <summary>
    ''' Runs after any tracked control changes. It resets the wizard buttons and then moves through
    ''' four outcomes: Next disabled, "Save As &amp; Next" for no template, "Next" for an unchanged
    ''' template, or both save buttons for an edited template.
    ''' </summary>
    Private Sub SomethingChanged(sender As Object, e As EventArgs)
        Me.wizardForm.resetButtons()
        Me.wizardForm.resetInfoText()
        Me.wizardForm.NextButton.Enabled = True
        ButtonHelper.UpdatePrimaryEnabledButtonStyle(Me.wizardForm.NextButton)

        ' The clear buttons follow Tag, which holds the full file path, rather than the displayed
        ' text.
        If Me.pageFilePathFront.Tag Is Nothing Then
            FrontPageClearButton.Hide()
        Else
            FrontPageClearButton.Show()
        End If

        If Me.pageFilePathBack.Tag Is Nothing Then
            BackPageClearButton.Hide()
        Else
            BackPageClearButton.Show()
        End If


        ' With nothing chosen the step cannot advance.
        If Not formHasValue() Then
            Me.wizardForm.NextButton.Text = "Next"
            Me.wizardForm.NextButton.Enabled = False
            ButtonHelper.UpdatePrimaryDisabledButtonStyle(Me.wizardForm.NextButton)
            Return
        End If

        ' The placeholder entry has a Nothing value, so ProcessNextButton will prompt for a name
        ' and save a new template.
        If Me.ReportOptions.SelectedValue Is Nothing Then
            Me.wizardForm.NextButton.Text = "Save As & Next"
            Return
        End If

        ' The current controls are rebuilt with the stored template's name and lastSelected flag,
        ' so those two fields match the stored copy and only the form content can differ.
        Dim currentSetting = CType(Me.ReportOptions.SelectedValue, FarmSoilReportSettings)
        Dim updatedSettings = SerialiseSettings(currentSetting.TemplateName, currentSetting.lastSelected)

        ' Unchanged: ProcessNextButton will just mark this template as last selected and move on.
        If currentSetting.Equals(updatedSettings) Then
            Me.wizardForm.NextButton.Text = "Next"
            Return
        End If

        Me.wizardForm.InfoText.Text = "Your report options have changed" & vbCrLf &
                "Click 'Save & Next' to update your selected report template or 'Save As & Next' to create a new report template"
        Me.wizardForm.NextButton.Text = "Save As & Next"
        ' Removing the original Next button and adding it back places the new button before it in
        ' the ButtonBox's control collection.
        Dim saveNextBtn As New Button
        ' A single & would mark a keyboard mnemonic in Windows Forms, so && is needed to show a
        ' literal ampersand.
        saveNextBtn.Text = "Save && Next"
        saveNextBtn.Size = Me.wizardForm.NextButton.Size
        ButtonHelper.UpdatePrimaryEnabledButtonStyle(saveNextBtn)
        ' Clicking it overwrites the selected template in place through SaveAndNext, keeping its
        ' name.
        AddHandler saveNextBtn.Click, Sub() SaveAndNext()
        Dim oldNextButton As Button = Me.wizardForm.NextButton
        Me.wizardForm.ButtonBox.Controls.Remove(oldNextButton)
        Me.wizardForm.ButtonBox.Controls.Add(saveNextBtn)
        Me.wizardForm.ButtonBox.Controls.Add(oldNextButton)
    End Sub

    ''' <summary>
    ''' Chooses one of three layouts from the customer store's selected type. For FIELD, it selects
    ''' the farm node of the selected customer and farm in the main customer view and changes
    ''' nothing on this form. For FARM, it shows the options and loads templates. For anything else,
    ''' it hides the options and shows the field selection label.
    ''' </summary>
    Private Sub RenderLayout()
        If CustomerStoreAPI.GetState.getSelectedType.Equals(CustomerSelectedAPIType.FIELD) Then
            Dim selectedCustomer As Alriria.BlackBoxAPI.Client.Model.CustomerDTO = CustomerStoreAPI.GetState.selectedCustomer
            Dim selectedFarm As Alriria.BlackBoxAPI.Client.Model.FarmDTO = CustomerStoreAPI.GetState.selectedFarm
            frmMain.MainLayout1.mainView.CustomerView.selectFarmNode(selectedCustomer, selectedFarm)
        ElseIf CustomerStoreAPI.GetState.getSelectedType().Equals(CustomerSelectedAPIType.FARM) Then
            Me.FieldSelectionLabel.Visible = False
            Me.FormContent.Show()
            ' The farm branch moves the content up to 15 because the selection label is hidden;
            ' the last branch puts it back at 36.
            Me.FormContent.Top = 15
            Dim farmName = CustomerStoreAPI.GetState.selectedFarm.Name
            Me.wizardForm.titleLabel.Text = If(moduleType = ModuleDTO.ModuleTypeEnum.PH,
                    String.Format("Detailed pH Report for {0}", farmName), String.Format("Detailed Soil Sample Report for {0}", farmName))

            ' Only PK reports offer PPM/indices display choices, the nutrient panel and years 3
            ' and 4. The two map labels are renamed for soil reports.
            If moduleType.Equals(ModuleDTO.ModuleTypeEnum.PK) Then
                PPMRadio.Show()
                PPM2Radio.Show()
                IndiciesRadio.Show()
                Indicies2Radio.Show()
                NutrientPanel.Show()
                Year3CheckBox.Show()
                Year4CheckBox.Show()
                FarmNutrientStatusCheckBox.Text = "Farm Soil Status Map"
                FieldNutrientStatusCheckBox.Text = "Field Soil Status Maps"
            Else
                PPMRadio.Hide()
                IndiciesRadio.Hide()
                Indicies2Radio.Hide()
                IndiciesRadio.Location = PPMRadio.Location
                IndiciesRadio.Checked = True
                PPM2Radio.Hide()
                Indicies2Radio.Location = PPM2Radio.Location
                Indicies2Radio.Checked = True
                NutrientPanel.Hide()
                Year3CheckBox.Hide()
                Year4CheckBox.Hide()
            End If

            ' Templates are loaded only once a farm is selected.
            PopulateReportOptions()
        Else
            Me.FormContent.Hide()
            Me.FormContent.Top = 36
            Me.wizardForm.titleLabel.Text = If(moduleType = ModuleDTO.ModuleTypeEnum.PH, "Detailed pH Report", "Detailed Soil Sample Report")
            Me.FieldSelectionLabel.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Binds the ComboBox to key/value pairs with ValueMember "Key", so SelectedValue is the
    ''' FarmSoilReportSettings object itself, or Nothing for the placeholder.
    ''' </summary>
    Private Sub PopulateReportOptions()
        Dim existingSettings = getExistingSettings(Me.templatesOptionsFileLocation)
        Me.ReportOptions.DisplayMember = "Value"
        Me.ReportOptions.ValueMember = "Key"

        Dim dropDownValues As New List(Of KeyValuePair(Of FarmSoilReportSettings, String))
        Me.DeleteButton.Visible = True

        ' With no stored templates, a single placeholder with a Nothing key is shown and Delete is
        ' hidden, because there is nothing to delete.
        If existingSettings.Count = 0 Then
            dropDownValues.Add(New KeyValuePair(Of FarmSoilReportSettings, String)(Nothing, "Select report options below"))
            Me.ReportOptions.DataSource = dropDownValues
            Me.ReportOptions.SelectedIndex = 0
            Me.DeleteButton.Visible = False
            Return
        End If


        existingSettings.ForEach(Sub(optionSetting)
                                     dropDownValues.Add(New KeyValuePair(Of FarmSoilReportSettings, String)(optionSetting, optionSetting.TemplateName))
                                 End Sub)

        ' Selects the template flagged lastSelected, or the first one if none is flagged. The
        ' selection change raises SelectedValueChanged, and initValues loads that template into
        ' the controls.
        Dim lastSelected = existingSettings.FirstOrDefault(Function(existingSetting) existingSetting.lastSelected)
        Me.ReportOptions.DataSource = dropDownValues
        Me.ReportOptions.SelectedValue = If(lastSelected IsNot Nothing, lastSelected, existingSettings.First)
    End Sub

    Private Sub EventInit()
        ' Added on Load and each time the step is shown, never twice at once; EventDestroy removes
        ' it on cancel and whenever the step is left.
        RemoveHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
        AddHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
    End Sub

    Private Sub EventDestroy()
        RemoveHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
    End Sub

    ''' <summary>
    ''' Any store change re-renders, so switching farm reloads the layout and the template list.
    ''' </summary>
    Private Sub HandleCustomerStateChange(customerState As CustomerAPIState)
        RenderLayout()
    End Sub

    ''' <summary>
    ''' Called by the wizard through IsWizardForm. reloadForm rebuilds every control from scratch,
    ''' so unsaved edits on this step are discarded.
    ''' </summary>
    Public Sub UpdateNextButton(ByRef nextButton As System.Windows.Forms.Button) Implements IsWizardForm.UpdateNextButton
        nextButton.Text = "Next"
        nextButton.Visible = True
        reloadForm()
        EventInit()
    End Sub

    ''' <summary>
    ''' Only unsubscribes from the store; the template file is not touched on cancel.
    ''' </summary>
    Public Sub ProcessCancelButton() Implements IsWizardForm.ProcessCancelButton
        EventDestroy()
    End Sub

    ''' <summary>
    ''' PH modules always return just "pH", whatever the checkboxes show. PK modules return the
    ''' checked nutrients in the fixed order pH, P, K, Mg, OM; for example, P and Mg checked gives
    ''' ["P", "Mg"]. These strings must match the ones initValues parses. As a side effect,
    ''' FarmApplicationMapsCheckBox is enabled only in PH mode, each time settings are serialised.
    ''' </summary>
    Private Function SerializeNutrients() As List(Of String)
        Dim nutrients As New List(Of String)
        If moduleType.Equals(ModuleDTO.ModuleTypeEnum.PH) Then
            nutrients.Add("pH")
            FarmApplicationMapsCheckBox.Enabled = True
        Else
            FarmApplicationMapsCheckBox.Enabled = False
            If phCheckBox.Checked Then
                nutrients.Add("pH")
            End If
            If pCheckBox.Checked Then
                nutrients.Add("P")
            End If
            If kCheckBox.Checked Then
                nutrients.Add("K")
            End If
            If mgCheckBox.Checked Then
                nutrients.Add("Mg")
            End If
            If omCheckBox.Checked Then
                nutrients.Add("OM")
            End If
        End If

        Return nutrients
    End Function

    ''' <summary>
    ''' Snapshot of every option control in a new settings object. SomethingChanged and
    ''' hasSettingsChanged compare it with the stored template, and the save paths write it to the
    ''' file.
    ''' </summary>
    Private Function SerialiseSettings(templateName As String, lastSelected As Boolean) As FarmSoilReportSettings
        Dim newSettings As New FarmSoilReportSettings With {.TemplateName = templateName}
        newSettings.nutrients.AddRange(SerializeNutrients())
        ' Tag holds the full path; Text only shows the file name.
        newSettings.FrontPageFilename = If(pageFilePathFront.Tag Is Nothing, Nothing, pageFilePathFront.Tag)
        newSettings.BackPageFilename = If(pageFilePathBack.Text Is Nothing, Nothing, pageFilePathBack.Tag)
        newSettings.SectionCoverPage = ContentsPageCheckBox.Checked
        newSettings.SectionFarmMap = FarmMapCheckBox.Checked
        newSettings.ShowFieldNamesOnMapForFarm = ShowFieldNamesCheckBox.Checked
        newSettings.SectionFarmNutrientStatusMap = FarmNutrientStatusCheckBox.Checked
        newSettings.ShowFieldNamesOnMapForNutrientStatus = ShowFieldNames2CheckBox.Checked
        newSettings.ShowSampleResultsForNutrient = ShowSampleResultsCheckBox.Checked
        ' INDICIES unless the PPM radio is checked, which also covers the PH layout, where the PPM
        ' radios are hidden.
        newSettings.DisplayTypeForNutrient = If(PPMRadio.Checked, DisplayType.PPM, DisplayType.INDICIES)
        newSettings.SectionFieldNutrientStatusMap = FieldNutrientStatusCheckBox.Checked
        newSettings.DisplayTypeForFieldNutrient = If(PPM2Radio.Checked, DisplayType.PPM, DisplayType.INDICIES)
        newSettings.SectionApplicationMaps = ApplicationMapsCheckBox.Checked
        newSettings.ShowSampleResultsForApplication = ShowApplicationRatesCheckBox.Checked
        newSettings.Year1 = Year1CheckBox.Checked
        newSettings.Year2 = Year2CheckBox.Checked
        newSettings.Year3 = Year3CheckBox.Checked
        newSettings.Year4 = Year4CheckBox.Checked
        newSettings.SectionSummaryPage = SummartCheckBox.Checked
        newSettings.SectionApplicationFarmMap = FarmApplicationMapsCheckBox.Checked
        newSettings.ApplicationFarmMapYear1 = FarmApplicationMapsYear1CheckBox.Checked
        newSettings.ApplicationFarmMapYear2 = FarmApplicationMapsYear2CheckBox.Checked
        newSettings.lastSelected = lastSelected
        Return newSettings
    End Function

    ''' <summary>
    ''' Having no selected template counts as changed, so ProcessNextButton goes on to prompt for a
    ''' template name.
    ''' </summary>
    Private Function hasSettingsChanged() As Boolean
        Dim currentSetting = CType(Me.ReportOptions.SelectedValue, FarmSoilReportSettings)
        If currentSetting Is Nothing Then
            Return True
        End If
        Dim updatedSettings = SerialiseSettings(currentSetting.TemplateName, currentSetting.lastSelected)
        If currentSetting.Equals(updatedSettings) Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Rereads the file and finds the stored entry equal to the selected settings; First needs a
    ''' match. It clears every lastSelected flag, sets the match's flag, and rewrites the whole
    ''' file.
    ''' </summary>
    Private Function updateLastSelected(selectedSetting As FarmSoilReportSettings) As FarmSoilReportSettings
        Dim existingSettings = getExistingSettings(Me.templatesOptionsFileLocation)
        Dim currentSettings = existingSettings.First(Function(existingSetting) existingSetting.Equals(selectedSetting))
        ' Select hands back the same objects, and ToList forces the lambda to run. currentSettings
        ' is therefore an element of allSettings, and setting its flag below is what gets written.
        Dim allSettings = existingSettings.Select(Function(existingSetting)
                                                      existingSetting.lastSelected = False
                                                      Return existingSetting
                                                  End Function).ToList()

        currentSettings.lastSelected = True
        Dim json As String = JsonConvert.SerializeObject(allSettings)
        Using writeFile As New StreamWriter(templatesOptionsFileLocation)
            writeFile.Write(json)
        End Using

        Return currentSettings
    End Function

    ''' <summary>
    ''' Finds the stored template by name and replaces it with a fresh snapshot flagged
    ''' lastSelected, clearing the other flags. The replacement goes to the end, so [A, B, C]
    ''' updating B becomes [A, C, B']. It returns the entry as it was before the update.
    ''' </summary>
    Private Function updateSettingInFile(selectedSetting As FarmSoilReportSettings) As FarmSoilReportSettings
        Dim existingSettings = getExistingSettings(templatesOptionsFileLocation)
        Dim originalSetting = existingSettings.First(Function(existingSetting) existingSetting.TemplateName.Equals(selectedSetting.TemplateName))

        Dim unactivatedExistingSetting = existingSettings.Select(Function(existingSetting)
                                                                     existingSetting.lastSelected = False
                                                                     Return existingSetting
                                                                 End Function).ToList()

        Dim updatedSeting = SerialiseSettings(originalSetting.TemplateName, True)
        ' Remove works by reference here because originalSetting came from the same list.
        unactivatedExistingSetting.Remove(originalSetting)
        unactivatedExistingSetting.Add(updatedSeting)

        Dim json As String = JsonConvert.SerializeObject(unactivatedExistingSetting)
        Using writeFile As New StreamWriter(templatesOptionsFileLocation)
            writeFile.Write(json)
        End Using
        Return originalSetting
    End Function

    ''' <summary>
    ''' File.Create replaces any existing file, so the file ends up holding only this one template
    ''' as a JSON array.
    ''' </summary>
    Private Sub createSettingsFile(newSettings As FarmSoilReportSettings)
        Using fs As FileStream = File.Create(templatesOptionsFileLocation)
            Dim json As String = JsonConvert.SerializeObject(New ArrayList From {newSettings})
            Dim info As Byte() = (New UTF8Encoding(True)).GetBytes(json)
            fs.Write(info, 0, info.Length)
        End Using
    End Sub

    ''' <summary>
    ''' Appends a new template as the only one flagged lastSelected. StreamWriter on a path
    ''' overwrites the file, so the whole list is rewritten.
    ''' </summary>
    Private Sub addNewSettingToFile(newSettings As FarmSoilReportSettings)
        If Not anyNutrientSelected() Then
            MsgBox("You must select at least 1 nutrient to continue.")
            Return
        End If
        Dim existingSettings = getExistingSettings(templatesOptionsFileLocation)
        Dim unactivatedExistingSetting = existingSettings.Select(Function(existingSetting)
                                                                     existingSetting.lastSelected = False
                                                                     Return existingSetting
                                                                 End Function).ToList()

        unactivatedExistingSetting.Add(newSettings)
        Dim json As String = JsonConvert.SerializeObject(unactivatedExistingSetting)
        Using writeFile As New StreamWriter(templatesOptionsFileLocation)
            writeFile.Write(json)
        End Using
    End Sub

    ''' <summary>
    ''' Three outcomes. An unchanged selected template is reused without a prompt. With no template,
    ''' or a missing file, a new file is created. Otherwise a named template is appended. Each
    ''' success fills wizardData with the output PDF path followed by the settings and unsubscribes
    ''' from the store.
    ''' </summary>
    Public Function ProcessNextButton() As Boolean Implements IsWizardForm.ProcessNextButton
        If Not anyNutrientSelected() Then
            MsgBox("You must select at least 1 nutrient to continue.")
            Return False
        End If

        Dim currentSetting As FarmSoilReportSettings
        currentSetting = CType(Me.ReportOptions.SelectedValue, FarmSoilReportSettings)
        If Not currentSetting Is Nothing AndAlso Not hasSettingsChanged() Then
            currentSetting = updateLastSelected(currentSetting)
            'Update selected setting
            Me.wizardForm.wizardData.Clear()
            Me.wizardForm.wizardData.Add(FileHelper.TempFolder & "FarmReport.pdf")
            Me.wizardForm.wizardData.Add(currentSetting)
            EventDestroy()
            Return True
        End If
        ' The default text vbCr separates OK pressed on the untouched prompt from Cancel, which
        ' makes InputBox return an empty string.
        Dim templateName = InputBox("Please enter a name for the current settings:", "Options", vbCr)
        If templateName = vbCr Then
            MsgBox("Please enter a value")
            Return False
        End If
        ' Cancel, or OK with the text cleared, keeps the user on this step without a message.
        If templateName = "" Then
            Return False
        End If
        ' if no file exist then create your new entry
        If currentSetting Is Nothing OrElse Not File.Exists(templatesOptionsFileLocation) Then
            currentSetting = SerialiseSettings(templateName, True)
            createSettingsFile(currentSetting)
            Me.wizardForm.wizardData.Clear()
            Me.wizardForm.wizardData.Add(FileHelper.TempFolder & "FarmReport.pdf")
            Me.wizardForm.wizardData.Add(currentSetting)
            EventDestroy()
            Return True
        End If

        ' else update array in the file and add new one
        Dim newSettings As FarmSoilReportSettings = SerialiseSettings(templateName, True)
        addNewSettingToFile(newSettings)
        Me.wizardForm.wizardData.Clear()
        Me.wizardForm.wizardData.Add(FileHelper.TempFolder & "FarmReport.pdf")
        Me.wizardForm.wizardData.Add(newSettings)
        EventDestroy()
        Return True

    End Function

    ''' <summary>
    ''' In PH mode this passes unless the user has unticked the pre-checked pH box.
    ''' </summary>
    Private Function anyNutrientSelected() As Boolean
        Return phCheckBox.Checked OrElse pCheckBox.Checked OrElse kCheckBox.Checked OrElse mgCheckBox.Checked OrElse omCheckBox.Checked
    End Function

    ''' <summary>
    ''' Handler of the extra "Save &amp; Next" button from SomethingChanged. It overwrites the
    ''' selected template under its existing name and then advances the wizard directly, instead of
    ''' going through ProcessNextButton.
    ''' </summary>
    Private Sub SaveAndNext()
        If Not anyNutrientSelected() Then
            MsgBox("You must select at least 1 nutrient to continue.")
            Return
        End If
        Dim currentSetting = CType(Me.ReportOptions.SelectedValue, FarmSoilReportSettings)
        currentSetting = SerialiseSettings(currentSetting.TemplateName, True)
        ' Compares the selected template with the controls. Only a real change saves and advances;
        ' otherwise the click does nothing.
        Dim isUpdate = hasSettingsChanged()
        If currentSetting Is Nothing OrElse isUpdate Then
            updateSettingInFile(currentSetting)
            Me.wizardForm.wizardData.Clear()
            Me.wizardForm.wizardData.Add(FileHelper.TempFolder & "FarmReport.pdf")
            Me.wizardForm.wizardData.Add(currentSetting)
            EventDestroy()
            ' The wizard buttons and info text are reset before the next step is shown.
            Me.wizardForm.resetButtons()
            Me.wizardForm.resetInfoText()
            Me.wizardForm.ShowNextForm()
        End If
    End Sub


    ''' <summary>
    ''' A missing file, or JSON that deserialises to Nothing, gives an empty list. Each call builds
    ''' new objects, so callers match entries by Equals or by TemplateName, not by the instances
    ''' bound in ReportOptions.
    ''' </summary>
    Private Function getExistingSettings(templateFileLocation As String) As List(Of FarmSoilReportSettings)
        If Not File.Exists(templateFileLocation) Then
            Return New List(Of FarmSoilReportSettings)
        End If
        Using r As StreamReader = New StreamReader(templateFileLocation)
            Return If(JsonConvert.DeserializeObject(Of List(Of FarmSoilReportSettings))(r.ReadToEnd()), New List(Of FarmSoilReportSettings))
        End Using
    End Function

    ''' <summary>
    ''' Toggling the farm map unchecks its field-names option either way. initValues sets
    ''' FarmMapCheckBox before ShowFieldNamesCheckBox, so this reset does not wipe a loaded value.
    ''' </summary>
    Private Sub FarmMapCheckBox_CheckedChanged(sender As CheckBox, e As EventArgs) Handles FarmMapCheckBox.CheckedChanged
        If sender.Checked Then
            ShowFieldNamesCheckBox.Enabled = True
            ShowFieldNamesCheckBox.Checked = False
        Else
            ShowFieldNamesCheckBox.Enabled = False
            ShowFieldNamesCheckBox.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Accepts only .pdf, .png, .jpg and .bmp, compared in lower case, so a file ending in .jpeg is
    ''' rejected. Tag keeps the full path and Text shows only the file name.
    ''' </summary>
    Private Sub ChooseFrontPage_Click(sender As Object, e As EventArgs) Handles ChooseFrontPage.Click
        Dim result As DialogResult = Me.OpenFileDialog.ShowDialog()
        If result = DialogResult.OK Then
            Dim ext As String = Path.GetExtension(Me.OpenFileDialog.FileName).ToLower()
            If ext <> ".pdf" And ext <> ".png" And ext <> ".jpg" And ext <> ".bmp" Then
                MsgBox("The file format is not supported. Please use PDF, PNG, JPG or BMP files", , "No supported format")
                Return
            End If
            pageFilePathFront.Tag = Me.OpenFileDialog.FileName
            pageFilePathFront.Text = Path.GetFileName(Me.OpenFileDialog.FileName)
            FrontPageClearButton.Show()
        End If
    End Sub

    ''' <summary>
    ''' Same checks as the front page, applied to the back page.
    ''' </summary>
    Private Sub ChooseBackPage_Click(sender As Object, e As EventArgs) Handles ChooseBackPage.Click
        Dim result As DialogResult = Me.OpenFileDialog.ShowDialog()
        If result = DialogResult.OK Then
            Dim ext As String = Path.GetExtension(Me.OpenFileDialog.FileName).ToLower()
            If ext <> ".pdf" And ext <> ".png" And ext <> ".jpg" And ext <> ".bmp" Then
                MsgBox("The file format is not supported. Please use PDF, PNG, JPG or BMP files", , "No supported format")
                Return
            End If
            pageFilePathBack.Tag = Me.OpenFileDialog.FileName
            pageFilePathBack.Text = Path.GetFileName(Me.OpenFileDialog.FileName)
            BackPageClearButton.Show()
        End If
    End Sub

    ''' <summary>
    ''' Turning the farm status map on or off unchecks both of its sub-options and sets whether they
    ''' can be used.
    ''' </summary>
    Private Sub FarmpHStatusCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles FarmNutrientStatusCheckBox.CheckedChanged
        If sender.Checked Then
            ShowFieldNames2CheckBox.Enabled = True
            ShowFieldNames2CheckBox.Checked = False
            ShowSampleResultsCheckBox.Enabled = True
            ShowSampleResultsCheckBox.Checked = False
        Else
            ShowFieldNames2CheckBox.Enabled = False
            ShowFieldNames2CheckBox.Checked = False
            ShowSampleResultsCheckBox.Enabled = False
            ShowSampleResultsCheckBox.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Field names and sample results on the status map exclude each other: checking either one
    ''' unchecks the other.
    ''' </summary>
    Private Sub ShowFieldNames2CheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles ShowFieldNames2CheckBox.CheckedChanged
        If ShowFieldNames2CheckBox.Checked Then
            ShowSampleResultsCheckBox.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' The PPM/indices choice for the farm map only matters when sample results are shown, so those
    ''' radios are enabled only then.
    ''' </summary>
    Private Sub ShowSampleResultsCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles ShowSampleResultsCheckBox.CheckedChanged
        If ShowSampleResultsCheckBox.Checked Then
            ShowFieldNames2CheckBox.Checked = False
        End If
        If sender.Checked Then
            PPMRadio.Enabled = True
            IndiciesRadio.Enabled = True
        Else
            PPMRadio.Enabled = False
            IndiciesRadio.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The field status map's display-type radios are usable only while that map is selected.
    ''' </summary>
    Private Sub FieldpHStatusCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles FieldNutrientStatusCheckBox.CheckedChanged
        If sender.Checked Then
            PPM2Radio.Enabled = True
            Indicies2Radio.Enabled = True
        Else
            PPM2Radio.Enabled = False
            Indicies2Radio.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Either state of the application maps checkbox unchecks the rate option and all four year
    ''' checkboxes; only checking it enables them.
    ''' </summary>
    Private Sub ApplicationMapsCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles ApplicationMapsCheckBox.CheckedChanged
        If sender.Checked Then
            ShowApplicationRatesCheckBox.Enabled = True
            ShowApplicationRatesCheckBox.Checked = False
            Year1CheckBox.Enabled = True
            Year1CheckBox.Checked = False
            Year2CheckBox.Enabled = True
            Year2CheckBox.Checked = False
            Year3CheckBox.Enabled = True
            Year3CheckBox.Checked = False
            Year4CheckBox.Enabled = True
            Year4CheckBox.Checked = False
        Else
            ShowApplicationRatesCheckBox.Enabled = False
            ShowApplicationRatesCheckBox.Checked = False
            Year1CheckBox.Enabled = False
            Year1CheckBox.Checked = False
            Year2CheckBox.Enabled = False
            Year2CheckBox.Checked = False
            Year3CheckBox.Enabled = False
            Year3CheckBox.Checked = False
            Year4CheckBox.Enabled = False
            Year4CheckBox.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' The hover colours invert the normal maroon-on-control look, and the leave handler restores
    ''' it.
    ''' </summary>
    Private Sub DeleteButton_mouseHover(sender As Button, e As EventArgs) Handles DeleteButton.MouseEnter
        sender.ForeColor = System.Drawing.SystemColors.Control
        sender.BackColor = System.Drawing.Color.Maroon
    End Sub

    Private Sub DeleteButton_mouseLeave(sender As Button, e As EventArgs) Handles DeleteButton.MouseLeave
        sender.ForeColor = System.Drawing.Color.Maroon
        sender.BackColor = System.Drawing.SystemColors.Control
    End Sub

    ''' <summary>
    ''' The placeholder's value is Nothing, so selecting it loads nothing.
    ''' </summary>
    Private Sub ReportOptions_SelectedIndexChanged(sender As ComboBox, e As EventArgs) Handles ReportOptions.SelectedValueChanged
        If Not sender.SelectedValue Is Nothing Then
            initValues(CType(sender.SelectedValue, FarmSoilReportSettings))
        End If
    End Sub

    ''' <summary>
    ''' Every nutrient box is cleared first, because the stored list only names the nutrients that
    ''' were selected.
    ''' </summary>
    Private Sub initValues(settings As FarmSoilReportSettings)
        Me.phCheckBox.Checked = False
        Me.pCheckBox.Checked = False
        Me.kCheckBox.Checked = False
        Me.mgCheckBox.Checked = False
        Me.omCheckBox.Checked = False

        settings.nutrients.ForEach(Sub(nutrient)
                                       If nutrient = "pH" Then
                                           Me.phCheckBox.Checked = True
                                       End If
                                       If nutrient = "P" Then
                                           Me.pCheckBox.Checked = True
                                       End If
                                       If nutrient = "K" Then
                                           Me.kCheckBox.Checked = True
                                       End If
                                       If nutrient = "Mg" Then
                                           Me.mgCheckBox.Checked = True
                                       End If
                                       If nutrient = "OM" Then
                                           Me.omCheckBox.Checked = True
                                       End If
                                   End Sub)

        ' "..." is the same text the clear buttons use when no file is set.
        Me.pageFilePathFront.Text = If(settings.FrontPageFilename Is Nothing, "...", Path.GetFileName(settings.FrontPageFilename))
        Me.pageFilePathFront.Tag = If(settings.FrontPageFilename Is Nothing, Nothing, settings.FrontPageFilename)
        Me.pageFilePathBack.Text = If(settings.BackPageFilename Is Nothing, "...", Path.GetFileName(settings.BackPageFilename))
        Me.pageFilePathBack.Tag = If(settings.BackPageFilename Is Nothing, Nothing, settings.BackPageFilename)
        ' Parent section checkboxes are set before their sub-options, because their CheckedChanged
        ' handlers uncheck the sub-options.
        Me.ContentsPageCheckBox.Checked = settings.SectionCoverPage
        Me.FarmMapCheckBox.Checked = settings.SectionFarmMap
        Me.ShowFieldNamesCheckBox.Checked = settings.ShowFieldNamesOnMapForFarm
        Me.FarmNutrientStatusCheckBox.Checked = settings.SectionFarmNutrientStatusMap
        Me.ShowFieldNames2CheckBox.Checked = settings.ShowFieldNamesOnMapForNutrientStatus
        Me.ShowSampleResultsCheckBox.Checked = settings.ShowSampleResultsForNutrient
        Me.PPMRadio.Checked = settings.DisplayTypeForNutrient.Equals(DisplayType.PPM)
        Me.IndiciesRadio.Checked = settings.DisplayTypeForNutrient.Equals(DisplayType.INDICIES)
        Me.FieldNutrientStatusCheckBox.Checked = settings.SectionFieldNutrientStatusMap
        Me.PPM2Radio.Checked = settings.DisplayTypeForFieldNutrient.Equals(DisplayType.PPM)
        Me.Indicies2Radio.Checked = settings.DisplayTypeForFieldNutrient.Equals(DisplayType.INDICIES)
        Me.ApplicationMapsCheckBox.Checked = settings.SectionApplicationMaps
        Me.ShowApplicationRatesCheckBox.Checked = settings.ShowSampleResultsForApplication
        Me.Year1CheckBox.Checked = settings.Year1
        Me.Year2CheckBox.Checked = settings.Year2
        Me.Year3CheckBox.Checked = settings.Year3
        Me.Year4CheckBox.Checked = settings.Year4
        Me.SummartCheckBox.Checked = settings.SectionSummaryPage
        Me.FarmApplicationMapsCheckBox.Checked = settings.SectionApplicationFarmMap
        Me.FarmApplicationMapsYear1CheckBox.Checked = settings.ApplicationFarmMapYear1
        Me.FarmApplicationMapsYear2CheckBox.Checked = settings.ApplicationFarmMapYear2
        ' A freshly loaded template matches the controls, so the button reads "Next".
        Me.wizardForm.NextButton.Text = "Next"
    End Sub

    ''' <summary>
    ''' Asks for confirmation, removes the matching entry from a freshly read list using Equals,
    ''' rewrites the file and rebuilds the form. If nothing matches, List.Remove leaves the list
    ''' unchanged.
    ''' </summary>
    Private Sub DeleteButton_Click(sender As Object, e As EventArgs) Handles DeleteButton.Click
        Dim currentSetting = CType(Me.ReportOptions.SelectedValue, FarmSoilReportSettings)
        If MsgBox($"You are about to delete your {currentSetting.TemplateName} report.  Are you sure you want to continue?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Return
        End If
        Dim existingSettings = getExistingSettings(templatesOptionsFileLocation)
        existingSettings.Remove(currentSetting)
        Dim json As String = JsonConvert.SerializeObject(existingSettings)
        Using writeFile As New StreamWriter(templatesOptionsFileLocation)
            writeFile.Write(json)
        End Using
        reloadForm()
    End Sub

    ''' <summary>
    ''' Disposes every control and recreates the designer layout. init then reattaches the change
    ''' handlers and reselects the template file, RenderLayout reloads the templates, and
    ''' SomethingChanged brings the wizard buttons back in line.
    ''' </summary>
    Private Sub reloadForm()
        UtilHelper.ClearAndDisposeControls(Me)
        InitializeComponent()
        init(moduleType, wizardForm)
        RenderLayout()
        SomethingChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Tag must be cleared too, because SerialiseSettings, formHasValue and SomethingChanged read
    ''' Tag, not Text.
    ''' </summary>
    Private Sub FrontPageClearButton_Click(sender As Object, e As EventArgs) Handles FrontPageClearButton.Click
        pageFilePathFront.Tag = Nothing
        pageFilePathFront.Text = "..."
    End Sub

    Private Sub BackPageClearButton_Click(sender As Object, e As EventArgs) Handles BackPageClearButton.Click
        pageFilePathBack.Tag = Nothing
        pageFilePathBack.Text = "..."
    End Sub

    ''' <summary>
    ''' Checking this enables the two year boxes without changing their values. Unchecking disables
    ''' and clears them, so no stale year stays selected.
    ''' </summary>
    Private Sub FarmApplicationMapsCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles FarmApplicationMapsCheckBox.CheckedChanged
        If FarmApplicationMapsCheckBox.Checked Then
            FarmApplicationMapsYear1CheckBox.Enabled = True
            FarmApplicationMapsYear2CheckBox.Enabled = True
        Else
            FarmApplicationMapsYear1CheckBox.Enabled = False
            FarmApplicationMapsYear1CheckBox.Checked = False
            FarmApplicationMapsYear2CheckBox.Enabled = False
            FarmApplicationMapsYear2CheckBox.Checked = False
        End If
    End Sub
End Class
