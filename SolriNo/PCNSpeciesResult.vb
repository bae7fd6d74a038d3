''' <summary>
''' A named element's result points, held in a list that starts empty when constructed.
''' </summary>
Public Class PCNSpeciesResult
    Public ElementName As String
    Public ResultPoints As List(Of Alriria.BlackBoxAPI.Client.Model.ResultPointDTO)

    Public Sub New()
        ResultPoints = New List(Of Alriria.BlackBoxAPI.Client.Model.ResultPointDTO)
    End Sub

End Class
