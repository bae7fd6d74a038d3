' A WinForms dialog for registering a new machine: on load it fills the machine-type combo with a
' placeholder followed by every enum value. Validation, serialization and saving follow the IsForm
' contract. Save validates first, then builds a NewMachineDTO from the inputs and the logged-in
' user's group, and sends it to the machine API through HandleRequest. The FormValidation instance
' built over MainLayoutPanel holds the errors that Validate records and Save checks, and it also
' reports the dirty status.
Imports SolriNo.ExceptionHandling
Imports System.Text.RegularExpressions

Public Class AddMachineryForm
    Implements IsForm

    Private formValidatorMain As FormValidation

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        formValidatorMain = New FormValidation(MainLayoutPanel)

    End Sub
    Private Sub AddMachineryForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PopulateMachineType()
    End Sub

    Private Sub PopulateMachineType()
        Dim machineTypeDataSource = New List(Of KeyValuePair(Of Alriria.BlackBoxAPI.Client.Model.MachineDTO.MachineTypeEnum, String))
        MachineTypeCombo.DisplayMember = "Value"
        MachineTypeCombo.ValueMember = "Key"
        ' The placeholder always sits at index 0, ahead of the real enum values. Validate rejects
        ' index 0, so the placeholder's key, cast from 0, never reaches Serialize.
        machineTypeDataSource.Add(New KeyValuePair(Of Alriria.BlackBoxAPI.Client.Model.MachineDTO.MachineTypeEnum, String)(
           CType(0, Alriria.BlackBoxAPI.Client.Model.MachineDTO.MachineTypeEnum), ("Please choose a Machine Type...")))
        CType([Enum].GetValues(GetType(Alriria.BlackBoxAPI.Client.Model.MachineDTO.MachineTypeEnum)), Alriria.BlackBoxAPI.Client.Model.MachineDTO.MachineTypeEnum()).ToList().ForEach(
                Sub(machineType)
                    ' The enum value is stored as the Key, so Serialize can read it back through
                    ' SelectedValue. The combo shows only the human-readable text.
                    machineTypeDataSource.Add(New KeyValuePair(Of Alriria.BlackBoxAPI.Client.Model.MachineDTO.MachineTypeEnum, String)(machineType, ConfigHumanReadable.MachineTypeHumanReadable(machineType)))
                End Sub)
        MachineTypeCombo.DataSource = machineTypeDataSource
        ' Selecting the placeholder means a fresh form fails validation until a type is picked.
        MachineTypeCombo.SelectedIndex = 0
    End Sub

    Private Sub IsForm_Validate() Implements IsForm.Validate
        ' Errors are cleared first, so each call reports only the current inputs; Save relies on
        ' this before it calls isValid.
        Me.formValidatorMain.clearValidationErrors()
        If MachineTypeCombo.SelectedIndex = 0 Then
            Me.formValidatorMain.addValidationError("Please select a Machine type", MachineTypeGroupBox, 12)
        End If

        If FormValidation.isInputEmpty(MachineNameInput.Text) Then
            Me.formValidatorMain.addValidationError("Please enter a Machine name", MachineNameGroupBox, 12)
        End If

        If Not FormValidation.isInputEmpty(Long.Parse(CapacityNumericEntry.Value).ToString) And Regex.IsMatch(Long.Parse(CapacityNumericEntry.Value).ToString, "[^0-9]") Then
            Me.formValidatorMain.addValidationError("Please only enter a number", CapacityGroupBox, 12)
        End If

        ' A capacity above Integer.MaxValue is flagged. For example, 2147483648 fails this check,
        ' while 2147483647 passes.
        If CapacityNumericEntry.Value > Integer.MaxValue Then
            Me.formValidatorMain.addValidationError("Please enter a smaller number", CapacityGroupBox, 12)
        End If

    End Sub

    Public Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus
        Return Me.formValidatorMain.isDirty
    End Function

    Public Function Serialize() As Object Implements IsForm.Serialize
        Dim currentUser As Alriria.BlackBoxAPI.Client.Model.AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext()
        ' The constructor receives zeros and Nothing for most arguments; the object initializer
        ' then overwrites MachineType, GroupId, Capacity and RegistrationNumber. Only the name
        ' comes from the constructor call itself.
        Return New Alriria.BlackBoxAPI.Client.Model.NewMachineDTO(0, 0L, CType(0, Alriria.BlackBoxAPI.Client.Model.NewMachineDTO.MachineTypeEnum), MachineNameInput.Text, Nothing, Nothing, Nothing) With {
            .MachineType = CType(MachineTypeCombo.SelectedValue, Alriria.BlackBoxAPI.Client.Model.NewMachineDTO.MachineTypeEnum),
            .GroupId = currentUser.Group.Id,
            .Capacity = CapacityNumericEntry.Value,
            .RegistrationNumber = RegNumberInput.Text
        }
    End Function

    Public Function Save() As Boolean Implements IsForm.Save

        IsForm_Validate()
        ' When any error was recorded, Save returns False and the API is never called.
        If Not formValidatorMain.isValid() Then
            Return False
        Else
            ' Serialize runs only after validation, so SelectedValue is a real machine type rather
            ' than the placeholder.
            Dim newMachineryDTO As Object = Serialize()
            Dim currentUser As Alriria.BlackBoxAPI.Client.Model.AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext()
            ' The API call is wrapped in a lambda and passed to HandleRequest, and the outcome
            ' depends solely on the response's isSuccessful flag.
            Dim mCResponse As APIResponsePayload(Of Alriria.BlackBoxAPI.Client.Model.MachineDTO) = HandleRequest(Of Alriria.BlackBoxAPI.Client.Model.MachineDTO)(
                            Function()
                                Return BlackBoxAPI.machineControllerApi.AddMachine(currentUser.Group.Id, CType(newMachineryDTO, Alriria.BlackBoxAPI.Client.Model.NewMachineDTO))
                            End Function, Nothing, True, True)
            If Not mCResponse.isSuccessful Then
                Return False
            End If

            Return True
        End If

    End Function

    ''' <summary>
    ''' Suppressing the decimal point, comma and minus keystrokes stops fractional and negative
    ''' capacities from being typed.
    ''' </summary>
    Private Sub CapacityNumericEntry_KeyPress(sender As Object, e As KeyPressEventArgs) Handles CapacityNumericEntry.KeyPress
        If e.KeyChar = CChar(".") Then
            e.Handled = True
        End If
        If e.KeyChar = CChar(",") Then
            e.Handled = True
        End If
        If e.KeyChar = CChar("-") Then
            e.Handled = True
        End If
    End Sub


End Class
