' Drives one wizard page where the user picks which shape file layers and product maps to export
' for the selected farm, and keeps those choices as named, reusable templates. On load it reads
' the stored templates into the combo box, applies the last-selected one to the check boxes,
' subscribes to customer state changes and shows or hides the options depending on whether a farm
' is selected. Each option change runs SomethingChanged, which compares a snapshot from
' SerialiseSettings with the selected template and offers Save & Next or Save As & Next. Next and
' Save & Next store the chosen template in the wizard's data, and they and Cancel unsubscribe from
' the customer store.
Imports Utilities
Imports Alriria.BlackBoxAPI.Client.Model

Public Class ShapeExportSelectOptions : Implements IsWizardForm


    ''' <summary>
    ''' Host wizard, found two parents up at load; it supplies the title, info text, data list and
    ''' button box this page changes.
    ''' </summary>
    Private wizardForm As WizardView
    ''' <summary>
    ''' Which of the two format buttons is highlighted; saved as OptionJohnDeereFormat 0 for the
    ''' plain shapefile and 1 otherwise.
    ''' </summary>
    Private selectedExportFormat As ExportFormatType = ExportFormatType.SHAPEFILE

    ''' <summary>
    ''' Set when a user edit makes the controls differ from the selected template, cleared when they
    ''' match again or another template is picked; ProcessNextButton and SaveAndNext branch on it.
    ''' </summary>
    Private hasSettingsChanged As Boolean = False
    ''' <summary>
    ''' False while controls are set from code, so the change handlers skip SomethingChanged's
    ''' bookkeeping and only user edits after load count as changes.
    ''' </summary>
    Private initComplete As Boolean = False

    Private Sub ShapeExport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Assumes the page sits in a container placed directly inside the WizardView; any other
        ' parent chain makes this cast fail.
        wizardForm = CType(Me.Parent.Parent, WizardView)

        'update template list box with available templates from settings and check 
        ' if any options need to be enabled\disabled based on template options
        UpdateTemplateList()

        ' Setup event handler methods to listen for changes and also update on show
        EventInit()

        ' initComplete is set last so every CheckedChanged and SelectedIndexChanged raised while
        ' the template list was applied is ignored.
        render()
        UpdateButtons()
        initComplete = True
    End Sub
    Private Sub UpdateButtons()
        If (wizardForm IsNot Nothing) Then
            wizardForm.PreviousButton.Visible = False
        End If
    End Sub

#Region "event handling setup"
    Private Sub EventInit()
        ' CustomerStoreAPI.stateChange is shared, so this subscription outlives the page unless
        ' EventDestroy runs; the Next, Save & Next and Cancel paths each call it.
        AddHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
    End Sub

    Private Sub EventDestroy()
        RemoveHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
    End Sub

    ''' <summary>
    ''' Re-renders on every customer state change, so the title and visible options follow the
    ''' selection made in the side panel.
    ''' </summary>
    Private Sub HandleCustomerStateChange(customerState As CustomerAPIState)
        RenderLayout(customerState)
    End Sub
#End Region

