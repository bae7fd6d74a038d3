' Maps a job together with its product lines. The shared fields come through JobInfoMapper, and
' each line's product is fetched by id from ProductWS before being wrapped in a JobProduct.
Imports Boxed.Mapping
Public Class JobInfoWithProductsMapper
    Implements IMapper(Of RecordingWS.JobInfoDTO, JobInfoWithProducts)

    ''' <summary>
    ''' Shared by all instances; JobInfoMapper holds no fields, so nothing carries over between
    ''' calls.
    ''' </summary>
    Private Shared ReadOnly jobRecordMapper As IMapper(Of RecordingWS.JobInfoDTO, JobInfo) = New JobInfoMapper()

Public Sub Map(ByVal source As RecordingWS.JobInfoDTO, ByVal destination As Solrino.JobInfoWithProducts) Implements IMapper(Of RecordingWS.JobInfoDTO, JobInfoWithProducts).Map
    jobRecordMapper.Map(source, destination)
    For Each jobProductDto As RecordingWS.JobProductDTO In source.Products
        Dim matchedProduct As Product = ProductWS.GetProductById(jobProductDto.ProductId)
        Dim jobProductStore As New JobProduct(matchedProduct, jobProductDto.Rate, jobProductDto.Total, jobProductDto.Reason)
        ' Appends rather than replaces, so jobProducts must already exist, and mapping into the
        ' same destination twice duplicates the lines.
        destination.jobProducts.Add(jobProductStore)
    Next
End Sub
End Class
