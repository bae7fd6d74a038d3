''' <summary>
''' One band of a colour range: values from LowerValue to UpperValue show in RangeColor.
''' </summary>
Public Class IndicyType
    Public RangeColor As Color
    Public LowerValue As Double
    Public UpperValue As Double
    Public Text As String = ""

    Public Sub New()
    End Sub

    Public Sub New(ByVal rangeColor As Color, ByVal lowerValue As Double, ByVal upperValue As Double, ByVal text As String)
        Me.RangeColor = rangeColor
        Me.LowerValue = lowerValue
        Me.UpperValue = upperValue
        Me.Text = text
    End Sub
End Class
