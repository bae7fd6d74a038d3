' Lets the user pick PCN report options: optional front and back page files plus section
' checkboxes. Named sets of these options are kept as templates in a JSON list under the
' application directory. The constructor's call to init wires every checkbox, radio button and
' label to SomethingChanged, which recomputes the wizard's Next button state. Load renders the
' layout for the current customer selection and subscribes to customer store changes; EventDestroy
' must run on every path that leaves the page. ProcessNextButton and SaveAndNext write the
' template file and hand the temp PDF path and chosen settings to the next page through
' wizardData, in that order.
Imports System.IO
Imports System.Text
Imports Newtonsoft.Json
Imports Alriria.BlackBoxAPI.Client.Client

Public Class PCNReportOptions
    Implements IsWizardForm

    ''' <summary>
    ''' Parent wizard, set in init; supplies the title label, Next button, button box, info text and
    ''' the wizardData list passed to the next page.
    ''' </summary>
    Private wizardForm As WizardView
    ''' <summary>
    ''' JSON array of PCNReportSettings; a missing file is read as an empty template list.
    ''' </summary>
    Private templatesOptionsFileLocation As String = System.IO.Path.Combine(FileUtils.getAlririaDirectory, "BlackBoxCore", "templates", "PCNReport.json")

    ' <summary>
    ' Constructor
    ' </summary>
    ' <param name="wizardView">The parent handling the wizard logic</param>
    Public Sub New(ByVal wizardView As WizardView)

        InitializeComponent()

        ' Setup form with self and parent reference
        init(wizardView)
    End Sub

    ''' <summary>
    ''' Runs from the constructor and again from reloadForm after InitializeComponent has rebuilt
    ''' the controls, so the change handlers are attached to the new control instances each time.
    ''' </summary>
    Public Sub init(wizardView As WizardView)
        wizardForm = wizardView
        ' GetAll matches the exact runtime type, so controls of a derived class are not picked up.
        Dim checkboxes As List(Of Control) = GetAll(Me, GetType(CheckBox))
        Dim radiobuttons As List(Of Control) = GetAll(Me, GetType(RadioButton))
        Dim labels As List(Of Control) = GetAll(Me, GetType(Label))
        checkboxes.ForEach(Sub(control)
                               AddHandler DirectCast(control, CheckBox).CheckedChanged, AddressOf SomethingChanged
                           End Sub)
        radiobuttons.ForEach(Sub(control)
                                 AddHandler DirectCast(control, RadioButton).CheckedChanged, AddressOf SomethingChanged
                             End Sub)
        labels.ForEach(Sub(control)
                           AddHandler DirectCast(control, Label).TextChanged, AddressOf SomethingChanged
                       End Sub)
    End Sub

    ''' <summary>
    ''' Recurses into every child first, then appends the direct children, and keeps only controls
    ''' whose type equals type exactly. For a form holding a panel that holds two checkboxes,
    ''' GetAll(form, CheckBox) returns those two from the recursion; the panel itself is filtered
    ''' out.
    ''' </summary>
    Public Function GetAll(control As Control, type As Type) As List(Of Control)
        Dim controls = control.Controls.Cast(Of Control)()
        Return (From ctrl In controls.SelectMany(Function(ctrl) GetAll(ctrl, type)).Concat(controls) Where ctrl.GetType() = type).ToList()
    End Function

    ''' <summary>
    ''' Rendering comes before subscribing, so the first layout does not depend on a store event.
    ''' </summary>
    Private Sub PCNReportOptions_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Render layout
        RenderLayout()

        ' Setup Events
        EventInit()
    End Sub

    Private Sub RenderLayout()
        ' Three cases by selection type. With a field selected, the page renders nothing itself
        ' and asks the main customer view to select the farm node for the current customer and
        ' farm.
        If CustomerStoreAPI.GetState.getSelectedType.Equals(CustomerSelectedAPIType.FIELD) Then
            ' Get currently selected customer from the datastore
            Dim customer = CustomerStoreAPI.GetState.selectedCustomer
            Dim farm = CustomerStoreAPI.GetState.selectedFarm

            ' Render customer layout
            frmMain.MainLayout1.mainView.CustomerView.selectFarmNode(customer, farm)
        ElseIf CustomerStoreAPI.GetState.getSelectedType.Equals(CustomerSelectedAPIType.FARM) Then

            ' Farm selected: hide the prompt, show the options near the top and fill the template
            ' list.
            FieldSelectionLabel.Visible = False

            FormContent.Show()
            FormContent.Top = 15

            ' Populate title
            Dim farmName = CustomerStoreAPI.GetState.selectedFarm.Name

            wizardForm.titleLabel.Text = "PCN Report for " & farmName

            PopulateReportOptions()
        Else
            ' Nothing usable selected: hide the options, move them down and show the prompt asking
            ' for a selection.
            FormContent.Hide()
            FormContent.Top = 36

            ' Update title to default
            wizardForm.titleLabel.Text = "PCN Report"

            FieldSelectionLabel.Visible = True

        End If
    End Sub

    ''' <summary>
    ''' Binds the combo box to Key/Value pairs, so SelectedValue is the PCNReportSettings object and
    ''' the displayed text is its template name.
    ''' </summary>
    Private Sub PopulateReportOptions()
        Dim existingSettings As List(Of PCNReportSettings) = getExistingSettings(templatesOptionsFileLocation)

        ReportOptions.DisplayMember = "Value"
        ReportOptions.ValueMember = "Key"
        Dim options As New List(Of KeyValuePair(Of PCNReportSettings, String))

        DeleteButton.Visible = True
        ' With no saved templates, a single placeholder whose key is Nothing is shown.
        ' SomethingChanged and ProcessNextButton treat that Nothing as "no template selected".
        ' Delete stays hidden because there is nothing to remove.
        If existingSettings.Count = 0 Then
            options.Add(New KeyValuePair(Of PCNReportSettings, String)(Nothing, "Select report options below"))
            ReportOptions.DataSource = options

            ReportOptions.SelectedIndex = 0

            DeleteButton.Visible = False
            Return
        End If
        existingSettings.ForEach(Sub(optionSetting) options.Add(New KeyValuePair(Of PCNReportSettings, String)(optionSetting, optionSetting.TemplateName)))

        ' Prefers the template flagged lastSelected; if none is flagged, the first entry is used.
        ' For example, with three templates where only the second is flagged, the second is
        ' selected.
        Dim lastSelectedSetting = existingSettings.FirstOrDefault(Function(existingSetting) existingSetting.lastSelected)

        ReportOptions.DataSource = options
        ' Setting SelectedValue raises SelectedIndexChanged, which loads that template's values
        ' into the controls through initValues.
        ReportOptions.SelectedValue = If(lastSelectedSetting IsNot Nothing, lastSelectedSetting, existingSettings.First)

    End Sub

    ''' <summary>
    ''' Returns an empty list when the file is absent or when its JSON deserializes to Nothing, so
    ''' callers never receive Nothing.
    ''' </summary>
    Private Function getExistingSettings(templateFileLocation As String) As List(Of PCNReportSettings)
        If Not File.Exists(templateFileLocation) Then
            Return New List(Of PCNReportSettings)
        End If
        Using reader = New StreamReader(templateFileLocation)
            Return If(JsonConvert.DeserializeObject(Of List(Of PCNReportSettings))(reader.ReadToEnd()), New List(Of PCNReportSettings))
        End Using
    End Function

    ''' <summary>
    ''' Paired with EventDestroy; each subscription added on Load must be removed before the page is
    ''' left, or store changes keep re-rendering this form.
    ''' </summary>
    Private Sub EventInit()
        ' Setup Events
        AddHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
    End Sub

    Private Sub EventDestroy()
        ' Cleanup Events
        RemoveHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
    End Sub

    Private Sub HandleCustomerStateChange(customerState As CustomerAPIState)
        ' Render layout
        RenderLayout()
    End Sub

    ''' <summary>
    ''' Detect change to anything and update buttons
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub SomethingChanged(sender As Object, e As EventArgs)
        ' Starts each recalculation from the wizard's default buttons and info text, then enables
        ' Next before the checks below may disable it again.
        wizardForm.resetButtons()
        wizardForm.resetInfoText()
        wizardForm.NextButton.Enabled = True
        ButtonHelper.UpdatePrimaryEnabledButtonStyle(wizardForm.NextButton)


        ' A page file counts as chosen only when its label's Tag holds a path; the Text alone is
        ' display.
        If pageFilePathFront.Tag Is Nothing Then
            FrontPageClearButton.Hide()
        Else
            FrontPageClearButton.Show()
        End If

        If pageFilePathBack.Tag Is Nothing Then
            BackPageClearButton.Hide()
        Else
            BackPageClearButton.Show()
        End If

        ' Nothing chosen at all: Next is disabled with its plain text.
        If Not formHasValue() Then
            wizardForm.NextButton.Text = "Next"
            wizardForm.NextButton.Enabled = False
            ButtonHelper.UpdatePrimaryDisabledButtonStyle(wizardForm.NextButton)
        Else
            ' The placeholder has no template to update, so the only way on is to save under a new
            ' name.
            If (ReportOptions.SelectedValue Is Nothing) Then
                wizardForm.NextButton.Text = "Save As & Next"
            Else
                Dim existingSetting As PCNReportSettings = DirectCast(ReportOptions.SelectedValue, PCNReportSettings)
                ' Rebuilds a settings object from the controls, using the selected template's name
                ' and lastSelected flag. The PCNReportSettings.Equals comparison therefore turns
                ' only on the report options.
                Dim currentSetting As PCNReportSettings = SerialiseSettings(existingSetting.TemplateName, existingSetting.lastSelected)
                If existingSetting.Equals(currentSetting) Then
                    wizardForm.NextButton.Text = "Next"
                Else
                    ' Changed options offer two routes: overwrite the selected template (Save &
                    ' Next) or create a new one (Save As & Next, handled by ProcessNextButton).
                    wizardForm.InfoText.Text = "Your report options have changed" & vbNewLine & "Click 'Save & Next' to update your selected report template or 'Save As & Next' to create a new report template"
                    wizardForm.NextButton.Text = "Save As & Next"

                    'Create a new button for the save and next event and modify the layout to insert it in before the Save As & Next button. 

                    Dim saveNext As New Button
                    ' The doubled ampersand shows one literal "&" instead of marking a mnemonic
                    ' key.
                    saveNext.Text = "Save && Next"
                    saveNext.Size = wizardForm.NextButton.Size
                    ButtonHelper.UpdatePrimaryEnabledButtonStyle(saveNext)

                    AddHandler saveNext.Click, Sub()
                                                   Me.SaveAndNext()
                                               End Sub

                    ' Removing and re-adding Next places the new button before it in the button
                    ' box's control order.
                    Dim button As Button = wizardForm.NextButton
                    wizardForm.ButtonBox.Controls.Remove(button)
                    wizardForm.ButtonBox.Controls.Add(saveNext)
                    wizardForm.ButtonBox.Controls.Add(button)

                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' True when either page file is set or any checkbox on the form is checked, including the
    ''' dependent sub-options.
    ''' </summary>
    Private Function formHasValue() As Boolean
        Dim isPageFilePathSet As Boolean = pageFilePathFront.Tag IsNot Nothing OrElse pageFilePathBack.Tag IsNot Nothing
        Dim checkedCheckBoxes As List(Of Control) = GetAll(Me, GetType(CheckBox))
        Dim selectedCheckboxes As List(Of Control) = checkedCheckBoxes.FindAll(Function(checkbox) DirectCast(checkbox, CheckBox).Checked)

        If Not isPageFilePathSet AndAlso selectedCheckboxes.Count = 0 Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Snapshot of the current control state. Page files come from the labels' Tag, which holds the
    ''' full path rather than the displayed file name.
    ''' </summary>
    Private Function SerialiseSettings(templateName As String, lastSelected As Boolean) As PCNReportSettings
        Return New PCNReportSettings With {
                        .TemplateName = templateName,
                        .FrontPageFilename = If(pageFilePathFront.Tag Is Nothing, Nothing, pageFilePathFront.Tag),
                        .BackPageFilename = If(pageFilePathBack.Text Is Nothing, Nothing, pageFilePathBack.Tag),
                        .SectionCoverPage = ContentsPageCheckBox.Checked,
                        .SectionFarmMap = FarmMapCheckBox.Checked,
                        .ShowFieldNamesOnMapForFarm = ShowFieldNamesCheckBox.Checked,
                        .ResultSummary = ResultSummaryCheckBox.Checked,
                        .ShowSummaryPCNDeadCysts = SummaryDeadCheckBox.Checked,
                        .ShowSummaryPCNHalfFullCysts = SummaryHalfFullCheckBox.Checked,
                        .ShowSummaryPCNFullCysts = SummaryFullCheckBox.Checked,
                        .FieldPCNStatusMaps = FieldPCNMapsCheckBox.Checked,
                        .ShowPCNCysts = PCNCystsCheckBox.Checked,
                        .ShowPCNEggs = PCNEggsCheckBox.Checked,
                        .lastSelected = lastSelected
                    }
    End Function

    ''' <summary>
    ''' File.Create truncates any existing file, so afterwards the file holds a one-element array
    ''' containing only newSettings.
    ''' </summary>
    Private Sub createSettingsFile(newSettings As PCNReportSettings)
        Using fs As FileStream = File.Create(templatesOptionsFileLocation)
            Dim values As New ArrayList() From {newSettings}
            Dim settings As String = JsonConvert.SerializeObject(values)
            Dim info As Byte() = New UTF8Encoding(True).GetBytes(settings)
            fs.Write(info, 0, info.Length)
        End Using
    End Sub

    ''' <summary>
    ''' Click handler of the dynamically added Save &amp; Next button. It overwrites the selected
    ''' template with the current options, marks it lastSelected and advances the wizard.
    ''' </summary>
    Private Sub SaveAndNext()
        Dim existingSetting As PCNReportSettings = DirectCast(ReportOptions.SelectedValue, PCNReportSettings)
        Dim currentSetting As PCNReportSettings = SerialiseSettings(existingSetting.TemplateName, True)
        Dim hasChanged = hasSettingsChanged()
        If currentSetting Is Nothing OrElse hasChanged Then
            updateSettingInFile(currentSetting)
            wizardForm.wizardData.Clear()
            ' The next page receives the output PDF path first and the settings second, as on
            ' every other path that advances.
            wizardForm.wizardData.Add(FileHelper.TempFolder & "PCNReport.pdf")
            wizardForm.wizardData.Add(currentSetting) 'pass serialised object to next form
            ' Cleanup Events
            EventDestroy()

            wizardForm.resetButtons()
            wizardForm.resetInfoText()
            wizardForm.ShowNextForm()
        End If
    End Sub

    ''' <summary>
    ''' The placeholder (Nothing) always counts as changed; otherwise the same
    ''' name-and-flag-preserving comparison as SomethingChanged is used.
    ''' </summary>
    Private Function hasSettingsChanged() As Boolean
        Dim existingSetting As PCNReportSettings = DirectCast(ReportOptions.SelectedValue, PCNReportSettings)
        If existingSetting Is Nothing Then
            Return True
        Else
            Dim currentSetting As PCNReportSettings = SerialiseSettings(existingSetting.TemplateName, existingSetting.lastSelected)
            If existingSetting.Equals(currentSetting) Then
                Return False
            Else
                Return True
            End If
        End If
    End Function

    Private Function updateSettingInFile(selectedSetting As PCNReportSettings) As PCNReportSettings
        Dim existingSettingBeforeChanges As PCNReportSettings
        Dim existingSettings As List(Of PCNReportSettings) = getExistingSettings(templatesOptionsFileLocation)
        ' The template is matched by content against the selected entry, so templates sharing a
        ' name are told apart. First throws if no template matches.
        existingSettingBeforeChanges = existingSettings.First(Function(existingSetting) existingSetting.Equals(DirectCast(ReportOptions.SelectedValue, PCNReportSettings)))
        ' Select mutates the deserialized objects in place and returns the same references,
        ' clearing lastSelected on every template.
        Dim updatedSettingsBeforeReplacement As List(Of PCNReportSettings) = existingSettings.Select(Function(existingSetting)
                                                                                                         existingSetting.lastSelected = False
                                                                                                         Return existingSetting
                                                                                                     End Function).ToList()
        ' The replacement keeps the original name and is marked lastSelected. It is appended, so
        ' the updated template moves to the end of the saved list.
        Dim updatedSetting As PCNReportSettings = SerialiseSettings(existingSettingBeforeChanges.TemplateName, True)
        'replace settings
        updatedSettingsBeforeReplacement.Remove(existingSettingBeforeChanges)
        updatedSettingsBeforeReplacement.Add(updatedSetting)

        Dim json As String = JsonConvert.SerializeObject(updatedSettingsBeforeReplacement)

        Using writer = New StreamWriter(templatesOptionsFileLocation)
            writer.Write(json)
        End Using

        Return existingSettingBeforeChanges
    End Function

    ''' <summary>
    ''' Names are not checked for duplicates. A repeated name adds a second entry.
    ''' </summary>
    Private Sub addNewSettingToFile(newSettings As PCNReportSettings)
        ' Re-reads the file so the append works on what is on disk rather than on the combo box
        ' contents.
        Dim existingSettings As List(Of PCNReportSettings) = getExistingSettings(templatesOptionsFileLocation)

        Dim updatedSettingsBeforeNewSetting As List(Of PCNReportSettings) = existingSettings.Select(Function(existingSetting)
                                                                                                        existingSetting.lastSelected = False
                                                                                                        Return existingSetting
                                                                                                    End Function).ToList()
        updatedSettingsBeforeNewSetting.Add(newSettings)

        Dim json As String = JsonConvert.SerializeObject(updatedSettingsBeforeNewSetting)

        Using writer = New StreamWriter(templatesOptionsFileLocation)
            writer.Write(json)
        End Using
    End Sub

#Region "Implement interface"

    ''' <summary>
    ''' Force the form to refresh itself
    ''' </summary>
    ''' <param name="nextButton"></param>
    Public Sub UpdateNextButton(ByRef nextButton As Button) Implements IsWizardForm.UpdateNextButton
        ' Set confirm button
        nextButton.Text = "Next"
        ' After setting Next's text and visibility, reloadForm rebuilds the page, and its closing
        ' SomethingChanged call recomputes Next from the form contents.
        nextButton.Visible = True

        reloadForm()
    End Sub

    ' <summary>
    ' Cleanup as cancel button is about to be clicked
    ' </summary>
    Public Sub ProcessCancelButton() Implements IsWizardForm.ProcessCancelButton
        ' Cleanup Events
        EventDestroy()
    End Sub

    ' <summary>
    ' General save/next button handler
    ' </summary>
    Public Function ProcessNextButton() As Boolean Implements IsWizardForm.ProcessNextButton

        ' If the selected template is unchanged, only its lastSelected flag is saved and the
        ' wizard moves on without asking for a name.
        Dim existingSetting As PCNReportSettings = DirectCast(ReportOptions.SelectedValue, PCNReportSettings)
        If existingSetting IsNot Nothing AndAlso Not hasSettingsChanged() Then

            'replace settings
            Dim updatedSetting As PCNReportSettings = updateLastSelected(existingSetting)
            'saving form data to object (passed to next wizard page)
            'save updated settings
            'then move to next page with setting data
            wizardForm.wizardData.Clear()
            wizardForm.wizardData.Add(FileHelper.TempFolder & "PCNReport.pdf")
            wizardForm.wizardData.Add(updatedSetting) 'pass serialised object to next form
            ' Cleanup Events
            EventDestroy()
            Return True
        End If

        ' The default answer is a carriage return so the code can tell an accepted empty box from
        ' Cancel, which returns an empty string. The first case shows a message; both keep the
        ' user on this page.
        Dim title As String = InputBox("Please enter a name for the current settings:", "Options", vbCr)
        If title = vbCr Then
            MsgBox("Please enter a value")
            Return False
        ElseIf title = "" Then
            Return False
        Else
            ' With the placeholder selected or no file on disk, the file is created from scratch
            ' holding only this template; otherwise the template is appended.
            If existingSetting Is Nothing OrElse Not File.Exists(templatesOptionsFileLocation) Then
                'if setting is new, create a setting file
                Dim newSettings As PCNReportSettings = SerialiseSettings(title, True)
                createSettingsFile(newSettings)
                wizardForm.wizardData.Clear()
                wizardForm.wizardData.Add(FileHelper.TempFolder & "PCNReport.pdf")
                wizardForm.wizardData.Add(newSettings) 'pass serialised object to next form
                ' Cleanup Events
                EventDestroy()
                Return True
            Else
                'a json file exists and is complete (PCNReportSettings object)
                Dim newSetting As PCNReportSettings = SerialiseSettings(title, True)
                addNewSettingToFile(newSetting)
                wizardForm.wizardData.Clear()
                wizardForm.wizardData.Add(FileHelper.TempFolder & "PCNReport.pdf")
                wizardForm.wizardData.Add(newSetting) 'pass serialised object to next form
                ' Cleanup Events
                EventDestroy()
                Return True
            End If
        End If

    End Function

    ''' <summary>
    ''' First throws when no stored template equals selectedSetting, so the selection must still
    ''' match a file entry.
    ''' </summary>
    Private Function updateLastSelected(selectedSetting As PCNReportSettings) As PCNReportSettings
        Dim existingSettings As List(Of PCNReportSettings) = getExistingSettings(templatesOptionsFileLocation)
        Dim matchingSetting As PCNReportSettings = existingSettings.First(Function(existingSetting) existingSetting.Equals(selectedSetting))
        Dim newSettings As List(Of PCNReportSettings) = existingSettings.Select(Function(existingSetting)
                                                                                    existingSetting.lastSelected = False
                                                                                    Return existingSetting
                                                                                End Function).ToList()

        ' Runs after the Select above has cleared every flag; matchingSetting is one of the
        ' references in newSettings, so setting it here is what gets serialized.
        matchingSetting.lastSelected = True

        Dim json As String = JsonConvert.SerializeObject(newSettings)

        Using writer = New StreamWriter(templatesOptionsFileLocation)
            writer.Write(json)
        End Using

        Return matchingSetting
    End Function

    ''' <summary>
    ''' Disposes and recreates all controls, then repeats the construction and load steps: init
    ''' rewires change handlers, RenderLayout refills the template list and the final call refreshes
    ''' the buttons.
    ''' </summary>
    Private Sub reloadForm()
        UtilHelper.ClearAndDisposeControls(Me)
        InitializeComponent()
        init(wizardForm)
        RenderLayout()
        SomethingChanged(Nothing, Nothing)
    End Sub

