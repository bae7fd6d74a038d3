''' <summary>
''' One vertex of an edited zone: its map grid position (metres) and its GPS position (gpsx is the
''' longitude, gpsy the latitude). A value type, so a zeroed point stands for "no point".
''' </summary>
Public Structure ZoneMapPoint
    Public gridx As Double
    Public gridy As Double
    Public gpsx As Double
    Public gpsy As Double
End Structure
