' Edits three device settings for one field operator. Load fetches the settings through the
' request wrapper, keeps the returned DTO as a baseline and copies its flags into the checkboxes.
' getDirtyStatus compares the checkboxes against that baseline, and Save builds an update model
' with Serialize and sends it. Serialize and getDirtyStatus both depend on the load having
' succeeded. Two handlers keep the checkboxes consistent: one asks the user to confirm the
' assigned-tasks toggle, and the other ties adding fields to adding customer farms.
Imports Alriria.BlackBoxAPI.Client.Model

Public Class FieldOpSettingsForm : Implements IsForm

    Private formValidatorMain As FormValidation
    Private editingFieldOp As AppUserWithMoreDetailDTO
    ''' <summary>
    ''' Baseline from the last successful load. It stays Nothing if the load fails.
    ''' </summary>
    Private fieldOpSettingsDTO As FieldOperatorSettingsDTO

    Public Sub New(fieldOp As AppUserWithMoreDetailDTO)

        ' This call is required by the designer.
        InitializeComponent()
        formValidatorMain = New FormValidation(FieldOpSettingsDetailTableLayoutPanel)

        ' Add any initialization after the InitializeComponent() call.
        editingFieldOp = fieldOp

    End Sub

    Private Sub FieldOpSettingsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The Boolean result is ignored, so a failed request leaves the checkboxes at their
        ' designer defaults and the name is still shown.
        getFieldOpSettings()

        FieldOpName.Text = editingFieldOp.FirstName & " " & editingFieldOp.LastName

    End Sub

    Private Function getFieldOpSettings() As Boolean

        Dim settingsReturn As APIResponsePayload(Of FieldOperatorSettingsDTO) =
                ExceptionHandling.HandleRequest(Of FieldOperatorSettingsDTO)(
            Function()
                Dim fieldOpSettings As FieldOperatorSettingsDTO

                ' Reads the settings for the operator's first team, so Teams must have at least
                ' one entry.
                fieldOpSettings = BlackBoxAPI.appUserControllerApi.GetFieldOpSettings(editingFieldOp.Teams(0).Id, editingFieldOp.Id)

                Return fieldOpSettings
            End Function)

        If Not settingsReturn.isSuccessful Then
            Return False
        Else
            'set the values in the UI
            fieldOpSettingsDTO = settingsReturn.getData()
            ' Setting Checked in code does not raise Click, so no confirmation appears on load. It
            ' can raise CheckedChanged, so loading CanAddCustomerFarms as True also checks and
            ' locks the add-fields box.
            SyncAssignedTasksOnlyCheckBox.Checked = fieldOpSettingsDTO.SyncTasksOnly
            UserCanAddFieldsCheckbox.Checked = fieldOpSettingsDTO.CanAddFields
            UserCanAddCustFarmsCheckbox.Checked = fieldOpSettingsDTO.CanAddCustomerFarms

            Return True
        End If

    End Function

    Sub IsForm_Validate() Implements IsForm.Validate

    End Sub

    Public Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus

        ' fieldOpSettingsDTO stays Nothing when the settings request fails, and then nothing
        ' is reported as changed.
        If fieldOpSettingsDTO Is Nothing Then
            Return False
        End If
        ' Example: a baseline of (True, False, False) against boxes showing (True, True, False)
        ' differs in one flag, so the result is True.
        Return SyncAssignedTasksOnlyCheckBox.Checked <> fieldOpSettingsDTO.SyncTasksOnly _
            Or UserCanAddFieldsCheckbox.Checked <> fieldOpSettingsDTO.CanAddFields _
            Or UserCanAddCustFarmsCheckbox.Checked <> fieldOpSettingsDTO.CanAddCustomerFarms

    End Function

    Public Function Serialize() As Object Implements IsForm.Serialize

        If fieldOpSettingsDTO Is Nothing Then
            Return Nothing
        End If
        ' The With block overrides the three flags with the current checkbox states. The version
        ' from the loaded settings is carried into the update.
        Return New UpdateFieldOperatorSettingsDTO(False, False, 0, False, fieldOpSettingsDTO._Version) With {
            .SyncTasksOnly = SyncAssignedTasksOnlyCheckBox.Checked,
            .CanAddFields = UserCanAddFieldsCheckbox.Checked,
            .CanAddCustomerFarms = UserCanAddCustFarmsCheckbox.Checked
        }

    End Function

    Public Function Save() As Boolean Implements IsForm.Save

        IsForm_Validate()

        ' formValidatorMain watches the detail panel given in the constructor. An invalid panel
        ' stops Save before any request is sent.
        If (Not formValidatorMain.isValid) Then
            Return False
        End If

        Dim appUser = CoreSecurity.LoggedInUserContext()
        ' The update goes under the first team of the signed-in user that the operator also
        ' belongs to. This can differ from the team used when loading.
        Dim userTeam As TeamDTO = appUser.Teams.Find(Function(team) editingFieldOp.Teams.Contains(team))

        Dim updateModel = Serialize() 'DTO class
        If updateModel Is Nothing Then
            Return False
        End If

        Dim apiSaveResult As APIResponsePayload(Of FieldOperatorSettingsDTO) =
            ExceptionHandling.HandleRequest(Of FieldOperatorSettingsDTO)(
            Function()
                Dim updatedFieldOp As FieldOperatorSettingsDTO

                updatedFieldOp = BlackBoxAPI.appUserControllerApi.UpdateFieldOpSettings(
                    userTeam.Id, editingFieldOp.Id, updateModel)

                Return updatedFieldOp
            End Function)

        ' The returned settings are not stored, so fieldOpSettingsDTO keeps the loaded values
        ' until the form loads again.
        If Not apiSaveResult.isSuccessful Then
            Return False
        End If

        Return True

    End Function

    Private Sub SyncAssignedTasksOnlyCheckBox_Click(sender As Object, e As EventArgs) Handles SyncAssignedTasksOnlyCheckBox.Click

        Dim popupResult As DialogResult
        ' Click is raised after the box has toggled, so Checked is already the new state and the
        ' message describes what the user just chose.
        If SyncAssignedTasksOnlyCheckBox.Checked Then
            popupResult = MessageBox.Show("Turn on to restrict the Field Operator to the specific tasks assigned to them when they sign in on a BlackBox device." + vbCrLf _
                                          + vbCrLf _
                                          + "All other customer, farm and field information will be excluded.", "Turn ON Assigned Tasks Only for this Operator?", MessageBoxButtons.YesNo)
        Else
            popupResult = MessageBox.Show("Turn this option off to allow this Field Operator to receive a list of other customer, farm and field information for their Team(s) in addition to the specific tasks assigned to them.", "Turn OFF Assigned Tasks Only for this Operator?", MessageBoxButtons.YesNo)
        End If

        If popupResult = DialogResult.Yes Then

        ElseIf popupResult = DialogResult.No Then
            ' Answering No flips the box back to its prior state. Yes keeps the change.
            SyncAssignedTasksOnlyCheckBox.Checked = Not SyncAssignedTasksOnlyCheckBox.Checked
        End If

    End Sub

    Private Sub UserCanAddCustFarmsCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles UserCanAddCustFarmsCheckbox.CheckedChanged

        ' Customer-farm permission implies field permission. Checking it forces add-fields on and
        ' locks that box. Unchecking it unlocks the box but leaves it checked.
        If UserCanAddCustFarmsCheckbox.Checked Then
            UserCanAddFieldsCheckbox.Checked = True
        End If

        UserCanAddFieldsCheckbox.Enabled = Not UserCanAddCustFarmsCheckbox.Checked

    End Sub

End Class
