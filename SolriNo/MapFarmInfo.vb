' Map subclass with no behaviour of its own: Init passes size, map type and drag setting straight
' to MapBase.Init.
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports Alriria.Libraries.PWXML.Win32
Imports NetTopologySuite.Geometries

Public Class MapFarmInfo
    Inherits MapBase

    Public Overrides Sub Init(ByVal width As Integer, ByVal height As Integer, Optional mapType As MapType = MapType.Satellite, Optional canDrag As Boolean = True)

        MyBase.Init(width, height, mapType, canDrag)

    End Sub

End Class
