' Edits or deletes an existing operation, shown to users as a task, for a host that calls it
' through IsForm and IsDeleteableForm. The constructor keeps the operation and builds a validator
' over the main layout panel, and on load the name box and task-type combo are filled from that
' operation. Save validates the inputs, serializes them with the operation's _Version and sends an
' update for the logged-in user's group. Delete asks for confirmation before sending a delete that
' carries the same version. Both return False on cancel, invalid input or a failed request.
Imports Alriria.BlackBoxAPI.Client

Public Class EditOperationForm
    Implements IsDeleteableForm

    Dim formValidatorMain As FormValidation
    Dim editingOperation As Model.OperationDTO

    Public Sub New(operation As Model.OperationDTO)
        ' This call is required by the designer.
        InitializeComponent()
        formValidatorMain = New FormValidation(MainLayoutPanel)
        editingOperation = operation

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub EditOperationForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' populate the task types.
        PopulateTaskType()

        ' set the current name.
        OperationNameInput.Text = editingOperation.Name
    End Sub

    Private Sub PopulateTaskType()
        ' Set the Local variable
        TaskTypeCombo.DisplayMember = "Value"
        TaskTypeCombo.ValueMember = "Key"

        ' add an enum for combo user control
        Dim source As New List(Of KeyValuePair(Of Model.UpdateOperationDTO.JobTypeEnum, String)) From {
                New KeyValuePair(Of Model.UpdateOperationDTO.JobTypeEnum, String)(CType(0, Model.UpdateOperationDTO.JobTypeEnum), "Please choose a Task Type...")
            }

        ' Enum values with an empty readable label are left out, so they never appear in the
        ' combo.
        For Each jobType In [Enum].GetValues(GetType(Model.UpdateOperationDTO.JobTypeEnum)).Cast(Of Model.UpdateOperationDTO.JobTypeEnum)() _
            .Where(Function(value) ConfigHumanReadable.JobTypeHumanReadable(value) <> "").ToList()

            source.Add(New KeyValuePair(Of Model.UpdateOperationDTO.JobTypeEnum, String)(jobType, ConfigHumanReadable.JobTypeHumanReadable(jobType)))

        Next

        ' set the current value
        Dim jobTypeSelectedValue = [Enum].Parse(GetType(Model.UpdateOperationDTO.JobTypeEnum), editingOperation.JobType)

        ' Bind the data
        TaskTypeCombo.DataSource = source

        ' The selection is set only after binding, so the parsed enum can match a Key in the bound
        ' list.
        TaskTypeCombo.SelectedValue = jobTypeSelectedValue
    End Sub


    Private Sub IsForm_Validate() Implements IsForm.Validate
        formValidatorMain.clearValidationErrors()

        ' SelectedIndex 0 is the placeholder entry.
        If TaskTypeCombo.SelectedIndex = 0 Then
            formValidatorMain.addValidationError("Please select a Task type", TaskTypeGroupBox, 12)
        End If

        If FormValidation.isInputEmpty(OperationNameInput.Text) Then
            formValidatorMain.addValidationError("Please enter an Task name", OperationNameGroupBox, 12)
        End If
    End Sub

    Public Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus
        Return formValidatorMain.isDirty
    End Function

    Public Function Serialize() As Object Implements IsForm.Serialize
        ' _Version is copied unchanged from the loaded operation, and JobType is the Key of the
        ' chosen entry.
        Dim dto = New Model.UpdateOperationDTO(name:=Me.OperationNameInput.Text) With {
            ._Version = Me.editingOperation._Version,
            .JobType = TaskTypeCombo.SelectedValue
        }

        Return dto

    End Function

    Public Function Save() As Boolean Implements IsForm.Save
        ' Validation refreshes the validator's errors first, so isValid reflects the current
        ' inputs before anything is serialized or sent.
        IsForm_Validate()

        If Not formValidatorMain.isValid Then
            Return False
        End If

        Dim UpdateOperationDTO As Model.UpdateOperationDTO = Serialize()

        Dim user = CoreSecurity.LoggedInUserContext()

        ' The update succeeds only if the wrapped request's result reports isSuccessful.
        Dim res = ExceptionHandling.HandleRequest(
            Function() BlackBoxAPI.operationControllerApi.UpdateOperation(user.Group.Id, editingOperation.Id, UpdateOperationDTO),
            Nothing, True, True
        )

        If Not res.isSuccessful Then
            Return False
        End If

        Return True
    End Function

    Public Function Delete() As Boolean Implements IsDeleteableForm.Delete
        ' Answering No returns False before any request is made.
        If MessageBox.Show("You are about to delete a task type. This action cannot be undone. Are you sure you want to delete the task?", "Warning", MessageBoxButtons.YesNo) = DialogResult.No Then
            Return False
        End If

        Dim user = CoreSecurity.LoggedInUserContext()

        ' The operation's Id and version go in the body, and the Id is also passed as an argument.
        Dim deleteDTO = New Model.DeleteOperationDTO() With {
            .Id = Me.editingOperation.Id,
            ._Version = Me.editingOperation._Version
        }

        Dim res = ExceptionHandling.HandleRequest(
            Function() BlackBoxAPI.operationControllerApi.DeleteOperation(user.Group.Id, editingOperation.Id, deleteDTO),
            Nothing, True, True
        )

        If Not res.isSuccessful Then
            Return False
        End If

        Return True

    End Function


End Class
