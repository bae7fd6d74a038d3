''' <summary>
''' The map imagery a MapBase shows (MapBase.MapProvider).
''' </summary>
Public Enum MapProviders
    Microsoft
End Enum
