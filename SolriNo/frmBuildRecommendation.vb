''' <summary>
''' Collects settings for up to four crop years (a crop, yield, organic material and rate for each)
''' plus one P, K, Mg and lime product, and returns them through public fields. A caller can preset
''' the Id fields before showing the form. Load fills every drop-down from the shared lists and
''' selects either the preset item or the first one. Each SelectedIndexChanged handler copies the
''' chosen item's Id into its field, and the year check boxes enable that year's inputs and set its
''' ProcessYear flag. OK parses the yield and rate boxes, checks that each processed year has a
''' crop, then closes with DialogResult OK.
''' </summary>
Public Class frmBuildRecommendation
  ''' <summary>
  ''' Crop Id for each year, where -1 means none. A value set before the form loads picks the
  ''' initial item, and afterwards the crop handlers keep it in step with drpCrop1 to drpCrop4.
  ''' </summary>
  Public SelectedCropId1 As Long = -1
  Public SelectedCropId2 As Long = -1
  Public SelectedCropId3 As Long = -1
  Public SelectedCropId4 As Long = -1

  ''' <summary>
  ''' Yields for each year, written only in btnOK_Click from txtYield1 to txtYield4. They stay 0
  ''' until OK is pressed.
  ''' </summary>
  Public SelectedCropYield1 As Single = 0
  Public SelectedCropYield2 As Single = 0
  Public SelectedCropYield3 As Single = 0
  Public SelectedCropYield4 As Single = 0

  ''' <summary>
  ''' Organic material Id for each year, where -1 means none. Presetting and updating work as they
  ''' do for the crop Ids.
  ''' </summary>
  Public SelectedOrganicId1 As Long = -1
  Public SelectedOrganicId2 As Long = -1
  Public SelectedOrganicId3 As Long = -1
  Public SelectedOrganicId4 As Long = -1

  ''' <summary>
  ''' Rates for each year, parsed from txtRate1 to txtRate4 in btnOK_Click.
  ''' </summary>
  Public SelectedRate1 As Single = 0
  Public SelectedRate2 As Single = 0
  Public SelectedRate3 As Single = 0
  Public SelectedRate4 As Single = 0

  ''' <summary>
  ''' Chosen P, K, Mg and lime product Ids, where -1 means none. A preset value selects the matching
  ''' entry in its drop-down's filtered list.
  ''' </summary>
  Public SelectedPProductId As Long = -1
  Public SelectedKProductId As Long = -1
  Public SelectedMgProductId As Long = -1
  Public SelectedLimeProductId As Long = -1

  ''' <summary>
  ''' These mirror the year check boxes and are set by the CheckedChanged handlers. btnOK_Click can
  ''' turn a flag back off when that year's crop Id is 0.
  ''' </summary>
  Public ProcessYear1 As Boolean = False
  Public ProcessYear2 As Boolean = False
  Public ProcessYear3 As Boolean = False
  Public ProcessYear4 As Boolean = False

  ''' <summary>
  ''' Created with the form and tied to the main window's view. Load calls UpdateSizeAndPosition
  ''' only after all drop-downs are filled.
  ''' </summary>
  Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

  Private Sub frmBuildRecommendation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' Each Fill method sets SelectedIndex, which raises SelectedIndexChanged. So by the end of
    ' Load the Selected Id fields hold the Ids of the items now shown rather than -1.
    Me.FillCrops()
    Me.FillOrganicMaterial()

    Me.FillPProduct()
    Me.FillKProduct()
    Me.FillMgProduct()
    Me.FillLimeProduct()

    dialog.UpdateSizeAndPosition()
  End Sub

  Private Sub FillCrops()
    ' DataSource is cleared because a combo box bound to a data source does not allow its Items
    ' collection to be edited. The items are then added by hand and displayed through their
    ' DeviceDisplayName property.
    Me.drpCrop1.DataSource = Nothing
    Me.drpCrop1.DisplayMember = "DeviceDisplayName"
    Me.drpCrop1.ValueMember = "Value"

    Me.drpCrop2.DataSource = Nothing
    Me.drpCrop2.DisplayMember = "DeviceDisplayName"
    Me.drpCrop2.ValueMember = "Value"

    Me.drpCrop3.DataSource = Nothing
    Me.drpCrop3.DisplayMember = "DeviceDisplayName"
    Me.drpCrop3.ValueMember = "Value"

    Me.drpCrop4.DataSource = Nothing
    Me.drpCrop4.DisplayMember = "DeviceDisplayName"
    Me.drpCrop4.ValueMember = "Value"

    ' All four boxes get the same crop objects in the same order, so one index from
    ' Crops.FindIndexById is valid for any of them.
    Me.drpCrop1.Items.Clear()
    Me.drpCrop2.Items.Clear()
    Me.drpCrop3.Items.Clear()
    Me.drpCrop4.Items.Clear()

    For n As Integer = 0 To Crops.CropList.Count - 1
      Me.drpCrop1.Items.Add(Crops.CropList(n))
      Me.drpCrop2.Items.Add(Crops.CropList(n))
      Me.drpCrop3.Items.Add(Crops.CropList(n))
      Me.drpCrop4.Items.Add(Crops.CropList(n))
    Next

    ' A preset Id is turned into a list position. A result of -1 leaves the box blank, and the
    ' handler then skips its write, so the preset Id stays. Otherwise the first crop is chosen,
    ' and drpCrop1_SelectedIndexChanged stores its Id.
    If Me.SelectedCropId1 <> -1 Then
      Me.drpCrop1.SelectedIndex = Crops.FindIndexById(Me.SelectedCropId1)
    Else
      Me.drpCrop1.SelectedIndex = 0
    End If

    If Me.SelectedCropId2 <> -1 Then
      Me.drpCrop2.SelectedIndex = Crops.FindIndexById(Me.SelectedCropId2)
    Else
      Me.drpCrop2.SelectedIndex = 0
    End If

    If Me.SelectedCropId3 <> -1 Then
      Me.drpCrop3.SelectedIndex = Crops.FindIndexById(Me.SelectedCropId3)
    Else
      Me.drpCrop3.SelectedIndex = 0
    End If

    If Me.SelectedCropId4 <> -1 Then
      Me.drpCrop4.SelectedIndex = Crops.FindIndexById(Me.SelectedCropId4)
    Else
      Me.drpCrop4.SelectedIndex = 0
    End If
  End Sub

  ''' <summary>
  ''' Follows the same steps as FillCrops, using the entries of OrganicProducts.OrganicProductList.
  ''' </summary>
  Private Sub FillOrganicMaterial()
    Me.drpOrganic1.DataSource = Nothing
    Me.drpOrganic1.DisplayMember = "DeviceDisplayName"
    Me.drpOrganic1.ValueMember = "Value"

    Me.drpOrganic2.DataSource = Nothing
    Me.drpOrganic2.DisplayMember = "DeviceDisplayName"
    Me.drpOrganic2.ValueMember = "Value"

    Me.drpOrganic3.DataSource = Nothing
    Me.drpOrganic3.DisplayMember = "DeviceDisplayName"
    Me.drpOrganic3.ValueMember = "Value"

    Me.drpOrganic4.DataSource = Nothing
    Me.drpOrganic4.DisplayMember = "DeviceDisplayName"
    Me.drpOrganic4.ValueMember = "Value"

    Me.drpOrganic1.Items.Clear()
    Me.drpOrganic2.Items.Clear()
    Me.drpOrganic3.Items.Clear()
    Me.drpOrganic4.Items.Clear()

    For n As Integer = 0 To OrganicProducts.OrganicProductList.Count - 1
      Me.drpOrganic1.Items.Add(OrganicProducts.OrganicProductList(n))
      Me.drpOrganic2.Items.Add(OrganicProducts.OrganicProductList(n))
      Me.drpOrganic3.Items.Add(OrganicProducts.OrganicProductList(n))
      Me.drpOrganic4.Items.Add(OrganicProducts.OrganicProductList(n))
    Next

    If Me.SelectedOrganicId1 <> -1 Then
      Me.drpOrganic1.SelectedIndex = OrganicProducts.FindIndexById(Me.SelectedOrganicId1)
    Else
      Me.drpOrganic1.SelectedIndex = 0
    End If

    If Me.SelectedOrganicId2 <> -1 Then
      Me.drpOrganic2.SelectedIndex = OrganicProducts.FindIndexById(Me.SelectedOrganicId2)
    Else
      Me.drpOrganic2.SelectedIndex = 0
    End If

    If Me.SelectedOrganicId3 <> -1 Then
      Me.drpOrganic3.SelectedIndex = OrganicProducts.FindIndexById(Me.SelectedOrganicId3)
    Else
      Me.drpOrganic3.SelectedIndex = 0
    End If

    If Me.SelectedOrganicId4 <> -1 Then
      Me.drpOrganic4.SelectedIndex = OrganicProducts.FindIndexById(Me.SelectedOrganicId4)
    Else
      Me.drpOrganic4.SelectedIndex = 0
    End If
  End Sub

  Private Sub FillPProduct()
    Me.drpPProduct.DataSource = Nothing
    Me.drpPProduct.DisplayMember = "DeviceDisplayName"
    Me.drpPProduct.ValueMember = "Value"

    Me.drpPProduct.Items.Clear()
    ' Only products whose Nutrient is "P" are added, so list positions in this box differ from
    ' those in FertProductList.
    For n As Integer = 0 To FertProducts.FertProductList.Count - 1
      If FertProducts.FertProductList(n).Nutrient = "P" Then
        Me.drpPProduct.Items.Add(FertProducts.FertProductList(n))
      End If
    Next

    If Me.SelectedPProductId = -1 Then
      Me.drpPProduct.SelectedIndex = 0
    Else
      ' The index is used as a position in the filtered list built above, which is why the lookup
      ' is given the "P" type. Example: if FertProductList holds K, P, P and the preset matches
      ' the second P, the box needs index 1, not 2.
      Me.drpPProduct.SelectedIndex = FertProducts.FindProductIndexByIdAndType(Me.SelectedPProductId, "P")
    End If
  End Sub

  ''' <summary>
  ''' Works like FillPProduct but keeps only products whose Nutrient is "K".
  ''' </summary>
  Private Sub FillKProduct()
    Me.drpKProduct.DataSource = Nothing
    Me.drpKProduct.DisplayMember = "DeviceDisplayName"
    Me.drpKProduct.ValueMember = "Value"

    Me.drpKProduct.Items.Clear()
    For n As Integer = 0 To FertProducts.FertProductList.Count - 1
      If FertProducts.FertProductList(n).Nutrient = "K" Then
        Me.drpKProduct.Items.Add(FertProducts.FertProductList(n))
      End If
    Next

    If Me.SelectedKProductId = -1 Then
      Me.drpKProduct.SelectedIndex = 0
    Else
      Me.drpKProduct.SelectedIndex = FertProducts.FindProductIndexByIdAndType(Me.SelectedKProductId, "K")
    End If
  End Sub

  ''' <summary>
  ''' Works like FillPProduct but keeps only products whose Nutrient is "Mg".
  ''' </summary>
  Private Sub FillMgProduct()
    Me.drpMgProduct.DataSource = Nothing
    Me.drpMgProduct.DisplayMember = "DeviceDisplayName"
    Me.drpMgProduct.ValueMember = "Value"

    Me.drpMgProduct.Items.Clear()
    For n As Integer = 0 To FertProducts.FertProductList.Count - 1
      If FertProducts.FertProductList(n).Nutrient = "Mg" Then
        Me.drpMgProduct.Items.Add(FertProducts.FertProductList(n))
      End If
    Next

    If Me.SelectedMgProductId = -1 Then
      Me.drpMgProduct.SelectedIndex = 0
    Else
      Me.drpMgProduct.SelectedIndex = FertProducts.FindProductIndexByIdAndType(Me.SelectedMgProductId, "Mg")
    End If
  End Sub

  Private Sub FillLimeProduct()
    Me.drpLimeProduct.DataSource = Nothing
    Me.drpLimeProduct.DisplayMember = "DeviceDisplayName"
    Me.drpLimeProduct.ValueMember = "Value"

    Me.drpLimeProduct.Items.Clear()
    For n As Integer = 0 To LimeProducts.LimeProductList.Count - 1
      ' Entries named "None" are left out, so positions here differ from LimeProductList, and the
      ' index set below is applied to this shorter list.
      If LimeProducts.LimeProductList(n).Name <> "None" Then
        Me.drpLimeProduct.Items.Add(LimeProducts.LimeProductList(n))
      End If
    Next

    If Me.SelectedLimeProductId = -1 Then
      Me.drpLimeProduct.SelectedIndex = 0
    Else
      Me.drpLimeProduct.SelectedIndex = LimeProducts.FindCountFromId(Me.SelectedLimeProductId)
    End If
  End Sub

  ''' <summary>
  ''' Each check box handler refreshes the inputs of all four years, then records its own state in
  ''' its ProcessYear flag.
  ''' </summary>
  Private Sub chkYear1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkYear1.CheckedChanged
    UpdateYearDropDowns()
    Me.ProcessYear1 = Me.chkYear1.Checked
  End Sub
  Private Sub chkYear2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkYear2.CheckedChanged
    UpdateYearDropDowns()
    Me.ProcessYear2 = Me.chkYear2.Checked
  End Sub
  Private Sub chkYear3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkYear3.CheckedChanged
    UpdateYearDropDowns()
    Me.ProcessYear3 = Me.chkYear3.Checked
  End Sub
  Private Sub chkYear4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkYear4.CheckedChanged
    UpdateYearDropDowns()
    Me.ProcessYear4 = Me.chkYear4.Checked
  End Sub

  ''' <summary>
  ''' A year's crop, organic, yield and rate inputs are enabled only while its box is ticked.
  ''' Unticked years keep their values but cannot be edited.
  ''' </summary>
  Private Sub UpdateYearDropDowns()
    If Me.chkYear1.Checked = True Then
      Me.drpCrop1.Enabled = True
      Me.drpOrganic1.Enabled = True
      Me.txtYield1.Enabled = True
      Me.txtRate1.Enabled = True
    Else
      Me.drpCrop1.Enabled = False
      Me.drpOrganic1.Enabled = False
      Me.txtYield1.Enabled = False
      Me.txtRate1.Enabled = False
    End If

    If Me.chkYear2.Checked = True Then
      Me.drpCrop2.Enabled = True
      Me.drpOrganic2.Enabled = True
      Me.txtYield2.Enabled = True
      Me.txtRate2.Enabled = True
    Else
      Me.drpCrop2.Enabled = False
      Me.drpOrganic2.Enabled = False
      Me.txtYield2.Enabled = False
      Me.txtRate2.Enabled = False
    End If

    If Me.chkYear3.Checked = True Then
      Me.drpCrop3.Enabled = True
      Me.drpOrganic3.Enabled = True
      Me.txtYield3.Enabled = True
      Me.txtRate3.Enabled = True
    Else
      Me.drpCrop3.Enabled = False
      Me.drpOrganic3.Enabled = False
      Me.txtYield3.Enabled = False
      Me.txtRate3.Enabled = False
    End If

    If Me.chkYear4.Checked = True Then
      Me.drpCrop4.Enabled = True
      Me.drpOrganic4.Enabled = True
      Me.txtYield4.Enabled = True
      Me.txtRate4.Enabled = True
    Else
      Me.drpCrop4.Enabled = False
      Me.drpOrganic4.Enabled = False
      Me.txtYield4.Enabled = False
      Me.txtRate4.Enabled = False
    End If

  End Sub

#Region "Crop Selection changed"
  Private Sub drpCrop1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles drpCrop1.SelectedIndexChanged
    If Me.drpCrop1.SelectedIndex <> -1 Then
      ' SelectedItem is cast straight to Crop, so every item in the box must be a Crop. FillCrops
      ' adds only entries from Crops.CropList.
      Dim cropItem As Crop = DirectCast(Me.drpCrop1.SelectedItem, Crop)

      'help reduce ondemand calls
      BBCoreWSHelper.GetCropsDetail(cropItem.Id)
      ' The Id is stored only after GetCropsDetail returns, so if that call throws, the field
      ' keeps its earlier Id. During Load this handler runs once per crop box.
      Me.SelectedCropId1 = cropItem.Id
    End If
  End Sub
  Private Sub drpCrop2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles drpCrop2.SelectedIndexChanged
    If Me.drpCrop2.SelectedIndex <> -1 Then
      Dim cropItem As Crop = DirectCast(Me.drpCrop2.SelectedItem, Crop)

      'help reduce ondemand calls
      BBCoreWSHelper.GetCropsDetail(cropItem.Id)
      Me.SelectedCropId2 = cropItem.Id
    End If
  End Sub
  Private Sub drpCrop3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles drpCrop3.SelectedIndexChanged
    If Me.drpCrop3.SelectedIndex <> -1 Then
      Dim cropItem As Crop = DirectCast(Me.drpCrop3.SelectedItem, Crop)

      'help reduce ondemand calls
      BBCoreWSHelper.GetCropsDetail(cropItem.Id)
      Me.SelectedCropId3 = cropItem.Id
    End If
  End Sub
  Private Sub drpCrop4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles drpCrop4.SelectedIndexChanged
    If Me.drpCrop4.SelectedIndex <> -1 Then
      Dim cropItem As Crop = DirectCast(Me.drpCrop4.SelectedItem, Crop)

      'help reduce ondemand calls
      BBCoreWSHelper.GetCropsDetail(cropItem.Id)
      Me.SelectedCropId4 = cropItem.Id
    End If
  End Sub

#End Region

#Region "Organic Selection changed"
  Private Sub drpOrganic1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles drpOrganic1.SelectedIndexChanged
    ' A SelectedIndex of -1 means nothing is chosen. In that case the field keeps its last Id
    ' instead of going back to -1.
    If Me.drpOrganic1.SelectedIndex <> -1 Then
      Dim findItem As OrganicProduct = DirectCast(Me.drpOrganic1.SelectedItem, OrganicProduct)
      Me.SelectedOrganicId1 = findItem.Id
    End If
  End Sub
  Private Sub drpOrganic2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles drpOrganic2.SelectedIndexChanged
    If Me.drpOrganic2.SelectedIndex <> -1 Then
      Dim findItem As OrganicProduct = DirectCast(Me.drpOrganic2.SelectedItem, OrganicProduct)
      Me.SelectedOrganicId2 = findItem.Id
    End If
  End Sub
  Private Sub drpOrganic3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles drpOrganic3.SelectedIndexChanged
    If Me.drpOrganic3.SelectedIndex <> -1 Then
      Dim findItem As OrganicProduct = DirectCast(Me.drpOrganic3.SelectedItem, OrganicProduct)
      Me.SelectedOrganicId3 = findItem.Id
    End If
  End Sub
  Private Sub drpOrganic4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles drpOrganic4.SelectedIndexChanged
    If Me.drpOrganic4.SelectedIndex <> -1 Then
      Dim findItem As OrganicProduct = DirectCast(Me.drpOrganic4.SelectedItem, OrganicProduct)
      Me.SelectedOrganicId4 = findItem.Id
    End If
  End Sub

#End Region

#Region "Product changed"
  Private Sub drpPProduct_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles drpPProduct.SelectedIndexChanged
    ' The product handlers follow the same pattern, storing the Id of the chosen item for their
    ' nutrient.
    If Me.drpPProduct.SelectedIndex <> -1 Then
      Dim findItem As FertProduct = DirectCast(Me.drpPProduct.SelectedItem, FertProduct)
      Me.SelectedPProductId = findItem.Id
    End If
  End Sub
  Private Sub drpKProduct_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles drpKProduct.SelectedIndexChanged
    If Me.drpKProduct.SelectedIndex <> -1 Then
      Dim findItem As FertProduct = DirectCast(Me.drpKProduct.SelectedItem, FertProduct)
      Me.SelectedKProductId = findItem.Id
    End If
  End Sub

  Private Sub drpMgProduct_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles drpMgProduct.SelectedIndexChanged
    If Me.drpMgProduct.SelectedIndex <> -1 Then
      Dim findItem As FertProduct = DirectCast(Me.drpMgProduct.SelectedItem, FertProduct)
      Me.SelectedMgProductId = findItem.Id
    End If
  End Sub
  Private Sub drpLimeProduct_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles drpLimeProduct.SelectedIndexChanged
    If Me.drpLimeProduct.SelectedIndex <> -1 Then
      ' Lime entries are LimeProduct objects, and only their Id is kept.
      Dim findItem As LimeProduct = DirectCast(Me.drpLimeProduct.SelectedItem, LimeProduct)
      Me.SelectedLimeProductId = findItem.Id
    End If
  End Sub
#End Region


  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    ' Convert.ToSingle uses the current culture and throws FormatException on empty or non-numeric
    ' text, which is reported and keeps the dialog open. The text of unticked years is
    ' parsed too. These fields are set even when the checks below keep the dialog open.
    Try
      Me.SelectedCropYield1 = Convert.ToSingle(Me.txtYield1.Text)
      Me.SelectedCropYield2 = Convert.ToSingle(Me.txtYield2.Text)
      Me.SelectedCropYield3 = Convert.ToSingle(Me.txtYield3.Text)
      Me.SelectedCropYield4 = Convert.ToSingle(Me.txtYield4.Text)

      Me.SelectedRate1 = Convert.ToSingle(Me.txtRate1.Text)
      Me.SelectedRate2 = Convert.ToSingle(Me.txtRate2.Text)
      Me.SelectedRate3 = Convert.ToSingle(Me.txtRate3.Text)
      Me.SelectedRate4 = Convert.ToSingle(Me.txtRate4.Text)
    Catch ex As FormatException
      MsgBox("Please enter a number for each yield and rate")
      Exit Sub
    End Try

    ' Years are checked in order from 1 to 4, only the first failing year is reported, and the
    ' dialog stays open. Because Load already selected an item in every crop box, -1 remains here
    ' only if a box ended up blank, for example after a preset lookup returned -1.
    If Me.ProcessYear1 = True AndAlso Me.SelectedCropId1 = -1 Then
      MsgBox("Please select a crop for year 1")
      Exit Sub
    ElseIf Me.ProcessYear2 = True AndAlso Me.SelectedCropId2 = -1 Then
      MsgBox("Please select a crop for year 2")
      Exit Sub
    ElseIf Me.ProcessYear3 = True AndAlso Me.SelectedCropId3 = -1 Then
      MsgBox("Please select a crop for year 3")
      Exit Sub
    ElseIf Me.ProcessYear4 = True AndAlso Me.SelectedCropId4 = -1 Then
      MsgBox("Please select a crop for year 4")
      Exit Sub
    End If

    ' A crop Id of 0 turns its year off even when its box is ticked, and it passes the check above
    ' because only -1 is rejected. Example: year 2 ticked with a crop whose Id is 0 gives
    ' ProcessYear2 = False, and the dialog still closes with OK.
    If Me.SelectedCropId1 = 0 Then
      Me.ProcessYear1 = False
    End If
    If Me.SelectedCropId2 = 0 Then
      Me.ProcessYear2 = False
    End If
    If Me.SelectedCropId3 = 0 Then
      Me.ProcessYear3 = False
    End If
    If Me.SelectedCropId4 = 0 Then
      Me.ProcessYear4 = False
    End If


    ' Setting DialogResult before Close lets a ShowDialog caller see OK. The Selected fields are
    ' final only on this path.
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    ' Cancel leaves the fields as the handlers last set them, so a caller must check DialogResult
    ' before using them.
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

End Class
