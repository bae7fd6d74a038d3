' Reads and adds products through the shared Recording proxy, mapping ProductDTO records to
' Product objects with one shared mapper. Each method makes its service call inside
' withConnection, passes the response to checkResponse, and then maps data. After a connection
' error that is not retried, each method returns Nothing. The three read calls pass True as the
' second argument to checkResponse, while AddProduct uses the single-argument form.
Imports Boxed.Mapping
Imports SolriNo.RecordingWS

Public Class ProductWS

    Public Shared recordingWS As RecordingWS.Recording = EndPoints.GetRecordingService()

    Private Shared ReadOnly productMapper As IMapper(Of RecordingWS.ProductDTO, Product) = New ProductMapper()

    ''' <summary>
    ''' Zero returned products gives Nothing rather than an empty list, because mapping runs only
    ''' when data has entries. GetProductsByType maps data without that check.
    ''' </summary>
    Public Shared Function GetProducts() As List(Of Product)
        Dim returnValue As List(Of Product)

        returnValue = ConnectionErrorUtil.withConnection(Of List(Of Product))(
            Function()
                Dim products As List(Of Product) = Nothing

                Dim userGuid = BBCoreWSHelper.UserGuidCheck
                Dim productList As RecordingWS.ProductListResponse = recordingWS.GetProductListByUserGUID(BBCoreWSHelper.APIKey, userGuid.ToString)
                WebService.checkResponse(productList, True)

                If (productList.data.Length > 0) Then
                    products = productMapper.MapList(productList.data)
                End If

                Return products
            End Function)

        Return returnValue
    End Function

    ''' <summary>
    ''' The ProductTypes value is passed straight to the service, which filters the list for the
    ''' current user.
    ''' </summary>
    Public Shared Function GetProductsByType(productType As ProductTypes) As List(Of Product)
        Dim returnValue As List(Of Product)

        returnValue = ConnectionErrorUtil.withConnection(Of List(Of Product))(
            Function()

                Dim userGuid = BBCoreWSHelper.UserGuidCheck
                Dim productList As RecordingWS.ProductListResponse = recordingWS.GetProductListByUserGUIDAndType(BBCoreWSHelper.APIKey, userGuid.ToString, productType)
                WebService.checkResponse(productList, True)

                Return productMapper.MapList(productList.data)
            End Function)

        Return returnValue
    End Function

    ''' <summary>
    ''' No return type is declared, so callers receive the mapped Product typed as Object.
    ''' </summary>
    Public Shared Function AddProduct(productDTO As RecordingWS.NewProductDTO)
        Dim returnValue As Product
        returnValue = ConnectionErrorUtil.withConnection(Of Product)(
        Function()

            Dim userGuid = BBCoreWSHelper.UserGuidCheck
            Dim newProduct As RecordingWS.ProductRecordResponse = recordingWS.AddProduct(BBCoreWSHelper.APIKey, userGuid.ToString, productDTO)
            WebService.checkResponse(newProduct)

            Return productMapper.Map(newProduct.data)
        End Function)

        Return returnValue
    End Function

    ''' <summary>
    ''' The lookup goes by the numeric product id, not a GUID, and maps the single record the
    ''' service returns.
    ''' </summary>
    Public Shared Function GetProductById(productId As Long) As Product
        Dim returnValue As Product
        returnValue = ConnectionErrorUtil.withConnection(Of Product)(
        Function()

            Dim userGuid = BBCoreWSHelper.UserGuidCheck
            Dim product As RecordingWS.ProductRecordResponse = recordingWS.GetProductByProductId(BBCoreWSHelper.APIKey, userGuid.ToString, productId)
            WebService.checkResponse(product, True)

            Return productMapper.Map(product.data)
        End Function)

        Return returnValue
    End Function

End Class
