''' <summary>
''' A user control that records one farm job against a cropping field, either adding a new job or
''' editing an existing one depending on which constructor ran. The edit constructor loads the
''' stored record first, so the Load handler can fill the dropdowns, area, radio buttons and text
''' inputs from it, while the add path starts from placeholders and the field's area. Picking a job
''' type adds one of four reusable sub forms (fertiliser/organic products, planting, spray or
''' harvest) to row 2 of the main layout panel and removes and resets the others. Save validates,
''' serializes into a RecordingWS DTO and sends it through JobRecordingWS: add mode carries products
''' and job-specific values, edit mode sends only the general job fields, and Delete removes the
''' loaded record after confirmation.
''' </summary>
Public Class JobInfoForm
    Inherits UserControl
    Implements IsForm
    Implements IsDeleteableForm

    ''' <summary>
    ''' Collects validation errors for controls inside MainLayoutPanel; both validators clear it
    ''' first, the save paths read isValid from it and getDirtyStatus reads isDirty.
    ''' </summary>
    Private formValidatorMain As FormValidation
    ''' <summary>
    ''' The field the job belongs to: its cropArea caps and seeds the area covered, and its guid
    ''' addresses the add and update calls.
    ''' </summary>
    Private croppingField As CroppingField
    ''' <summary>
    ''' The four sub forms are built once per control and reused; the job type handler adds the
    ''' chosen one to the layout and removes and resets the rest, so entered products or values last
    ''' only while their type stays selected.
    ''' </summary>
    Private fertiliserProductForm As FertiliserProductFormPartial = New FertiliserProductFormPartial()
    Private plantingForm As PlantingJobFormPartial = New PlantingJobFormPartial()
    Private sprayingForm As SprayJobFormPartial = New SprayJobFormPartial()
    Private harvestingForm As HarvestJobFormPartial = New HarvestJobFormPartial()
    ''' <summary>
    ''' Set only by the edit constructor; it decides which path Save, the Load handler and each
    ''' builder take.
    ''' </summary>
    Private isEdit As Boolean = False
    ''' <summary>
    ''' Stays Nothing in add mode; every read of it sits behind an isEdit check except Delete, which
    ''' therefore needs the edit constructor to have run.
    ''' </summary>
    Private jobInfoRecord As JobInfoWithProducts = Nothing

    'Constructor for ADD JOB INFO
    Public Sub New(croppingField As CroppingField)
        ' This call is required by the designer.
        InitializeComponent()

        'Make this window Dock in the center
        Me.Anchor = (AnchorStyles.Top)

        ' Add any initialization after the InitializeComponent() call.
        Me.croppingField = croppingField
        ' Created in both constructors because the job type handler, both validators and
        ' getDirtyStatus all use it.
        Me.formValidatorMain = New FormValidation(MainLayoutPanel)
    End Sub

    'Constructor for EDIT JOB INFO
    Public Sub New(croppingField As CroppingField, jobRecordId As Long)
        ' This call is required by the designer.
        InitializeComponent()

        'Make this window Dock in the center
        Me.Anchor = (AnchorStyles.Top)

        ' Add any initialization after the InitializeComponent() call.
        Me.croppingField = croppingField
        Me.formValidatorMain = New FormValidation(MainLayoutPanel)
        ' Set before the record is fetched and before Load, because the Load handler, the builders
        ' and the job type handler all branch on it.
        Me.isEdit = True

        ' Fetching in the constructor means jobInfoRecord is present before the Load handler runs
        ' the builders that read it.
        getJobInfo(jobRecordId)

        ' The planned/completed status cannot be changed when editing, and the update DTO has no
        ' status field.
        makeInputsReadOnly()
    End Sub

    'Funcs needed to populate data in EDIT MODE

    Private Sub AddJobInfo_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Order matters: the job type list is bound first, the two BBCoreWSHelper update calls run
        ' before the operator and vehicle builders read CustomerData, and populateInputs runs last
        ' for the plain inputs.
        buildJobTypeDropDown()
        initPlannedRadio()
        BBCoreWSHelper.UpdateListOfOperators()
        BBCoreWSHelper.UpdateListOfVehicles()
        buildOperatorDropDown()
        buildVehicleDropDown()
        buildImplementDropDown()
        buildWindDirectionDropDown()
        setAreaCovered()

        If isEdit Then
            ' Only the date, growth stage, weather and note inputs are filled here; dropdowns,
            ' radio buttons, area and sub type are set by their own builders and handlers.
            populateInputs()
        End If
    End Sub

    Private Sub populateInputs()
        ' Only endDate is loaded because the form has a single date picker and both serializers
        ' write its value to StartOfJob and EndOfJob.
        Me.DatePicker.Value = Me.jobInfoRecord.endDate
        Me.GrowthStage.Text = Me.jobInfoRecord.growthStage
        Me.WindSpeed.Text = Me.jobInfoRecord.windSpeed
        Me.Temperature.Text = Me.jobInfoRecord.temperature
        Me.Humidity.Text = Me.jobInfoRecord.humidity
        Me.NoteTextBox.Text = Me.jobInfoRecord.notes
    End Sub

    Private Sub makeInputsReadOnly()
        ' Only the two status radio buttons are disabled here; the job type combo and sub type box
        ' are locked in buildJobTypeDropDown and showSubType.
        Me.PlanRadioButton.Enabled = False
        Me.CompletedRadioButton.Enabled = False
    End Sub

    Private Sub getJobInfo(jobRecordId As Long)
        ' DirectCast throws InvalidCastException if the service returns an object of a different
        ' type, so that failure surfaces in the edit constructor.
        Me.jobInfoRecord = DirectCast(JobRecordingWS.GetJobRecordingById(jobRecordId), JobInfoWithProducts)
    End Sub

    'Validation Funcs needed for EDIT and ADD
    Private Sub validatorForEdit()
        ' Same checks as IsForm_Validate minus the job type, product and sub type rules, since
        ' those inputs are locked when editing; clearing first stops errors from an earlier
        ' attempt blocking this one.
        Me.formValidatorMain.clearValidationErrors()

        ' Which date rule applies depends only on the Completed radio button; a job with neither
        ' button checked is handled as planned.
        If Me.CompletedRadioButton.Checked AndAlso FormValidation.isDateGreaterThan(Date.Now, Me.DatePicker.Value) Then
            Me.formValidatorMain.addValidationError("A completed job can not have a future date", Me.DateGroupBox, 12)
        ElseIf Me.CompletedRadioButton.Checked = False AndAlso FormValidation.isDateGreaterThan(Me.DatePicker.Value, Date.Now) Then
            Me.formValidatorMain.addValidationError("A planned job can not have a past date", Me.DateGroupBox, 12)
        End If

        ' The three area checks chain with ElseIf, so only the first failure is reported: blank,
        ' then not a decimal, then over the field size. With cropArea 12.34, input 12.5 gives the
        ' size error and "abc" gives only the decimal error.
        If Me.AreaCoveredTextBox.Text = "" Then
            Me.formValidatorMain.addValidationError("Please provide a value", Me.AreaCoveredGroupBox, 12)
        ElseIf Double.TryParse(Me.AreaCoveredTextBox.Text, New Double) = False Then
            Me.formValidatorMain.addValidationError("Please provide a valid decimal value", Me.AreaCoveredGroupBox, 12)
        ElseIf CSng(Double.Parse(Me.AreaCoveredTextBox.Text)) > Me.croppingField.cropArea Then
            Me.formValidatorMain.addValidationError("Area covered can't be larger than the cropping field", Me.AreaCoveredGroupBox, 12)
        End If

        ' Index 0 is the "Please choose..." entry added by buildOperatorDropDown, and a Nothing
        ' SelectedItem covers no selection at all; operator is the only required dropdown.
        If Me.OperatorComboBox.SelectedIndex = 0 Or Me.OperatorComboBox.SelectedItem Is Nothing Then
            Me.formValidatorMain.addValidationError("Please select an operator", Me.OperatorNameGroupBox, 12)
        End If

        ' Weather inputs are optional: blank text skips the check and only text that IsNumeric
        ' rejects is reported.
        If Me.WindSpeed.Text <> "" AndAlso Not IsNumeric(Me.WindSpeed.Text) Then
            Me.formValidatorMain.addValidationError("Please enter a valid wind speed", Me.WindSpeedGroupBox, 12)
        End If

        If Me.Temperature.Text <> "" AndAlso Not IsNumeric(Me.Temperature.Text) Then
            Me.formValidatorMain.addValidationError("Please enter a valid Temperature", Me.TemperatureGroupBox, 12)
        End If

        If Me.Humidity.Text <> "" Then
            If Not IsNumeric(Me.Humidity.Text) Then
                Me.formValidatorMain.addValidationError("Please enter a valid Humidity", Me.HumidityGroupBox, 12)
            ElseIf CType(Me.Humidity.Text, Double) < 0 OrElse CType(Me.Humidity.Text, Double) > 100 Then
                Me.formValidatorMain.addValidationError("Please enter a valid Percent value", Me.HumidityGroupBox, 12)
            End If
        End If
    End Sub

    'Validation Funcs needed for ADD only
    Private Sub IsForm_Validate() Implements IsForm.Validate

        Me.formValidatorMain.clearValidationErrors()

        ' Index 0 is the placeholder with key 0. Product presence is checked only for the three
        ' product job types, and only one branch of this chain can fire.
        If Me.JobTypeCombo.SelectedIndex = 0 Then
            Me.formValidatorMain.addValidationError("Please select a Job Type", Me.JobTypeGroupBox, 12)
        ElseIf Me.JobTypeCombo.SelectedValue = JobTypeValue.FERTILISER_APPLICATION AndAlso Me.fertiliserProductForm.fertiliserProducts.Count < 1 Then
            Me.formValidatorMain.addValidationError("Please add a product for a Fertiliser Application job", Me.JobTypeGroupBox, 12)
        ElseIf Me.JobTypeCombo.SelectedValue = JobTypeValue.ORGANIC_APPLICATION AndAlso Me.fertiliserProductForm.fertiliserProducts.Count < 1 Then
            Me.formValidatorMain.addValidationError("Please add a product for an Organic Application job", Me.JobTypeGroupBox, 12)
        ElseIf Me.JobTypeCombo.SelectedValue = JobTypeValue.SPRAY_APPLICATION AndAlso Me.sprayingForm.sprayProducts.Count < 1 Then
            Me.formValidatorMain.addValidationError("Please add a product for a Spray Application job", Me.JobTypeGroupBox, 12)
        End If

        ' A separate If, so the sub type error can appear alongside date or area errors; choosing
        ' Other requires a non-empty sub type.
        If Me.JobTypeCombo.SelectedValue = JobTypeValue.OTHER AndAlso Me.JobSubType.Text = "" Then
            Me.formValidatorMain.addValidationError("Please enter a sub Type", Me.JobSubTypeGroupBox, 12)
        End If

        If Me.CompletedRadioButton.Checked AndAlso FormValidation.isDateGreaterThan(Date.Now, Me.DatePicker.Value) Then
            Me.formValidatorMain.addValidationError("A completed job can not have a future date", Me.DateGroupBox, 12)
        ElseIf Me.CompletedRadioButton.Checked = False AndAlso FormValidation.isDateGreaterThan(Me.DatePicker.Value, Date.Now) Then
            Me.formValidatorMain.addValidationError("A planned job can not have a past date", Me.DateGroupBox, 12)
        End If

        If Me.AreaCoveredTextBox.Text = "" Then
            Me.formValidatorMain.addValidationError("Please provide a value", Me.AreaCoveredGroupBox, 12)
        ElseIf Double.TryParse(Me.AreaCoveredTextBox.Text, New Double) = False Then
            Me.formValidatorMain.addValidationError("Please provide a valid decimal value", Me.AreaCoveredGroupBox, 12)
        ElseIf CSng(Double.Parse(Me.AreaCoveredTextBox.Text)) > Me.croppingField.cropArea Then
            Me.formValidatorMain.addValidationError("Area covered can't be larger than the cropping field", Me.AreaCoveredGroupBox, 12)
        End If

        If Me.OperatorComboBox.SelectedIndex = 0 Or Me.OperatorComboBox.SelectedItem Is Nothing Then
            Me.formValidatorMain.addValidationError("Please select an operator", Me.OperatorNameGroupBox, 12)
        End If

        If Me.WindSpeed.Text <> "" AndAlso Not IsNumeric(Me.WindSpeed.Text) Then
            Me.formValidatorMain.addValidationError("Please enter a valid wind speed", Me.WindSpeedGroupBox, 12)
        End If

        If Me.Temperature.Text <> "" AndAlso Not IsNumeric(Me.Temperature.Text) Then
            Me.formValidatorMain.addValidationError("Please enter a valid Temperature", Me.TemperatureGroupBox, 12)
        End If

        If Me.Humidity.Text <> "" Then
            If Not IsNumeric(Me.Humidity.Text) Then
                Me.formValidatorMain.addValidationError("Please enter a valid Humidity", Me.HumidityGroupBox, 12)
            ElseIf CType(Me.Humidity.Text, Double) < 0 OrElse CType(Me.Humidity.Text, Double) > 100 Then
                Me.formValidatorMain.addValidationError("Please enter a valid Percent value", Me.HumidityGroupBox, 12)
            End If
        End If
    End Sub

    'Serialize data - EDIT
    Private Function SerializeForEdit() As RecordingWS.UpdateJobInfoDTO
        ' This local DTO shadows the field of the same name, so Me.jobInfoRecord still means the
        ' loaded record that supplies the ids. Blank or unparseable weather text becomes 0,
        ' placeholder selections send "", and WindDirection is the combo index that
        ' buildWindDirectionDropDown restores.
        Dim jobInfoRecord As New RecordingWS.UpdateJobInfoDTO() With {
            .JobInfoId = Me.jobInfoRecord.id,
            .JobListId = Me.jobInfoRecord.jobId,
            .StartOfJob = Me.DatePicker.Value,
            .EndOfJob = Me.DatePicker.Value,
            .AreaCovered = Double.Parse(Me.AreaCoveredTextBox.Text),
            .OperatorName = If(Me.OperatorComboBox.SelectedIndex <> 0, Me.OperatorComboBox.SelectedItem, ""),
            .Vehicle = If(Me.VehicleComboBox.SelectedIndex <> 0, Me.VehicleComboBox.Text, ""),
            .Implement = If(Me.ImplementComboBox.SelectedIndex <> 0, Me.ImplementComboBox.Text, ""),
            .GrowthStage = Me.GrowthStage.Text,
            .WindSpeed = If(Single.TryParse(Me.WindSpeed.Text, New Single()), Single.Parse(Me.WindSpeed.Text), 0),
            .WindDirection = Me.WindDirectionComboBox.SelectedIndex,
            .Temperature = If(Single.TryParse(Me.Temperature.Text, New Single()), Single.Parse(Me.Temperature.Text), 0),
            .Humidity = If(Single.TryParse(Me.Humidity.Text, New Single()), Single.Parse(Me.Humidity.Text), 0),
            .Notes = Me.NoteTextBox.Text
        }

        Return jobInfoRecord
    End Function

    'Serialize Data - ADD
    Public Function Serialize() As Object Implements IsForm.Serialize
        ' JobStatus is 1 for Completed and 0 for Planned, SubJobType is sent only for Other, and
        ' the seed fields default to "" so non-planting jobs send empty strings. The blocks below
        ' add job-specific values; for job types without a block Products is left unset.
        Dim newJobRecord As New RecordingWS.NewJobInfoDTO() With {
            .JobTypeId = CType(Me.JobTypeCombo.SelectedValue, Long),
            .JobStatus = If(Me.CompletedRadioButton.Checked = True, 1, 0),
            .EndOfJob = Me.DatePicker.Value,
            .AreaCovered = Double.Parse(Me.AreaCoveredTextBox.Text),
            .OperatorName = If(Me.OperatorComboBox.SelectedIndex <> 0, Me.OperatorComboBox.SelectedItem, ""),
            .Vehicle = If(Me.VehicleComboBox.SelectedIndex <> 0, Me.VehicleComboBox.Text, ""),
            .Implement = If(Me.ImplementComboBox.SelectedIndex <> 0, Me.ImplementComboBox.Text, ""),
            .StartOfJob = Me.DatePicker.Value,
            .SubJobType = If(Me.JobTypeCombo.SelectedValue = JobTypeValue.OTHER, Me.JobSubType.Text, ""),
            .GrowthStage = Me.GrowthStage.Text,
            .WindSpeed = If(Single.TryParse(Me.WindSpeed.Text, New Single()), Single.Parse(Me.WindSpeed.Text), 0),
            .WindDirection = Me.WindDirectionComboBox.SelectedIndex,
            .Temperature = If(Single.TryParse(Me.Temperature.Text, New Single()), Single.Parse(Me.Temperature.Text), 0),
            .Humidity = If(Single.TryParse(Me.Humidity.Text, New Single()), Single.Parse(Me.Humidity.Text), 0),
            .Notes = Me.NoteTextBox.Text,
            .SeedReference = "",
            .SeedVariety = ""
        }
        'Organic/Chemical products are added here
        If Me.JobTypeCombo.SelectedValue = JobTypeValue.FERTILISER_APPLICATION Or
                Me.JobTypeCombo.SelectedValue = JobTypeValue.ORGANIC_APPLICATION Then
            ' Fertiliser and organic jobs share one product sub form; each product maps to a DTO
            ' with its target rate and total volume and an empty Reason, which only spray products
            ' carry.
            Dim ferts As List(Of FertiliserProduct) = Me.fertiliserProductForm.fertiliserProducts
            Dim products As New List(Of RecordingWS.NewJobProductDTO)
            For Each fert As FertiliserProduct In ferts
                Dim prod As New RecordingWS.NewJobProductDTO()
                prod.ProductId = fert.Product.id
                prod.Rate = fert.TargetRate
                prod.Total = fert.TotalVolume
                prod.Reason = ""
                products.Add(prod)
            Next
            newJobRecord.Products = products.ToArray()
        End If

        'Planting
        If Me.JobTypeCombo.SelectedValue = JobTypeValue.PLANTING Then
            ' Planting has no product list; its seed reference, variety, rate and total come from
            ' the planting sub form's Serialize result.
            Dim pj As PlantingJob = Me.plantingForm.Serialize()
            newJobRecord.SeedReference = pj.SeedReference
            newJobRecord.SeedVariety = pj.SeedVariety
            newJobRecord.SeedRate = pj.TargetRate
            newJobRecord.SeedTotal = pj.TotalAmount
        End If

        'Spraying
        If Me.JobTypeCombo.SelectedValue = JobTypeValue.SPRAY_APPLICATION Then
            ' Spray products keep their own Reason, and spray quality and water volume come from
            ' the separate spray inputs serialization.
            Dim sprays As List(Of SprayProduct) = Me.sprayingForm.sprayProducts
            Dim products As New List(Of RecordingWS.NewJobProductDTO)
            For Each spray As SprayProduct In sprays
                Dim prod As New RecordingWS.NewJobProductDTO() With {
                    .ProductId = spray.Product.id,
                    .Rate = spray.TargetRate,
                    .Total = spray.TotalAmount,
                    .Reason = spray.Reason
                }
                products.Add(prod)
            Next
            newJobRecord.Products = products.ToArray()
            Dim sj As SprayInputs = Me.sprayingForm.SerializeSprayInputs()
            newJobRecord.SprayQuality = sj.sprayQuality
            newJobRecord.WaterVolume = sj.waterRate
        End If

        'Harvest
        If Me.JobTypeCombo.SelectedValue = JobTypeValue.HARVESTING Then
            ' The harvest sub form's Serialize result is cast with DirectCast, so it must be a
            ' HarvestJob.
            Dim hj As HarvestJob = DirectCast(Me.harvestingForm.Serialize(), HarvestJob)
            newJobRecord.HarvestYield = hj.Yield
            newJobRecord.HarvestTotal = hj.TotalAmount
        End If

        Return newJobRecord
    End Function

    'Save Functs needed to update and persist changes
    Public Function Save() As Boolean Implements IsForm.Save
        ' isEdit is fixed by the constructor, so one control instance always takes the same save
        ' path.
        If Me.isEdit Then
            Return Me.saveForEdit()
        Else
            Return Me.saveForAdd()
        End If
    End Function

    'Save Job Info - EDIT
    Private Function saveForEdit() As Boolean
        ' When validation fails the errors stay on the form and False tells the caller nothing was
        ' saved.
        Me.validatorForEdit()

        If Not Me.formValidatorMain.isValid() Then
            Return False
        End If

        'Serialize
        Dim jobInfoRecord As RecordingWS.UpdateJobInfoDTO = Me.SerializeForEdit()

        'Save
        JobRecordingWS.UpdateJobRecord(Me.croppingField.guid, jobInfoRecord)
        ' True is returned once UpdateJobRecord returns; an exception from the call propagates to
        ' the caller of Save.
        Return True
    End Function

    'Delete Job Info - EDIT
    Public Function Delete() As Boolean Implements IsDeleteableForm.Delete
        ' Answering No returns False with nothing deleted; the job id and record id come from the
        ' record loaded by the edit constructor.
        If MessageBox.Show("You are about to delete a job record. This action cannot be undone. Are you sure you want to delete the job?", "Warning", MessageBoxButtons.YesNo) = DialogResult.No Then
            Return False
        End If
        JobRecordingWS.DeleteJobRecord(Me.jobInfoRecord.jobId, Me.jobInfoRecord.id)
        Return True
    End Function

    'Save Job Info - ADD
    Private Function saveForAdd() As Boolean
        ' Main form checks run first; planting, spray and harvest then combine both results, while
        ' fertiliser and organic rely on the product count check in IsForm_Validate. Only one
        ' block below can match the selected type, so isFormValid is reassigned at most once.
        IsForm_Validate()

        'Perform Basic Form Validations
        Dim isFormValid = Me.formValidatorMain.isValid()

        'Validate job specific inputs
        If Me.JobTypeCombo.SelectedValue = JobTypeValue.PLANTING Then
            ' The sub form's validation runs even when the main form already failed, so the user
            ' sees errors from both in one attempt.
            Me.plantingForm.Validate()
            isFormValid = Me.formValidatorMain.isValid() AndAlso Me.plantingForm.formValidatorMain.isValid()
        End If

        If Me.JobTypeCombo.SelectedValue = JobTypeValue.SPRAY_APPLICATION Then
            Me.sprayingForm.validateSprayInputs()
            isFormValid = Me.formValidatorMain.isValid() AndAlso Me.sprayingForm.sprayValidatorMain.isValid()
        End If

        If Me.JobTypeCombo.SelectedValue = JobTypeValue.HARVESTING Then
            Me.harvestingForm.Validate()
            isFormValid = Me.formValidatorMain.isValid() AndAlso Me.harvestingForm.formValidatorMain.isValid()
        End If

        'Check for invalid inputs
        If Not isFormValid Then
            Return False
        End If

        'Serialize
        Dim jobInfoRecord As Object = Me.Serialize()

        'Save
        JobRecordingWS.AddJobRecord(Me.croppingField.guid, CType(jobInfoRecord, RecordingWS.NewJobInfoDTO))
        Return True
    End Function

    'Populate Form Inputs

    Private Sub setAreaCovered()
        If isEdit Then
            ' The text shows at most two decimals, so 12.3412 is shown as 12.34. Add mode starts
            ' from the field area, rounded down to two decimals.
            AreaCoveredTextBox.Text = Math.Round(Me.jobInfoRecord.areaCovered, 2)
            Return
        End If

        ' CDec turns the Single area into a Decimal before scaling, so an area of 0.29 stays 0.29
        ' rather than dropping a cent through binary rounding in the multiply.
        AreaCoveredTextBox.Text = Math.Floor(CDec(Me.croppingField.cropArea) * 100) / 100
    End Sub

    'This function builds the DropDown list for Job Types
    Private Sub buildJobTypeDropDown()
        ' These name the KeyValuePair properties, so the list shows the label and SelectedValue
        ' returns the Long key compared with JobTypeValue elsewhere.
        JobTypeCombo.DisplayMember = "Value"
        JobTypeCombo.ValueMember = "Key"
        Dim comboSource As New List(Of KeyValuePair(Of Long, String))()

        If isEdit Then
            ' Edit mode lists only the stored type and disables the combo, so neither the job type
            ' nor its sub form can change.
            comboSource.Add(New KeyValuePair(Of Long, String)(CType(jobInfoRecord.jobType, Long), jobInfoRecord.jobTypeValue))
            JobTypeCombo.Enabled = False
        Else
            ' The placeholder has key 0 and sits at index 0, which IsForm_Validate rejects.
            comboSource.Add(New KeyValuePair(Of Long, String)(0, "Please choose a Job Type..."))
            comboSource.Add(New KeyValuePair(Of Long, String)(CLng(JobTypeValue.PLANTING), "Planting"))
            comboSource.Add(New KeyValuePair(Of Long, String)(CLng(JobTypeValue.FERTILISER_APPLICATION), "Fertiliser Application"))
            comboSource.Add(New KeyValuePair(Of Long, String)(CLng(JobTypeValue.ORGANIC_APPLICATION), "Organic Application"))
            comboSource.Add(New KeyValuePair(Of Long, String)(CLng(JobTypeValue.SPRAY_APPLICATION), "Spray Application"))
            comboSource.Add(New KeyValuePair(Of Long, String)(CLng(JobTypeValue.HARVESTING), "Harvesting"))
            comboSource.Add(New KeyValuePair(Of Long, String)(CLng(JobTypeValue.OTHER), "Other"))
        End If

        ' Binding and selecting index 0 sets the selected value that the job type handler reacts
        ' to, which is how the matching sub form, in edit mode the stored type's, is shown.
        JobTypeCombo.DataSource = comboSource
        JobTypeCombo.SelectedIndex = 0
    End Sub

    Private Sub initPlannedRadio()
        If isEdit Then
            'Checks for radio button value in EDIT mode
            Me.PlanRadioButton.Checked = (Me.jobInfoRecord.status = "Planned")
            Me.CompletedRadioButton.Checked = (Me.jobInfoRecord.status = "Completed")
        Else
            Me.PlanRadioButton.Checked = True
        End If
    End Sub

    'Operator 
    Private Sub buildOperatorDropDown()
        Me.OperatorComboBox.Items.Clear()
        ' Clearing before inserting keeps the placeholder at index 0, which validation and
        ' serialization treat as no choice.
        Me.OperatorComboBox.Items.Insert(0, "Please choose...")

        For Each operator_name As OperatorName In CustomerData.Operators
            Me.OperatorComboBox.Items.Add(operator_name.Name)
        Next

        'checks for operator value in EDIT mode
        If Me.isEdit AndAlso Me.jobInfoRecord.operatorName <> "" Then
            ' Selection is by the stored name string; an empty stored name falls back to the
            ' placeholder.
            Me.OperatorComboBox.SelectedItem = Me.jobInfoRecord.operatorName
        Else
            Me.OperatorComboBox.SelectedIndex = 0
        End If
    End Sub
    'Vehicle
    Private Sub buildVehicleDropDown()
        Me.VehicleComboBox.Items.Clear()
        Me.VehicleComboBox.Items.Insert(0, "Please choose...")

        For Each vehicleItem As Vehicle In CustomerData.Vehicles
            Me.VehicleComboBox.Items.Add(vehicleItem.Name)
        Next

        'checks for vehicle value in EDIT mode
        If Me.isEdit AndAlso Me.jobInfoRecord.vehicleName <> "" Then
            ' Same pattern as operators: matched by stored name, placeholder when none is stored.
            Me.VehicleComboBox.SelectedItem = Me.jobInfoRecord.vehicleName
        Else
            Me.VehicleComboBox.SelectedIndex = 0
        End If
    End Sub
    'Implement
    Private Sub buildImplementDropDown()
        Me.ImplementComboBox.Items.Clear()
        Me.ImplementComboBox.Items.Insert(0, "Please choose...")

        For Each implement_ As Implement In CustomerData.ImplementList
            Me.ImplementComboBox.Items.Add(implement_.Name)
        Next

        'checks for implement value in EDIT mode
        If Me.isEdit AndAlso Me.jobInfoRecord.implementName <> "" Then
            Me.ImplementComboBox.SelectedItem = Me.jobInfoRecord.implementName
        Else
            Me.ImplementComboBox.SelectedIndex = 0
        End If
    End Sub
    'WindDirection
    Private Sub buildWindDirectionDropDown()
        Me.WindDirectionComboBox.Items.Clear()
        Me.WindDirectionComboBox.Items.Insert(0, "Please choose...")
        ' The index is the stored value: 0 none, then 1 North clockwise to 8 North-West;
        ' reordering these entries changes the meaning of saved wind directions.
        Me.WindDirectionComboBox.Items.Insert(1, "North")
        Me.WindDirectionComboBox.Items.Insert(2, "North-East")
        Me.WindDirectionComboBox.Items.Insert(3, "East")
        Me.WindDirectionComboBox.Items.Insert(4, "South-East")
        Me.WindDirectionComboBox.Items.Insert(5, "South")
        Me.WindDirectionComboBox.Items.Insert(6, "South-West")
        Me.WindDirectionComboBox.Items.Insert(7, "West")
        Me.WindDirectionComboBox.Items.Insert(8, "North-West")

        'checks for wind direction in EDIT mode
        If (Me.isEdit) Then
            ' The stored windDirection is used directly as an index, so it has to lie between 0
            ' and 8 or setting SelectedIndex throws.
            Me.WindDirectionComboBox.SelectedIndex = jobInfoRecord.windDirection
        Else
            Me.WindDirectionComboBox.SelectedIndex = 0
        End If
    End Sub

    'Check if form is dirty
    Public Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus
        ' Dirty state is tracked by the validator rather than by this control.
        Return Me.formValidatorMain.isDirty
    End Function

    'Show Job Sub Type input when user selects "Other" in the Job Type DropDown
    Public Sub showSubType()
        ' In edit mode the stored sub type is shown and locked, matching the locked job type
        ' combo.
        Me.JobSubTypeGroupBox.Visible = True

        If isEdit Then
            Me.JobSubType.Text = jobInfoRecord.subType
            Me.JobSubType.Enabled = False
        End If
    End Sub

    'Hide Job Sub Type input whenever the Job Type is changed
    Public Sub hideSubType()
        ' Clearing the text means choosing Other again starts empty, so the sub type rule applies
        ' anew.
        Me.JobSubType.Text = ""
        Me.JobSubTypeGroupBox.Visible = False
    End Sub

    'Show/hide the Product Form when the user picks a new Job Type form the dropdown
    Private Sub showFertiliserSubForm(productType As RecordingWS.ProductTypes)
        If isEdit Then
            ' Edit mode initialises from the stored record; add mode passes the product type so
            ' one sub form serves both fertiliser and organic jobs.
            Me.fertiliserProductForm.init(Me.croppingField, jobInfoRecord)
        Else
            Me.fertiliserProductForm.init(Me.croppingField, productType)
        End If
        Me.fertiliserProductForm.Dock = DockStyle.Fill
        ' Every sub form goes into column 0, row 2, spanning three columns; the job type handler
        ' removes the others so only one occupies that cell.
        Me.MainLayoutPanel.Controls.Add(Me.fertiliserProductForm, 0, 2)
        Me.MainLayoutPanel.SetColumnSpan(Me.fertiliserProductForm, 3)
    End Sub

    Private Sub showPlantingSubForm()
        If isEdit Then
            Me.plantingForm.init(Me.croppingField, jobInfoRecord)
        Else
            Me.plantingForm.init(Me.croppingField)
        End If
        Me.plantingForm.Dock = DockStyle.Fill
        Me.MainLayoutPanel.Controls.Add(Me.plantingForm, 0, 2)
        Me.MainLayoutPanel.SetColumnSpan(Me.plantingForm, 3)
    End Sub

    Private Sub showSpraySubForm()
        If isEdit Then
            Me.sprayingForm.init(Me.croppingField, jobInfoRecord)
        Else
            Me.sprayingForm.init(Me.croppingField)
        End If
        Me.sprayingForm.Dock = DockStyle.Fill
        Me.MainLayoutPanel.Controls.Add(Me.sprayingForm, 0, 2)
        Me.MainLayoutPanel.SetColumnSpan(Me.sprayingForm, 3)
    End Sub

    Private Sub showHarvestSubForm()
        If isEdit Then
            Me.harvestingForm.init(Me.croppingField, jobInfoRecord)
        Else
            Me.harvestingForm.init(Me.croppingField)
        End If
        Me.harvestingForm.Dock = DockStyle.Fill
        Me.MainLayoutPanel.Controls.Add(Me.harvestingForm, 0, 2)
        Me.MainLayoutPanel.SetColumnSpan(Me.harvestingForm, 3)
    End Sub

    Private Sub hideForm(formToHide As IsForm)
        ' Called for every unselected sub form on each type change, including ones never added to
        ' the panel.
        Me.MainLayoutPanel.Controls.Remove(formToHide)
    End Sub

    'Handler method for on job type changed event for the Job Type DropDown
    Private Sub JobTypeCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles JobTypeCombo.SelectedValueChanged
        ' sender is typed Object, so selectedValue is late bound; when it is Nothing the handler
        ' does nothing.
        If sender.selectedValue Is Nothing Then
            Exit Sub
        End If

        ' Errors from the previous type's checks are cleared before the layout changes.
        Me.formValidatorMain.clearValidationErrors()

        'Check if Job Type combo needs another input for a sub type
        If sender.selectedValue = JobTypeValue.OTHER Then
            showSubType()
        Else
            hideSubType()
        End If

        'Show the fertiliser sub form if the user selects Fertiliser/Organic flag buttons from the Job Type combo
        If sender.selectedValue = JobTypeValue.FERTILISER_APPLICATION Then
            ' Each sub form is shown or hidden independently, and hiding also resets it, so
            ' switching from Spray to Planting discards entered spray products.
            showFertiliserSubForm(RecordingWS.ProductTypes.FERTILISER)
        ElseIf sender.selectedValue = JobTypeValue.ORGANIC_APPLICATION Then
            showFertiliserSubForm(RecordingWS.ProductTypes.ORGANIC)
        Else
            hideForm(Me.fertiliserProductForm)
            Me.fertiliserProductForm.resetForm()
        End If

        'Shows the Planting Sub form if the user selects the Planting flag button from the Job Type combo
        If sender.selectedValue = JobTypeValue.PLANTING Then
            showPlantingSubForm()
        Else
            hideForm(Me.plantingForm)
            Me.plantingForm.resetForm()
        End If

        'Shows the Spray sub form if the user selects the Spray flag button from the Job Type combo
        If sender.selectedValue = JobTypeValue.SPRAY_APPLICATION Then
            showSpraySubForm()
        Else
            hideForm(Me.sprayingForm)
            Me.sprayingForm.resetForm()
        End If

        'Shows the Harvest sub form if the user selects the Harvest flag button from the Job Type combo
        If sender.selectedValue = JobTypeValue.HARVESTING Then
            showHarvestSubForm()
        Else
            hideForm(Me.harvestingForm)
            Me.harvestingForm.resetForm()
        End If
    End Sub
End Class
