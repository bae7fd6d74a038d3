''' <summary>
''' Pairs a polygon number with its size. CompareTo puts larger sizes first, so sorting a list
''' orders it by descending size.
''' </summary>
Public Class PolygonSize
    Implements IComparable(Of PolygonSize)
    Public PolyNo As Integer
    Public PolySize As Double

    Public Function CompareTo(other As PolygonSize) As Integer _
                Implements IComparable(Of PolygonSize).CompareTo
        If other.PolySize < Me.PolySize Then Return (-1)
        If other.PolySize > Me.PolySize Then Return 1
        Return 0
    End Function


End Class
