' Pairs an action type with the data it carries, forming the message that
' CustomerStoreAPI.SetState consumes.
Imports Alriria.BlackBoxAPI.Client.Model

Public Class CustomerAPIAction
    Public type As CustomerActionAPIType
    Public payload As CustomerAPIPayload

    Public Sub New(type As CustomerActionAPIType, payload As CustomerAPIPayload)
        Me.type = type
        Me.payload = payload
    End Sub

End Class
