''' <summary>
''' Two plain data holders: one pairs a value with its count, the other a percentage with a Long
''' count.
''' </summary>
Public Class Histogram
    Public value As Integer
    Public count As Integer
End Class

Public Class HistogramData
    Public Percentage As Integer
    Public Count As Long

    Public Sub New(ByVal NewPercentage As Integer, ByVal NewCount As Long)
        Percentage = NewPercentage
        Count = NewCount
    End Sub

    ''' <summary>
    ''' Leaves Percentage and Count at zero.
    ''' </summary>
    Public Sub New()

    End Sub
End Class
