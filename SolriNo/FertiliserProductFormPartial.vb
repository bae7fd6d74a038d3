''' <summary>
''' A WinForms control for building a list of fertiliser products, each with a target rate and total
''' volume, for one cropping field; the list is shown in an ObjectListView. One init overload loads
''' the product combo box from a web service for entry. The other loads an existing job's products
''' and removes the entry panel, leaving only the list. During entry, typing a rate recalculates the
''' total from the field's crop area, and Add validates, serializes and appends a record. Delete
''' buttons in the list remove records after the user confirms. init must run before the rate box is
''' edited, because the live total reads croppingField.
''' </summary>
Public Class FertiliserProductFormPartial
    Implements IsForm
    ''' <summary>
    ''' Set by init and read by TargetRateInput_TextChanged for its cropArea.
    ''' </summary>
    Private croppingField As CroppingField
    Public formValidatorMain As FormValidation
    ''' <summary>
    ''' Backing list for FertiliserProductObjectList; every change to it is followed by SetObjects
    ''' so the view shows the current contents.
    ''' </summary>
    Public fertiliserProducts As New List(Of FertiliserProduct)
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        formValidatorMain = New FormValidation(mainLayoutPanel)
    End Sub

    Public Sub init(croppingField As CroppingField, productType As RecordingWS.ProductTypes)
        Me.croppingField = croppingField
        populateProducts(productType)
    End Sub

    Public Sub init(croppingField As CroppingField, jobInfoRecord As JobInfoWithProducts)
        Me.croppingField = croppingField
        ' Removing the layout panel hides the entry inputs, so this overload only displays a job's
        ' existing products.
        relocateObjectList()
        populateProducts(jobInfoRecord)
    End Sub

    Public Sub resetForm()
        formValidatorMain.clearValidationErrors()

        ProductComboBox.SelectedItem = Nothing
        TargetRateInput.Text = ""
        TotalVolumeInput.Text = ""

        fertiliserProducts.Clear()
        FertiliserProductObjectList.SetObjects(Nothing)

    End Sub

    Private Sub relocateObjectList()
        Me.Controls.Remove(mainLayoutPanel)
        ' The list moves to the control's origin to take the space the removed panel used.
        FertiliserProductObjectList.Location = New Point(0, 0)
    End Sub

    Private Sub populateProducts(jobInfoRecord As JobInfoWithProducts)
        For Each jobProduct In jobInfoRecord.jobProducts
            Dim newProduct As New FertiliserProduct
            newProduct.Product = jobProduct.product
            ' Values are rounded to two decimals, so a rate of 12.3456 shows as 12.35.
            newProduct.TargetRate = Math.Round(jobProduct.rate, 2)
            newProduct.TotalVolume = Math.Round(jobProduct.total, 2)
            newProduct.CanDelete = Nothing
            fertiliserProducts.Add(newProduct)
        Next

        FertiliserProductObjectList.SetObjects(fertiliserProducts)
    End Sub

    Private Sub populateProducts(productType As RecordingWS.ProductTypes)
        Dim allProducts As List(Of Product) = ProductWS.GetProductsByType(productType)

        ProductComboBox.DisplayMember = "Value"
        ProductComboBox.ValueMember = "Key"
        Dim products As New List(Of KeyValuePair(Of Product, String))
        ' Index 0 is a placeholder with a Nothing key, and IsForm_Validate treats SelectedIndex 0
        ' as no choice made.
        products.Add(New KeyValuePair(Of Product, String)(Nothing, "Please choose a Product..."))

        For Each product In allProducts
            products.Add(New KeyValuePair(Of Product, String)(product, product.name))
        Next

        ProductComboBox.DataSource = products
        ProductComboBox.SelectedIndex = 0
    End Sub

    Private Sub AddButton_Click(sender As Object, e As EventArgs) Handles AddButton.Click
        If Me.Save() Then
            FertiliserProductObjectList.SetObjects(fertiliserProducts)
        End If

    End Sub

    Private Sub TargetRateInput_TextChanged(sender As Object, e As EventArgs) Handles TargetRateInput.TextChanged
        Dim localTargetRate As String = TargetRateInput.Text
        'calculate live total
        If Double.TryParse(localTargetRate, Nothing) Then
            Dim localDoubleTargetRate As Double = Double.Parse(localTargetRate)
            ' Total is crop area times rate; for example, an area of 12.5 with a rate of 80 gives
            ' 1000.
            Dim localTotalVolume As Double = Math.Round(croppingField.cropArea * localDoubleTargetRate, 2)
            TotalVolumeInput.Text = localTotalVolume
        End If
    End Sub

    Public Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus
        Return formValidatorMain.isDirty
    End Function

    Public Function Serialize() As Object Implements IsForm.Serialize
        Dim currentFertiliserProduct = New FertiliserProduct
        ' SelectedValue is the Product key of the chosen pair, because ValueMember is "Key".
        currentFertiliserProduct.Product = ProductComboBox.SelectedValue
        ' Double.Parse throws on non-numeric text, so Save runs validation before calling this.
        currentFertiliserProduct.TargetRate = Double.Parse(TargetRateInput.Text)
        currentFertiliserProduct.TotalVolume = Double.Parse(TotalVolumeInput.Text)
        Return currentFertiliserProduct
    End Function

    Public Function Save() As Boolean Implements IsForm.Save
        IsForm_Validate()

        ' If any validation error was recorded, nothing is added and the caller does not refresh
        ' the list.
        If Not formValidatorMain.isValid() Then
            Return False
        End If

        Dim record As FertiliserProduct = Serialize()

        ' No duplicate check is made, so adding the same product twice gives two records.
        fertiliserProducts.Add(record)

        Return True

    End Function

    Private Sub IsForm_Validate() Implements IsForm.Validate
        formValidatorMain.clearValidationErrors()

        If ProductComboBox.SelectedIndex = 0 Then
            formValidatorMain.addValidationError("Please select a product", ProductGroupBox, 12)
        End If
        If TargetRateInput.Text = "" Then
            formValidatorMain.addValidationError("Please enter a value", TargetRateGroupBox, 12)
        ElseIf FormValidation.isInputNotInRange(TargetRateInput.Text, 1, 9999) Then
            formValidatorMain.addValidationError("Please enter a valid value", TargetRateGroupBox, 12)
        End If
        If TotalVolumeInput.Text = "" Then
            formValidatorMain.addValidationError("Please enter a value", TotalVolumeGroupBox, 12)
        Else
            ' The total only has to parse as a number; it gets no range check.
            If Not Double.TryParse(TotalVolumeInput.Text, Nothing) Then formValidatorMain.addValidationError("Please enter a valid value", TotalVolumeGroupBox, 12)
        End If

    End Sub

    Private Sub FertiliserProducts_ButtonClick(sender As Object, e As BrightIdeasSoftware.CellClickEventArgs) Handles FertiliserProductObjectList.ButtonClick
        ' Only buttons in the CanDelete column trigger deletion.
        If e.Column.AspectName.Equals("CanDelete") Then
            If MsgBox("Are you sure you want to delete the product with name: " + e.Model.Product.Name + "?", MsgBoxStyle.YesNo, "Delete") = MsgBoxResult.Yes Then
                Dim product = e.Model
                ' Removes the first list item equal to the clicked model, then refreshes the view.
                fertiliserProducts.Remove(product)
                FertiliserProductObjectList.SetObjects(fertiliserProducts)
            End If
        End If
    End Sub

End Class
