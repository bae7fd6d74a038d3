''' <summary>
''' CustomerAction pairs an action kind with a CustomerPayload that carries a customer and,
''' optionally, a farm and a field. CustomerState holds the current customer, farm and field
''' selection and reports how deep that selection goes.
''' </summary>
Public Class CustomerAction
    Public [type] As CustomerActionType
    Public payload As CustomerPayload

    Public Sub New([type] As CustomerActionType, payload As CustomerPayload)
        Me.type = [type]
        Me.payload = payload
    End Sub
End Class


''' <summary>
''' Each constructor fills customer, then farm, then field, in that order; any member not passed
''' stays Nothing, which getSelectedType treats as unselected.
''' </summary>
Public Class CustomerPayload
    Public customer As Customer
    Public farm As Farm
    Public field As Field

    Public Sub New(customer As Customer)
        Me.customer = customer
    End Sub

    Public Sub New(customer As Customer, farm As Farm)
        Me.customer = customer
        Me.farm = farm
    End Sub


    Public Sub New(customer As Customer, farm As Farm, field As Field)
        Me.customer = customer
        Me.farm = farm
        Me.field = field
    End Sub
End Class

Public Class CustomerState

    Public selectedCustomer As Customer
    Public selectedFarm As Farm
    Public selectedField As Field

    Public Sub New(customer As Customer, farm As Farm, field As Field)
        selectedCustomer = customer
        selectedFarm = farm
        selectedField = field
    End Sub

    ''' <summary>
    ''' Checks the deepest level first, and a level counts only when every level above it is also
    ''' set. For example, a customer and field with a Nothing farm returns CUSTOMER, and the field
    ''' is ignored.
    ''' </summary>
    Public Function getSelectedType() As CustomerSelectedType
        If selectedCustomer IsNot Nothing AndAlso selectedFarm IsNot Nothing AndAlso selectedField IsNot Nothing Then
            Return CustomerSelectedType.FIELD
        ElseIf selectedCustomer IsNot Nothing AndAlso selectedFarm IsNot Nothing Then
            Return CustomerSelectedType.FARM
        ElseIf selectedCustomer IsNot Nothing Then
            Return CustomerSelectedType.CUSTOMER
        Else
            Return CustomerSelectedType.NONE
        End If
    End Function

End Class
