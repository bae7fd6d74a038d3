' Collects a task type and an operation name, checks both, and submits them as a new operation for
' the logged-in user's group. On load, the task-type combo gets a placeholder at index 0, followed
' by each job type that has a non-empty readable label. Save validates first and stops if any
' error was recorded. Otherwise it builds a NewOperationDTO through Serialize, sends it through
' ExceptionHandling.HandleRequest, and returns that request's success flag.
Imports Alriria.BlackBoxAPI.Client.Model

Public Class AddOperationForm
	Implements IsForm

	Dim formValidatorMain As FormValidation
	Public Sub New()
		' This call is required by the designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.
		formValidatorMain = New FormValidation(Me.MainLayoutPanel)

	End Sub
	Private Sub AddProductForm_Load(sender As Object, e As EventArgs) Handles Me.Load

		PopulateTaskType()

	End Sub

	Private Sub PopulateTaskType()


		TaskTypeCombo.DisplayMember = "Value"
		TaskTypeCombo.ValueMember = "Key"
		Dim resourceTypes = New List(Of KeyValuePair(Of Global.Alriria.BlackBoxAPI.Client.Model.NewOperationDTO.JobTypeEnum, String))
		' The placeholder is keyed by enum value 0. Validation rejects it by its position (index
		' 0), not by this key.
		resourceTypes.Add(New KeyValuePair(Of Global.Alriria.BlackBoxAPI.Client.Model.NewOperationDTO.JobTypeEnum, String)(0, "Please choose a Task Type..."))
		Dim vals As Global.Alriria.BlackBoxAPI.Client.Model.NewOperationDTO.JobTypeEnum() = System.Enum.GetValues(GetType(Global.Alriria.BlackBoxAPI.Client.Model.NewOperationDTO.JobTypeEnum))
		' Job types whose readable label is an empty string are left out of the combo.
		vals.Where(Function(jobType) ConfigHumanReadable.JobTypeHumanReadable(jobType) <> "").ToList().ForEach(Sub(jobType) resourceTypes.Add(New KeyValuePair(Of Global.Alriria.BlackBoxAPI.Client.Model.NewOperationDTO.JobTypeEnum, String)(jobType, ConfigHumanReadable.JobTypeHumanReadable(jobType))))

		TaskTypeCombo.DataSource = resourceTypes
		' Starting on the placeholder forces the user to pick a type before Save will pass
		' validation.
		TaskTypeCombo.SelectedIndex = 0

	End Sub
	Private Sub IsForm_Validate() Implements IsForm.Validate
		' Errors from any earlier Save attempt are cleared, so only the current problems are
		' shown.
		formValidatorMain.clearValidationErrors()

		If TaskTypeCombo.SelectedIndex = 0 Then formValidatorMain.addValidationError("Please select a Task type", Me.TaskTypeGroupBox, 12.0!)
		If FormValidation.isInputEmpty(Me.OperationNameInput.Text) Then formValidatorMain.addValidationError("Please enter an Task name", Me.OperationNameGroupBox, 12.0!)
	End Sub

	Public Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus
		Return formValidatorMain.isDirty
	End Function
	Public Function Serialize() As Object Implements IsForm.Serialize
		Dim loggedInUserContext = CoreSecurity.LoggedInUserContext
		Dim userToSerialize As New NewOperationDTO(0,
												   Nothing,
												   OperationNameInput.Text,
												   Nothing,
												   Nothing)

		With userToSerialize
			' Because ValueMember is "Key", SelectedValue is the enum half of the chosen pair.
			.JobType = Me.TaskTypeCombo.SelectedValue
			.GroupId = loggedInUserContext.Group.id
		End With

		Return userToSerialize

	End Function


	Public Function Save() As Boolean Implements IsForm.Save

		Dim formData As Object
		Dim loggedInUserContext As AppUserWithMoreDetailDTO

		IsForm_Validate()

		If Not (formValidatorMain.isValid()) Then Return False

		formData = Serialize()
		loggedInUserContext = CoreSecurity.LoggedInUserContext
		Dim successfulSave As Boolean = ExceptionHandling.HandleRequest(Of OperationDTO)(Function() BlackBoxAPI.operationControllerApi.AddOperation(loggedInUserContext.Group.Id, formData), Nothing, True, True).isSuccessful

		If Not successfulSave Then
			Return False
		End If

		Return True

	End Function

End Class
