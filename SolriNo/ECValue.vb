''' <summary>
''' Holds one EC reading: a position plus shallow, deep and altitude values.
''' </summary>
Public Class ECValue

    Public Longitude As Double
    Public Latitutde As Double

    Public Shallow As Double
    Public Deep As Double
    Public Altitude As Double

End Class
