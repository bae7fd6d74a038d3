' A configuration screen that shows one settings view at a time in ConfigPanel, chosen from a
' column of side buttons. Each button handler compares against selectedButton, so clicking the
' button already selected does nothing; otherwise it resets every button's colour, highlights its
' own, and calls a Load routine that disposes that view's previous instance and builds a new one.
' Render opens the field operators view and collapses the rows of buttons the subscription does
' not cover. Edit forms go through the shared formView: ShowFormView records the panel's current
' control, and CloseForm puts it back and re-renders it.
Imports Alriria.BlackBoxAPI.Client.Api
Imports Alriria.BlackBoxAPI.Client.Model

Public Class ConfigView
    Implements HasForms

    Dim inputView As InputConfigView
    Dim machineryView As MachineryConfigView
    Dim fieldOpView As FieldOpConfigView
    Dim operationTypesView As OperationTypesView
    Dim groupSettingsForm As GroupSettingsForm

    Dim colourBandsView As ColourBandingsView
    Dim templatesView As TemplateView

    ''' <summary>
    ''' One FormView instance is reused by ShowFormView, LoadGroupSettings and any view that shows
    ''' forms here, so each caller resets its title, style, buttons and Enabled state rather than
    ''' relying on defaults.
    ''' </summary>
    Public formView As New FormView(Me, True)
    ''' <summary>
    ''' Typed as Object, so CloseForm's render call is bound late and resolved against whatever
    ''' control was stored.
    ''' </summary>
    Dim previousControl As Object

    ''' <summary>
    ''' TASKS is the value used by OperationTypesButton; the other values match their buttons by
    ''' name.
    ''' </summary>
    Private Enum ButtonSelection
        GROUP_SETTINGS
        INPUTS
        TEMPLATES
        MACHINERY
        FIELD_OPERATORS
        TASKS
        COLOUR_BANDINGS
    End Enum

    ''' <summary>
    ''' Last button handled; every click handler checks it before reloading a view.
    ''' </summary>
    Dim selectedButton As ButtonSelection

    Private Sub ConfigView_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Dock = DockStyle.Fill
    End Sub

    Public Sub Render()
        ' PerformClick runs FieldOperatorsButton_Click, which loads the field operators view
        ' unless FIELD_OPERATORS is already selected.
        FieldOperatorsButton.PerformClick()
        SubscriptonCheck()
    End Sub

    ''' <summary>
    ''' Buttons the user is not entitled to are collapsed by setting their table row height to zero;
    ''' the code pairs row 3 with group settings and row 9 with colour bandings.
    ''' </summary>
    Private Sub SubscriptonCheck()
        If CoreSecurity.AttemptGetSubscription().Enterprise Then
            GroupSettingsButton.Show()
        Else
            TableLayoutPanel1.RowStyles(3).Height = 0
        End If
        If CoreSecurity.HasMappingModule() Then
            ColourBandingsButton.Show()
        Else
            TableLayoutPanel1.RowStyles(9).Height = 0
        End If
    End Sub

    ''' <summary>
    ''' Loads newForm into formView with title, breadcrumbs and header, then places it in
    ''' ConfigPanel or in formLocation. Each button flag either hides or explicitly shows its
    ''' button, because the shared formView keeps whatever a previous caller left.
    ''' </summary>
    Public Sub ShowFormView(newForm As UserControl, title As String, breadCrumbs As String(), Optional hideCancelButton As Boolean = False, Optional hideSaveButton As Boolean = False, Optional formLocation As Panel = Nothing, Optional showHeader As Boolean = True, Optional hideDeleteButton As Boolean = False, Optional disableIfNotGroupAdmin As Boolean = False)
        formView.ShowForm(newForm)
        formView.SetBreadcrumbs(breadCrumbs)
        formView.SetTitle(title)
        formView.SetControlStyle(False, True, showHeader)
        formView.SetCanClose(True)
        formView.titleLabel.Padding = New System.Windows.Forms.Padding(12, 0, 0, 0)
        formView.titleLabel.TextAlign = Global.System.Drawing.ContentAlignment.MiddleLeft

        ' Taken before the panel is cleared; it is recorded from ConfigPanel even when the form
        ' goes into formLocation. Indexing an empty Controls collection throws, so the panel must
        ' hold a control when this is called.
        previousControl = ConfigPanel.Controls(0)

        Dim loggedInRoles As List(Of Role) = CoreSecurity.LoggedInUserContext.Roles

        ' Reset on every call because an earlier call may have disabled the shared view.
        formView.Enabled = True
        If disableIfNotGroupAdmin Then
            ' Only a user holding a role named Number3 keeps the form enabled; a user whose only
            ' role is Number2 gets a disabled form.
            If Not loggedInRoles.Exists(Function(userRole) userRole.Name = Role.NameEnum.Number3) Then
                formView.Enabled = False
            End If
        End If

        ' With no formLocation the form replaces everything in ConfigPanel; otherwise only the
        ' given panel is cleared.
        If (formLocation Is Nothing) Then
            Me.ConfigPanel.Controls.Clear()
            Me.ConfigPanel.Controls.Add(formView)
        Else
            formLocation.Controls.Clear()
            formLocation.Controls.Add(formView)
        End If

        If hideCancelButton Then
            formView.hideCancelButton()
        Else
            formView.showCancelButton()
        End If

        If hideSaveButton Then
            formView.hideSaveButton()
        Else
            formView.showSaveButton()
        End If

        If hideDeleteButton Then
            formView.hideDeleteButton()
        Else
            formView.showDeleteButton()
        End If

    End Sub

    ''' <summary>
    ''' Puts all seven side buttons back to the unselected colour; each click handler then marks its
    ''' own button LightSlateGray.
    ''' </summary>
    Private Sub ResetButtons()
        GroupSettingsButton.BackColor = Color.AliceBlue
        InputsButton.BackColor = Color.AliceBlue
        MachineryButton.BackColor = Color.AliceBlue
        FieldOperatorsButton.BackColor = Color.AliceBlue
        OperationTypesButton.BackColor = Color.AliceBlue
        ColourBandingsButton.BackColor = Color.AliceBlue
        TemplateButton.BackColor = Color.AliceBlue
    End Sub

    ''' <summary>
    ''' Leaves configuration entirely through the main form's layout rather than through CloseForm.
    ''' </summary>
    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelButton.Click
        frmMain.MainLayout1.showMainView()
    End Sub

    ''' <summary>
    ''' Restores the control ShowFormView recorded and calls its render method by late binding, so
    ''' the stored control must expose render.
    ''' </summary>
    Public Sub CloseForm() Implements HasForms.CloseForm
        ConfigPanel.Controls.Clear()
        ConfigPanel.Controls.Add(previousControl)
        previousControl.render()
    End Sub

    Private Sub GroupSettingsButton_Click(sender As Object, e As EventArgs) Handles GroupSettingsButton.Click
        If selectedButton <> ButtonSelection.GROUP_SETTINGS Then
            selectedButton = ButtonSelection.GROUP_SETTINGS
            ResetButtons()
            GroupSettingsButton.BackColor = Color.LightSlateGray
            LoadGroupSettings()
        End If
    End Sub

    ''' <summary>
    ''' Group settings are shown inside formView placed directly in ConfigPanel, not as a separate
    ''' view. previousControl is not recorded here, and SetCanClose(False) is set for this form.
    ''' </summary>
    Private Sub LoadGroupSettings()
        ConfigPanel.Controls.Clear()

        If groupSettingsForm IsNot Nothing Then
            groupSettingsForm.Dispose()
        End If

        groupSettingsForm = New GroupSettingsForm()

        formView.ShowForm(groupSettingsForm)
        formView.SetTitle("Group Settings")

        Dim loggedInRoles As List(Of Role) = CoreSecurity.LoggedInUserContext.Roles
        ' The second style argument is True when any role is named Number3 or Number2; for
        ' example, a user with only Number2 gets True.
        formView.SetControlStyle(False, loggedInRoles.Exists(Function(userRole) userRole.Name = Role.NameEnum.Number3 Or userRole.Name = Role.NameEnum.Number2), True)
        formView.titleLabel.TextAlign = Global.System.Drawing.ContentAlignment.MiddleLeft
        formView.titleLabel.Padding = New System.Windows.Forms.Padding(12, 0, 0, 0)

        ' Cancel and delete are hidden; the save button is neither shown nor hidden here.
        formView.hideCancelButton()
        formView.hideDeleteButton()
        formView.Enabled = True
        formView.SetCanClose(False)
        ConfigPanel.Controls.Add(formView)
    End Sub

    Private Sub InputsButton_Click(sender As Object, e As EventArgs) Handles InputsButton.Click
        If selectedButton <> ButtonSelection.INPUTS Then
            selectedButton = ButtonSelection.INPUTS
            ResetButtons()
            InputsButton.BackColor = Color.LightSlateGray

            LoadInputs()
        End If
    End Sub

    ''' <summary>
    ''' The old instance is disposed and a new one built, so each visit starts with fresh state. The
    ''' view is added and docked before InitialiseComponent and render run.
    ''' </summary>
    Private Sub LoadInputs()
        ConfigPanel.Controls.Clear()

        If inputView IsNot Nothing Then
            inputView.Dispose()
        End If

        inputView = New InputConfigView()
        ConfigPanel.Controls.Add(inputView)
        inputView.Dock = DockStyle.Fill
        inputView.InitialiseComponent()

        inputView.render()
    End Sub

    Private Sub TemplateButton_Click(sender As Object, e As EventArgs) Handles TemplateButton.Click
        If selectedButton <> ButtonSelection.TEMPLATES Then
            selectedButton = ButtonSelection.TEMPLATES
            ResetButtons()
            TemplateButton.BackColor = Color.LightSlateGray

            LoadTemplates()
        End If
    End Sub

    ''' <summary>
    ''' Only InitialiseComponent is called; there is no render step for this view.
    ''' </summary>
    Private Sub LoadTemplates()
        ConfigPanel.Controls.Clear()

        If templatesView IsNot Nothing Then
            templatesView.Dispose()
        End If

        templatesView = New TemplateView()
        ConfigPanel.Controls.Add(templatesView)
        templatesView.Dock = DockStyle.Fill
        templatesView.InitialiseComponent()
    End Sub


    Private Sub MachineryButton_Click(sender As Object, e As EventArgs) Handles MachineryButton.Click
        If selectedButton <> ButtonSelection.MACHINERY Then
            selectedButton = ButtonSelection.MACHINERY
            ResetButtons()
            MachineryButton.BackColor = Color.LightSlateGray

            LoadMachinery()
        End If
    End Sub

    ''' <summary>
    ''' Only render is called here, without InitialiseComponent.
    ''' </summary>
    Private Sub LoadMachinery()
        ConfigPanel.Controls.Clear()

        If machineryView IsNot Nothing Then
            machineryView.Dispose()
        End If

        machineryView = New MachineryConfigView()
        ConfigPanel.Controls.Add(machineryView)
        machineryView.Dock = DockStyle.Fill
        machineryView.render()
    End Sub

    Private Sub FieldOperatorsButton_Click(sender As Object, e As EventArgs) Handles FieldOperatorsButton.Click
        If selectedButton <> ButtonSelection.FIELD_OPERATORS Then
            selectedButton = ButtonSelection.FIELD_OPERATORS
            ResetButtons()
            FieldOperatorsButton.BackColor = Color.LightSlateGray

            LoadFieldOperators()
        End If
    End Sub

    ''' <summary>
    ''' Same dispose-and-rebuild pattern, using render only.
    ''' </summary>
    Private Sub LoadFieldOperators()
        ConfigPanel.Controls.Clear()

        If fieldOpView IsNot Nothing Then
            fieldOpView.Dispose()
        End If

        fieldOpView = New FieldOpConfigView()
        ConfigPanel.Controls.Add(fieldOpView)
        fieldOpView.Dock = DockStyle.Fill
        fieldOpView.render()
    End Sub

    Private Sub OperationTypesButton_Click(sender As Object, e As EventArgs) Handles OperationTypesButton.Click
        If selectedButton <> ButtonSelection.TASKS Then
            selectedButton = ButtonSelection.TASKS
            ResetButtons()
            OperationTypesButton.BackColor = Color.LightSlateGray

            LoadOperationTypes()
        End If
    End Sub

    ''' <summary>
    ''' Calls InitialiseComponent and then render, in the same order as LoadInputs.
    ''' </summary>
    Private Sub LoadOperationTypes()
        ConfigPanel.Controls.Clear()

        If operationTypesView IsNot Nothing Then
            operationTypesView.Dispose()
        End If

        operationTypesView = New OperationTypesView()
        ConfigPanel.Controls.Add(operationTypesView)
        operationTypesView.Dock = DockStyle.Fill
        operationTypesView.InitialiseComponent()
        operationTypesView.render()
    End Sub

    ''' <summary>
    ''' Handles ColourBandingsButton despite its name.
    ''' </summary>
    Private Sub PhMappingButton_Click(sender As Object, e As EventArgs) Handles ColourBandingsButton.Click
        If selectedButton <> ButtonSelection.COLOUR_BANDINGS Then
            selectedButton = ButtonSelection.COLOUR_BANDINGS
            ResetButtons()
            ColourBandingsButton.BackColor = Color.LightSlateGray

            LoadColourBandings()
        End If
    End Sub

    ''' <summary>
    ''' Builds the colour bandings view with InitialiseComponent only and no render call.
    ''' </summary>
    Private Sub LoadColourBandings()
        ConfigPanel.Controls.Clear()

        If colourBandsView IsNot Nothing Then
            ' The shared formView may sit inside the old view; it is taken out so it is not disposed with it.
            If colourBandsView.Contains(formView) Then formView.Parent.Controls.Remove(formView)
            colourBandsView.Dispose()
        End If

        colourBandsView = New ColourBandingsView()
        ConfigPanel.Controls.Add(colourBandsView)
        colourBandsView.Dock = DockStyle.Fill
        colourBandsView.InitialiseComponent()
    End Sub

    ''' <summary>
    ''' Sets the hand cursor on the whole ConfigView while the pointer is over any side button;
    ''' MouseLeave puts the arrow back.
    ''' </summary>
    Private Sub Button_MouseEnter(sender As Object, e As EventArgs) Handles FieldOperatorsButton.MouseEnter, GroupSettingsButton.MouseEnter, InputsButton.MouseEnter, OperationTypesButton.MouseEnter, MachineryButton.MouseEnter, TemplateButton.MouseEnter, ColourBandingsButton.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Button_MouseLeave(sender As Object, e As EventArgs) Handles FieldOperatorsButton.MouseLeave, GroupSettingsButton.MouseLeave, InputsButton.MouseLeave, OperationTypesButton.MouseLeave, MachineryButton.MouseLeave, TemplateButton.MouseLeave, ColourBandingsButton.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub
End Class
