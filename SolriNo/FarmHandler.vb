Imports Alriria.BlackBoxAPI.Client.Model

Public Class FarmHandler

    ''' <summary>
    ''' The map and job types that stand on the farm's own records (not the organisation's templates),
    ''' asked of the team of the given customer. Throws as the controller does, for HandleRequest.
    ''' </summary>
    Public Shared Function GetFarmDataByType(customerId As Long, farmId As Long, includeOrganisationTypes As Boolean) As FarmDataByTypeDTO
        Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Return BlackBoxAPI.farmControllerApi.GetFarmJobMapTypes(customer.Team.Id, farmId)
    End Function

End Class
