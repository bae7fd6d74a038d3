''' <summary>
''' Holds a harvest's yield and its total amount.
''' </summary>
Public Class HarvestJob

    Public Yield As Double

    Public TotalAmount As Double
End Class
