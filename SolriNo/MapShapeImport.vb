''' <summary>
''' A MapBase subclass whose Init passes its size, map type and drag setting straight to the base.
''' </summary>
Public Class MapShapeImport
    Inherits MapBase

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides Sub Init(width As Integer, height As Integer, Optional mapType As MapType = MapType.Satellite, Optional canDrag As Boolean = True)
        MyBase.Init(width, height, mapType, canDrag)
    End Sub
End Class
