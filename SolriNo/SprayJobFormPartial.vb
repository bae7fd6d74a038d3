''' <summary>
''' Builds a spray job entry form: job-level water rate and spray quality, plus a list of spray
''' products, each with a target rate, total amount and reason. The first init overload starts a new
''' job by loading spray products from ProductWS and the full quality list. The second opens an
''' existing JobInfo: it removes the main panel, disables the job inputs and fills the product list
''' from the record. Save checks the product inputs through formValidatorMain, turns them into a
''' SprayProduct and appends it to sprayProducts, and the Add button then refreshes the object list.
''' Job inputs are checked separately by validateSprayInputs against every listed product's target
''' rate, and typing a target rate recomputes the total from the field's crop area.
''' </summary>
Public Class SprayJobFormPartial
    Implements IsForm
    ''' <summary>
    ''' Set only by init; TargetRateInput_TextChanged reads its cropArea, so the form must be
    ''' initialised before a target rate is typed.
    ''' </summary>
    Private croppingField As CroppingField
    Private formValidatorMain As FormValidation
    ''' <summary>
    ''' Bound to SprayLayoutPanel and filled only by validateSprayInputs, so job-level errors stay
    ''' apart from product errors in formValidatorMain.
    ''' </summary>
    Public sprayValidatorMain As FormValidation

    ''' <summary>
    ''' Backing list for SprayProductObjectList: Save appends to it, the delete button removes from
    ''' it, and edit-mode init fills it from the record.
    ''' </summary>
    Public sprayProducts As New List(Of SprayProduct)
    ''' <summary>
    ''' Chooses whether populateSprayQuality builds the full choice list or a single entry taken
    ''' from jobInfoRecord.
    ''' </summary>
    Private isEdit As Boolean = False
    Private jobInfoRecord As JobInfo


    Public Sub New()
        InitializeComponent()

        formValidatorMain = New FormValidation(mainLayoutPanel)
        sprayValidatorMain = New FormValidation(SprayLayoutPanel)

    End Sub
    Public Sub init(croppingField As CroppingField)
        Me.croppingField = croppingField

        populateProducts()
        populateSprayQuality()
    End Sub
    ''' <summary>
    ''' isEdit and jobInfoRecord are set before populateInputs, because populateSprayQuality reads
    ''' both to build its one-entry list from the stored record.
    ''' </summary>
    Public Sub init(croppingField As CroppingField, jobInfoRecord As JobInfo)
        Me.croppingField = croppingField
        Me.isEdit = True
        Me.jobInfoRecord = jobInfoRecord

        relocateObjectList()
        makeInputsReadOnly()
        populateInputs(jobInfoRecord)
        populateProducts(jobInfoRecord)
    End Sub
    ''' <summary>
    ''' Only the inputs and validation messages are reset; sprayProducts and the object list keep
    ''' their entries.
    ''' </summary>
    Public Sub resetForm()
        Me.formValidatorMain.clearValidationErrors()
        Me.sprayValidatorMain.clearValidationErrors()

        Me.WaterRateInput.Text = ""

        Me.SprayQualityComboBox.SelectedItem = Nothing

        Me.ProductComboBox.SelectedItem = Nothing
        Me.TargetRateInput.Text = ""
        Me.TotalAmountInput.Text = ""

        Me.ReasonInput.Text = ""


    End Sub
    ''' <summary>
    ''' Rates and totals are rounded to two decimals, so a stored rate of 12.3456 is shown as 12.35.
    ''' </summary>
    Private Sub populateProducts(jobInfoRecord As JobInfoWithProducts)
        For Each jobProduct In jobInfoRecord.jobProducts

            Dim sprayProduct As New SprayProduct
            sprayProduct.Product = jobProduct.product
            sprayProduct.TargetRate = Math.Round(jobProduct.rate, 2)
            sprayProduct.TotalAmount = Math.Round(jobProduct.total, 2)
            sprayProduct.Reason = jobProduct.reason
            sprayProduct.CanDelete = Nothing
            Me.sprayProducts.Add(sprayProduct)
        Next
        Me.SprayProductObjectList.SetObjects(Me.sprayProducts)
    End Sub

    Private Sub populateInputs(jobInfo As JobInfo)
        Me.WaterRateInput.Text = jobInfo.waterRate
        populateSprayQuality()
    End Sub

    Private Sub makeInputsReadOnly()
        Me.WaterRateInput.Enabled = False
        Me.SprayQualityComboBox.Enabled = False
    End Sub

    ''' <summary>
    ''' Removing mainLayoutPanel from the form's controls hides the product entry section; the spray
    ''' panel then docks at the top and the list at the bottom.
    ''' </summary>
    Private Sub relocateObjectList()
        Me.Controls.Remove(Me.mainLayoutPanel)

        Me.SprayLayoutPanel.Dock = DockStyle.Top
        Me.SprayProductObjectList.Dock = DockStyle.Bottom
    End Sub
    Private Sub populateProducts()
        ' Only products of the SPRAY type are offered.
        Dim products As List(Of Product) = ProductWS.GetProductsByType(RecordingWS.ProductTypes.SPRAY)


        Me.ProductComboBox.DisplayMember = "Value"
        Me.ProductComboBox.ValueMember = "Key"

        Dim productsList As New List(Of KeyValuePair(Of Product, String))

        ' Index 0 is a placeholder with a Nothing key; Validate treats SelectedIndex 0 or below as
        ' no product chosen.
        productsList.Add(New KeyValuePair(Of Product, String)(Nothing, "Please choose a Product..."))
        For Each product In products

            Dim pair As New KeyValuePair(Of Product, String)(product, product.name)
            productsList.Add(pair)
        Next


        Me.ProductComboBox.DataSource = productsList

        Me.ProductComboBox.SelectedIndex = 0
    End Sub

    Private Sub populateSprayQuality()
        Me.SprayQualityComboBox.DisplayMember = "Value"
        Me.SprayQualityComboBox.ValueMember = "Key"

        Dim SprayQualityPairs As New List(Of KeyValuePair(Of RecordingWS.JobSprayQuality, String))

        If isEdit Then
            ' In edit mode the list holds just the stored quality, so index 0 is the record's own
            ' value.
            SprayQualityPairs.Add(New KeyValuePair(Of RecordingWS.JobSprayQuality, String)(jobInfoRecord.sprayQuality, jobInfoRecord.sprayQualityValue))
        Else
            ' The first entry is a placeholder; validateSprayInputs rejects index 0, so its key is
            ' never accepted as a choice.
            SprayQualityPairs.Add(New KeyValuePair(Of RecordingWS.JobSprayQuality, String)(RecordingWS.JobSprayQuality.COURSE, "Please choose..."))
            SprayQualityPairs.Add(New KeyValuePair(Of RecordingWS.JobSprayQuality, String)(RecordingWS.JobSprayQuality.COURSE, "Coarse"))
            SprayQualityPairs.Add(New KeyValuePair(Of RecordingWS.JobSprayQuality, String)(RecordingWS.JobSprayQuality.COURSE_MEDIUM, "Coarse/Medium"))
            SprayQualityPairs.Add(New KeyValuePair(Of RecordingWS.JobSprayQuality, String)(RecordingWS.JobSprayQuality.MEDIUM, "Medium"))
            SprayQualityPairs.Add(New KeyValuePair(Of RecordingWS.JobSprayQuality, String)(RecordingWS.JobSprayQuality.MEDIUM_FINE, "Medium/Fine"))
            SprayQualityPairs.Add(New KeyValuePair(Of RecordingWS.JobSprayQuality, String)(RecordingWS.JobSprayQuality.FINE, "Fine"))
        End If

        Me.SprayQualityComboBox.DataSource = SprayQualityPairs


        Me.SprayQualityComboBox.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Dirty status comes only from the product-entry validator, not from sprayValidatorMain.
    ''' </summary>
    Public Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus
        Return formValidatorMain.isDirty
    End Function

    ''' <summary>
    ''' Double.Parse throws on non-numeric text, so this relies on Validate having passed first, as
    ''' Save ensures.
    ''' </summary>
    Public Function Serialize() As Object Implements IsForm.Serialize
        Dim sprayProduct As New SprayProduct

        sprayProduct.Product = Me.ProductComboBox.SelectedValue
        sprayProduct.TargetRate = Double.Parse(TargetRateInput.Text)
        sprayProduct.TotalAmount = Double.Parse(TotalAmountInput.Text)
        sprayProduct.Reason = Me.ReasonInput.Text

        Return sprayProduct

    End Function
    Public Function SerializeSprayInputs() As SprayInputs

        Dim sprayInputs As New SprayInputs

        ' Double.Parse throws if the water rate is blank or not a number, so callers depend on the
        ' water rate having been checked beforehand.
        sprayInputs.waterRate = Double.Parse(WaterRateInput.Text)
        sprayInputs.sprayQuality = Me.SprayQualityComboBox.SelectedValue

        Return sprayInputs

    End Function

    ''' <summary>
    ''' No duplicate check: saving the same product twice adds two entries, and the inputs are not
    ''' cleared afterwards.
    ''' </summary>
    Public Function Save() As Boolean Implements IsForm.Save
        Validate()

        If Not formValidatorMain.isValid() Then
            Return False
        End If

        Dim sprayProduct As SprayProduct = Serialize()
        sprayProducts.Add(sprayProduct)

        Return True

    End Function

    ''' <summary>
    ''' Checks run in order: empty, outside 20–500, then any listed product whose target rate
    ''' exceeds the water rate. For example, a water rate of 100 with a listed target rate of 150
    ''' gives the third error.
    ''' </summary>
    Public Sub validateSprayInputs()
        sprayValidatorMain.clearValidationErrors()

        If Me.WaterRateInput.Text = "" Then
            sprayValidatorMain.addValidationError("Please enter a value", WaterRateGroupBox, 12)
        Else
            If FormValidation.isInputNotInRange(Me.WaterRateInput.Text, 20, 500) Then
                sprayValidatorMain.addValidationError("Please enter a rate between 20 and 500", WaterRateGroupBox, 12)
            ElseIf hasGreaterTargetRate(Double.Parse(WaterRateInput.Text)) Then
                sprayValidatorMain.addValidationError("No Target Rate can be greater than Water Rate", WaterRateGroupBox, 12)
            End If
        End If

        ' Index 0 is the placeholder (or, in edit mode, the only entry), so any index of 0 or
        ' below counts as no selection.
        If SprayQualityComboBox.SelectedIndex <= 0 Then
            sprayValidatorMain.addValidationError("Please select a Spray quality", Me.SprayQualityGroupBox, 12)
        End If
    End Sub

    ''' <summary>
    ''' List.Find returns the first product whose rate is above waterRate, or Nothing when none is.
    ''' </summary>
    Private Function hasGreaterTargetRate(waterRate As Double)
        Dim greaterRate As SprayProduct = sprayProducts.Find(Function(sprayProduct) sprayProduct.TargetRate > waterRate)

        If Not greaterRate Is Nothing Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Errors are cleared and rebuilt on each call. The target rate check compares against the
    ''' water rate, so a missing or non-numeric water rate gives its own message instead of a
    ''' comparison.
    ''' </summary>
    Public Sub Validate() Implements IsForm.Validate
        formValidatorMain.clearValidationErrors()

        'Products Applied

        If Me.ProductComboBox.SelectedIndex <= 0 Then
            formValidatorMain.addValidationError("Please select a product", Me.ProductGroupBox, 12)
        ElseIf Not Me.ProductComboBox.SelectedValue.productType = RecordingWS.ProductTypes.SPRAY Then
            formValidatorMain.addValidationError("Please select a fertiliser product", Me.ProductGroupBox, 12)
        End If

        'Target Rate
        If Me.TargetRateInput.Text = "" Then
            formValidatorMain.addValidationError("Please enter a value", Me.TargetRateGroupBox, 12)
        Else
            Dim outDoub As Double = 0
            Dim isNumeric As Boolean = Double.TryParse(WaterRateInput.Text, outDoub)
            If Not isNumeric Then
                formValidatorMain.addValidationError("Please provide a valid Water Rate first", Me.TargetRateGroupBox, 12)
            Else
                If FormValidation.isInputTooLarge(TargetRateInput.Text, Double.Parse(WaterRateInput.Text)) Then
                    formValidatorMain.addValidationError("Target Rate can't be greater than Water Rate", Me.TargetRateGroupBox, 12)
                End If
            End If

        End If

        If Me.TotalAmountInput.Text = "" Then
            formValidatorMain.addValidationError("Please enter a value", Me.TotalAmountGroupBox, 12)
        Else
            Dim outDoub As Double = 0
            Dim isNumeric As Boolean = Double.TryParse(TotalAmountInput.Text, outDoub)
            If Not isNumeric Then
                formValidatorMain.addValidationError("Please enter a valid value", Me.TotalAmountGroupBox, 12)
            End If
        End If

        ' The reason is optional but is capped at 100 characters.
        If FormValidation.isInputTooLong(ReasonInput.Text, 100) Then
            formValidatorMain.addValidationError("Reason can only be 100 characters long", Me.ReasonGroupBox, 12)
        End If
    End Sub


    ''' <summary>
    ''' The list is refreshed only when Save succeeds, so a failed validation leaves it unchanged
    ''' and shows the errors.
    ''' </summary>
    Private Sub AddButton_Click(sender As Object, e As EventArgs) Handles AddButton.Click
        If Save() Then
            Me.SprayProductObjectList.SetObjects(Me.sprayProducts)
        End If
    End Sub

    Private Sub FertiliserProducts_ButtonClick(sender As Object, e As BrightIdeasSoftware.CellClickEventArgs) Handles SprayProductObjectList.ButtonClick

        ' Only a button in the CanDelete column deletes a row, and only after the user confirms
        ' with Yes.
        If e.Column.AspectName.Equals("CanDelete") Then
            If MsgBox("Are you sure you want to delete the product with name: " + e.Model.Product.Name + "?", MsgBoxStyle.YesNo, "Delete") = MsgBoxResult.Yes Then
                Dim modelHolder As Object = e.Model
                ' e.Model is the row's SprayProduct, so Remove takes that object out of the
                ' backing list before the view is reset.
                sprayProducts.Remove(modelHolder)

                Me.SprayProductObjectList.SetObjects(Me.sprayProducts)
            End If
        End If

    End Sub


    ''' <summary>
    ''' Non-numeric text leaves the total unchanged. Otherwise total = cropArea × target rate,
    ''' rounded to two decimals: a crop area of 4.2 with a target rate of 1.5 gives 6.3.
    ''' </summary>
    Private Sub TargetRateInput_TextChanged(sender As Object, e As EventArgs) Handles TargetRateInput.TextChanged
        Dim targetRateText As String = Me.TargetRateInput.Text
        Dim outDoub As Double = 0
        Dim isNumeric As Boolean = Double.TryParse(targetRateText, outDoub)

        If isNumeric Then
            Dim targetRate As Double = Double.Parse(targetRateText)

            Dim totalAmount As Double = Math.Round(croppingField.cropArea * targetRate, 2)

            TotalAmountInput.Text = totalAmount
        End If

    End Sub



End Class
