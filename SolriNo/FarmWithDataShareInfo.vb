' Pairs a farm with the data share fetched for it.
Imports Alriria.BlackBoxAPI.Client.Model

Public Class FarmWithDataShareInfo
    Public farm As FarmDTO
    Public dataShareInfo As FarmDataShareDTO
End Class
