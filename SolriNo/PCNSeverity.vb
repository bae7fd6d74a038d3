''' <summary>
''' Describes one severity band by value range, short and long descriptions, fill colour and text
''' colour.
''' </summary>
Public Class PCNSeverity
    Public MinimumValue As Double
    Public MaximumValue As Double
    Public Description As String = "N/A"
    Public LongDescription As String = "N/A"
    Public Colour As Color = Color.White
    Public TextColour As Color = Color.Black

    ''' <summary>
    ''' Leaves a zero range with "N/A" text in black on white.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(newMinimumValue As Double, newMaxmimumValue As Double, newDescription As String, newLongDescription As String, newColour As Color, newTextColour As Color)
        MinimumValue = newMinimumValue
        MaximumValue = newMaxmimumValue
        Description = newDescription
        LongDescription = newLongDescription
        Colour = newColour
        TextColour = newTextColour
    End Sub

End Class
