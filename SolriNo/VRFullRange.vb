''' <summary>
''' Holds a lower and upper value with the rate and colour for it.
''' </summary>
Public Class VRFullRange
    Public LowerValue As Single
    Public UpperValue As Single
    Public Rate As Single
    Public Colour As Drawing.Color
End Class
