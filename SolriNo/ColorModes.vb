''' <summary>
''' How imported VRT rates are coloured: each actual rate its own colour, or by rate ranges.
''' </summary>
Public Enum ColorModes
    ActualRates
    RangeRates
End Enum
