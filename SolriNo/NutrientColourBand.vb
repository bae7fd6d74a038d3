''' <summary>
''' Holds one band's value, index label and colour; the empty constructor leaves them unset.
''' </summary>
Public Class NutrientColourBand
    Public Value As Double
    Public Index As String
    Public Colour As String
    Sub New(newValue As Double, newIndex As String, newColour As String)
        Value = newValue
        Index = newIndex
        Colour = newColour
    End Sub
    Sub New()

    End Sub
End Class
