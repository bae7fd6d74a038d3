Namespace Global.Alriria.Libraries.CoreSamples.GeoMathAddenda
    ''' <summary>
    ''' A straight line through two grid points, used to find where a probe line crosses a zone
    ''' edge.
    ''' </summary>
    Public Class geoLine
        Public StartPoint As GeoPoint
        Public EndPoint As GeoPoint

        Public Sub New(ByVal startPoint As GeoPoint, ByVal endPoint As GeoPoint)
            Me.StartPoint = startPoint
            Me.EndPoint = endPoint
        End Sub

        ''' <summary>
        ''' The crossing point of the two infinite lines. isValid is set True when the lines cross
        ''' and False when they are parallel (or a line has no length), in which case the start
        ''' point is returned.
        ''' </summary>
        Public Function Intersect(ByVal other As geoLine, ByRef isValid As Boolean) As GeoPoint
            Dim x1 As Double = StartPoint.X, y1 As Double = StartPoint.Y
            Dim x2 As Double = EndPoint.X, y2 As Double = EndPoint.Y
            Dim x3 As Double = other.StartPoint.X, y3 As Double = other.StartPoint.Y
            Dim x4 As Double = other.EndPoint.X, y4 As Double = other.EndPoint.Y
            Dim denominator As Double = (x1 - x2) * (y3 - y4) - (y1 - y2) * (x3 - x4)
            If Math.Abs(denominator) < 0.000000000001 Then
                isValid = False
                Return New GeoPoint(x1, y1)
            End If
            Dim t As Double = ((x1 - x3) * (y3 - y4) - (y1 - y3) * (x3 - x4)) / denominator
            isValid = True
            Return New GeoPoint(x1 + t * (x2 - x1), y1 + t * (y2 - y1))
        End Function

        ''' <summary>
        ''' True when the point lies on this segment strictly between its two ends (to within a
        ''' millimetre of the line).
        ''' </summary>
        Public Function OnSegmentExclusive(ByVal point As GeoPoint) As Boolean
            Dim dx As Double = EndPoint.X - StartPoint.X
            Dim dy As Double = EndPoint.Y - StartPoint.Y
            Dim lengthSquared As Double = dx * dx + dy * dy
            If lengthSquared = 0 Then Return False
            Dim t As Double = ((point.X - StartPoint.X) * dx + (point.Y - StartPoint.Y) * dy) / lengthSquared
            If t <= 0 OrElse t >= 1 Then Return False
            Dim offLine As Double = Math.Abs(dx * (point.Y - StartPoint.Y) - dy * (point.X - StartPoint.X)) / Math.Sqrt(lengthSquared)
            Return offLine < 0.001
        End Function
    End Class
End Namespace
