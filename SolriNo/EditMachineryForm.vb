' A user control for editing one existing machine record. The constructor keeps the machine it is
' given, and the Load handler fills the inputs and the machine type combo from it. Save first
' validates, then builds an update DTO from the inputs that keeps the original Id and _Version,
' and sends it through HandleRequest for the logged-in user's group. Delete asks for confirmation
' and then sends a delete DTO the same way. Validation, dirty status and Save all use the one
' FormValidation instance built over MainLayoutPanel.
Imports SolriNo.ExceptionHandling
Imports Alriria.BlackBoxAPI.Client.Model
Imports System.Text.RegularExpressions
Public Class EditMachineryForm
    Inherits System.Windows.Forms.UserControl
    Implements IsForm
    Implements IsDeleteableForm

    Dim formValidatorMain As FormValidation
    Dim editingMachine As MachineDTO

    ''' <summary>
    ''' The machine passed in must not be Nothing, because Load, Serialize and Delete all read its
    ''' fields.
    ''' </summary>
    Sub New(machine As MachineDTO)

        ' This call is required by the designer.
        InitializeComponent()

        formValidatorMain = New FormValidation(MainLayoutPanel)

        editingMachine = machine

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub EditMachineForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The combo is populated before the text inputs so that its data source exists before a
        ' selection is made.
        PopulateMachineType()

        MachineNameInput.Text = editingMachine.Name
        CapacityNumericEntry.Value = editingMachine.Capacity
        RegNumberInput.Text = editingMachine.RegistrationNumber
    End Sub

    Private Sub PopulateMachineType()

        Dim vals As New List(Of KeyValuePair(Of MachineDTO.MachineTypeEnum, String))

        ' Set the ValueMember and DisplayMember
        MachineTypeCombo.DisplayMember = "Value"
        MachineTypeCombo.ValueMember = "Key"

        ' The placeholder entry takes index 0, which IsForm_Validate treats as "nothing chosen".
        vals.Add(New KeyValuePair(Of MachineDTO.MachineTypeEnum, String)(0, "Please choose a Machine Type..."))
        ' Each enum value is paired with its human-readable label; the combo shows the Value and
        ' returns the Key as SelectedValue.
        DirectCast([Enum].GetValues(GetType(MachineDTO.MachineTypeEnum)), MachineDTO.MachineTypeEnum()).ToList().ForEach(Sub(machineType) vals.Add(New KeyValuePair(Of MachineDTO.MachineTypeEnum, String)(machineType, ConfigHumanReadable.MachineTypeHumanReadable(machineType))))

        'Find the setting in MachineType and select it
        Dim machineTypeSelection = [Enum].Parse(GetType(MachineDTO.MachineTypeEnum), editingMachine.MachineType)

        MachineTypeCombo.DataSource = vals
        MachineTypeCombo.SelectedIndex = machineTypeSelection
    End Sub

    Private Sub IsForm_Validate() Implements IsForm.Validate

        ' Errors are cleared first so that each run reports only the current problems.
        formValidatorMain.clearValidationErrors()

        If MachineTypeCombo.SelectedIndex = 0 Then 'The Mach Selection combo will return 0 if it is set to the initial default value.
            formValidatorMain.addValidationError("Please select a Machine type", MachineTypeGroupBox, 12)
        End If

        If FormValidation.isInputEmpty(MachineNameInput.Text) Then
            formValidatorMain.addValidationError("Please enter a Machine name", MachineNameGroupBox, 12)
        End If

        If Not FormValidation.isInputEmpty(Long.Parse(CapacityNumericEntry.Value).ToString) And Regex.IsMatch(Long.Parse(CapacityNumericEntry.Value).ToString, "[^0-9]") Then
            formValidatorMain.addValidationError("Please only enter a number", CapacityGroupBox, 12)
        End If

        ' Serialize casts Capacity to Integer, so values above Integer.MaxValue are rejected here.
        If CapacityNumericEntry.Value > Integer.MaxValue Then
            formValidatorMain.addValidationError("Please enter a smaller number", CapacityGroupBox, 12)
        End If

    End Sub

    Public Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus
        Return formValidatorMain.isDirty
    End Function

    Public Function Serialize() As Object Implements IsForm.Serialize
        ' The constructor receives placeholder values, and every real field is assigned below from
        ' the inputs or from the machine being edited.
        Dim updatedMachine As New UpdateMachineDTO(0, 0L, 0, MachineNameInput.Text, Nothing, Nothing, 0)
        updatedMachine.Id = editingMachine.Id
        ' The _Version is copied from the machine as it was loaded, so the update is sent against
        ' that version.
        updatedMachine._Version = editingMachine._Version
        updatedMachine.MachineType = CType(MachineTypeCombo.SelectedValue, UpdateMachineDTO.MachineTypeEnum)
        updatedMachine.Capacity = CType(CapacityNumericEntry.Value, Integer)
        updatedMachine.RegistrationNumber = RegNumberInput.Text

        Return updatedMachine
    End Function
    Public Function Save() As Boolean Implements IsForm.Save

        IsForm_Validate()

        ' When validation fails, no request is sent and the caller gets False.
        If Not formValidatorMain.isValid() Then
            Return False 'Return early if not valid
        End If

        Dim updatedMachine = Serialize()
        Dim loggedInUser As AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext

        Dim result = HandleRequest(Function() BlackBoxAPI.machineControllerApi.UpdateMachine(loggedInUser.Group.Id, editingMachine.Id, updatedMachine), Nothing, True, True)

        If Not result.isSuccessful Then
            Return False
        End If

        Return True

    End Function

    Public Function Delete() As Boolean Implements IsDeleteableForm.Delete
        ' Choosing No returns False before any request is made.
        If (MessageBox.Show("You are about to delete a machine. This action cannot be undone. Are you sure you want to delete the machine?", "Warning", MessageBoxButtons.YesNo) = DialogResult.No) Then
            Return False
        End If

        Dim loggedInUser As AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext

        ' Only the Id and _Version of the edited machine are filled in; the other constructor
        ' values stay as placeholders.
        Dim updatedMachine As New DeleteMachineDTO(0L, Nothing, 0)
        updatedMachine.Id = editingMachine.Id
        updatedMachine._Version = editingMachine._Version

        Dim result = HandleRequest(Function() BlackBoxAPI.machineControllerApi.DeleteMachine(loggedInUser.Group.Id, editingMachine.Id, updatedMachine), Nothing, True, True)

        If Not result.isSuccessful Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Setting Handled suppresses the decimal point, comma and minus keys, so typed capacity stays
    ''' a non-negative whole number.
    ''' </summary>
    Private Sub CapacityNumericEntry_KeyPress(sender As Object, e As KeyPressEventArgs) Handles CapacityNumericEntry.KeyPress
        If e.KeyChar = "." Then
            e.Handled = True
        End If
        If e.KeyChar = "," Then
            e.Handled = True
        End If
        If e.KeyChar = "-" Then
            e.Handled = True
        End If
    End Sub

End Class
