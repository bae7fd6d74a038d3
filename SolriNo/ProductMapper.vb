' Defines Product, the application's product record, and maps the recording service's ProductDTO
' into it. The raw service enums for status, unit and type are stored alongside readable labels,
' which three private Select Case helpers produce during Map. Nutrient members are renamed from
' the element codes N, P, K and Mg to full names, but their values are copied as they are.
' Unmatched enum values get an empty label, unlike the "-" that JobInfoMapper uses.
Imports Boxed.Mapping

Public Class Product
    Public id As Long
    Public status As RecordingWS.ProductStatusTypes
    Public name As String
    Public productType As RecordingWS.ProductTypes
    Public unit As RecordingWS.ProductUnits
    Public code As String
    Public manufacturer As String
    Public nitrogenPercent As Double
    Public phosphorusPercent As Double
    Public potassiumPercent As Double
    Public magnesiumPercent As Double
    Public limePercent As Double
    Public sulphurPercent As Double

    ''' <summary>
    ''' Derived by ProductMapper.Map from the enum members above; setting those members later does
    ''' not update these labels.
    ''' </summary>
    Public statusReadable As String
    Public unitReadable As String
    Public productTypeReadable As String
End Class

Public Class ProductMapper
    Implements IMapper(Of RecordingWS.ProductDTO, Product)

    Public Sub Map(ByVal source As RecordingWS.ProductDTO, ByVal destination As Solrino.Product) Implements IMapper(Of RecordingWS.ProductDTO, Product).Map
        destination.id = source.ProductId
        destination.status = source.ProductStatus
        destination.name = source.ProductName
        destination.productType = source.ProductType
        destination.unit = source.ProductUnit
        destination.code = source.ProductCode
        destination.manufacturer = source.Manufacturer
        destination.nitrogenPercent = source.NPercent
        destination.phosphorusPercent = source.PPercent
        destination.potassiumPercent = source.KPercent
        destination.magnesiumPercent = source.MgPercent
        destination.limePercent = source.LimePercent
        destination.sulphurPercent = source.SulphurPercent

        destination.statusReadable = getStatus(source.ProductStatus)
        destination.unitReadable = getUnit(source.ProductUnit)
        destination.productTypeReadable = getProductType(source.ProductType)
    End Sub

    ''' <summary>
    ''' With no As clause these helpers return Object, and the string reaches the String members by
    ''' conversion on assignment. For example, ACTIVE gives "Active" and any unlisted status gives
    ''' an empty string.
    ''' </summary>
    Private Function getStatus(ByVal status As RecordingWs.ProductStatusTypes)
        Select Case status
            Case RecordingWS.ProductStatusTypes.ACTIVE
                Return "Active"
            Case RecordingWS.ProductStatusTypes.DEACTIVATED
                Return "Deactivated"
            Case Else
                Return ""
        End Select
    End Function
    Private Function getUnit(ByVal unit As RecordingWS.ProductUnits)
        Select Case unit
            Case RecordingWS.ProductUnits.KGS
                Return "Kgs"
            Case RecordingWS.ProductUnits.LTRS
                Return "Ltrs"
            Case Else
                Return ""
        End Select
    End Function
    ''' <summary>
    ''' Only FERTILISER, ORGANIC and SPRAY are labelled; any other ProductTypes member maps to an
    ''' empty string rather than failing.
    ''' </summary>
    Private Function getProductType(ByVal productType As RecordingWS.ProductTypes)
        Select Case productType
            Case RecordingWS.ProductTypes.FERTILISER
                Return "Fertiliser"
            Case RecordingWS.ProductTypes.ORGANIC
                Return "Organic"
            Case RecordingWS.ProductTypes.SPRAY
                Return "Spray"
            Case Else
                Return ""
        End Select
    End Function
End Class
