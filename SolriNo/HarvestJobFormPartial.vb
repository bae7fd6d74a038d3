''' <summary>
''' Shows a cropping field's crop name and takes a harvest yield and total amount, recomputing the
''' total as field area times yield whenever the yield text parses as a number. One of the init
''' overloads must run first, since populateCrop and the yield handler both read croppingField. The
''' two-argument init shows an existing job's rounded values with the inputs disabled. Validate
''' records errors through the shared FormValidation object, Serialize parses both texts into a
''' HarvestJob, and Save returns False.
''' </summary>
Public Class HarvestJobFormPartial

    Implements IsForm


    Dim croppingField As CroppingField
    Public formValidatorMain As FormValidation  ' Declare the form validation object

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        formValidatorMain = New FormValidation(mainLayoutPanel)

    End Sub

    Public Sub init(croppingField As CroppingField)
        Me.croppingField = croppingField
        populateCrop()
    End Sub

    ''' <summary>
    ''' Inputs are disabled before the values are filled, so a stored job is shown but cannot be
    ''' edited.
    ''' </summary>
    Public Sub init(croppingField As CroppingField, jobInfoRecord As JobInfo)
        Me.croppingField = croppingField
        populateCrop()
        makeInputsReadOnly()
        populateInputs(jobInfoRecord)
    End Sub

    Public Sub resetForm()
        formValidatorMain.clearValidationErrors()
        YieldInput.Text = ""
        TotalAmountInput.Text = ""
    End Sub

    Private Sub populateInputs(jobInfoRecord As JobInfo)
        ' Yield is set before total because setting yield fires YieldInput_TextChanged, which
        ' overwrites the total with area times yield, and the next line then puts back the stored
        ' total.
        YieldInput.Text = Math.Round(jobInfoRecord.harvestYield, 2)
        TotalAmountInput.Text = Math.Round(jobInfoRecord.harvestTotal, 2)
    End Sub
    Private Sub makeInputsReadOnly()
        YieldInput.Enabled = False
        TotalAmountInput.Enabled = False
    End Sub

    Private Sub populateCrop()
        CropInput.Text = croppingField.crop.cropName
    End Sub

    Public Sub Validate() Implements IsForm.Validate
        formValidatorMain.clearValidationErrors()
        ' The empty check comes first, so each box gets at most one error.
        If YieldInput.Text = "" Then
            formValidatorMain.addValidationError("Please enter a value", YieldGroupBox, 12)
        ElseIf FormValidation.isInputNotInRange(YieldInput.Text, 0, 9999) Then
            formValidatorMain.addValidationError("Please enter a valid value", YieldGroupBox, 12)
        End If

        If TotalAmountInput.Text = "" Then
            formValidatorMain.addValidationError("Please enter a value", TotalAmountGroupBox, 12)
        ElseIf FormValidation.isInputNotInRange(TotalAmountInput.Text, 0, 9999) Then
            formValidatorMain.addValidationError("Please enter a valid value", TotalAmountGroupBox, 12)
        End If
    End Sub

    Public Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus
        Return formValidatorMain.isDirty
    End Function

    Public Function Serialize() As Object Implements IsForm.Serialize
        Dim output As HarvestJob = New HarvestJob()

        ' Double.Parse throws a FormatException on empty or non-numeric text.
        output.Yield = Double.Parse(YieldInput.Text)
        output.TotalAmount = Double.Parse(TotalAmountInput.Text)

        Return output
    End Function

    Public Function Save() As Boolean Implements IsForm.Save
        Return False
    End Function


    Private Sub YieldInput_TextChanged(sender As Object, e As EventArgs) Handles YieldInput.TextChanged
        Dim valueEntered As String = YieldInput.Text
        Dim min As Double = 0
        ' Check params.
        If Double.TryParse(valueEntered, min) Then
            Dim yieldAmount As Double = Double.Parse(valueEntered)
            ' For example, an area of 2 and a yield of 1.5 give a total of 3.
            Dim calculatedValue As Double = Math.Round(croppingField.cropArea * yieldAmount, 2)
            TotalAmountInput.Text = calculatedValue
        End If
    End Sub
End Class
