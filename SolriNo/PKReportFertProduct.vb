''' <summary>
''' A product name with its running total, accumulated by FarmReportFertProducts.
''' </summary>
Public Class PKReportFertProduct
    Public ProductName As String
    Public TotalAmount As Double
End Class
