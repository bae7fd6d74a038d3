' Keeps the single current CustomerAPIState for the program. SetState takes an action, builds a
' fresh state through the handler for its type, replaces the current state and raises stateChange
' with it. The handlers fetch data-share info through BlackBoxAPI only when the customer came from
' a share. An unrecognised action type keeps the current state but still raises the event.
Imports Alriria.BlackBoxAPI.Client.Model

Public Class CustomerStoreAPI

    ''' <summary>
    ''' Starts with nothing selected, so GetState returns an empty state rather than Nothing before
    ''' the first action.
    ''' </summary>
    Private Shared defaultState As New CustomerAPIState(Nothing, Nothing)
    Private Shared currentState As CustomerAPIState = defaultState

    Public Shared Event stateChange(customerState As CustomerAPIState)

    Public Shared Function GetState() As CustomerAPIState
        Return currentState
    End Function

    Private Shared Function HandleUpdateCustomer(customerAction As CustomerAPIAction)
        Dim newCustomer As CustomerDTO = customerAction.payload.customer

        Dim customerDataShare As FarmDataShareDTO = Nothing
        ' Share info is looked up only for shared customers; otherwise it stays Nothing in the new
        ' state.
        If newCustomer.FromShare Then
            customerDataShare = ExceptionHandling.HandleRequest(Of FarmDataShareDTO)(Function() BlackBoxAPI.dataShareApi.GetDataShareForCustomer(newCustomer.Team.Id, newCustomer.Id), Nothing, True, False).getData
        End If

        Return New CustomerAPIState(customerAction.payload.customer, customerDataShare)
    End Function

    Private Shared Function HandleUpdateFarm(customerAction As CustomerAPIAction)
        Dim newCustomer As CustomerDTO = customerAction.payload.customer
        Dim newFarm As FarmDTO = customerAction.payload.farm

        Dim farmDataShare As FarmDataShareDTO = Nothing
        If newCustomer.FromShare Then
            farmDataShare = ExceptionHandling.HandleRequest(Of FarmDataShareDTO)(Function() BlackBoxAPI.dataShareApi.GetDataShareForFarm(newCustomer.Team.Id, newFarm.Id), Nothing, True, False).getData
        End If

        Return New CustomerAPIState(customerAction.payload.customer, customerAction.payload.farm, farmDataShare)
    End Function

    Private Shared Function HandleUpdateField(customerAction As CustomerAPIAction)
        Dim customer = customerAction.payload.customer
        Dim farm = customerAction.payload.farm
        Dim field = customerAction.payload.field

        'Update local offline cache here
        Dim fieldIndex As Integer = farm.Fields.FindIndex(Function(f) f.Id = field.Id)
        If fieldIndex <> -1 Then
            farm.Fields(fieldIndex) = field
        Else
            farm.Fields.Add(field)
        End If


        Dim fieldDataShare As FarmDataShareDTO = Nothing
        If customer.FromShare Then
            ' The field state reuses the farm-level share lookup, keyed by the farm Id.
            fieldDataShare = ExceptionHandling.HandleRequest(Of FarmDataShareDTO)(Function() BlackBoxAPI.dataShareApi.GetDataShareForFarm(customer.Team.Id, farm.Id), Nothing, True, False).getData
        End If

        Return New CustomerAPIState(customerAction.payload.customer, customerAction.payload.farm, fieldDataShare, customerAction.payload.field)
    End Function

    Public Shared Function SetState(customerAction As CustomerAPIAction) As CustomerAPIState
        Dim newState As CustomerAPIState
        Select Case customerAction.type
            Case CustomerActionAPIType.CLEAR_ALL
                newState = New CustomerAPIState(Nothing, Nothing)
                Exit Select
            Case CustomerActionAPIType.UPDATE_SELECTED_CUSTOMER
                newState = HandleUpdateCustomer(customerAction)
                Exit Select
            Case CustomerActionAPIType.UPDATE_SELECTED_FARM
                newState = HandleUpdateFarm(customerAction)
                Exit Select
            Case CustomerActionAPIType.UPDATE_SELECTED_FIELD
                newState = HandleUpdateField(customerAction)
                Exit Select
            Case Else
                ' Keeps the same state object, yet the event below still fires.
                newState = currentState
                Exit Select
        End Select

        currentState = newState

        ' currentState is already updated, so handlers that call GetState see the new state.
        RaiseEvent stateChange(newState)

        Return newState
    End Function
End Class
