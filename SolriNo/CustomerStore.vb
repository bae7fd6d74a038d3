Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' The selection (customer, farm, field) in the older Customer/Farm/Field model that the
''' web-service forms, reports and imports work with. The live selection is kept by
''' CustomerStoreAPI; this store follows it, so both always name the same selection: each change
''' there is turned into a CustomerState here (Guid = IdGuid of the record's Id) and raised as stateChange.
''' Changes made to the state's objects (e.g. a field's sizes) are kept until the selection
''' changes.
''' </summary>
Public Class CustomerStore

    Private Shared currentApiState As CustomerAPIState
    Private Shared currentState As CustomerState = New CustomerState(Nothing, Nothing, Nothing)

    Public Shared Event stateChange(customerState As CustomerState)

    Shared Sub New()
        AddHandler CustomerStoreAPI.stateChange, AddressOf HandleApiStateChange
    End Sub

    Public Shared Function GetState() As CustomerState
        Dim apiState As CustomerAPIState = CustomerStoreAPI.GetState()
        If apiState IsNot currentApiState Then
            currentApiState = apiState
            currentState = ToCustomerState(apiState)
        End If
        Return currentState
    End Function

    Private Shared Sub HandleApiStateChange(apiState As CustomerAPIState)
        currentApiState = apiState
        currentState = ToCustomerState(apiState)
        RaiseEvent stateChange(currentState)
    End Sub

    ''' <summary>
    ''' Each level is taken only when the level above it is set, as getSelectedType reads them.
    ''' </summary>
    Private Shared Function ToCustomerState(apiState As CustomerAPIState) As CustomerState
        If apiState Is Nothing OrElse apiState.selectedCustomer Is Nothing Then
            Return New CustomerState(Nothing, Nothing, Nothing)
        End If

        Dim customer As Customer = ToCustomer(apiState.selectedCustomer)
        Dim farm As Farm = Nothing
        Dim field As Field = Nothing
        If apiState.selectedFarm IsNot Nothing Then
            farm = ToFarm(apiState.selectedFarm)
            customer.Farms.Add(farm)
            customer.farmCount = customer.Farms.Count
            If apiState.selectedField IsNot Nothing Then
                field = farm.Fields.Find(Function(f) f.Guid = IdGuid(apiState.selectedField.Id))
                If field Is Nothing Then
                    field = ToField(apiState.selectedField)
                    farm.Fields.Add(field)
                    farm.fieldCount = farm.Fields.Count
                End If
            End If
        End If
        Return New CustomerState(customer, farm, field)
    End Function

    ''' <summary>
    ''' The REST records carry no guid, so the older model names each by its id written as a guid
    ''' (id 123 gives 00000000-0000-0000-0000-000000000123), which the forms can parse as one.
    ''' </summary>
    Public Shared Function IdGuid(id As Long) As String
        Return "00000000-0000-0000-0000-" & id.ToString("D12")
    End Function

    Private Shared Function ToCustomer(dto As CustomerDTO) As Customer
        Return New Customer With {
            .CompanyName = dto.Name,
            .Guid = IdGuid(dto.Id),
            .InCurrentView = True,
            .GotFarmsFromServer = True
        }
    End Function

    Private Shared Function ToFarm(dto As FarmDTO) As Farm
        Dim farm As New Farm With {
            .Name = dto.Name,
            .Guid = IdGuid(dto.Id),
            .InCurrentView = True,
            .GotFieldsFromServer = True
        }
        If dto.Fields IsNot Nothing Then
            For Each fieldDto As FieldDTO In dto.Fields
                farm.Fields.Add(ToField(fieldDto))
            Next
        End If
        farm.fieldCount = farm.Fields.Count
        Return farm
    End Function

    ''' <summary>
    ''' The customer's size is the field size and the crop area the working size.
    ''' </summary>
    Private Shared Function ToField(dto As FieldDTO) As Field
        Dim field As New Field With {
            .Name = dto.Name,
            .Guid = IdGuid(dto.Id),
            .InCurrentView = True
        }
        If dto.FieldSizes IsNot Nothing Then
            Dim fieldSize = dto.FieldSizes.FirstOrDefault(Function(s) s.SizeType = FieldSizeDTO.SizeTypeEnum.FIELD)
            If fieldSize IsNot Nothing Then field.sizeCustomer = fieldSize.Size
            Dim workingSize = dto.FieldSizes.FirstOrDefault(Function(s) s.SizeType = FieldSizeDTO.SizeTypeEnum.WORKING)
            If workingSize IsNot Nothing Then field.sizeCropArea = workingSize.Size
        End If
        Return field
    End Function
End Class
