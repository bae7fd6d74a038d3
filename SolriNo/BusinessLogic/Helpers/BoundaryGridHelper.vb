' Divides a boundary's bounding box into a grid of roughly 10 m cells, records which cell corners
' lie inside the boundary, and then collects point values into those cells. LoadBoundaryGrid reads
' the cell layout from a .bgf cache beside the boundary XML, or builds it with BuildGrid, which
' also writes that cache. Callers then add samples by index or by coordinate, call
' FinallyAverageAllValues to turn totals into means, and may fill empty cells from their
' neighbours. All methods share the Grid fields, and every cell lookup depends on the column-major
' order set by CalcIndexFromColRow.
Imports Alriria.Libraries.PWXML.Win32
Imports System.IO

Namespace BusinessLogic.Helpers
Public Class BoundaryGridHelper
    ''' <summary>
    ''' Cell width and height in the boundary header's coordinate units, derived in BuildGrid so
    ''' that one cell spans GridCellSizeM metres.
    ''' </summary>
    Public GridCellSizeX As Double
    Public GridCellSizeY As Double
    ''' <summary>
    ''' Nominal cell edge in metres; BuildGrid fixes it at 10.
    ''' </summary>
    Public GridCellSizeM As Double
    ''' <summary>
    ''' The cell list holds GridRows * GridCols entries, ordered column by column.
    ''' </summary>
    Public GridRows As Integer
    Public GridCols As Integer
    ''' <summary>
    ''' Grid origin: cell corners lie at GridMinX + n * GridCellSizeX and GridMinY + n *
    ''' GridCellSizeY.
    ''' </summary>
    Public GridMinX As Double
    Public GridMinY As Double
    ''' <summary>
    ''' After BuildGrid these far edges are pushed out to a whole number of cells, so they can lie
    ''' beyond the header's maximum.
    ''' </summary>
    Public GridMaxX As Double
    Public GridMaxY As Double
    ''' <summary>
    ''' Cells in the order set by CalcIndexFromColRow; the read methods append to this list, so it
    ''' should be empty before a load.
    ''' </summary>
    Public GridCells As New List(Of BoundaryGridCell)

    ''' <summary>
    ''' Reads the cached grid from the .bgf file beside the boundary XML, named as the other grid
    ''' helper names it. The line order must match WriteGridToFile exactly. Returns
    ''' False if the file cannot be opened or any line fails to convert.
    ''' </summary>
    Private Function ReadGridFromFile(ByVal BoundaryXMLFilename As String) As Boolean
        Dim DataLoader As StreamReader
        Try
            DataLoader = New StreamReader(Global.SolriNo.BoundaryGridHelper.SidecarFileName(BoundaryXMLFilename, "bgf"))
        Catch ex As Exception
            Return False
        End Try

        Try
            Dim TotalCellCount As Integer
            ' Nine header values, read in the order WriteGridToFile wrote them.
            GridCellSizeX = Convert.ToDouble(DataLoader.ReadLine())
            GridCellSizeY = Convert.ToDouble(DataLoader.ReadLine())
            GridCellSizeM = Convert.ToDouble(DataLoader.ReadLine())
            GridRows = Convert.ToInt32(DataLoader.ReadLine())
            GridCols = Convert.ToInt32(DataLoader.ReadLine())
            GridMinX = Convert.ToDouble(DataLoader.ReadLine())
            GridMinY = Convert.ToDouble(DataLoader.ReadLine())
            GridMaxX = Convert.ToDouble(DataLoader.ReadLine())
            GridMaxY = Convert.ToDouble(DataLoader.ReadLine())

            ' Each cell then takes six lines, so a 2 by 3 grid gives a file of 10 + 6 * 6 = 46
            ' lines.
            TotalCellCount = Convert.ToInt32(DataLoader.ReadLine())

            For i = 0 To TotalCellCount - 1
                Dim TempCell As New BoundaryGridCell
                TempCell.Col = Convert.ToInt32(DataLoader.ReadLine())
                TempCell.Row = Convert.ToInt32(DataLoader.ReadLine())
                TempCell.P1InsideBoundary = Convert.ToBoolean(DataLoader.ReadLine())
                TempCell.P2InsideBoundary = Convert.ToBoolean(DataLoader.ReadLine())
                TempCell.P3InsideBoundary = Convert.ToBoolean(DataLoader.ReadLine())
                TempCell.P4InsideBoundary = Convert.ToBoolean(DataLoader.ReadLine())
                GridCells.Add(TempCell)
            Next
        Catch ex As Exception
            ' Drops the partly read cells so that BuildGrid, which adds cells by index, starts
            ' from an empty list.
            GridCells.Clear()
            DataLoader.Close()
            Return False
        End Try

        DataLoader.Close()
        Return True
    End Function

    ''' <summary>
    ''' Writes the .bgf cache in exactly the line order ReadGridFromFile expects: nine grid values,
    ''' the cell count, then six lines per cell. Numbers and booleans are written as default text
    ''' and read back with Convert, so both sides use the same culture's format. The file is
    ''' overwritten rather than appended. Returns False if the file cannot be created or a write
    ''' fails.
    ''' </summary>
    Private Function WriteGridToFile(ByVal BoundaryXMLFilename As String) As Boolean
        Dim DataLoader As StreamWriter
        Try
            DataLoader = New StreamWriter(Global.SolriNo.BoundaryGridHelper.SidecarFileName(BoundaryXMLFilename, "bgf"), False)
        Catch ex As Exception
            Return False
        End Try

        Try
            DataLoader.WriteLine(GridCellSizeX)
            DataLoader.WriteLine(GridCellSizeY)
            DataLoader.WriteLine(GridCellSizeM)
            DataLoader.WriteLine(GridRows)
            DataLoader.WriteLine(GridCols)
            DataLoader.WriteLine(GridMinX)
            DataLoader.WriteLine(GridMinY)
            DataLoader.WriteLine(GridMaxX)
            DataLoader.WriteLine(GridMaxY)

            DataLoader.WriteLine(GridCells.Count)

            For i = 0 To GridCells.Count - 1
                DataLoader.WriteLine(GridCells(i).Col)
                DataLoader.WriteLine(GridCells(i).Row)
                DataLoader.WriteLine(GridCells(i).P1InsideBoundary)
                DataLoader.WriteLine(GridCells(i).P2InsideBoundary)
                DataLoader.WriteLine(GridCells(i).P3InsideBoundary)
                DataLoader.WriteLine(GridCells(i).P4InsideBoundary)
            Next
        Catch ex As Exception
            DataLoader.Close()
            Return False
        End Try

        DataLoader.Close()
        Return True
    End Function

    ''' <summary>
    ''' Uses the .bgf reader's layout but reads the .gdv file, where each cell's CellValue comes
    ''' before its Col, so every cell takes seven lines. CellTotal and CellCount are not stored. On
    ''' any failure the cells are cleared and the method returns False.
    ''' </summary>
    Public Function ReadGridValuesFromFile(ByVal BoundaryXMLFilename As String) As Boolean
        Dim DataLoader As StreamReader
        Try
            DataLoader = New StreamReader(Global.SolriNo.BoundaryGridHelper.SidecarFileName(BoundaryXMLFilename, "gdv"))
        Catch ex As Exception
            Return False
        End Try

        Try
            Dim TotalCellCount As Integer
            GridCellSizeX = Convert.ToDouble(DataLoader.ReadLine())
            GridCellSizeY = Convert.ToDouble(DataLoader.ReadLine())
            GridCellSizeM = Convert.ToDouble(DataLoader.ReadLine())
            GridRows = Convert.ToInt32(DataLoader.ReadLine())
            GridCols = Convert.ToInt32(DataLoader.ReadLine())
            GridMinX = Convert.ToDouble(DataLoader.ReadLine())
            GridMinY = Convert.ToDouble(DataLoader.ReadLine())
            GridMaxX = Convert.ToDouble(DataLoader.ReadLine())
            GridMaxY = Convert.ToDouble(DataLoader.ReadLine())

            TotalCellCount = Convert.ToInt32(DataLoader.ReadLine())

            For i = 0 To TotalCellCount - 1
                Dim TempCell As New BoundaryGridCell
                TempCell.CellValue = Convert.ToDouble(DataLoader.ReadLine())
                TempCell.Col = Convert.ToInt32(DataLoader.ReadLine())
                TempCell.Row = Convert.ToInt32(DataLoader.ReadLine())
                TempCell.P1InsideBoundary = Convert.ToBoolean(DataLoader.ReadLine())
                TempCell.P2InsideBoundary = Convert.ToBoolean(DataLoader.ReadLine())
                TempCell.P3InsideBoundary = Convert.ToBoolean(DataLoader.ReadLine())
                TempCell.P4InsideBoundary = Convert.ToBoolean(DataLoader.ReadLine())
                GridCells.Add(TempCell)
            Next
        Catch ex As Exception
            GridCells.Clear()
            DataLoader.Close()
            Return False
        End Try

        DataLoader.Close()
        Return True
    End Function

    ''' <summary>
    ''' Saves the averaged grid to .gdv in the seven-lines-per-cell order that
    ''' ReadGridValuesFromFile expects. Returns False if the file cannot be created or a write
    ''' fails.
    ''' </summary>
    Public Function WriteGridValuesToFile(ByVal BoundaryXMLFilename As String) As Boolean
        Dim DataLoader As StreamWriter
        Try
            DataLoader = New StreamWriter(Global.SolriNo.BoundaryGridHelper.SidecarFileName(BoundaryXMLFilename, "gdv"), False)
        Catch ex As Exception
            Return False
        End Try

        Try
            DataLoader.WriteLine(GridCellSizeX)
            DataLoader.WriteLine(GridCellSizeY)
            DataLoader.WriteLine(GridCellSizeM)
            DataLoader.WriteLine(GridRows)
            DataLoader.WriteLine(GridCols)
            DataLoader.WriteLine(GridMinX)
            DataLoader.WriteLine(GridMinY)
            DataLoader.WriteLine(GridMaxX)
            DataLoader.WriteLine(GridMaxY)

            DataLoader.WriteLine(GridCells.Count)

            For i = 0 To GridCells.Count - 1
                DataLoader.WriteLine(GridCells(i).CellValue)
                DataLoader.WriteLine(GridCells(i).Col)
                DataLoader.WriteLine(GridCells(i).Row)
                DataLoader.WriteLine(GridCells(i).P1InsideBoundary)
                DataLoader.WriteLine(GridCells(i).P2InsideBoundary)
                DataLoader.WriteLine(GridCells(i).P3InsideBoundary)
                DataLoader.WriteLine(GridCells(i).P4InsideBoundary)
            Next
        Catch ex As Exception
            DataLoader.Close()
            Return False
        End Try

        DataLoader.Close()
        Return True
    End Function

    ''' <summary>
    ''' Builds the grid from the boundary XML and caches it. If the XML does not load, the fields
    ''' and the cell list are left untouched.
    ''' </summary>
    Private Sub BuildGrid(ByVal BoundaryXMLFilename As String)
        Dim GPSHelper As New GPSHelper
        Dim TempZipUtil As New C1ZipUtil
        ' Expands the zip named for the boundary XML before the XML is loaded.
        TempZipUtil.ExpandThisFile(TempZipUtil.XMLToZipFilename(BoundaryXMLFilename))
        Dim BoundaryPWXML As PWXML
        BoundaryPWXML = New PWXML
        If BoundaryPWXML.LoadXMLFile(BoundaryXMLFilename) Then
            ' The header extents are read only after ReadBoundaryJob has run on the loaded file.
            BoundaryPWXML.ReadBoundaryJob()
            GridMinX = BoundaryPWXML.PWXMLHeader.MinX
            GridMinY = BoundaryPWXML.PWXMLHeader.MinY
            GridMaxX = BoundaryPWXML.PWXMLHeader.MaxX
            GridMaxY = BoundaryPWXML.PWXMLHeader.MaxY

            GridCellSizeM = 10
            ' Width is measured along the bottom edge and height along the left edge, both in
            ' metres, with Y passed as the first value of each point.
            Dim WidthM As Double = GPSHelper.CalcDistance(GridMinY, GridMinX, GridMinY, GridMaxX, "M")
            Dim HeightM As Double = GPSHelper.CalcDistance(GridMinY, GridMinX, GridMaxY, GridMinX, "M")
            ' Rounds up so the cells cover the whole box: a width of 95 m gives 10 columns.
            GridCols = Math.Ceiling(WidthM / 10)
            GridRows = Math.Ceiling(HeightM / 10)

            ' Coordinate span per metre times 10 m: a span of 0.0019 over 95 m makes each column
            ' 0.0002 wide.
            GridCellSizeX = (GridMaxX - GridMinX) / WidthM * GridCellSizeM
            GridCellSizeY = (GridMaxY - GridMinY) / HeightM * GridCellSizeM

            ' Pushes the far edges out to whole cells: in the example, 10 columns of 0.0002 reach
            ' 0.002 past GridMinX instead of 0.0019.
            GridMaxX = GridMinX + GridCellSizeX * GridCols
            GridMaxY = GridMinY + GridCellSizeY * GridRows

            Dim CellIndex As Integer

            ' Adds every cell first so that the loop below can write to any index in any order.
            For CellIndex = 0 To GridCols * GridRows - 1
                Dim NewCell As New BoundaryGridCell
                GridCells.Add(NewCell)
            Next

            ' Col and Row are 1-based; CalcIndexFromColRow maps them to the list position.
            For Col = 1 To GridCols
                For Row = 1 To GridRows
                    CellIndex = CalcIndexFromColRow(Col, Row)
                    GridCells(CellIndex).Col = Col
                    GridCells(CellIndex).Row = Row
                    ' P1 is the cell's (min X, min Y) corner, P2 is (max X, min Y), P3 is (max X,
                    ' max Y) and P4 is (min X, max Y). Each flag is set only when the boundary
                    ' test passes.
                    If BoundaryPWXML.InBoundaryByLatLng(GridMinX + (Col - 1) * GridCellSizeX, GridMinY + (Row - 1) * GridCellSizeY) Then
                        GridCells(CellIndex).P1InsideBoundary = True
                    End If
                    If BoundaryPWXML.InBoundaryByLatLng(GridMinX + (Col) * GridCellSizeX, GridMinY + (Row - 1) * GridCellSizeY) Then
                        GridCells(CellIndex).P2InsideBoundary = True
                    End If
                    If BoundaryPWXML.InBoundaryByLatLng(GridMinX + (Col) * GridCellSizeX, GridMinY + (Row) * GridCellSizeY) Then
                        GridCells(CellIndex).P3InsideBoundary = True
                    End If
                    If BoundaryPWXML.InBoundaryByLatLng(GridMinX + (Col - 1) * GridCellSizeX, GridMinY + (Row) * GridCellSizeY) Then
                        GridCells(CellIndex).P4InsideBoundary = True
                    End If
                Next
            Next
            ' Caches the new grid so that later LoadBoundaryGrid calls read the .bgf file instead
            ' of rebuilding it.
            WriteGridToFile(BoundaryXMLFilename)
        End If
    End Sub

    ''' <summary>
    ''' Returns the cell outline as five points: (min, min), (min, max), (max, max), (max, min),
    ''' then the first point again to close the ring. Dim Coords(4) gives indexes 0 to 4. The index
    ''' must be a valid position in GridCells.
    ''' </summary>
    Public Function GetCoordsOfCell(ByVal index As Integer) As BoundaryCellCoord()
        Dim Coords(4) As BoundaryCellCoord

        Coords(0).X = GridMinX + (GridCells(index).Col - 1) * GridCellSizeX
        Coords(0).Y = GridMinY + (GridCells(index).Row - 1) * GridCellSizeY

        Coords(1).X = GridMinX + (GridCells(index).Col - 1) * GridCellSizeX
        Coords(1).Y = GridMinY + (GridCells(index).Row) * GridCellSizeY

        Coords(2).X = GridMinX + (GridCells(index).Col) * GridCellSizeX
        Coords(2).Y = GridMinY + (GridCells(index).Row) * GridCellSizeY

        Coords(3).X = GridMinX + (GridCells(index).Col) * GridCellSizeX
        Coords(3).Y = GridMinY + (GridCells(index).Row - 1) * GridCellSizeY

        'Inefficient dont really need them all but it does check!
        Coords(4).X = GridMinX + (GridCells(index).Col - 1) * GridCellSizeX
        Coords(4).Y = GridMinY + (GridCells(index).Row - 1) * GridCellSizeY

        Return Coords
    End Function

    ''' <summary>
    ''' Derives the cell bounds from its Col and Row: for Col 3 and a cell width of 0.0002, MinX is
    ''' GridMinX + 0.0004 and MaxX is GridMinX + 0.0006.
    ''' </summary>
    Public Function GetMinMaxOfCell(ByVal index As Integer) As BoundaryCellMinMax
        Dim CellMinMax As BoundaryCellMinMax

        CellMinMax.MinX = GridMinX + ((GridCells(index).Col - 1) * GridCellSizeX)
        CellMinMax.MinY = GridMinY + ((GridCells(index).Row - 1) * GridCellSizeY)

        CellMinMax.MaxX = GridMinX + ((GridCells(index).Col) * GridCellSizeX)
        CellMinMax.MaxY = GridMinY + ((GridCells(index).Row) * GridCellSizeY)

        Return CellMinMax
    End Function

    ''' <summary>
    ''' Returns the midpoint of the cell bounds through the ByRef arguments.
    ''' </summary>
    Public Sub GetCenterOfCell(ByVal index As Integer, ByRef CenterX As Double, ByRef CenterY As Double)
        Dim MinX, MinY, MaxX, MaxY As Double

        MinX = GridMinX + ((GridCells(index).Col - 1) * GridCellSizeX)
        MinY = GridMinY + ((GridCells(index).Row - 1) * GridCellSizeY)

        MaxX = GridMinX + ((GridCells(index).Col) * GridCellSizeX)
        MaxY = GridMinY + ((GridCells(index).Row) * GridCellSizeY)

        CenterX = MinX + (MaxX - MinX) / 2
        CenterY = MinY + (MaxY - MinY) / 2
    End Sub

    ''' <summary>
    ''' True only when all four corners are inside the boundary; And evaluates all four flags.
    ''' </summary>
    Public Function CalcAllPointsInsideBoundaryForThisCell(ByVal index) As Boolean
        If GridCells(index).P1InsideBoundary And GridCells(index).P2InsideBoundary And GridCells(index).P3InsideBoundary And GridCells(index).P4InsideBoundary Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' True only when no corner is inside. A cell with even one inside corner counts as part of the
    ''' boundary for the value methods.
    ''' </summary>
    Public Function CalcAllPointsOutsideBoundaryForThisCell(ByVal index) As Boolean
        If Not GridCells(index).P1InsideBoundary And Not GridCells(index).P2InsideBoundary And Not GridCells(index).P3InsideBoundary And Not GridCells(index).P4InsideBoundary Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Takes a 1-based column and row and returns a 0-based, column-major position: with 5 rows,
    ''' column 2 row 3 gives (2 - 1) * 5 + 3 - 1 = 7. Returns -1 when either value is outside the
    ''' grid.
    ''' </summary>
    Public Function CalcIndexFromColRow(ByVal col As Integer, ByVal row As Integer) As Integer
        If col < 1 Or col > GridCols Or row < 1 Or row > GridRows Then
            Return -1
        Else
            Return (col - 1) * GridRows + row - 1
        End If
    End Function

    ''' <summary>
    ''' Adds one sample to the cell's running total and count unless the cell lies wholly outside
    ''' the boundary. gridindex must be a valid position.
    ''' </summary>
    Public Sub SetCellValueFromIndex(ByVal gridindex As Integer, ByVal value As Double)
        If Not CalcAllPointsOutsideBoundaryForThisCell(gridindex) Then
            GridCells(gridindex).CellTotal += value
            GridCells(gridindex).CellCount += 1
        End If
    End Sub

    Public Sub SetCellValueFromLatLong(GPSx As Double, GPSy As Double, Value As Double)
        Dim Col As Integer
        Dim Row As Integer
        ' Maps a coordinate to a 1-based column by rounding up: a point 2.5 cells east of GridMinX
        ' falls in column 3. A point exactly on GridMinX gives 0 and is dropped as off the grid,
        ' as are points past the far edges.
        Col = Math.Ceiling((GPSx - GridMinX) / GridCellSizeX)
        Row = Math.Ceiling((GPSy - GridMinY) / GridCellSizeY)
        Dim CellIndex As Integer
        CellIndex = CalcIndexFromColRow(Col, Row)
        ' Ignores samples that fall off the grid or in a cell wholly outside the boundary.
        If Not (CellIndex < 0 Or CellIndex > (GridRows * GridCols - 1)) Then
            If Not CalcAllPointsOutsideBoundaryForThisCell(CellIndex) Then
                GridCells(CellIndex).CellTotal += Value
                GridCells(CellIndex).CellCount += 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Run after all samples are added and before the neighbour fill, because that fill treats a
    ''' value of 0 as empty.
    ''' </summary>
    Public Sub FinallyAverageAllValues()
        For i = 0 To GridCells.Count - 1
            If Not CalcAllPointsOutsideBoundaryForThisCell(i) Then
                ' With a count of 0 or 1 the total is copied as it is. Cells wholly outside the
                ' boundary keep their current value.
                If Not GridCells(i).CellCount <= 1 Then
                    GridCells(i).CellValue = GridCells(i).CellTotal / GridCells(i).CellCount
                Else
                    GridCells(i).CellValue = GridCells(i).CellTotal
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills each boundary cell whose value is 0 with the mean of its non-zero neighbours above,
    ''' below, left and right. Cells are updated in index order, so a cell filled earlier in the
    ''' pass can feed a later neighbour. For example, neighbours of 4, 0, 6 and one off the grid
    ''' give a count of 2 and a value of 10 / 2 = 5. A cell with no non-zero neighbour stays 0.
    ''' </summary>
    Public Sub ScanForCellsWithNoValuesAndUseNearestNeighbourToCorrect()
        Dim Total As Double
        Dim count As Int16
        For i = 0 To GridCells.Count - 1
            If Not CalcAllPointsOutsideBoundaryForThisCell(i) And GridCells(i).CellValue = 0 Then
                count = 0
                Total = 0
                Total += CalcValueForThisCell(GridCells(i).Col, GridCells(i).Row + 1, count)
                Total += CalcValueForThisCell(GridCells(i).Col, GridCells(i).Row - 1, count)
                Total += CalcValueForThisCell(GridCells(i).Col - 1, GridCells(i).Row, count)
                Total += CalcValueForThisCell(GridCells(i).Col + 1, GridCells(i).Row, count)
                If count > 0 Then
                    GridCells(i).CellValue = Total / count
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the neighbour's value and adds one to count only when the position is on the grid
    ''' and its value is non-zero. Otherwise it returns 0 and leaves count unchanged.
    ''' </summary>
    Private Function CalcValueForThisCell(ByVal Col As Integer, ByVal Row As Integer, ByRef count As Int16) As Double
        Dim GridIndex As Integer
        GridIndex = CalcIndexFromColRow(Col, Row)
        If GridIndex <> -1 Then
            If GridCells(GridIndex).CellValue = 0 Then
                Return 0
            Else
                count += 1
                Return GridCells(GridIndex).CellValue
            End If
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Uses the .bgf cache when it reads without error; otherwise it builds the grid from the XML,
    ''' which also writes the cache.
    ''' </summary>
    Public Sub LoadBoundaryGrid(ByVal BoundaryXMLFilename As String)
        If Not ReadGridFromFile(BoundaryXMLFilename) Then
            BuildGrid(BoundaryXMLFilename)
        End If
    End Sub


End Class
End Namespace