#Region "layout handling"
    Private Sub RenderLayout(ByVal customerState As CustomerAPIState)

        ' Open dialogs are closed first so none stay over a layout that is about to change.
        DialogHelper.CloseDialogs()
        Dim selectedType As CustomerSelectedAPIType = customerState.getSelectedType()

        ' A field selection is turned into a selection of its farm node in the customer view
        ' instead of rendering options for the field.
        If selectedType.Equals(CustomerSelectedAPIType.FIELD) Then
            Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
            Dim farm As FarmDTO = CustomerStoreAPI.GetState().selectedFarm
            frmMain.MainLayout1.mainView.CustomerView.selectFarmNode(customer, farm)

        Else

            selectedType = customerState.getSelectedType()
            If selectedType.Equals(CustomerSelectedAPIType.FARM) Then

                ' With a farm chosen, the option panels, labels and Next button are shown, Next
                ' gets the enabled style and the title names the farm.
                wizardForm.titleLabel.Text = "Shape file export for " & customerState.selectedFarm.Name
                TableLayoutPanel11.Visible = True
                TableLayoutPanel6.Visible = True
                TableLayoutPanel5.Visible = True
                TableLayoutPanel4.Visible = True
                wizardForm.NextButton.Visible = True
                Label1.Visible = True
                Label3.Visible = True
                Label4.Visible = True
                ButtonHelper.UpdatePrimaryEnabledButtonStyle(wizardForm.NextButton)
            Else


                ' For any other selection type the options and Next are hidden, so nothing can be
                ' exported without a farm.
                wizardForm.titleLabel.Text = "Please select a farm from the panel on the left"

                TableLayoutPanel11.Visible = False
                TableLayoutPanel6.Visible = False
                TableLayoutPanel5.Visible = False
                TableLayoutPanel4.Visible = False
                wizardForm.NextButton.Visible = False
                Label1.Visible = False
                Label3.Visible = False
                Label4.Visible = False

                ButtonHelper.UpdatePrimaryDisabledButtonStyle(wizardForm.NextButton)
            End If

        End If

    End Sub

    Public Sub render()
        RenderLayout(CustomerStoreAPI.GetState())
    End Sub

    Private Sub UpdateTemplateList()
        ' Templates are reloaded before refilling, so combo box positions line up one-to-one with
        ' ShapeExportTemplates; the other handlers index the list with SelectedIndex and rely on
        ' that.
        ShapeExportTemplateHelper.Load()
        ExportTemplateComboBox.Items.Clear()

        ' With no templates, a single placeholder item sits at index 0 and the controls are reset;
        ' that index refers to no template.
        If (ShapeExportTemplateHelper.ShapeExportTemplates.Count = 0) Then
            ExportTemplateComboBox.Items.Add("Select export options below")
            ExportTemplateComboBox.SelectedIndex = 0
            ClearTemplateSettings()
            DeleteTemplateButton.Visible = False
            Return
        End If

        ' Each template marked lastSelected is applied and selected, so if several are marked the
        ' last one in the list wins; if none is marked, Items.Clear has left SelectedIndex at -1.
        For Each exportTemplate As ShapeExportTemplate In ShapeExportTemplateHelper.ShapeExportTemplates
            ExportTemplateComboBox.Items.Add(exportTemplate.TemplateName)
            If (exportTemplate.lastSelected) Then
                UpdateSettingsControls(exportTemplate)
                ExportTemplateComboBox.SelectedIndex = ExportTemplateComboBox.Items.Count - 1
            End If
        Next

    End Sub

    Public Sub UpdateNextButton(ByRef nextButton As System.Windows.Forms.Button) Implements IsWizardForm.UpdateNextButton
        nextButton.Text = "Next"
    End Sub

    ''' <summary>
    ''' Copies a template into the controls. Each parent box (contour maps, VRT plans, EC data,
    ''' other VRT plans, PCN, N) is set before its child boxes, because a parent's CheckedChanged
    ''' handler clears its children when it changes; setting the children first would have them
    ''' wiped.
    ''' </summary>
    Private Sub UpdateSettingsControls(settings As ShapeExportTemplate)

        WorkingBoundariesCheckBox.Checked = settings.ExportWorkingBoundary

        FieldBoundariesCheckBox.Checked = settings.ExportFieldBoundary

        ZoneMapsCheckBox.Checked = settings.ExportZoneMaps

        SamplePlansCheckBox.Checked = settings.ExportSamples

        ContourMapsCheckBox.Checked = settings.ExportContourMaps

        VRTPlansCheckBox.Checked = settings.ExportVRT

        ECDataCheckBox.Checked = settings.ExportECData

        VRTPlansOtherCheckBox.Checked = settings.ExportVRTOther

        PCNCheckBox.Checked = settings.ExportPCN

        PMapCheckBox.Checked = settings.MapP

        KMapCheckBox.Checked = settings.MapK

        MgMapCheckBox.Checked = settings.MapMg

        pHMapCheckBox.Checked = settings.MappH

        ECRawDataCheckBox.Checked = settings.MapECRaw

        ECShallowCheckBox.Checked = settings.MapECShallow

        ECShallow3ColourCheckBox.Checked = settings.MapECShallow3

        ECDeepCheckBox.Checked = settings.MapECDeep

        ECAltitudeCheckBox.Checked = settings.MapECAltitude

        PProductCheckBox.Checked = settings.ProductP

        KProductCheckBox.Checked = settings.ProductK

        MgProductCheckBox.Checked = settings.ProductMg

        pHProductCheckBox.Checked = settings.ProductLime

        Year1CheckBox.Checked = settings.Year1

        Year2CheckBox.Checked = settings.Year2

        Year3CheckBox.Checked = settings.Year3

        Year4CheckBox.Checked = settings.Year4

        SeedCheckBox.Checked = settings.ProductSeed

        NCheckBox.Checked = settings.ProductN

        N1appCheckBox.Checked = settings.ProductN1

        N2appCheckBox.Checked = settings.ProductN2

        N3appCheckBox.Checked = settings.ProductN3

        N4appCheckBox.Checked = settings.ProductN4

        N5appCheckBox.Checked = settings.ProductN5

        PCNEggsCheckBox.Checked = settings.MapPCNEggs

        PCNCystsCheckBox.Checked = settings.MapPCNCysts

        IncludeIDInVRTCheckBox.Checked = settings.includeIDForVRTMaps

        ' A False flag picks the plain shapefile format; any other value picks the John Deere
        ' variant.
        If (settings.OptionJohnDeereFormat = False) Then
            selectedExportFormat = ExportFormatType.SHAPEFILE
        Else
            selectedExportFormat = ExportFormatType.SHAPEFILE_JOHN_DEERE
        End If
        UpdateShapeExportFormatButtons()

        ' The template stores whether maps are combined while the check box asks for separate
        ' files, hence the negation.
        ExportSeperateFilesCheckBox.Checked = Not settings.OptionCombineMaps
        wizardForm.NextButton.Text = "Next"
    End Sub

    ''' <summary>
    ''' Resets the options to a blank state and disables Next until a change is made; it needs at
    ''' least one combo item, since it selects index 0.
    ''' </summary>
    Private Sub ClearTemplateSettings()

        ExportTemplateComboBox.SelectedIndex = 0
        WorkingBoundariesCheckBox.Checked = False

        FieldBoundariesCheckBox.Checked = False

        ZoneMapsCheckBox.Checked = False

        SamplePlansCheckBox.Checked = False

        ContourMapsCheckBox.Checked = False

        VRTPlansCheckBox.Checked = False

        ECDataCheckBox.Checked = False

        VRTPlansOtherCheckBox.Checked = False

        PCNCheckBox.Checked = False

        PMapCheckBox.Checked = False

        KMapCheckBox.Checked = False

        MgMapCheckBox.Checked = False

        pHMapCheckBox.Checked = False

        ECRawDataCheckBox.Checked = False

        ECShallowCheckBox.Checked = False

        ECShallow3ColourCheckBox.Checked = False

        ECDeepCheckBox.Checked = False

        ECAltitudeCheckBox.Checked = False

        PProductCheckBox.Checked = False

        KProductCheckBox.Checked = False

        MgProductCheckBox.Checked = False

        pHProductCheckBox.Checked = False

        Year1CheckBox.Checked = False

        Year2CheckBox.Checked = False

        Year3CheckBox.Checked = False

        Year4CheckBox.Checked = False

        ExportSeperateFilesCheckBox.Checked = False

        ' Including the ID in VRT maps is the default on a blank page.
        IncludeIDInVRTCheckBox.Checked = True


        wizardForm.NextButton.Enabled = False
        ButtonHelper.UpdatePrimaryDisabledButtonStyle(wizardForm.NextButton)
    End Sub


    ''' <summary>
    ''' Snapshot of the current controls as a template, the mirror of UpdateSettingsControls;
    ''' SomethingChanged compares it with the stored template and the save paths persist it. The
    ''' name and lastSelected flag come from the caller, not from the controls.
    ''' </summary>
    Private Function SerialiseSettings(templateName As String, lastSelected As Boolean) As ShapeExportTemplate

        Return New ShapeExportTemplate() With {
            .TemplateName = templateName,
            .ExportWorkingBoundary = WorkingBoundariesCheckBox.Checked,
            .ExportFieldBoundary = FieldBoundariesCheckBox.Checked,
            .ExportZoneMaps = ZoneMapsCheckBox.Checked,
            .ExportSamples = SamplePlansCheckBox.Checked,
            .ExportContourMaps = ContourMapsCheckBox.Checked,
            .ExportVRT = VRTPlansCheckBox.Checked,
            .ExportECData = ECDataCheckBox.Checked,
            .ExportPCN = PCNCheckBox.Checked,
            .ExportVRTOther = VRTPlansOtherCheckBox.Checked,
            .MapP = PMapCheckBox.Checked,
            .MapK = KMapCheckBox.Checked,
            .MapMg = MgMapCheckBox.Checked,
            .MappH = pHMapCheckBox.Checked,
            .MapECRaw = ECRawDataCheckBox.Checked,
            .MapECShallow = ECShallowCheckBox.Checked,
            .MapECShallow3 = ECShallow3ColourCheckBox.Checked,
            .MapECDeep = ECDeepCheckBox.Checked,
            .MapECAltitude = ECAltitudeCheckBox.Checked,
            .ProductP = PProductCheckBox.Checked,
            .ProductK = KProductCheckBox.Checked,
            .ProductMg = MgProductCheckBox.Checked,
            .ProductLime = pHProductCheckBox.Checked,
            .Year1 = Year1CheckBox.Checked,
            .Year2 = Year2CheckBox.Checked,
            .Year3 = Year3CheckBox.Checked,
            .Year4 = Year4CheckBox.Checked,
            .ProductSeed = SeedCheckBox.Checked,
            .ProductN = NCheckBox.Checked,
            .ProductN1 = N1appCheckBox.Checked,
            .ProductN2 = N2appCheckBox.Checked,
            .ProductN3 = N3appCheckBox.Checked,
            .ProductN4 = N4appCheckBox.Checked,
            .ProductN5 = N5appCheckBox.Checked,
            .MapPCNEggs = PCNEggsCheckBox.Checked,
            .MapPCNCysts = PCNCystsCheckBox.Checked,
            .includeIDForVRTMaps = IncludeIDInVRTCheckBox.Checked,
            .OptionJohnDeereFormat = If(selectedExportFormat = ExportFormatType.SHAPEFILE, 0, 1),
            .OptionCombineMaps = Not ExportSeperateFilesCheckBox.Checked,
            .lastSelected = lastSelected
        }
    End Function
#End Region

    Private Sub UpdateShapeExportFormatButtons()

        If selectedExportFormat = ExportFormatType.SHAPEFILE Then
            ' The chosen format gets the filled colour with white text and the other is shown
            ' white with black text, so the pair acts as a two-way toggle.
            ShapefileButton.BackColor = Color.FromArgb(41, 78, 160)
            ShapefileButton.ForeColor = Color.White
            ShapefileJohnDeereButton.BackColor = Color.White
            ShapefileJohnDeereButton.ForeColor = Color.Black
        Else
            ShapefileButton.BackColor = Color.White
            ShapefileButton.ForeColor = Color.Black
            ShapefileJohnDeereButton.BackColor = Color.FromArgb(41, 78, 160)
            ShapefileJohnDeereButton.ForeColor = Color.White
        End If
    End Sub
    Private Sub DeleteTemplateButton_Click(sender As Object, e As EventArgs) Handles DeleteTemplateButton.Click

        ' The combo index doubles as the template list index; the Count check stops the
        ' placeholder item at index 0 from being treated as a template when none exist.
        Dim templateIndex = ExportTemplateComboBox.SelectedIndex
        If (templateIndex = -1 Or ShapeExportTemplateHelper.ShapeExportTemplates.Count = 0) Then
            Return
        End If

        Dim template = ShapeExportTemplateHelper.ShapeExportTemplates.Item(templateIndex)
        If MsgBox(String.Format("You are about to delete your {0} template.  Are you sure you want to continue?", template.TemplateName), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Return
        End If

        ' initComplete is dropped while the controls are cleared and the list rebuilt, so those
        ' programmatic changes neither flag the settings as changed nor show the save buttons.
        ShapeExportTemplateHelper.Delete(templateIndex)
        initComplete = False
        ClearTemplateSettings()
        UpdateTemplateList()
        initComplete = True

    End Sub

    ''' <summary>
    ''' The format buttons are plain buttons, not check boxes, so they call SomethingChanged
    ''' themselves for the click to count as an edit.
    ''' </summary>
    Private Sub ShapefileButton_Click(sender As Object, e As EventArgs) Handles ShapefileButton.Click
        selectedExportFormat = ExportFormatType.SHAPEFILE
        UpdateShapeExportFormatButtons()
        SomethingChanged(sender, e)

    End Sub

    Private Sub ShapefileJohnDeereButton_Click(sender As Object, e As EventArgs) Handles ShapefileJohnDeereButton.Click
        selectedExportFormat = ExportFormatType.SHAPEFILE_JOHN_DEERE
        UpdateShapeExportFormatButtons()
        SomethingChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Unticking contour maps clears and disables the P, K, Mg and pH map boxes, while ticking only
    ''' enables them. Clearing a child raises its own CheckedChanged, so SomethingChanged can run
    ''' several times for one click.
    ''' </summary>
    Private Sub ContourMapsCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles ContourMapsCheckBox.CheckedChanged
        If ContourMapsCheckBox.Checked = False Then
            PMapCheckBox.Checked = False
            KMapCheckBox.Checked = False
            MgMapCheckBox.Checked = False
            pHMapCheckBox.Checked = False
        End If

        PMapCheckBox.Enabled = ContourMapsCheckBox.Checked
        KMapCheckBox.Enabled = ContourMapsCheckBox.Checked
        MgMapCheckBox.Enabled = ContourMapsCheckBox.Checked
        pHMapCheckBox.Enabled = ContourMapsCheckBox.Checked
        SomethingChanged(sender, e)

    End Sub

    ''' <summary>
    ''' Same parent and child rule as contour maps, applied to the five EC data boxes.
    ''' </summary>
    Private Sub ECDataCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles ECDataCheckBox.CheckedChanged
        If ECDataCheckBox.Checked = False Then
            ECRawDataCheckBox.Checked = False
            ECShallowCheckBox.Checked = False
            ECShallow3ColourCheckBox.Checked = False
            ECDeepCheckBox.Checked = False
            ECAltitudeCheckBox.Checked = False
        End If

        ECRawDataCheckBox.Enabled = ECDataCheckBox.Checked
        ECShallowCheckBox.Enabled = ECDataCheckBox.Checked
        ECShallow3ColourCheckBox.Enabled = ECDataCheckBox.Checked
        ECDeepCheckBox.Enabled = ECDataCheckBox.Checked
        ECAltitudeCheckBox.Enabled = ECDataCheckBox.Checked
        SomethingChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Unlike the contour and EC groups, the product and year boxes are cleared on any change to
    ''' VRT plans, so ticking VRT plans also starts them all unchecked.
    ''' </summary>
    Private Sub VRTPlansCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles VRTPlansCheckBox.CheckedChanged


        pHProductCheckBox.Enabled = VRTPlansCheckBox.Checked
        PProductCheckBox.Enabled = VRTPlansCheckBox.Checked
        KProductCheckBox.Enabled = VRTPlansCheckBox.Checked
        MgProductCheckBox.Enabled = VRTPlansCheckBox.Checked

        Year1CheckBox.Enabled = VRTPlansCheckBox.Checked
        Year2CheckBox.Enabled = VRTPlansCheckBox.Checked
        Year3CheckBox.Enabled = VRTPlansCheckBox.Checked
        Year4CheckBox.Enabled = VRTPlansCheckBox.Checked

        pHProductCheckBox.Checked = False
        PProductCheckBox.Checked = False
        KProductCheckBox.Checked = False
        MgProductCheckBox.Checked = False

        Year1CheckBox.Checked = False
        Year2CheckBox.Checked = False
        Year3CheckBox.Checked = False
        Year4CheckBox.Checked = False

        SomethingChanged(sender, e)
    End Sub

    ''' <summary>
    ''' The seed, N and N application boxes are enabled with other VRT plans and cleared on any
    ''' change to it.
    ''' </summary>
    Private Sub VRTPlansOtherCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles VRTPlansOtherCheckBox.CheckedChanged
        SeedCheckBox.Enabled = VRTPlansOtherCheckBox.Checked
        NCheckBox.Enabled = VRTPlansOtherCheckBox.Checked
        N1appCheckBox.Enabled = VRTPlansOtherCheckBox.Checked
        N2appCheckBox.Enabled = VRTPlansOtherCheckBox.Checked
        N3appCheckBox.Enabled = VRTPlansOtherCheckBox.Checked
        N4appCheckBox.Enabled = VRTPlansOtherCheckBox.Checked
        N5appCheckBox.Enabled = VRTPlansOtherCheckBox.Checked

        SeedCheckBox.Checked = False
        NCheckBox.Checked = False
        N1appCheckBox.Checked = False
        N2appCheckBox.Checked = False
        N3appCheckBox.Checked = False
        N4appCheckBox.Checked = False
        N5appCheckBox.Checked = False

        SomethingChanged(sender, e)
    End Sub

    ''' <summary>
    ''' N is the parent of the five application boxes; NCheckBox is not in SomethingChanged's
    ''' Handles list, so the call at the end is what records its change.
    ''' </summary>
    Private Sub NCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles NCheckBox.CheckedChanged
        N1appCheckBox.Enabled = NCheckBox.Checked
        N2appCheckBox.Enabled = NCheckBox.Checked
        N3appCheckBox.Enabled = NCheckBox.Checked
        N4appCheckBox.Enabled = NCheckBox.Checked
        N5appCheckBox.Enabled = NCheckBox.Checked

        N1appCheckBox.Checked = False
        N2appCheckBox.Checked = False
        N3appCheckBox.Checked = False
        N4appCheckBox.Checked = False
        N5appCheckBox.Checked = False

        SomethingChanged(sender, e)
    End Sub

#Region "process button clicks interface from WizardForm"

    ''' <summary>
    ''' Runs after any option edit. Example: the selected template has zone maps off; ticking
    ''' ZoneMapsCheckBox makes the snapshot's ExportZoneMaps True, Equals fails, and the info text,
    ''' Save &amp; Next and Save As &amp; Next appear; unticking it makes them equal again and the
    ''' caption goes back to Next.
    ''' </summary>
    Private Sub SomethingChanged(sender As Object, e As EventArgs) Handles ExportSeperateFilesCheckBox.CheckedChanged, pHProductCheckBox.CheckedChanged, PProductCheckBox.CheckedChanged, KProductCheckBox.CheckedChanged, MgProductCheckBox.CheckedChanged,
        Year1CheckBox.CheckedChanged, Year2CheckBox.CheckedChanged, Year3CheckBox.CheckedChanged, Year4CheckBox.CheckedChanged, WorkingBoundariesCheckBox.CheckedChanged, ZoneMapsCheckBox.CheckedChanged,
        pHMapCheckBox.CheckedChanged, PMapCheckBox.CheckedChanged, KMapCheckBox.CheckedChanged, MgMapCheckBox.CheckedChanged, ECShallowCheckBox.CheckedChanged, ECShallow3ColourCheckBox.CheckedChanged, ECDeepCheckBox.CheckedChanged, ECAltitudeCheckBox.CheckedChanged,
        FieldBoundariesCheckBox.CheckedChanged, SamplePlansCheckBox.CheckedChanged, ECRawDataCheckBox.CheckedChanged, SeedCheckBox.CheckedChanged,
        N1appCheckBox.CheckedChanged, N2appCheckBox.CheckedChanged, N3appCheckBox.CheckedChanged, N4appCheckBox.CheckedChanged, N5appCheckBox.CheckedChanged,
        PCNEggsCheckBox.CheckedChanged, PCNCystsCheckBox.CheckedChanged, IncludeIDInVRTCheckBox.CheckedChanged
        ' Programmatic updates run with initComplete False and return here, so loading a template
        ' never looks like a user edit.
        If (Not initComplete) Then
            Return
        End If
        hasSettingsChanged = True
        wizardForm.resetButtons()
        wizardForm.resetInfoText()
        wizardForm.NextButton.Enabled = True

        ' With no templates or none selected there is nothing to update, so only saving under a
        ' new name is offered.
        If ShapeExportTemplateHelper.ShapeExportTemplates.Count = 0 OrElse ExportTemplateComboBox.SelectedIndex = -1 Then
            wizardForm.NextButton.Text = "Save As & Next"
            Return
        End If

        Dim index = ExportTemplateComboBox.SelectedIndex
        Dim template = ShapeExportTemplateHelper.ShapeExportTemplates(index)
        ' The snapshot takes the template's own name and lastSelected flag, so the comparison
        ' reflects only the option controls.
        Dim currentSettings = SerialiseSettings(template.TemplateName, template.lastSelected)
        If (template.Equals(currentSettings)) Then
            hasSettingsChanged = False
            wizardForm.NextButton.Text = "Next"
        Else
            wizardForm.InfoText.Text = "Your export options have changed" & vbCrLf & "Click 'Save & Next' to update your selected template or 'Save As & Next' to create a new template"
            wizardForm.InfoText.Visible = True
            wizardForm.NextButton.Text = "Save As & Next"
            ' Save & Next is built here, wired to SaveAndNext and added to ButtonBox; in button
            ' text && shows a single ampersand.
            Dim saveNextButton As New Button()
            saveNextButton.Text = "Save && Next"
            ButtonHelper.UpdatePrimaryEnabledButtonStyle(saveNextButton)
            saveNextButton.Size = wizardForm.NextButton.Size
            AddHandler saveNextButton.Click, AddressOf SaveAndNext
            Dim nextButton = wizardForm.NextButton
            ' Removing and re-adding Next places it after the new button in ButtonBox's control
            ' order.
            wizardForm.ButtonBox.Controls.Remove(nextButton)
            wizardForm.ButtonBox.Controls.Add(saveNextButton)
            wizardForm.ButtonBox.Controls.Add(nextButton)
        End If


    End Sub
    ''' <summary>
    ''' Updates the selected template in place, marks it last selected, makes it the wizard's data
    ''' and shows the next form; it returns without saving when hasSettingsChanged is False.
    ''' </summary>
    Private Sub SaveAndNext()
        Dim index = ExportTemplateComboBox.SelectedIndex
        If index = -1 Then
            Return
        End If

        Dim template = ShapeExportTemplateHelper.ShapeExportTemplates(index)
        Dim currentSettings = SerialiseSettings(template.TemplateName, True)
        If (currentSettings IsNot Nothing AndAlso Not hasSettingsChanged) Then
            Return
        End If

        ShapeExportTemplateHelper.Update(currentSettings, index)

        ' wizardData is cleared first so the following page sees exactly one template.
        wizardForm.wizardData.Clear()
        wizardForm.wizardData.Add(currentSettings)

        EventDestroy()

        wizardForm.resetButtons()
        wizardForm.resetInfoText()
        wizardForm.ShowNextForm()
    End Sub

    ''' <summary>
    ''' Cancel saves nothing; it only drops the customer store subscription.
    ''' </summary>
    Public Sub ProcessCancelButton() Implements IsWizardForm.ProcessCancelButton
        EventDestroy()
    End Sub


    ''' <summary>
    ''' Example: with no templates the combo shows the placeholder at index 0, the list is empty,
    ''' template stays Nothing, and the user is asked for a new name. With a template selected and
    ''' unchanged, it is re-saved as last selected and used directly.
    ''' </summary>
    Public Function ProcessNextButton() As Boolean Implements IsWizardForm.ProcessNextButton

        Dim index = ExportTemplateComboBox.SelectedIndex
        If (index = -1) Then
            Return False
        End If

        Dim template As ShapeExportTemplate
        If (index >= 0 And ShapeExportTemplateHelper.ShapeExportTemplates.Count > 0) Then
            template = ShapeExportTemplateHelper.ShapeExportTemplates.Item(index)
        End If

        If template IsNot Nothing Then
            ' Unchanged settings re-save the template with lastSelected True, so it is preselected
            ' on the next load.
            If Not hasSettingsChanged Then
                Dim newSettings = SerialiseSettings(template.TemplateName, True)
                ShapeExportTemplateHelper.Update(newSettings, index)

                wizardForm.wizardData.Clear()
                wizardForm.wizardData.Add(newSettings)
                EventDestroy()
                Return True
            End If
        End If


        ' The prompt's default answer is vbCr: accepting it unchanged shows an error, while Cancel
        ' returns an empty string; both return False without saving.
        Dim name As String = InputBox("Give your selected export settings a name to reuse them again as a template.", "Options", vbCr)
        If (name = vbCr) Then
            MsgBox("Please enter a value")
            Return False
        ElseIf name = String.Empty Then
            Return False
        End If

        ' The named template is added as a new entry, without checking existing names, and becomes
        ' the wizard's data.
        Dim newTemplateSettings = SerialiseSettings(name, True)

        ShapeExportTemplateHelper.Add(newTemplateSettings)
        wizardForm.wizardData.Clear()
        wizardForm.wizardData.Add(newTemplateSettings)
        EventDestroy()
        Return True
    End Function

    ''' <summary>
    ''' Picking another template resets the change state, buttons and info text, then loads it with
    ''' initComplete off so its CheckedChanged events do not mark the settings changed.
    ''' </summary>
    Private Sub ExportTemplateComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ExportTemplateComboBox.SelectedIndexChanged
        If Not initComplete Then
            Return
        End If

        Dim index = ExportTemplateComboBox.SelectedIndex
        If (index = -1) Then
            Return
        End If

        Dim template = ShapeExportTemplateHelper.ShapeExportTemplates.Item(index)
        initComplete = False
        Me.hasSettingsChanged = False
        wizardForm.resetButtons()
        wizardForm.resetInfoText()
        UpdateSettingsControls(template)
        initComplete = True

    End Sub

    ''' <summary>
    ''' sender is typed Object, so these colour changes are late bound; hovering swaps the maroon
    ''' and control colours.
    ''' </summary>
    Private Sub DeleteTemplateButton_MouseEnter(sender As Object, e As EventArgs) Handles DeleteTemplateButton.MouseEnter
        sender.ForeColor = System.Drawing.SystemColors.Control
        sender.BackColor = System.Drawing.Color.Maroon
    End Sub

    Private Sub DeleteTemplateButton_MouseLeave(sender As Object, e As EventArgs) Handles DeleteTemplateButton.MouseLeave
        sender.ForeColor = System.Drawing.Color.Maroon
        sender.BackColor = System.Drawing.SystemColors.Control
    End Sub

    ''' <summary>
    ''' PCN parent: the eggs and cysts boxes are enabled with it and cleared on any change to it.
    ''' </summary>
    Private Sub PCNCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles PCNCheckBox.CheckedChanged
        PCNEggsCheckBox.Enabled = PCNCheckBox.Checked
        PCNCystsCheckBox.Enabled = PCNCheckBox.Checked

        PCNEggsCheckBox.Checked = False
        PCNCystsCheckBox.Checked = False
        SomethingChanged(sender, e)
    End Sub

#End Region


End Class
