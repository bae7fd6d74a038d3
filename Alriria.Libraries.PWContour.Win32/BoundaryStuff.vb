''' <summary>
''' The field boundary used to clip the contour grid, in map (UTM) coordinates. ReadBoundaryFile
''' also sets the grid extents in GridData to the boundary's.
''' </summary>
Module BoundaryStuff

    Public BoundaryCount As Integer
    Public BoundaryX() As Double = New Double() {}
    Public BoundaryY() As Double = New Double() {}

    ''' <summary>
    ''' Loads the boundary job and projects its points. Returns False (and leaves no boundary)
    ''' when the file can't be read.
    ''' </summary>
    Public Function ReadBoundaryFile(ByVal filename As String) As Boolean
        Dim boundary As New Alriria.Libraries.PWXML.Win32.PWXML
        BoundaryCount = 0
        ReDim BoundaryX(-1)
        ReDim BoundaryY(-1)
        If String.IsNullOrEmpty(filename) OrElse Not boundary.LoadXMLFile(filename) Then Return False
        boundary.ReadBoundaryJob()

        BoundaryCount = CInt(boundary.PWXMLPointCount)
        ReDim BoundaryX(BoundaryCount - 1)
        ReDim BoundaryY(BoundaryCount - 1)
        For i As Integer = 0 To BoundaryCount - 1
            GPSUtils.ConvertGPSToMap(boundary.PWXMLPoints(i).Longitude, boundary.PWXMLPoints(i).Latitude, BoundaryX(i), BoundaryY(i))
            If i = 0 Then
                GridData.dXMin = BoundaryX(0) : GridData.dXMax = BoundaryX(0)
                GridData.dYMin = BoundaryY(0) : GridData.dYMax = BoundaryY(0)
            Else
                GridData.dXMin = Math.Min(GridData.dXMin, BoundaryX(i)) : GridData.dXMax = Math.Max(GridData.dXMax, BoundaryX(i))
                GridData.dYMin = Math.Min(GridData.dYMin, BoundaryY(i)) : GridData.dYMax = Math.Max(GridData.dYMax, BoundaryY(i))
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' True when map position (x, y) is inside the boundary, or when no boundary is loaded.
    ''' </summary>
    Public Function InBoundary(ByVal x As Double, ByVal y As Double) As Boolean
        If BoundaryCount < 3 Then Return True
        Dim inside As Boolean = False
        Dim j As Integer = BoundaryCount - 1
        For i As Integer = 0 To BoundaryCount - 1
            If ((BoundaryY(i) > y) <> (BoundaryY(j) > y)) AndAlso (x < (BoundaryX(j) - BoundaryX(i)) * (y - BoundaryY(i)) / (BoundaryY(j) - BoundaryY(i)) + BoundaryX(i)) Then
                inside = Not inside
            End If
            j = i
        Next
        Return inside
    End Function

End Module
