''' <summary>
''' Stores X/Y coordinates as Doubles in DoublePoint, and SquarePoly builds four such points from
''' eight coordinates while carrying a separate GridRef.
''' </summary>
Public Class DoublePoint
    Public X As Double
    Public Y As Double
    ''' <summary>
    ''' Leaves X and Y at their Double default of 0.
    ''' </summary>
    Public Sub New()
    End Sub
    Public Sub New(ByVal thisx As Double, ByVal thisy As Double)
        X = thisx
        Y = thisy
    End Sub
End Class
Public Class SquarePoly
    Public point1 As DoublePoint
    Public point2 As DoublePoint
    Public point3 As DoublePoint
    Public point4 As DoublePoint
    Public GridRef As Point
    ''' <summary>
    ''' Arguments come as x,y pairs, filling point1 to point4 in order; nothing checks their shape,
    ''' and GridRef is not assigned here.
    ''' </summary>
    Public Sub New(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal x3 As Double, ByVal y3 As Double, ByVal x4 As Double, ByVal y4 As Double)
        point1 = New DoublePoint(x1, y1)
        point2 = New DoublePoint(x2, y2)
        point3 = New DoublePoint(x3, y3)
        point4 = New DoublePoint(x4, y4)
    End Sub
End Class
