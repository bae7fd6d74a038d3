''' <summary>
''' Map control built on MapBase that keeps its search markers under its own overlay name, so
''' clearing them leaves other overlays untouched.
''' </summary>
Public Class MapSearch
	Inherits MapBase

	Const MarkerID = "MapSearch"

	Public Overrides Sub Init(width As Integer, height As Integer, Optional mapType As MapType = MapType.Satellite, Optional canDrag As Boolean = True)
		MyBase.Init(width, height, mapType, canDrag)
	End Sub

	Public Sub AddMarker(point As GMap.NET.PointLatLng)
		AddSingleMarker(point, MarkerID)
	End Sub

	Public Sub ClearFieldMarkers()
		ClearOverlays(MarkerID)
	End Sub

End Class
