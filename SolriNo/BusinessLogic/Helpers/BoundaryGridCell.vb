Namespace BusinessLogic.Helpers
''' <summary>
''' One grid cell; the four flags record which of its corners fall inside the field boundary.
''' </summary>
Public Class BoundaryGridCell

    Public CellValue As Double
    Public CellTotal As Double
    Public CellCount As Integer 'For the number of points in the cell
    Public Row As Integer
    Public Col As Integer
    Public P1InsideBoundary As Boolean 'Top Left Point
    Public P2InsideBoundary As Boolean 'Top Right Point
    Public P3InsideBoundary As Boolean 'Bottom Right Point
    Public P4InsideBoundary As Boolean 'Bottom Left Point

End Class
End Namespace
