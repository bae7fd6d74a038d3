' Carries the customer, farm and field objects for an action. Each longer constructor fills one
' more of them, and any level not passed stays Nothing.
Imports Alriria.BlackBoxAPI.Client.Model

Public Class CustomerAPIPayload
    Public customer As CustomerDTO
    Public farm As FarmDTO
    Public field As FieldDTO

    Public Sub New(customer As CustomerDTO)
        Me.customer = customer
    End Sub

    Public Sub New(customer As CustomerDTO, farm As FarmDTO)
        Me.customer = customer
        Me.farm = farm
    End Sub

    Public Sub New(customer As CustomerDTO, farm As FarmDTO, field As FieldDTO)
        Me.customer = customer
        Me.farm = farm
        Me.field = field
    End Sub

End Class
