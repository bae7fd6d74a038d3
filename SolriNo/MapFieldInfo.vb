''' <summary>
''' Map object used for managing the map used in the locate field on an app import
''' </summary>
Public Class MapFieldInfo
    Inherits MapBase

    ''' <summary>
    ''' Shared by AddMarker and ClearAllMarkers so clearing targets this class's markers.
    ''' </summary>
    Private Const MarkerID As String = "MapFieldInfo"

#Region "Functions"

    Public Sub New()

    End Sub


    Public Overrides Sub Init(width As Integer, height As Integer, Optional mapType As MapType = MapType.Satellite, Optional canDrag As Boolean = True)
        MyBase.Init(width, height, mapType, canDrag)
    End Sub


    Public Sub AddMarker(point As GMap.NET.PointLatLng)
        AddSingleMarker(point, MarkerID)
        ' Each add resets zoom to 16, discarding any zoom the user set.
        Map.Zoom = 16
    End Sub

    Public Sub ClearAllMarkers()
        ClearOverlays(MarkerID)
    End Sub

#End Region

End Class
