' Builds a JobProduct from a product-line DTO without any lookup. It creates a bare Product
' holding only the name, so the product's other members keep their defaults.
Imports Boxed.Mapping
Public Class JobProductMapper
    Implements IMapper(Of RecordingWS.JobProductDTO, JobProduct)

Public Sub Map(ByVal source As RecordingWS.JobProductDTO, ByVal destination As Solrino.JobProduct) Implements IMapper(Of RecordingWS.JobProductDTO, JobProduct).Map
    Dim newProduct As New Product
    newProduct.name = source.Name
    destination.product = newProduct
    destination.rate = source.Rate
    destination.total = source.Total
    destination.reason = source.Reason
End Sub
End Class

''' <summary>
''' Plain holder for planting figures, all kept as strings.
''' </summary>
Public Class PlantingJob
    Public SeedReference As String
    Public SeedVariety As String
    Public TargetRate As String
    Public TotalAmount As String
End Class
