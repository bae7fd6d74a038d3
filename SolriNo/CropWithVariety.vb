''' <summary>
''' Holds one crop variety's identity, colour and per-kilogram seed and crop prices.
''' </summary>
Public Class CropWithVariety

    Public id As Long
    Public guid As Guid
    Public cropName As String
    Public variety As String
    Public colour As String
    Public seedPricePerKg As Single
    Public cropPricePerKg As Single

End Class
