' Edits an existing input product in a Windows form. The constructor stores the DTO and a
' read-only flag, and the Load handler fills every control from that DTO. The type dropdown is
' filled first, and the unit list, lime field and nutrient layout all read its selected item, so
' that order matters. Save validates the name, Serialize builds a lime, fertiliser or organic
' update DTO from the controls, and Save sends the matching API update with the input's version.
' Delete sends a delete request after a Yes/No prompt. Key and leave handlers keep the numeric
' fields' text parseable by the CDbl calls in the nutrient builders.
Imports Alriria.BlackBoxAPI.Client.Model

Public Class EditInputForm
    Implements IsDeleteableForm
    ''' <summary>
    ''' Validator scoped to MainLayoutPanel. Save checks its error state after IsForm_Validate, and
    ''' getDirtyStatus reports its dirty flag.
    ''' </summary>
    Private formValidatorMain As FormValidation
    ''' <summary>
    ''' The input being edited. It supplies the initial field values on load, plus the Id and
    ''' _Version sent with every update and delete request.
    ''' </summary>
    Private editingInput As InputProductDTOType
    ''' <summary>
    ''' Read only once, near the end of Load, to disable the editing controls. Changing it
    ''' afterwards has no effect on the form.
    ''' </summary>
    Private isReadOnly As Boolean

    Sub New(ByVal editingInput As InputProductDTOType, ByVal isReadonly As Boolean)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.editingInput = editingInput
        Me.isReadOnly = isReadonly
        ' Created after InitializeComponent because MainLayoutPanel must already exist when it is
        ' passed in.
        formValidatorMain = New FormValidation(MainLayoutPanel)
    End Sub

    ''' <summary>
    ''' Order of calls matters. populateInputType sets InputTypeCombo's selection, and the three
    ''' steps after it read that selection, so each of them does nothing if no type was matched.
    ''' </summary>
    Private Sub AddInputForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InputNameInput.Text = editingInput.Name
        populateInputType()
        populateInputUnit()
        initLimeNV()
        initNutrientValueUnit()

        'Hide nutrient inputs for organic inputs
        If editingInput.InputType.Equals(InputProductDTOType.InputTypeEnum.Organic) Then
            MnGroupBox.Hide()
            BGroupBox.Hide()
            ZnGroupBox.Hide()
            CuGroupBox.Hide()
            FeGroupBox.Hide()
            CaGroupBox.Hide()
            SeGroupBox.Hide()
            MoGroupBox.Hide()

            MnAvailGroupBox.Hide()
            BAvailGroupBox.Hide()
            ZnAvailGroupBox.Hide()
            CuAvailGroupBox.Hide()
            FeAvailGroupBox.Hide()
            CaAvailGroupBox.Hide()
            SeAvailGroupBox.Hide()
            MoAvailGroupBox.Hide()
        End If

        ' Disables NumericUpDown, TextBox and ComboBox controls anywhere under the form, including
        ' ones nested in group boxes and panels, since GetAll recurses. Other control types, such
        ' as buttons, stay enabled.
        If isReadOnly Then
            Dim numericUpDowns As List(Of Control) = GetAll(Me, GetType(NumericUpDown))
            Dim textBoxes As List(Of Control) = GetAll(Me, GetType(TextBox))
            Dim dropdowns As List(Of Control) = GetAll(Me, GetType(ComboBox))
            numericUpDowns.ForEach(Sub(numeric) numeric.Enabled = False)
            textBoxes.ForEach(Sub(text) text.Enabled = False)
            dropdowns.ForEach(Sub(dropDown) dropDown.Enabled = False)
        End If
    End Sub

    Private Sub populateInputType()
        'Set display settings for dropdown
        InputTypeCombo.DisplayMember = "Value"
        InputTypeCombo.ValueMember = "Key"

        'Add options to list of KeyValuePair<key, "Readable value">
        Dim list As New List(Of KeyValuePair(Of InputProductDTOType.InputTypeEnum, String))
        ' Builds one entry per enum value, pairing the value with its readable text; the combo
        ' shows the text and holds the enum as its value. The selection below is found by exact
        ' text match, so if the stored type's readable text is not in the list, the index becomes
        ' -1 and SelectedItem is Nothing.
        CType([Enum].GetValues(GetType(InputProductDTOType.InputTypeEnum)), InputProductDTOType.InputTypeEnum()).ToList.ForEach(Sub(inputType) list.Add(New KeyValuePair(Of InputProductDTOType.InputTypeEnum, String)(inputType, ConfigHumanReadable.InputTypeHumanReadable(inputType))))

        'Assign list
        InputTypeCombo.DataSource = list

        'Set selected index
        InputTypeCombo.SelectedIndex = InputTypeCombo.FindStringExact(ConfigHumanReadable.InputTypeHumanReadable(editingInput.InputType.Value))
    End Sub
    Private Sub populateInputUnit()
        'Set display settings for dropdown
        InputUnitCombo.DisplayMember = "Value"
        ' Runs only after populateInputType because the unit choices depend on the selected type.
        InputUnitCombo.ValueMember = "Key"

        'Input not nothing
        If InputTypeCombo.SelectedItem IsNot Nothing Then
            'Cast selected item
            Dim inputTypeKVP As KeyValuePair(Of InputProductDTOType.InputTypeEnum, String) = CType(InputTypeCombo.SelectedItem, KeyValuePair(Of InputProductDTOType.InputTypeEnum, String))

            'Set inputType
            Dim inputType As InputProductDTOType.InputTypeEnum = inputTypeKVP.Key

            'Add options to list of KeyValuePair<key, "Readable value">
            Dim list As New List(Of KeyValuePair(Of InputProductDTOType.InputUnitEnum, String))
            ' Each type offers its own unit set: fertiliser kg and l, organic t and m3, lime kg, t
            ' and l. Any other type gets an empty list. The stored unit is then selected by exact
            ' text, so a stored unit whose readable text is not among these entries leaves no unit
            ' selected.
            If inputType.Equals(InputProductDTOType.InputTypeEnum.Fertiliser) Then
                list.Add(New KeyValuePair(Of InputProductDTOType.InputUnitEnum, String)(InputProductDTOType.InputUnitEnum.Kg, "kg"))
                list.Add(New KeyValuePair(Of InputProductDTOType.InputUnitEnum, String)(InputProductDTOType.InputUnitEnum.L, "l"))
            ElseIf inputType.Equals(InputProductDTOType.InputTypeEnum.Organic) Then
                list.Add(New KeyValuePair(Of InputProductDTOType.InputUnitEnum, String)(InputProductDTOType.InputUnitEnum.T, "t"))
                list.Add(New KeyValuePair(Of InputProductDTOType.InputUnitEnum, String)(InputProductDTOType.InputUnitEnum.M3, "m3"))
            ElseIf inputType.Equals(InputProductDTOType.InputTypeEnum.Lime) Then
                list.Add(New KeyValuePair(Of InputProductDTOType.InputUnitEnum, String)(InputProductDTOType.InputUnitEnum.Kg, "kg"))
                list.Add(New KeyValuePair(Of InputProductDTOType.InputUnitEnum, String)(InputProductDTOType.InputUnitEnum.T, "t"))
                list.Add(New KeyValuePair(Of InputProductDTOType.InputUnitEnum, String)(InputProductDTOType.InputUnitEnum.L, "l"))
            End If

            'Assign list
            InputUnitCombo.DataSource = list

            'Set selected index
            InputUnitCombo.SelectedIndex = InputUnitCombo.FindStringExact(ConfigHumanReadable.InputUnitHumanReadable(editingInput.InputUnit.Value))
        End If
    End Sub
    Private Sub initLimeNV()
        'Ensure input type isnt nothing
        If InputTypeCombo.SelectedItem IsNot Nothing Then

            'Get selected inputType from dropdown
            Dim inputTypeKVP As KeyValuePair(Of InputProductDTOType.InputTypeEnum, String) = CType(InputTypeCombo.SelectedItem, KeyValuePair(Of InputProductDTOType.InputTypeEnum, String))
            Dim inputType As InputProductDTOType.InputTypeEnum = inputTypeKVP.Key

            'If inputType was lime, show LimeNV input
            'Else hide
            If inputType.Equals(InputProductDTOType.InputTypeEnum.Lime) Then
                ' Only lime shows this field, and only then is the stored value copied in, so for
                ' other types the control keeps its designer value.
                LimeNVGroupBox.Visible = True
                LimeNVInput.Value = editingInput.LimeNV
            Else
                LimeNVGroupBox.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Switches the nutrient panel between two modes based on the selected type. Lime and
    ''' fertiliser show contents as percentages capped at 100, with availability hidden. Any other
    ''' type shows contents per t/m3 with no practical cap, plus the availability table.
    ''' </summary>
    Private Sub initNutrientValueUnit()
        'Ensure input type isnt nothing
        If InputTypeCombo.SelectedItem IsNot Nothing Then
            'Get selected inputType from dropdown
            Dim inputTypeKVP As KeyValuePair(Of InputProductDTOType.InputTypeEnum, String) = CType(InputTypeCombo.SelectedItem, KeyValuePair(Of InputProductDTOType.InputTypeEnum, String))
            Dim inputType As InputProductDTOType.InputTypeEnum = inputTypeKVP.Key

            'If fertiliser or lime
            If inputType.Equals(InputProductDTOType.InputTypeEnum.Lime) OrElse inputType.Equals(InputProductDTOType.InputTypeEnum.Fertiliser) Then
                setNutrientUnit("%")
                NutrientValuesLabel.Text = "Nutrient Values (%)"
                NutrientAvailLabel.Hide()
                NutrientAvailTable.Hide()
                ' Maximum is set before setNutrientElementsText assigns the values, so each value
                ' is checked against the new cap. NumericUpDown raises an exception when a Value
                ' above Maximum is assigned, so a stored percentage above 100 throws here.
                setNutrientMaxValue(100)
            Else
                setNutrientUnit(" ")
                NutrientValuesLabel.Text = "Nutrient Values (kg per t/m3)"
                NutrientAvailLabel.Show()
                NutrientAvailTable.Show()
                ' Availability values are filled only in this mode. In percentage mode the
                ' availability inputs keep their designer values, and Serialize does not read them
                ' for lime and fertiliser.
                setNutrientMaxValue(Decimal.MaxValue)
                setNutrientAvailabilityText()
            End If

            'Set Value
            setNutrientElementsText()
        End If
    End Sub

    ''' <summary>
    ''' Applies one maximum to all fourteen element inputs; the availability inputs are not touched.
    ''' </summary>
    Private Sub setNutrientMaxValue(ByVal maxValue As Decimal)
        setMaxNutrientValue(NInput, maxValue)
        setMaxNutrientValue(P2O5Input, maxValue)
        setMaxNutrientValue(K2OInput, maxValue)
        setMaxNutrientValue(MgInput, maxValue)
        setMaxNutrientValue(SO3Input, maxValue)
        setMaxNutrientValue(Na2OInput, maxValue)
        setMaxNutrientValue(MnInput, maxValue)
        setMaxNutrientValue(BInput, maxValue)
        setMaxNutrientValue(ZnInput, maxValue)
        setMaxNutrientValue(CuInput, maxValue)
        setMaxNutrientValue(FeInput, maxValue)
        setMaxNutrientValue(CaInput, maxValue)
        setMaxNutrientValue(SeInput, maxValue)
        setMaxNutrientValue(MoInput, maxValue)
    End Sub
    Private Sub setMaxNutrientValue(ByVal input As NumericUpDown, ByVal maxValue As Decimal)
        input.Maximum = maxValue
    End Sub
    ''' <summary>
    ''' Rewrites the trailing unit character of each of the fourteen element captions, so every
    ''' caption switches between "%" and a blank together.
    ''' </summary>
    Private Sub setNutrientUnit(ByVal unit As String)
        replaceUnitInGroupBox(nGroupBox, unit)
        replaceUnitInGroupBox(P2O5GroupBox, unit)
        replaceUnitInGroupBox(K2OGroupBox, unit)
        replaceUnitInGroupBox(MgGroupBox, unit)
        replaceUnitInGroupBox(SO3GroupBox, unit)
        replaceUnitInGroupBox(Na2OGroupBox, unit)
        replaceUnitInGroupBox(MnGroupBox, unit)
        replaceUnitInGroupBox(BGroupBox, unit)
        replaceUnitInGroupBox(ZnGroupBox, unit)
        replaceUnitInGroupBox(CuGroupBox, unit)
        replaceUnitInGroupBox(FeGroupBox, unit)
        replaceUnitInGroupBox(CaGroupBox, unit)
        replaceUnitInGroupBox(SeGroupBox, unit)
        replaceUnitInGroupBox(MoGroupBox, unit)
    End Sub

    ''' <summary>
    ''' Drops the caption's last character and appends the unit, so the caption must end with
    ''' exactly one unit character and must not be empty, because Substring with length -1 throws.
    ''' For a caption "Mg%" and unit " ", the result is "Mg ". Calling it again with " " gives "Mg "
    ''' again, so repeated calls with the same unit leave the caption unchanged.
    ''' </summary>
    Private Sub replaceUnitInGroupBox(ByVal groupBox As GroupBox, ByVal unit As String)
        'Remove last character (whitespace or %)
        groupBox.Text = groupBox.Text.Substring(0, groupBox.Text.Length - 1)

        'Add new unit
        groupBox.Text += unit
    End Sub

    ''' <summary>
    ''' Copies the stored element contents into the fourteen inputs. Each assignment goes through
    ''' setNutrientText and is bound by the maximum already set.
    ''' </summary>
    Private Sub setNutrientElementsText()
        'Set nutrient values
        setNutrientText(NInput, editingInput.NutrientElements.N)
        setNutrientText(P2O5Input, editingInput.NutrientElements.P2O5)
        setNutrientText(K2OInput, editingInput.NutrientElements.K2O)
        setNutrientText(MgInput, editingInput.NutrientElements.Mg)
        setNutrientText(SO3Input, editingInput.NutrientElements.S03)
        setNutrientText(Na2OInput, editingInput.NutrientElements.Na2O)
        setNutrientText(MnInput, editingInput.NutrientElements.Mn)
        setNutrientText(BInput, editingInput.NutrientElements.B)
        setNutrientText(ZnInput, editingInput.NutrientElements.Zn)
        setNutrientText(CuInput, editingInput.NutrientElements.Cu)
        setNutrientText(FeInput, editingInput.NutrientElements.Fe)
        setNutrientText(CaInput, editingInput.NutrientElements.Ca)
        setNutrientText(SeInput, editingInput.NutrientElements.Se)
        setNutrientText(MoInput, editingInput.NutrientElements.Mo)
    End Sub
    ''' <summary>
    ''' Same copy as the element values, but for availability; it is called only in the
    ''' non-percentage mode.
    ''' </summary>
    Private Sub setNutrientAvailabilityText()
        'Set nutrient values
        setNutrientText(NAvailInput, editingInput.NutrientAvailability.N)
        setNutrientText(P2O5AvailInput, editingInput.NutrientAvailability.P2O5)
        setNutrientText(K2OAvailInput, editingInput.NutrientAvailability.K2O)
        setNutrientText(MgAvailInput, editingInput.NutrientAvailability.Mg)
        setNutrientText(SO3AvailInput, editingInput.NutrientAvailability.S03)
        setNutrientText(Na2OAvailInput, editingInput.NutrientAvailability.Na2O)
        setNutrientText(MnAvailInput, editingInput.NutrientAvailability.Mn)
        setNutrientText(BAvailInput, editingInput.NutrientAvailability.B)
        setNutrientText(ZnAvailInput, editingInput.NutrientAvailability.Zn)
        setNutrientText(CuAvailInput, editingInput.NutrientAvailability.Cu)
        setNutrientText(FeAvailInput, editingInput.NutrientAvailability.Fe)
        setNutrientText(CaAvailInput, editingInput.NutrientAvailability.Ca)
        setNutrientText(SeAvailInput, editingInput.NutrientAvailability.Se)
        setNutrientText(MoAvailInput, editingInput.NutrientAvailability.Mo)
    End Sub

    ''' <summary>
    ''' Assigns Value directly, so a number outside the control's Minimum..Maximum raises an
    ''' exception rather than being clamped.
    ''' </summary>
    Private Sub setNutrientText(ByVal nInput As NumericUpDown, ByVal value As Decimal)
        nInput.Value = value
    End Sub

    ''' <summary>
    ''' Only the name is checked; the nutrient fields rely on the NumericUpDown limits and the key
    ''' and leave handlers instead. Clearing first means errors from an earlier Save do not linger.
    ''' </summary>
    Private Sub IsForm_Validate() Implements IsForm.Validate
        formValidatorMain.clearValidationErrors()

        If FormValidation.isInputEmpty(InputNameInput.Text) Then
            formValidatorMain.addValidationError("Please enter an input name", InputNameGroupBox, 12)
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the user answers Yes and the delete request reports success. Any
    ''' other outcome leaves the input in place and returns False.
    ''' </summary>
    Public Function Delete() As Boolean Implements IsDeleteableForm.Delete
        'Confirmation
        If MessageBox.Show("You are about to delete an input. This action cannot be undone. Are you sure you want to delete the input?", "Warning", MessageBoxButtons.YesNo) = DialogResult.No Then
            Return False
        End If

        'Delete
        Dim loggedInUser As AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext
        ' The stored version is sent, so the request refers to the version this form loaded.
        Dim deleteInput As New DeleteInputProductDTO With {
            ._Version = editingInput._Version
        }
        ' The API call is wrapped in a lambda so HandleRequest runs it, and only its isSuccessful
        ' result decides the return value.
        If Not ExceptionHandling.HandleRequest(Function() BlackBoxAPI.inputProductControllerApi.DeleteInputProduct(loggedInUser.Group.Id, editingInput.Id, deleteInput), Nothing, True, True).isSuccessful Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Reflects the validator's dirty flag, not a comparison of the controls with editingInput.
    ''' </summary>
    Public Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus
        Return formValidatorMain.isDirty
    End Function

    ''' <summary>
    ''' Builds the update DTO from the current control state, and Save dispatches on the subtype
    ''' chosen here. Returns Nothing for a type other than lime, fertiliser or organic.
    ''' </summary>
    Public Function Serialize() As Object Implements IsForm.Serialize
        'Define outgoing object
        Dim outgoingObject As Object

        'Get input type and unit
        Dim inputTypeKVP As KeyValuePair(Of InputProductDTOType.InputTypeEnum, String) = CType(InputTypeCombo.SelectedItem, KeyValuePair(Of InputProductDTOType.InputTypeEnum, String))
        Dim inputType As InputProductDTOType.InputTypeEnum = inputTypeKVP.Key
        ' Both casts read the KeyValuePair entries placed in the combos by populateInputType and
        ' populateInputUnit, and they assume each combo has a selection.
        Dim inputUnitKVP As KeyValuePair(Of InputProductDTOType.InputUnitEnum, String) = CType(InputUnitCombo.SelectedItem, KeyValuePair(Of InputProductDTOType.InputUnitEnum, String))
        Dim inputUnit As InputProductDTOType.InputUnitEnum = inputUnitKVP.Key

        'Populate outgoing object
        If inputType.Equals(InputProductDTOType.InputTypeEnum.Lime) Then
            ' Lime and fertiliser send only element contents, in percent. The other values come
            ' from the constructor arguments as written, while version, unit and, for lime, LimeNV
            ' are set by the initializer.
            outgoingObject = New UpdateLimeInputDTO(0, Nothing, 0, InputNameInput.Text, getNutrientElements(NewNutrientElementsDTO.ValueUnitEnum.Percent), Nothing, 0) With {
                ._Version = editingInput._Version,
                .LimeNV = LimeNVInput.Value,
                .InputUnit = inputUnit
            }
        ElseIf inputType.Equals(InputProductDTOType.InputTypeEnum.Fertiliser) Then
            outgoingObject = New UpdateFertiliserInputDTO(0, Nothing, InputNameInput.Text, getNutrientElements(NewNutrientElementsDTO.ValueUnitEnum.Percent), Nothing, 0) With {
                ._Version = editingInput._Version,
                .InputUnit = inputUnit
            }
        ElseIf inputType.Equals(InputProductDTOType.InputTypeEnum.Organic) Then
            ' Organics send availability as Percent and contents as kgPare1000Litres.
            outgoingObject = New UpdateOrganicInputDTO(0, Nothing, InputNameInput.Text, getNutrientAvailability(NewNutrientElementsDTO.ValueUnitEnum.Percent), getNutrientElements(NewNutrientElementsDTO.ValueUnitEnum.kgPare1000Litres), Nothing, 0) With {
                ._Version = editingInput._Version,
                .InputUnit = inputUnit
            }
        Else
            outgoingObject = Nothing
        End If

        'Return outgoing object
        Return outgoingObject
    End Function
    ''' <summary>
    ''' Reads each input's Text rather than its Value and converts it with CDbl, which parses using
    ''' the current culture. Empty text would throw, which is why Input_Leave writes 0 into blank
    ''' fields. The result is returned as Object, and Serialize passes it into the update DTO
    ''' constructors.
    ''' </summary>
    Public Function getNutrientElements(ByVal valueUnit As NewNutrientElementsDTO.ValueUnitEnum) As Object
        'Add value unit and set getter
        Dim outgoingObject As New NewNutrientElementsDTO(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, valueUnit, Nothing)
        outgoingObject.N = CDbl(NInput.Text)
        outgoingObject.P2O5 = CDbl(P2O5Input.Text)
        outgoingObject.K2O = CDbl(K2OInput.Text)
        outgoingObject.Mg = CDbl(MgInput.Text)
        outgoingObject.S03 = CDbl(SO3Input.Text)
        outgoingObject.Na2O = CDbl(Na2OInput.Text)
        outgoingObject.Mn = CDbl(MnInput.Text)
        outgoingObject.B = CDbl(BInput.Text)
        outgoingObject.Zn = CDbl(ZnInput.Text)
        outgoingObject.Cu = CDbl(CuInput.Text)
        outgoingObject.Fe = CDbl(FeInput.Text)
        outgoingObject.Ca = CDbl(CaInput.Text)
        outgoingObject.Se = CDbl(SeInput.Text)
        outgoingObject.Mo = CDbl(MoInput.Text)

        'Return
        Return outgoingObject
    End Function
    ''' <summary>
    ''' Mirrors getNutrientElements over the availability inputs; it is used only for organic
    ''' inputs.
    ''' </summary>
    Public Function getNutrientAvailability(ByVal valueUnit As NewNutrientElementsDTO.ValueUnitEnum) As Object
        'Add value unit and set getter
        Dim outgoingObject As New NewNutrientElementsDTO(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, valueUnit, Nothing)
        outgoingObject.N = CDbl(NAvailInput.Text)
        outgoingObject.P2O5 = CDbl(P2O5AvailInput.Text)
        outgoingObject.K2O = CDbl(K2OAvailInput.Text)
        outgoingObject.Mg = CDbl(MgAvailInput.Text)
        outgoingObject.S03 = CDbl(SO3AvailInput.Text)
        outgoingObject.Na2O = CDbl(Na2OAvailInput.Text)
        outgoingObject.Mn = CDbl(MnAvailInput.Text)
        outgoingObject.B = CDbl(BAvailInput.Text)
        outgoingObject.Zn = CDbl(ZnAvailInput.Text)
        outgoingObject.Cu = CDbl(CuAvailInput.Text)
        outgoingObject.Fe = CDbl(FeAvailInput.Text)
        outgoingObject.Ca = CDbl(CaAvailInput.Text)
        outgoingObject.Se = CDbl(SeAvailInput.Text)
        outgoingObject.Mo = CDbl(MoAvailInput.Text)

        'Return
        Return outgoingObject
    End Function


    ''' <summary>
    ''' Runs in this order: validate, stop if there are errors, serialize, then call the update
    ''' endpoint that matches the DTO's runtime type. A failed request makes Save return False.
    ''' </summary>
    Public Function Save() As Boolean Implements IsForm.Save
        'Validate inputs
        IsForm_Validate()

        'Return false if errors
        If Not formValidatorMain.isValid() Then
            Return False
        End If

        'Serialize and save
        Dim outgoingObject = Serialize()
        ' The user's group Id and the input's Id together identify the record to update.
        Dim loggedInUser As AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext

        ' Dispatch is by runtime type because Serialize returns Object. If Serialize returned
        ' Nothing, none of the branches run and Save still returns True.
        If TypeOf outgoingObject Is UpdateLimeInputDTO Then
            If Not ExceptionHandling.HandleRequest(Function() BlackBoxAPI.inputProductControllerApi.UpdateLimeInput(loggedInUser.Group.Id, editingInput.Id, outgoingObject), Nothing, True, True).isSuccessful Then
                Return False
            End If
        ElseIf TypeOf outgoingObject Is UpdateFertiliserInputDTO Then
            If Not ExceptionHandling.HandleRequest(Function() BlackBoxAPI.inputProductControllerApi.UpdateFertiliserInput(loggedInUser.Group.Id, editingInput.Id, outgoingObject), Nothing, True, True).isSuccessful Then
                Return False
            End If
        ElseIf TypeOf outgoingObject Is UpdateOrganicInputDTO Then
            If Not ExceptionHandling.HandleRequest(Function() BlackBoxAPI.inputProductControllerApi.UpdateOrganicInput(loggedInUser.Group.Id, editingInput.Id, outgoingObject), Nothing, True, True).isSuccessful Then
                Return False
            End If
        End If

        Return True
    End Function
    ''' <summary>
    ''' Recursively collects every descendant of control whose type is exactly the given type.
    ''' Subclasses do not match because GetType is compared with =, and control itself is never
    ''' included.
    ''' </summary>
    Public Function GetAll(ByVal control As Control, ByVal type As Type) As List(Of Control)
        Dim controls As IEnumerable(Of Control) = control.Controls.Cast(Of Control)
        ' Each child's own descendants are gathered first, then the direct children are appended,
        ' and the type filter runs over the combined sequence.
        Return (controls.SelectMany(Function(ctrl) GetAll(ctrl, type)).Concat(controls).Where(Function(ctrl) ctrl.GetType = type)).ToList()
    End Function
    ''' <summary>
    ''' Swallows comma and minus keystrokes in every nutrient, availability and LimeNV input, so the
    ''' typed text carries no sign or comma when CDbl later parses it.
    ''' </summary>
    Private Sub Input_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Na2OAvailInput.KeyPress, LimeNVInput.KeyPress, MnAvailInput.KeyPress, FeAvailInput.KeyPress, CuAvailInput.KeyPress, ZnAvailInput.KeyPress, MoAvailInput.KeyPress, SeAvailInput.KeyPress, CaAvailInput.KeyPress, BAvailInput.KeyPress, NAvailInput.KeyPress, P2O5AvailInput.KeyPress, K2OAvailInput.KeyPress, MgAvailInput.KeyPress, SO3AvailInput.KeyPress, MnInput.KeyPress, FeInput.KeyPress, CuInput.KeyPress, ZnInput.KeyPress, MoInput.KeyPress, SeInput.KeyPress, CaInput.KeyPress, BInput.KeyPress, NInput.KeyPress, P2O5Input.KeyPress, K2OInput.KeyPress, MgInput.KeyPress, SO3Input.KeyPress, Na2OInput.KeyPress
        If e.KeyChar = ","c Then
            e.Handled = True
        End If
        If e.KeyChar = "-"c Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Refills an emptied numeric field with 0 when focus leaves, so the CDbl parse in
    ''' getNutrientElements and getNutrientAvailability does not meet blank text from a field the
    ''' user has cleared and left. The integer 0 is converted to the string "0" on assignment.
    ''' </summary>
    Private Sub Input_Leave(sender As NumericUpDown, e As EventArgs) Handles Na2OAvailInput.Leave, LimeNVInput.Leave, MnAvailInput.Leave, FeAvailInput.Leave, CuAvailInput.Leave, ZnAvailInput.Leave, MoAvailInput.Leave, SeAvailInput.Leave, CaAvailInput.Leave, BAvailInput.Leave, NAvailInput.Leave, P2O5AvailInput.Leave, K2OAvailInput.Leave, MgAvailInput.Leave, SO3AvailInput.Leave, MnInput.Leave, FeInput.Leave, CuInput.Leave, ZnInput.Leave, MoInput.Leave, SeInput.Leave, CaInput.Leave, BInput.Leave, NInput.Leave, P2O5Input.Leave, K2OInput.Leave, MgInput.Leave, SO3Input.Leave, Na2OInput.Leave
        If sender.Text = "" Then
            sender.Text = 0
        End If
    End Sub
End Class