#End Region


    Private Sub FrontPageClearButton_Click(sender As Object, e As EventArgs) Handles FrontPageClearButton.Click
        ' Clearing Tag is what marks the page file as unset; the "..." text matches what
        ' initValues shows for a missing file.
        pageFilePathFront.Tag = Nothing
        pageFilePathFront.Text = "..."
    End Sub

    Private Sub BackPageClearButton_Click(sender As Object, e As EventArgs) Handles BackPageClearButton.Click
        pageFilePathBack.Tag = Nothing
        pageFilePathBack.Text = "..."
    End Sub


    ''' <summary>
    ''' Any toggle of the farm map unchecks the field-names option, which is usable only while the
    ''' map is on.
    ''' </summary>
    Private Sub FarmMapCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles FarmMapCheckBox.CheckedChanged
        ' sender is typed Object, so .checked is resolved at run time.
        If sender.checked Then
            ShowFieldNamesCheckBox.Enabled = True
            ShowFieldNamesCheckBox.Checked = False
        Else
            ShowFieldNamesCheckBox.Enabled = False
            ShowFieldNamesCheckBox.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Cyst and egg options depend on field status maps; toggling the maps always clears both.
    ''' </summary>
    Private Sub FieldPCNMapsCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles FieldPCNMapsCheckBox.CheckedChanged
        If sender.checked Then
            PCNCystsCheckBox.Enabled = True
            PCNCystsCheckBox.Checked = False
            PCNEggsCheckBox.Enabled = True
            PCNEggsCheckBox.Checked = False
        Else
            PCNCystsCheckBox.Enabled = False
            PCNCystsCheckBox.Checked = False
            PCNEggsCheckBox.Enabled = False
            PCNEggsCheckBox.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' The placeholder's value is Nothing, so choosing it leaves the controls unchanged.
    ''' </summary>
    Private Sub ReportOptions_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ReportOptions.SelectedIndexChanged
        If sender.SelectedValue IsNot Nothing Then
            initValues(sender.SelectedValue)
        End If
    End Sub

    Private Sub initValues(settings As PCNReportSettings)
        pageFilePathFront.Text = If(settings.FrontPageFilename Is Nothing, "...", System.IO.Path.GetFileName(settings.FrontPageFilename))
        pageFilePathFront.Tag = If(settings.FrontPageFilename Is Nothing, Nothing, settings.FrontPageFilename)
        pageFilePathBack.Text = If(settings.BackPageFilename Is Nothing, "...", System.IO.Path.GetFileName(settings.BackPageFilename))
        pageFilePathBack.Tag = If(settings.BackPageFilename Is Nothing, Nothing, settings.BackPageFilename)
        ' Parent boxes are set before their dependents because their CheckedChanged handlers clear
        ' the dependents; the reverse order would lose the loaded values.
        ContentsPageCheckBox.Checked = settings.SectionCoverPage
        FarmMapCheckBox.Checked = settings.SectionFarmMap
        ShowFieldNamesCheckBox.Checked = settings.ShowFieldNamesOnMapForFarm
        ResultSummaryCheckBox.Checked = settings.ResultSummary
        SummaryDeadCheckBox.Checked = settings.ShowSummaryPCNDeadCysts
        SummaryHalfFullCheckBox.Checked = settings.ShowSummaryPCNHalfFullCysts
        SummaryFullCheckBox.Checked = settings.ShowSummaryPCNFullCysts
        FieldPCNMapsCheckBox.Checked = settings.FieldPCNStatusMaps
        PCNCystsCheckBox.Checked = settings.ShowPCNCysts
        PCNEggsCheckBox.Checked = settings.ShowPCNEggs

        ' Loading a template resets Next's text; the CheckedChanged handlers raised above also run
        ' SomethingChanged.
        wizardForm.NextButton.Text = "Next"
    End Sub

    ''' <summary>
    ''' Hover inverts the delete button colours; MouseLeave restores them.
    ''' </summary>
    Private Sub DeleteButton_mouseHover(sender As Button, e As EventArgs) Handles DeleteButton.MouseEnter
        sender.ForeColor = SystemColors.Control
        sender.BackColor = Color.Maroon
    End Sub
    Private Sub DeleteButton_mouseLeave(sender As Button, e As EventArgs) Handles DeleteButton.MouseLeave
        sender.ForeColor = Color.Maroon
        sender.BackColor = SystemColors.Control
    End Sub

    ''' <summary>
    ''' Asks for confirmation, removes the selected template from the file contents and rebuilds the
    ''' form from the file.
    ''' </summary>
    Private Sub DeleteButton_Click(sender As Object, e As EventArgs) Handles DeleteButton.Click
        Dim selectedSetting As PCNReportSettings = DirectCast(ReportOptions.SelectedValue, PCNReportSettings)

        If MsgBox($"You are about to delete your {selectedSetting.TemplateName} report.  Are you sure you want to continue?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Return
        End If

        Dim existingSettings As List(Of PCNReportSettings) = getExistingSettings(templatesOptionsFileLocation)
        ' Remove finds the entry through PCNReportSettings.Equals, because the list holds freshly
        ' deserialized objects and not the combo box's instances.
        existingSettings.Remove(selectedSetting)

        Dim json As String = JsonConvert.SerializeObject(existingSettings)

        Using writer = New StreamWriter(templatesOptionsFileLocation)
            writer.Write(json)
        End Using

        reloadForm()

    End Sub

    Private Sub ChooseFrontPage_Click(sender As Object, e As EventArgs) Handles ChooseFrontPage.Click
        If OpenFileDialog.ShowDialog() = DialogResult.OK Then
            ' ToLower makes the extension check case-insensitive, so "Cover.PDF" is accepted.
            Dim ext As String = System.IO.Path.GetExtension(OpenFileDialog.FileName).ToLower
            If ext <> ".pdf" And ext <> ".png" And ext <> ".jpg" And ext <> ".bmp" Then
                MsgBox("The file format is not supported. Please use PDF, PNG, JPG or BMP files", MsgBoxStyle.OkOnly, "No supported format")
            Else
                ' The full path goes into Tag and is saved with the template; the label shows only
                ' the file name.
                pageFilePathFront.Tag = OpenFileDialog.FileName ' full path
                pageFilePathFront.Text = System.IO.Path.GetFileName(OpenFileDialog.FileName) ' filename only
                FrontPageClearButton.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rules as the front page chooser, applied to the back page label.
    ''' </summary>
    Private Sub ChooseBackPage_Click(sender As Object, e As EventArgs) Handles ChooseBackPage.Click
        If OpenFileDialog.ShowDialog() = DialogResult.OK Then
            Dim ext As String = System.IO.Path.GetExtension(OpenFileDialog.FileName).ToLower
            If ext <> ".pdf" And ext <> ".png" And ext <> ".jpg" And ext <> ".bmp" Then
                MsgBox("The file format is not supported. Please use PDF, PNG, JPG or BMP files", MsgBoxStyle.OkOnly, "No supported format")
            Else
                pageFilePathBack.Tag = OpenFileDialog.FileName ' full path
                pageFilePathBack.Text = System.IO.Path.GetFileName(OpenFileDialog.FileName) ' filename only
                BackPageClearButton.Show()
            End If
        End If
    End Sub

    Private Sub ResultSummaryCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles ResultSummaryCheckBox.CheckedChanged
        ' Turning the summary off clears its three sub-options. Enabled then follows the parent in
        ' both directions.
        If Not ResultSummaryCheckBox.Checked Then
            SummaryDeadCheckBox.Checked = False
            SummaryHalfFullCheckBox.Checked = False
            SummaryFullCheckBox.Checked = False
        End If
        SummaryDeadCheckBox.Enabled = ResultSummaryCheckBox.Checked
        SummaryHalfFullCheckBox.Enabled = ResultSummaryCheckBox.Checked
        SummaryFullCheckBox.Enabled = ResultSummaryCheckBox.Checked
    End Sub
End Class
