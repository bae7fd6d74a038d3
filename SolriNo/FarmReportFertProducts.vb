Public Class FarmReportFertProducts
    ''' <summary>
    ''' This list is shared by the whole application, so totals keep adding up across reports
    ''' until ClearProducts is called. Clear it before building a new set of totals.
    ''' </summary>
    Public Shared productList As New List(Of PKReportFertProduct)

    Public Shared Sub ClearProducts()
        productList.Clear()
    End Sub

    Public Shared Sub FindAndAddProduct(ByVal productName As String, productAmount As Double)
        Dim productFound As Boolean = False

        '/ Check we do not already have this product stored
        For i As Integer = 0 To productList.Count - 1
            ' Names are compared with =, so only an identical name merges. For example, adding
            ' Urea 100 and then Urea 50 gives one entry with 150.
            If productList(i).ProductName = productName Then
                '/ Found the same product so update total and exit
                productList(i).TotalAmount += productAmount
                productFound = True
                Exit For
            End If
        Next
        If productFound = False Then
            '/ This is a new product, so create a new one
            Dim newProduct As New PKReportFertProduct
            newProduct.ProductName = productName
            newProduct.TotalAmount = productAmount
            productList.Add(newProduct)
        End If
    End Sub
End Class
