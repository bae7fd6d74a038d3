' Plain data holders: ItemToShow pairs an id with an ItemTypes value, and the two summary classes
' carry a job with its minimum, maximum and average rates, total applied and year for lime or
' fertiliser.
Imports Alriria.BlackBoxAPI.Client.Model

Public Class ItemToShow
    Public id As Long
    Public itemType As ItemTypes

    Public Sub New()

    End Sub

    Public Sub New(ByVal newId As Long, ByVal newItemType As ItemTypes)
        Me.id = newId
        Me.itemType = newItemType
    End Sub

End Class


Public Class LimeJobSummaryData
    Public Job As JobDTO
    Public MinRate As Double
    Public MaxRate As Double
    Public AvgRate As Double
    Public TotalLime As Double
    Public Year As Integer
    Public LimeTemplateId As Long
End Class

Public Class FertiliserJobSummaryData
    Public Job As JobDTO
    Public MinRate As Double
    Public MaxRate As Double
    Public AvgRate As Double
    Public TotalFert As Double
    Public Year As Integer
    Public ProductId As Long 'FERTILISER ONLY - not FERTYOMIX
    Public RecommendationId As Long 'FERTILISER ONLY - not FERTYOMIX
    Public PotentialYield As Double
    ''' <summary>
    ''' Nullable, so the absence of an organic product can be held as Nothing, distinct from a zero
    ''' id or rate.
    ''' </summary>
    Public OrganicProductId? As Long
    Public OrganicRate? As Double
End Class
