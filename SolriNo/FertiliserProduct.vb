''' <summary>
''' Pairs a product with its target rate and total volume.
''' </summary>
Public Class FertiliserProduct
    Public Product As SolriNo.Product
    Public TargetRate As Double
    Public TotalVolume As Double
    Public CanDelete As String = "Delete"
End Class
