''' <summary>
''' Collects a planting job's seed reference, seed variety, target rate and total amount for one
''' cropping field. The total is kept in step with the rate by multiplying the rate by the field's
''' crop area whenever the rate text parses. One of the init overloads must run first to supply the
''' field; the edit overload also fills the inputs from an existing job record and disables them.
''' Validate records errors through the shared FormValidation instance, which also supplies the
''' dirty status, and Serialize turns the current texts into a PlantingJob.
''' </summary>
Public Class PlantingJobFormPartial
    Implements IsForm

    Dim croppingField As CroppingField
    Public formValidatorMain As FormValidation
    Sub New()
        InitializeComponent()
        formValidatorMain = New FormValidation(mainLayoutPanel)
    End Sub


    Public Sub init(ByVal croppingField As CroppingField)
        Me.croppingField = croppingField
    End Sub

    'initialises form for edit 
    Public Sub init(ByVal croppingField As CroppingField, jobInfoRecord As JobInfo)
        ' The field is stored before populating because setting the rate text in populateInputs
        ' fires the rate handler, which reads the field's crop area.
        Me.croppingField = croppingField
        makeInputsReadOnly()
        populateInputs(jobInfoRecord)
    End Sub

    Public Sub resetForm()
        formValidatorMain.clearValidationErrors()
        SeedRefInput.Text = ""
        SeedVarietyInput.Text = ""
        TargetRateInput.Text = ""
        TotalAmountInput.Text = ""
    End Sub

    Private Sub populateInputs(ByVal jobInfo As JobInfo)
        SeedRefInput.Text = jobInfo.seedReference
        SeedVarietyInput.Text = jobInfo.seedVariety
        TargetRateInput.Text = Math.Round(jobInfo.seedRate, 2)
        ' Assigned after the rate so the record's stored total replaces the total the rate handler
        ' has just recalculated.
        TotalAmountInput.Text = Math.Round(jobInfo.seedTotal, 2)
    End Sub

    Private Sub makeInputsReadOnly()
        SeedRefInput.Enabled = False
        SeedVarietyInput.Enabled = False
        TargetRateInput.Enabled = False
        TotalAmountInput.Enabled = False
    End Sub

    Private Sub TargetRateInput_TextChanged(sender As Object, e As EventArgs) Handles TargetRateInput.TextChanged
        Dim textInput As String = TargetRateInput.Text
        Dim isNumeric As Double = 0

        ' Text that does not parse leaves the total unchanged.
        If Double.TryParse(textInput, isNumeric) Then
            Dim targetRate As Double = Double.Parse(textInput)
            ' For example, a crop area of 10 and a rate of 2.333 give a total of 23.33.
            Dim targetCalculation As Double = Math.Round(croppingField.cropArea * targetRate, 2)
            TotalAmountInput.Text = targetCalculation
        End If
    End Sub

    Public Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus
        Return formValidatorMain.isDirty
    End Function

    ''' <summary>
    ''' Both numeric texts are parsed as they stand, so Validate is expected to have accepted them
    ''' first.
    ''' </summary>
    Public Function Serialize() As Object Implements IsForm.Serialize
        Return New PlantingJob() With {
            .SeedReference = SeedRefInput.Text,
            .SeedVariety = SeedVarietyInput.Text,
            .TargetRate = Double.Parse(TargetRateInput.Text),
            .TotalAmount = Double.Parse(TotalAmountInput.Text)
        }
    End Function

    Public Function Save() As Boolean Implements IsForm.Save
        Return Nothing
    End Function

    Public Sub Validate() Implements IsForm.Validate
        formValidatorMain.clearValidationErrors()

        If FormValidation.isInputTooLong(SeedRefInput.Text, 50) Then
            formValidatorMain.addValidationError("Seed Reference can't be longer than 50 characters", SeedRefGroupBox, 12)
        End If

        If FormValidation.isInputTooLong(SeedVarietyInput.Text, 50) Then
            formValidatorMain.addValidationError("Seed Variety can't be longer than 50 characters", SeedVarietyGroupBox, 12)
        End If

        If TargetRateInput.Text = "" Then
            formValidatorMain.addValidationError("Please enter a value", TargetRateGroupBox, 12)
        ElseIf FormValidation.isInputNotInRange(TargetRateInput.Text, 0, 9999) OrElse FormValidation.isInputZero(TargetRateInput.Text) Then
            formValidatorMain.addValidationError("Please enter a valid value", TargetRateGroupBox, 12)
        End If

        If TotalAmountInput.Text = "" Then
            formValidatorMain.addValidationError("Please enter a value", TotalAmountGroupBox, 12)
        ElseIf Not Double.TryParse(TotalAmountInput.Text, Nothing) Then
            formValidatorMain.addValidationError("Please enter a valid value", TotalAmountGroupBox, 12)
        End If

    End Sub
End Class
