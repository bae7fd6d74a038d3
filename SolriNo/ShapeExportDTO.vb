' Plain data holders that gather a field's boundaries, soil and EC maps, sample and zone data and
' product VRT jobs for shape export. ShapeExcludeItem pairs a size with an Exclude flag that
' starts False. In ShapeExportDTO only NProduct is created up front; every other member stays
' Nothing until assigned. ShapeExportProductDTO holds up to four yearly VRT jobs per product.
Imports Alriria.BlackBoxAPI.Client.Model
Public Class ShapeExcludeItem

    Public Exclude As Boolean
    Public Size As Double

    Public Sub New(ByVal newSize As Double)
        Me.Size = newSize
        Exclude = False
    End Sub

End Class

Public Class ShapeExportDTO

    Public Field As FieldDTO
    Public WorkingBoundary As MapDTO
    Public FieldBoundary As MapDTO
    Public SampleJob As JobDTO
    Public Zonemap As MapDTO
    Public PProduct As ShapeExportProductDTO
    Public KProduct As ShapeExportProductDTO
    Public MgProduct As ShapeExportProductDTO
    Public LimeProduct As ShapeExportProductDTO
    Public PMap As MapDTO
    Public KMap As MapDTO
    Public MgMap As MapDTO
    Public pHMap As MapDTO
    Public ECRawDataJob As JobDTO
    Public ECShallowMap As MapDTO
    Public ECShallow3Map As MapDTO
    Public ECDeepMap As MapDTO
    Public ECAltitudeMap As MapDTO
    Public SeedProduct As JobDTO
    Public NProduct As New ShapeExportNProductDTO

    Public Sub New(ByVal newField As FieldDTO)
        Me.Field = newField
    End Sub

    Public Sub New()

    End Sub

End Class

Public Class ShapeExportProductDTO

    Public Year1VRTJob As JobDTO
    Public Year2VRTJob As JobDTO
    Public Year3VRTJob As JobDTO
    Public Year4VRTJob As JobDTO

End Class
