' Pairs a customer with the data share fetched for it.
Imports Alriria.BlackBoxAPI.Client.Model

Public Class CustomerWithDataShareInfo
    Public customer As CustomerDTO
    Public dataShareInfo As FarmDataShareDTO
End Class
