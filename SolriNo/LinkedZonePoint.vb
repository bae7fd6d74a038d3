''' <summary>
''' Holds a polygon index and a point index together, both set by the constructor.
''' </summary>
Public Structure LinkedZonePoint
    Public LinkedPolygonIndex As Integer
    Public LinkedPointIndex As Integer

    Public Sub New(polygonIndex As Integer, pointIndex As Integer)
        Me.LinkedPolygonIndex = polygonIndex
        Me.LinkedPointIndex = pointIndex
    End Sub
End Structure
