' Holds five public job records, N1Product to N5Product, as plain fields with no behaviour of
' their own.
Imports Alriria

Public Class ShapeExportNProductDTO
    Public N1Product As Alriria.BlackBoxAPI.Client.Model.JobDTO
    Public N2Product As Alriria.BlackBoxAPI.Client.Model.JobDTO
    Public N3Product As Alriria.BlackBoxAPI.Client.Model.JobDTO
    Public N4Product As Alriria.BlackBoxAPI.Client.Model.JobDTO
    Public N5Product As Alriria.BlackBoxAPI.Client.Model.JobDTO

End Class
