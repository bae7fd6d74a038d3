''' <summary>
''' One point of a boundary being mapped: x is the longitude and y the latitude.
''' </summary>
Public Class NewBoundaryPoint
    Public x As Double
    Public y As Double

    Public Sub New(x As Double, y As Double)
        Me.x = x
        Me.y = y
    End Sub
End Class
