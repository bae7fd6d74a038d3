''' <summary>
''' One row of the surface grid, holding its points in column order.
''' </summary>
Public Class SurfaceGridRow
    Public Cell As New List(Of SurfaceGridPoint)
End Class
