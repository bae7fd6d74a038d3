' Collects the minimum, maximum and average of one element, each with a severity band, and the
' individual result points behind them.
Imports Alriria.BlackBoxAPI.Client.Model

Public Class PCNResult

    Public ElementName As String
    Public MinimumValue As Double
    ''' <summary>
    ''' Each severity starts as a default "N/A" band, so it is never Nothing before being set.
    ''' </summary>
    Public MinimumSeverity As PCNSeverity = New PCNSeverity
    Public MaximumValue As Double
    Public MaximumSeverity As PCNSeverity = New PCNSeverity
    Public AverageValue As Double
    Public AverageSeverity As PCNSeverity = New PCNSeverity
    Public ResultPoints As List(Of ResultPointDTO) = New List(Of ResultPointDTO)

End Class
