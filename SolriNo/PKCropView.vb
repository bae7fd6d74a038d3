' Lets the user pick a crop, its recommendation options, a projected yield and an optional organic
' material with its rate, then packages those choices as PKRecommendationOptions. Init fills the
' crop and product lists. Choosing a crop fetches that crop's fertiliser recommendations from the
' API for the logged-in user's group, and these drive up to two option lists and a default yield.
' The recommendation list, the option labels' Tag values and the typed-yield flag are state shared
' by the handlers, the validation and the serialisation. Callers run ValidateCropping before
' IsValid, and Serialise expects a validated form because it converts the text boxes directly.
Imports Alriria.BlackBoxAPI.Client.Model
Imports Alriria.BlackBoxAPI.Client.Client

Public Class PKCropView
    ''' <summary>
    ''' Recommendations for the currently selected crop; replaced on every successful crop lookup
    ''' and searched by SerialiseCropRecommendation.
    ''' </summary>
    Dim cropsRecommendationsList As New List(Of NutrientRecommendationValueDTO)
    ''' <summary>
    ''' Created in the Load handler, so ValidateCropping and IsValid need the control to have loaded
    ''' first.
    ''' </summary>
    Private pkValidator As FormValidation
    ''' <summary>
    ''' True once the user has keyed into the yield box; while set, option changes and
    ''' populateValues leave the yield text alone.
    ''' </summary>
    Private yieldValueChanged As Boolean = False

    Private Sub PKCropView_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        pkValidator = New FormValidation(CroppingTableLayoutPanel)
    End Sub

    ''' <summary>
    ''' Must run before populateValues, which finds the saved crop and product by their display text
    ''' in these lists.
    ''' </summary>
    Public Sub Init(crops As List(Of CropDTO), organicProducts As List(Of InputProductDTOType))
        FillCropList(crops)
        FillOrganicMaterialList(organicProducts)
    End Sub

    Private Sub FillCropList(crops As List(Of CropDTO))
        ' Index 0 holds a placeholder with a Nothing key, so SelectedValue is Nothing until a real
        ' crop is chosen; the selection handler and the validation both treat index 0 as nothing
        ' chosen.
        Dim list As New List(Of KeyValuePair(Of CropDTO, String))
        list.Add(New KeyValuePair(Of CropDTO, String)(Nothing, "Please select a crop"))
        crops.ForEach(Sub(crop) list.Add(New KeyValuePair(Of CropDTO, String)(crop, crop.CropName)))
        CropComboBox.DisplayMember = "Value"
        CropComboBox.ValueMember = "Key"
        CropComboBox.Items.Clear()
        CropComboBox.DataSource = list
        ' Setting the index raises SelectedIndexChanged, which exits at once because the
        ' placeholder key is Nothing.
        CropComboBox.SelectedIndex = 0
    End Sub

    Private Sub FillOrganicMaterialList(organicProducts As List(Of InputProductDTOType))
        Dim list As New List(Of KeyValuePair(Of InputProductDTOType, String))
        ' Same placeholder layout as the crop list; Serialise maps index 0 to no organic input.
        list.Add(New KeyValuePair(Of InputProductDTOType, String)(Nothing, "Please select a product"))
        organicProducts.ForEach(Sub(product) list.Add(New KeyValuePair(Of InputProductDTOType, String)(product, product.Name)))
        OrganicMaterialComboBox.DisplayMember = "Value"
        OrganicMaterialComboBox.ValueMember = "Key"
        OrganicMaterialComboBox.Items.Clear()
        OrganicMaterialComboBox.DataSource = list
        OrganicMaterialComboBox.SelectedIndex = 0
    End Sub

    Private Sub CropComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CropComboBox.SelectedIndexChanged
        Dim selectedCrop As CropDTO = CropComboBox.SelectedValue
        If selectedCrop Is Nothing Then Exit Sub

        ' Asks for fertiliser-type recommendations for the logged-in user's group and the chosen
        ' crop; only a successful result changes the view.
        Dim resultsCropR = ExceptionHandling.HandleRequest(Of List(Of NutrientRecommendationValueDTO))(
            Function() BlackBoxAPI.cropControllerApi.GetNutrientRecommendationForGroup(CoreSecurity.LoggedInUserContext.Group.Id, selectedCrop.Id, EnumUtils.getEnumName(NutrientRecommendationValueDTO.NutrientCalculationTypeEnum.FERTILISER)), Nothing, True, True)

        If resultsCropR.isSuccessful Then
            cropsRecommendationsList = resultsCropR.getData
            ' A new crop restarts the yield default, so a value typed for the previous crop no
            ' longer blocks it.
            yieldValueChanged = False

            ' Reset the view
            HideAdjustmentInputs()
            ' The first recommendation's yield is the default; with an empty list the box shows 0.
            ProjectedYieldTextBox.Text = If(cropsRecommendationsList.Count > 0, cropsRecommendationsList.First.Yield.ToString, "0")

            If cropsRecommendationsList.Count = 0 Then
                ' There is a potential mistake in configuration
                MsgBox("There are no valid recommendations for this crop")
                ' Returning to the placeholder re-raises this handler, which then exits because
                ' the selected value is Nothing.
                CropComboBox.SelectedIndex = 0
            End If

            ' Hiding the inputs first matters because the checks below use Option1ComboBox.Visible
            ' to pick a slot, and only the first record decides which fields appear. For example,
            ' if it has CropDescription1 and TargetMarket filled, CropDescription1 takes slot 1
            ' and TargetMarket slot 2; a third filled field would then replace slot 2's contents,
            ' since each later field calls ShowAdjustment2 again.
            If cropsRecommendationsList.Count >= 1 Then
                If cropsRecommendationsList.First.CropDescription1 IsNot Nothing AndAlso cropsRecommendationsList.First.CropDescription1 <> "" Then
                    ' Each list offers the distinct values of that field across all
                    ' recommendations for the crop.
                    ShowAdjustment1("Crop Description", "CropDescription1", cropsRecommendationsList.Select(Function(recommendation) recommendation.CropDescription1).Distinct.ToArray)
                End If

                If cropsRecommendationsList.First.CropDescription2 IsNot Nothing AndAlso cropsRecommendationsList.First.CropDescription2 <> "" Then
                    If Not Option1ComboBox.Visible Then
                        ShowAdjustment1("Crop Description 2", "CropDescription2", cropsRecommendationsList.Select(Function(recommendation) recommendation.CropDescription2).Distinct.ToArray)
                    Else
                        'if there is a resource from option 1 combo box then this should fill option 2
                        ShowAdjustment2("Crop Description 2", "CropDescription2", cropsRecommendationsList.Select(Function(recommendation) recommendation.CropDescription2).Distinct.ToArray)
                    End If
                End If

                If cropsRecommendationsList.First.TargetMarket IsNot Nothing AndAlso cropsRecommendationsList.First.TargetMarket <> "" Then
                    If Not Option1ComboBox.Visible Then
                        ShowAdjustment1("Target Market", "TargetMarket", cropsRecommendationsList.Select(Function(recommendation) recommendation.TargetMarket).Distinct.ToArray)
                    Else
                        'if there is a resource from option 1 combo box then this should fill option 2
                        ShowAdjustment2("Target Market", "TargetMarket", cropsRecommendationsList.Select(Function(recommendation) recommendation.TargetMarket).Distinct.ToArray)
                    End If
                End If

                If cropsRecommendationsList.First.CropResidueManagement IsNot Nothing AndAlso cropsRecommendationsList.First.CropResidueManagement <> "" Then
                    If Not Option1ComboBox.Visible Then
                        ShowAdjustment1("Crop Residue Management", "CropResidueManagement", cropsRecommendationsList.Select(Function(recommendation) recommendation.CropResidueManagement).Distinct.ToArray)
                    Else
                        'if there is a resource from option 1 combo box then this should fill option 2
                        ShowAdjustment2("Crop Residue Management", "CropResidueManagement", cropsRecommendationsList.Select(Function(recommendation) recommendation.CropResidueManagement).Distinct.ToArray)
                    End If

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' The tag is a NutrientRecommendationValueDTO member name, later read by late binding in
    ''' SerialiseCropRecommendation and populateValues; the placeholder at index 0 is what
    ''' validation flags as unanswered.
    ''' </summary>
    Private Sub ShowAdjustment1(title As String, tag As String, options As String())
        Option1Label.Visible = True
        Option1Label.Text = title
        Option1Label.Tag = tag
        Option1ComboBox.Visible = True
        Option1ComboBox.Items.Clear()
        Option1ComboBox.Items.Add("Please selected an option")
        Option1ComboBox.Items.AddRange(options)
        ' Setting index 0 raises Option1ComboBox_SelectedIndexChanged, which ignores the
        ' placeholder.
        Option1ComboBox.SelectedIndex = 0
    End Sub

    Private Sub ShowAdjustment2(title As String, tag As String, options As String())
        Option2Label.Visible = True
        Option2Label.Text = title
        Option2Label.Tag = tag
        Option2ComboBox.Visible = True
        Option2ComboBox.Items.Clear()
        Option2ComboBox.Items.Add("Please selected an option")
        Option2ComboBox.Items.AddRange(options)
        Option2ComboBox.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Clears the second slot's tag and items but leaves the first slot's tag and items in place
    ''' until ShowAdjustment1 refills them.
    ''' </summary>
    Private Sub HideAdjustmentInputs()
        Option1Label.Visible = False
        Option1ComboBox.Visible = False
        Option2Label.Visible = False
        Option2Label.Tag = Nothing
        Option2ComboBox.Visible = False
        Option2ComboBox.Items.Clear()
    End Sub

    ''' <summary>
    ''' Rebuilds the error list from scratch on each call; And and Or here do not short-circuit, so
    ''' every operand is evaluated. A yield of 0, empty or non-numeric counts as missing, and the
    ''' rate is checked only when a real organic product is picked.
    ''' </summary>
    Public Sub ValidateCropping()
        pkValidator.clearValidationErrors()
        If CropComboBox.SelectedIndex = 0 Then pkValidator.addValidationError("Please select a crop", CropComboBox, 8.25F)
        If CropComboBox.SelectedIndex > 0 And (ProjectedYieldTextBox.Text = "0" Or ProjectedYieldTextBox.Text = "" Or FormValidation.isNotNumeric(ProjectedYieldTextBox.Text)) Then pkValidator.addValidationError("Please enter a yield value", ProjectedYieldTextBox, 8.25F)
        If Option1ComboBox.Visible And Option1ComboBox.SelectedIndex = 0 Then pkValidator.addValidationError("Please select a crop option", Option1ComboBox, 8.25F)
        If Option2ComboBox.Visible And Option2ComboBox.SelectedIndex = 0 Then pkValidator.addValidationError("Please select a crop option", Option2ComboBox, 8.25F)

        If OrganicMaterialComboBox.SelectedIndex > 0 And (RateTextBox.Text = "0" Or RateTextBox.Text = "" Or FormValidation.isNotNumeric(RateTextBox.Text)) Then
            pkValidator.addValidationError("Please enter a rate", RateTextBox, 8.25F)
        End If
    End Sub

    ''' <summary>
    ''' Reports the outcome of the last ValidateCropping call.
    ''' </summary>
    Public Function IsValid() As Boolean
        Return pkValidator.isValid
    End Function

    Private Function SerialiseCropRecommendation() As NutrientRecommendationValueDTO

        ' With a single recommendation there is nothing to match, so the option lists are not
        ' read.
        If cropsRecommendationsList.Count = 1 Then
            Return cropsRecommendationsList.First
        End If

        ' ss1 is taken even at index 0, where it is the placeholder text, while ss2 counts only a
        ' real choice; both being Nothing means no selection at all.
        Dim ss1 = Option1ComboBox.SelectedItem
        Dim ss2 = If(Option2ComboBox.SelectedIndex > 0, Option2ComboBox.SelectedItem, Nothing)

        If ss1 Is Nothing AndAlso ss2 Is Nothing Then Return Nothing

        ' This is the filter function to find the matched recommendations
        Dim filterFunction As Func(Of NutrientRecommendationValueDTO, Boolean) = Function(croprec)
                                                                                     ' Reads the member whose name is stored in the
                                                                                     ' label's Tag, by late binding, and compares it with
                                                                                     ' the chosen item.
                                                                                     Dim value1 = CallByName(croprec, Option1Label.Tag, CallType.Method)
                                                                                     If ss2 Is Nothing Then
                                                                                         Return value1.Equals(ss1)
                                                                                     End If
                                                                                     Dim value2 = CallByName(croprec, Option2Label.Tag, CallType.Method)
                                                                                     Return value1.Equals(ss1) AndAlso value2.Equals(ss2)
                                                                                 End Function

        ' Example: with tags CropDescription1 and TargetMarket and picks X and B, only records
        ' holding both X and B pass; if slot 2 is still at its placeholder, only CropDescription1
        ' = X is compared.
        Dim filteredCroppingRecs As List(Of NutrientRecommendationValueDTO) = (From rec In cropsRecommendationsList Where filterFunction(rec)).ToList()
        ' First raises InvalidOperationException when no recommendation matches the selections.
        Return filteredCroppingRecs.First
    End Function

    Public Function Serialise() As PKRecommendationOptions
        Dim pkOptions As New PKRecommendationOptions()
        pkOptions.CropRecommendation = SerialiseCropRecommendation()
        ' Convert.ToSingle throws on empty or non-numeric text, so this depends on validation
        ' having passed.
        pkOptions.CropYield = Convert.ToSingle(ProjectedYieldTextBox.Text)
        ' The placeholder row maps to no organic input, and the rate is filled only when an input
        ' is set; otherwise it stays an empty Single?.
        pkOptions.OrganicInput = If(OrganicMaterialComboBox.SelectedIndex = 0, Nothing, OrganicMaterialComboBox.SelectedValue)
        pkOptions.OrganicRate = If(pkOptions.OrganicInput Is Nothing, CType(Nothing, Single?), Convert.ToSingle(RateTextBox.Text))

        Return pkOptions
    End Function

    Private Sub Option1ComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Option1ComboBox.SelectedIndexChanged
        ' Index 0 is the placeholder, including the reset done by ShowAdjustment1.
        If Option1ComboBox.SelectedIndex = 0 Then Exit Sub

        ' The lookup also uses the slot 2 choice if one has been made.
        Dim croprec = SerialiseCropRecommendation()

        If croprec Is Nothing Then Exit Sub
        ' A typed yield wins over the recommendation's default.
        If yieldValueChanged = True Then Exit Sub

        ProjectedYieldTextBox.Text = croprec.Yield.ToString
    End Sub

    Public Sub populateValues(vrtYear As VRTFertiliserSummaryDTO)
        ' Selecting the crop by display name raises the crop handler, which refetches
        ' recommendations, rebuilds the option lists and tags, and clears yieldValueChanged; the
        ' option restores below depend on that happening first. A name not in the list falls back
        ' to the placeholder.
        Dim cropNdx As Integer = CropComboBox.FindStringExact(vrtYear.NutrientRecommendationValue.CropName)
        CropComboBox.SelectedIndex = If(cropNdx = -1, 0, cropNdx)

        If vrtYear.OrganicInputProduct IsNot Nothing Then
            ' FindStringExact returns -1 for a name not in the list, which leaves no product
            ' selected.
            OrganicMaterialComboBox.SelectedIndex = OrganicMaterialComboBox.FindStringExact(vrtYear.OrganicInputProduct.Name)
        End If

        If Option1Label.Tag IsNot Nothing Then
            ' Reads the saved record's value for the field shown in slot 1 and selects the
            ' matching entry, which also raises the slot 1 handler.
            Dim selection1 = CallByName(vrtYear.NutrientRecommendationValue, CType(Option1Label.Tag, String), CallType.Get)
            Option1ComboBox.SelectedIndex = Option1ComboBox.FindStringExact(selection1)
        End If

        If Option2Label.Tag IsNot Nothing Then
            Dim Selection2 = CallByName(vrtYear.NutrientRecommendationValue, CType(Option2Label.Tag, String), CallType.Get)
            Option2ComboBox.SelectedIndex = Option2ComboBox.FindStringExact(Selection2)
        End If

        ' Unless the user has typed a yield, the saved value replaces any default set by the
        ' option handler above.
        If yieldValueChanged = False Then
            ProjectedYieldTextBox.Text = vrtYear.ProjectedYield
        End If
        ' A saved rate with no value leaves the box empty.
        RateTextBox.Text = If(vrtYear.OrganicApplicationRate.HasValue, vrtYear.OrganicApplicationRate, "")
    End Sub

    Private Sub ProjectedYieldTextBox_KeyDown(sender As Object, e As KeyEventArgs) Handles ProjectedYieldTextBox.KeyDown
        ' Any key press counts, even one that changes no text. Selecting a new crop sets the flag
        ' back to False.
        yieldValueChanged = True
    End Sub
End Class
