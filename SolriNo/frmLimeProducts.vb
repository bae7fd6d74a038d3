''' <summary>
''' Shows the lime products from LimeProducts.LimeProductList in a list box and lets the user add,
''' edit or delete them. Adding and editing go through the frmEditProduct dialog and deleting goes
''' through a Yes/No prompt. Each confirmed change is sent through BBCoreWSHelper, the product list
''' is requested again with GetListOfLimeProducts, and the list box is then rebuilt from the shared
''' list. Edit and delete first require a selected item.
''' </summary>
Public Class frmLimeProducts

    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    Private Sub UpdateProductList()
        ' The DataSource binding is detached first because WinForms does not allow Items.Clear or
        ' Items.Add while a DataSource is set.
        lstProducts.DataSource = Nothing
        lstProducts.DisplayMember = "DeviceDisplayName"
        lstProducts.ValueMember = "Value"

        lstProducts.Items.Clear()
        ' Products are added one by one in list order, so right after a rebuild, list box index j
        ' holds LimeProductList(j).
        For j = 0 To LimeProducts.LimeProductList.Count - 1
            Me.lstProducts.Items.Add(LimeProducts.LimeProductList(j))
        Next
    End Sub

    Private Sub frmLimeProducts_Load(sender As Object, e As EventArgs) Handles Me.Load
        UpdateProductList()
        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        ' frmEditProduct is used through its default instance, so the values written on it here
        ' and the Cancel flag and product fields read after ShowDialog all live on that one shared
        ' form.
        frmEditProduct.EditMode = False
        frmEditProduct.ShowDialog()
        If Not frmEditProduct.Cancel Then
            BBCoreWSHelper.AddLimeProduct(frmEditProduct.ProductName, frmEditProduct.ProductAmountPer1T, frmEditProduct.ProductTargetpH, frmEditProduct.ProductMethod, frmEditProduct.ProductHighestRate, frmEditProduct.ProductRange)
            BBCoreWSHelper.GetListOfLimeProducts()
            UpdateProductList()
        End If
    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        ' SelectedIndex is -1 when nothing is selected, so the dialog is never opened without a
        ' product to edit.
        If lstProducts.SelectedIndex < 0 Then
            MsgBox("Please select a product first", vbOKOnly, "Problem")
        Else
            ' The cast holds because UpdateProductList fills the list box only with items taken
            ' from LimeProductList.
            Dim selectedProduct As LimeProduct = CType(lstProducts.SelectedItem, LimeProduct)

            frmEditProduct.EditMode = True
            frmEditProduct.ProductName = selectedProduct.Name
            frmEditProduct.ProductAmountPer1T = selectedProduct.AmountPerPointOne
            frmEditProduct.ProductTargetpH = selectedProduct.TargetPh
            frmEditProduct.ProductMethod = selectedProduct.RangeMethod
            frmEditProduct.ProductHighestRate = selectedProduct.HighestRateBeforeSeperateMap
            frmEditProduct.ProductRange = selectedProduct.RangeList
            ' CustomColours is passed into the dialog and back to the server only when editing.
            ' The add path does not send it.
            frmEditProduct.CustomColours = selectedProduct.CustomColours

            frmEditProduct.ShowDialog()
            If Not frmEditProduct.Cancel Then
                ' The product keeps its original Id. Every other field is taken from whatever the
                ' dialog holds when it closes.
                BBCoreWSHelper.EditLimeProduct(selectedProduct.Id, frmEditProduct.ProductName, frmEditProduct.ProductAmountPer1T, frmEditProduct.ProductTargetpH, frmEditProduct.ProductMethod, frmEditProduct.ProductHighestRate, frmEditProduct.ProductRange, frmEditProduct.CustomColours)
                BBCoreWSHelper.GetListOfLimeProducts()
                UpdateProductList()
            End If
        End If
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If lstProducts.SelectedIndex < 0 Then
            MsgBox("Please select a product first", vbOKOnly, "Problem")
        Else
            Dim selectedProduct As LimeProduct = CType(lstProducts.SelectedItem, LimeProduct)
            ' The delete request is sent only when the user answers Yes. Answering No leaves the
            ' list unchanged.
            If MsgBox("Are you sure you want to delete this product?", vbYesNo, "Delete Product") = MsgBoxResult.Yes Then
                BBCoreWSHelper.DeleteLimeProduct(selectedProduct.Id)
                BBCoreWSHelper.GetListOfLimeProducts()
                UpdateProductList()
            End If
        End If
    End Sub

End Class
