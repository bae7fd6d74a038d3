' Windows Forms dialog that gathers a new lime, fertiliser or organic input product and sends it
' to the API for the logged-in user's group. On load, and again whenever the input type changes,
' the form reconfigures itself from the selected type. That covers the unit list, the lime NV box,
' the nutrient caption suffix and maximum, the availability table, and which trace-element boxes
' show. Save validates through formValidatorMain, asks Serialize for a type-specific DTO, and then
' routes it by its runtime type to the matching add call.
Imports Alriria.BlackBoxAPI.Client.Api
Imports Alriria.BlackBoxAPI.Client.Model

Public Class AddInputForm
    Implements IsForm

    ''' <summary>
    ''' Holds validation errors and the dirty flag. It is built over MainLayoutPanel in the
    ''' constructor, after InitializeComponent has created that panel.
    ''' </summary>
    Private formValidatorMain As FormValidation
    ''' <summary>
    ''' Nothing means the type combo falls back to its first entry. A value preselects that type.
    ''' </summary>
    Private defaultInputType As InputProductDTOType.InputTypeEnum?

    Public Sub New(ByVal defaultInputType As InputProductDTOType.InputTypeEnum?)
        InitializeComponent()

        Me.defaultInputType = defaultInputType
        formValidatorMain = New FormValidation(MainLayoutPanel)
    End Sub

    ''' <summary>
    ''' populateInputType must run first, because the three following methods read
    ''' InputTypeCombo.SelectedItem and do nothing while it is Nothing.
    ''' </summary>
    Private Sub AddInputForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        populateInputType()
        populateInputUnit()
        initLimeNV()
        initNutrientValueUnit()
    End Sub

    Private Sub populateInputType()
        ' Binding to the KeyValuePair fields makes the combo show the label while SelectedValue
        ' and SelectedItem carry the enum key.
        InputTypeCombo.DisplayMember = "Value"
        InputTypeCombo.ValueMember = "Key"
        Dim InputTypeList = New List(Of KeyValuePair(Of InputProductDTOType.InputTypeEnum, String))

        ' The list holds every InputTypeEnum value once (the enum spells one value two ways), each with its human-readable label.
        CType([Enum].GetValues(GetType(InputProductDTOType.InputTypeEnum)), InputProductDTOType.InputTypeEnum()) _
            .Distinct.ToList.ForEach(Sub(inputType) InputTypeList.Add(New KeyValuePair(Of InputProductDTOType.InputTypeEnum, String)(inputType, ConfigHumanReadable.InputTypeHumanReadable(inputType))))

        InputTypeCombo.DataSource = InputTypeList

        ' When a default type is given, it is matched against the Key of each pair through
        ' ValueMember.
        If Not defaultInputType.HasValue Then
            InputTypeCombo.SelectedIndex = 0
        Else
            InputTypeCombo.SelectedValue = defaultInputType
        End If
    End Sub

    ''' <summary>
    ''' Unit choices depend on the selected type: Fertiliser gives kg and l, Organic gives t and m3,
    ''' and Lime gives kg, t and l.
    ''' </summary>
    Private Sub populateInputUnit()
        InputUnitCombo.DisplayMember = "Value"
        InputUnitCombo.ValueMember = "Key"

        If InputTypeCombo.SelectedItem IsNot Nothing Then
            Dim selectedInputType As KeyValuePair(Of InputProductDTOType.InputTypeEnum, String) = InputTypeCombo.SelectedItem
            Dim inputTypeEnum = selectedInputType.Key
            Dim inputUnitList As New List(Of KeyValuePair(Of InputProductDTOType.InputUnitEnum, String))

            If inputTypeEnum.Equals(InputProductDTOType.InputTypeEnum.Fertiliser) Then
                inputUnitList.Add(New KeyValuePair(Of InputProductDTOType.InputUnitEnum, String)(InputProductDTOType.InputUnitEnum.Kg, "kg"))
                inputUnitList.Add(New KeyValuePair(Of InputProductDTOType.InputUnitEnum, String)(InputProductDTOType.InputUnitEnum.L, "l"))
            ElseIf inputTypeEnum.Equals(InputProductDTOType.InputTypeEnum.Organic) Then
                inputUnitList.Add(New KeyValuePair(Of InputProductDTOType.InputUnitEnum, String)(InputProductDTOType.InputUnitEnum.T, "t"))
                inputUnitList.Add(New KeyValuePair(Of InputProductDTOType.InputUnitEnum, String)(InputProductDTOType.InputUnitEnum.M3, "m3"))
            ElseIf inputTypeEnum.Equals(InputProductDTOType.InputTypeEnum.Lime) Then
                inputUnitList.Add(New KeyValuePair(Of InputProductDTOType.InputUnitEnum, String)(InputProductDTOType.InputUnitEnum.Kg, "kg"))
                inputUnitList.Add(New KeyValuePair(Of InputProductDTOType.InputUnitEnum, String)(InputProductDTOType.InputUnitEnum.T, "t"))
                inputUnitList.Add(New KeyValuePair(Of InputProductDTOType.InputUnitEnum, String)(InputProductDTOType.InputUnitEnum.L, "l"))
            End If


            ' Replacing the DataSource drops the previous type's units, and the first unit of the
            ' new list is preselected.
            InputUnitCombo.DataSource = inputUnitList
            InputUnitCombo.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' The lime NV box is shown only for Lime. If no type is selected, its visibility is left as it
    ''' is.
    ''' </summary>
    Private Sub initLimeNV()
        If InputTypeCombo.SelectedItem IsNot Nothing Then
            Dim selectedInputType As KeyValuePair(Of InputProductDTOType.InputTypeEnum, String) = InputTypeCombo.SelectedItem
            Dim inputTypeEnum = selectedInputType.Key

            If inputTypeEnum.Equals(InputProductDTOType.InputTypeEnum.Lime) Then
                LimeNVGroupBox.Visible = True
            Else
                LimeNVGroupBox.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lime and Fertiliser take percentages: the captions get a "%" suffix, the availability table
    ''' is hidden and the maximum is 100. Other types take kg per t/m3 with the availability table
    ''' shown and no practical upper limit.
    ''' </summary>
    Private Sub initNutrientValueUnit()
        If InputTypeCombo.SelectedItem IsNot Nothing Then
            Dim selectedInputType As KeyValuePair(Of InputProductDTOType.InputTypeEnum, String) = InputTypeCombo.SelectedItem
            Dim inputTypeEnum = selectedInputType.Key

            If inputTypeEnum.Equals(InputProductDTOType.InputTypeEnum.Lime) OrElse inputTypeEnum.Equals(InputProductDTOType.InputTypeEnum.Fertiliser) Then
                setNutrientUnit("%")
                NutrientValuesLabel.Text = "Nutrient Values (%)"
                NutrientAvailLabel.Hide()
                NutrientAvailTable.Hide()
                ' max value = 100
                setNutrientMaxValue(100)
            Else
                ' A single space is used rather than an empty string, because
                ' replaceUnitInGroupBox always removes exactly one trailing character. For
                ' example, a caption ending "%" becomes one ending " ", and switching back turns
                ' that space into "%" again, so the caption length stays constant.
                setNutrientUnit(" ")
                NutrientValuesLabel.Text = "Nutrient Values (kg per t/m3)"
                NutrientAvailLabel.Show()
                NutrientAvailTable.Show()
                ' no max value
                setNutrientMaxValue(Decimal.MaxValue)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The same maximum goes to all fourteen element inputs. Availability inputs and LimeNVInput
    ''' are not touched. Lowering Maximum below a current Value makes NumericUpDown pull the Value
    ''' down: 250 entered for an organic input becomes 100 after switching to Fertiliser.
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

    ''' <summary>
    ''' Rewrites the last character of each of the fourteen element captions. Availability captions
    ''' are left unchanged.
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

    Private Sub setMaxNutrientValue(ByVal input As NumericUpDown, ByVal maxValue As Decimal)
        input.Maximum = maxValue
    End Sub

    ''' <summary>
    ''' Requires a non-empty caption, since Substring(0, -1) would throw. Whatever the caption's
    ''' last character is gets overwritten.
    ''' </summary>
    Private Sub replaceUnitInGroupBox(ByVal groupBox As GroupBox, ByVal unit As String)
        groupBox.Text = groupBox.Text.Substring(0, groupBox.Text.Length() - 1)
        groupBox.Text &= unit
    End Sub

    ''' <summary>
    ''' Old errors are cleared first so repeated Save attempts do not pile them up. Only the input
    ''' name is checked; nutrient inputs rely on their NumericUpDown limits and the key filters
    ''' below.
    ''' </summary>
    Private Sub IsForm_Validate() Implements IsForm.Validate
        formValidatorMain.clearValidationErrors()

        If FormValidation.isInputEmpty(InputNameInput.Text()) Then
            formValidatorMain.addValidationError("Please enter an input name", InputNameGroupBox, 12)
        End If
    End Sub

    ''' <summary>
    ''' Reports the validator's dirty flag rather than tracking changes here.
    ''' </summary>
    Public Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus
        Return formValidatorMain.isDirty
    End Function

    ''' <summary>
    ''' Chooses the DTO class from the selected type and fills it from the matching controls. Any
    ''' type other than Lime, Fertiliser or Organic returns Nothing.
    ''' </summary>
    Public Function Serialize() As Object Implements IsForm.Serialize
        Dim loggedInUserContext = CoreSecurity.LoggedInUserContext
        Dim selectedInputType As KeyValuePair(Of InputProductDTOType.InputTypeEnum, String) = InputTypeCombo.SelectedItem
        Dim inputTypeEnum = selectedInputType.Key
        Dim selectedInputUnit As KeyValuePair(Of InputProductDTOType.InputUnitEnum, String) = InputUnitCombo.SelectedItem
        Dim inputUnitEnum = selectedInputUnit.Key

        If inputTypeEnum.Equals(InputProductDTOType.InputTypeEnum.Lime) Then
            ' Lime and fertiliser nutrient values are sent tagged Percent, as the panel labels them.
            Return New NewLimeInputDTO(0, 0, InputNameInput.Text(), getNutrientElements(NewNutrientElementsDTO.ValueUnitEnum.Percent), Nothing) With {
                .LimeNV = LimeNVInput.Value,
                .InputUnit = inputUnitEnum
            }
        ElseIf inputTypeEnum.Equals(InputProductDTOType.InputTypeEnum.Fertiliser) Then
            ' Unlike the lime DTO, this constructor takes one fewer leading argument and no
            ' LimeNV.
            Return New NewFertiliserInputDTO(0, InputNameInput.Text(), getNutrientElements(NewNutrientElementsDTO.ValueUnitEnum.Percent), Nothing) With {
                    .InputUnit = inputUnitEnum
            }
        ElseIf inputTypeEnum.Equals(InputProductDTOType.InputTypeEnum.Organic) Then
            ' Organic availability is tagged Percent and organic contents kgPare1000Litres; the
            ' two units differ on purpose in this call.
            Return New NewOrganicInputDTO(0, InputNameInput.Text(), getNutrientAvailability(NewNutrientElementsDTO.ValueUnitEnum.Percent), getNutrientElements(NewNutrientElementsDTO.ValueUnitEnum.kgPare1000Litres), Nothing) With {
                .InputUnit = inputUnitEnum
            }
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Reads each NumericUpDown's displayed Text through CDbl rather than its Value. Input_Leave
    ''' keeps that text from staying empty. Inputs hidden for organic types are still read and sent.
    ''' </summary>
    Public Function getNutrientElements(ByVal valueUnit As NewNutrientElementsDTO.ValueUnitEnum) As Object
        Return New NewNutrientElementsDTO(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, valueUnit, Nothing) With {
            .N = CDbl(NInput.Text()),
            .P2O5 = CDbl(P2O5Input.Text()),
            .K2O = CDbl(K2OInput.Text()),
            .Mg = CDbl(MgInput.Text()),
            .S03 = CDbl(SO3Input.Text()),
            .Na2O = CDbl(Na2OInput.Text()),
            .Mn = CDbl(MnInput.Text()),
            .B = CDbl(BInput.Text()),
            .Zn = CDbl(ZnInput.Text()),
            .Cu = CDbl(CuInput.Text()),
            .Fe = CDbl(FeInput.Text()),
            .Ca = CDbl(CaInput.Text()),
            .Se = CDbl(SeInput.Text()),
            .Mo = CDbl(MoInput.Text())
        }
    End Function

    ''' <summary>
    ''' Mirrors getNutrientElements but reads the availability inputs, and Serialize uses it only
    ''' for organic products.
    ''' </summary>
    Public Function getNutrientAvailability(ByVal valueUnit As NewNutrientElementsDTO.ValueUnitEnum) As Object
        Return New NewNutrientElementsDTO(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, valueUnit, Nothing) With {
            .N = CDbl(NAvailInput.Text()),
            .P2O5 = CDbl(P2O5AvailInput.Text()),
            .K2O = CDbl(K2OAvailInput.Text()),
            .Mg = CDbl(MgAvailInput.Text()),
            .S03 = CDbl(SO3AvailInput.Text()),
            .Na2O = CDbl(Na2OAvailInput.Text()),
            .Mn = CDbl(MnAvailInput.Text()),
            .B = CDbl(BAvailInput.Text()),
            .Zn = CDbl(ZnAvailInput.Text()),
            .Cu = CDbl(CuAvailInput.Text()),
            .Fe = CDbl(FeAvailInput.Text()),
            .Ca = CDbl(CaAvailInput.Text()),
            .Se = CDbl(SeAvailInput.Text()),
            .Mo = CDbl(MoAvailInput.Text())
        }
    End Function


    ''' <summary>
    ''' Returns False without contacting the API when validation fails, and False when the API
    ''' request is not successful. It returns True on success, and also when Serialize produced
    ''' Nothing, because then no branch sends anything.
    ''' </summary>
    Public Function Save() As Boolean Implements IsForm.Save
        Dim request As Object

        IsForm_Validate()

        If Not formValidatorMain.isValid() Then
            Return False
        End If

        request = Serialize()

        Dim loggedInUserContext = CoreSecurity.LoggedInUserContext

        ' These TypeOf checks must stay in step with the DTO classes Serialize creates. A new type
        ' handled there needs its own branch here.
        If TypeOf request Is NewLimeInputDTO Then
            ' The lambda lets HandleRequest run and wrap the API call. Its other arguments are
            ' passed through unchanged, and only isSuccessful is used.
            If Not ExceptionHandling.HandleRequest(Of LimeInputProductDTO)(Function() BlackBoxAPI.inputProductControllerApi.AddLimeInput(loggedInUserContext.Group.Id, request), Nothing, True, True).isSuccessful Then
                Return False
            End If
        ElseIf TypeOf request Is NewFertiliserInputDTO Then
            If Not ExceptionHandling.HandleRequest(Of FertiliserInputProductDTO)(Function() BlackBoxAPI.inputProductControllerApi.AddFertiliserInput(loggedInUserContext.Group.Id, request), Nothing, True, True).isSuccessful Then
                Return False
            End If
        ElseIf TypeOf request Is NewOrganicInputDTO Then
            If Not ExceptionHandling.HandleRequest(Of OrganicInputProductDTO)(Function() BlackBoxAPI.inputProductControllerApi.AddOrganicInput(loggedInUserContext.Group.Id, request), Nothing, True, True).isSuccessful Then
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Reruns the same three setup steps as Load, in the same order, and then shows or hides the
    ''' trace-element boxes.
    ''' </summary>
    Private Sub InputTypeCombo_SelectedValueChanged(ByVal sender As ComboBox, ByVal e As EventArgs) Handles InputTypeCombo.SelectedValueChanged
        populateInputUnit()
        initLimeNV()
        initNutrientValueUnit()

        Dim selectedInputType As KeyValuePair(Of InputProductDTOType.InputTypeEnum, String) = InputTypeCombo.SelectedItem
        Dim inputTypeEnum = selectedInputType.Key

        ' Organic inputs use only N, P2O5, K2O, Mg, SO3 and Na2O, so the eight trace-element boxes
        ' and their availability counterparts are hidden. For Lime and Fertiliser the availability
        ' boxes are shown again, but the whole availability table stays hidden through
        ' initNutrientValueUnit.
        If inputTypeEnum.Equals(InputProductDTOType.InputTypeEnum.Organic) Then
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
        Else
            MnGroupBox.Show()
            BGroupBox.Show()
            ZnGroupBox.Show()
            CuGroupBox.Show()
            FeGroupBox.Show()
            CaGroupBox.Show()
            SeGroupBox.Show()
            MoGroupBox.Show()

            MnAvailGroupBox.Show()
            BAvailGroupBox.Show()
            ZnAvailGroupBox.Show()
            CuAvailGroupBox.Show()
            FeAvailGroupBox.Show()
            CaAvailGroupBox.Show()
            SeAvailGroupBox.Show()
            MoAvailGroupBox.Show()
        End If
    End Sub

    ''' <summary>
    ''' Shared by every nutrient, availability and lime NV input. It rejects commas and minus signs,
    ''' so typed values cannot be negative or contain a comma.
    ''' </summary>
    Private Sub Input_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles _
        NInput.KeyPress, P2O5Input.KeyPress, K2OInput.KeyPress, MgInput.KeyPress, SO3Input.KeyPress, Na2OInput.KeyPress,
        LimeNVInput.KeyPress, MnInput.KeyPress, BInput.KeyPress, ZnInput.KeyPress, CuInput.KeyPress, FeInput.KeyPress,
        CaInput.KeyPress, SeInput.KeyPress, MoInput.KeyPress,
        NAvailInput.KeyPress, P2O5AvailInput.KeyPress, K2OAvailInput.KeyPress, MgAvailInput.KeyPress, SO3AvailInput.KeyPress, Na2OAvailInput.KeyPress,
        MnAvailInput.KeyPress, BAvailInput.KeyPress, ZnAvailInput.KeyPress, CuAvailInput.KeyPress, FeAvailInput.KeyPress,
        CaAvailInput.KeyPress, SeAvailInput.KeyPress, MoAvailInput.KeyPress
        If e.KeyChar = ","c Then
            e.Handled = True
        End If

        If e.KeyChar = "-"c Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' An input left empty is set back to 0, so the CDbl conversions in getNutrientElements and
    ''' getNutrientAvailability always receive a number.
    ''' </summary>
    Private Sub Input_Leave(sender As NumericUpDown, e As EventArgs) Handles _
        NInput.Leave, P2O5Input.Leave, K2OInput.Leave, MgInput.Leave, SO3Input.Leave, Na2OInput.Leave,
        LimeNVInput.Leave, MnInput.Leave, BInput.Leave, ZnInput.Leave, CuInput.Leave, FeInput.Leave,
        CaInput.Leave, SeInput.Leave, MoInput.Leave,
        NAvailInput.Leave, P2O5AvailInput.Leave, K2OAvailInput.Leave, MgAvailInput.Leave, SO3AvailInput.Leave, Na2OAvailInput.Leave,
        MnAvailInput.Leave, BAvailInput.Leave, ZnAvailInput.Leave, CuAvailInput.Leave, FeAvailInput.Leave,
        CaAvailInput.Leave, SeAvailInput.Leave, MoAvailInput.Leave
        If sender.Text() = "" Then
            sender.Text() = 0
        End If
    End Sub
End Class
