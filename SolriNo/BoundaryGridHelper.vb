' Divides a boundary's bounding box into a grid of cells about 10 metres square. It records which
' corners of each cell fall inside the boundary and an estimated percentage inside, and caches
' that grid in a .bgf file beside the boundary XML. LoadBoundaryGrid reads the cache or, failing
' that, builds the grid from the XML and writes it. Readings are added per cell with
' SetCellValueFromLatLong or SetCellValueFromIndex, averaged by FinallyAverageAllValues, and empty
' cells can then be filled from their neighbours. Averaged values can be saved to and reloaded
' from a .gdv file, and every step shares the grid fields and the column-major GridCells list.
Imports Alriria.Libraries.PWXML.Win32

''' <summary>
''' One grid cell. Col and Row are 1-based, and P1 to P4 flag the corners min/min, max/min, max/max
''' and min/max as inside the boundary. CellTotal and CellCount gather readings until
''' FinallyAverageAllValues sets CellValue.
''' </summary>
Public Class BoundaryGridCell
    Public CellValue As Double
    Public CellTotal As Double
    Public CellCount As Integer
    Public Row As Integer
    Public Col As Integer
    Public P1InsideBoundary As Boolean
    Public P2InsideBoundary As Boolean
    Public P3InsideBoundary As Boolean
    Public P4InsideBoundary As Boolean
    ''' <summary>
    ''' Estimated share of the cell inside the boundary, from 0 to 100. A cell with mixed corners
    ''' gets one point for each inside sample of a 10 by 10 lattice.
    ''' </summary>
    Public PercentageInside As Short
End Class

Public Class BoundaryGridHelper
    ''' <summary>
    ''' Cell width and height in the boundary's coordinate units, which BuildGrid derives from the
    ''' 10 metre GridCellSizeM.
    ''' </summary>
    Public GridCellSizeX As Double
    Public GridCellSizeY As Double
    Public GridCellSizeM As Double
    Public GridRows As Integer
    Public GridCols As Integer
    ''' <summary>
    ''' Grid origin and far corner. After BuildGrid the maxima lie on whole-cell edges, so they can
    ''' extend past the boundary's own maxima.
    ''' </summary>
    Public GridMinX As Double
    Public GridMinY As Double
    Public GridMaxX As Double
    Public GridMaxY As Double
    ''' <summary>
    ''' Column-major list in which the cell at column c and row r sits at CalcIndexFromColRow(c, r).
    ''' </summary>
    Public GridCells As List(Of BoundaryGridCell)

    Public Sub New()
        GridCells = New List(Of BoundaryGridCell)
    End Sub

    ''' <summary>
    ''' The name of a file kept beside the boundary XML, such as the .bgf grid or .gdv values.
    ''' Both grid helpers name their files with it.
    ''' </summary>
    Friend Shared Function SidecarFileName(BoundaryXMLFilename As String, ext As String) As String
        ' Replace swaps every lowercase "xml" in the string, so "field.xml" becomes "field.bgf".
        ' An uppercase ".XML" is left alone by Replace, so the check below changes that extension
        ' instead.
        Dim name As String = BoundaryXMLFilename.Replace("xml", ext)
        If String.Equals(System.IO.Path.GetExtension(name), ".xml", System.StringComparison.OrdinalIgnoreCase) Then
            name = System.IO.Path.ChangeExtension(name, ext)
        End If
        Return name
    End Function

    ''' <summary>
    ''' Loads the grid cached by WriteGridToFile: nine header lines, a cell count, then seven lines
    ''' per cell. It returns False if the file can't be opened or any line fails to convert.
    ''' </summary>
    Private Function ReadGridFromFile(BoundaryXMLFilename As String) As Boolean
        Dim FileReader As System.IO.StreamReader

        Try
            FileReader = New System.IO.StreamReader(SidecarFileName(BoundaryXMLFilename, "bgf"))
        Catch ex As Exception
            Return False
        End Try

        Try
            Me.GridCellSizeX = Convert.ToDouble(FileReader.ReadLine)
            Me.GridCellSizeY = Convert.ToDouble(FileReader.ReadLine)
            Me.GridCellSizeM = Convert.ToDouble(FileReader.ReadLine)
            Me.GridRows = Convert.ToInt32(FileReader.ReadLine)
            Me.GridCols = Convert.ToInt32(FileReader.ReadLine)
            Me.GridMinX = Convert.ToDouble(FileReader.ReadLine)
            Me.GridMinY = Convert.ToDouble(FileReader.ReadLine)
            Me.GridMaxX = Convert.ToDouble(FileReader.ReadLine)
            Me.GridMaxY = Convert.ToDouble(FileReader.ReadLine)

            ' For each cell the file holds its position, corner flags and PercentageInside.
            ' CellTotal and CellCount are not stored.
            For j As Integer = 0 To Convert.ToInt32(FileReader.ReadLine) - 1
                Dim bgc As New BoundaryGridCell
                bgc.Col = Convert.ToInt32(FileReader.ReadLine)
                bgc.Row = Convert.ToInt32(FileReader.ReadLine)
                bgc.P1InsideBoundary = Convert.ToBoolean(FileReader.ReadLine)
                bgc.P2InsideBoundary = Convert.ToBoolean(FileReader.ReadLine)
                bgc.P3InsideBoundary = Convert.ToBoolean(FileReader.ReadLine)
                bgc.P4InsideBoundary = Convert.ToBoolean(FileReader.ReadLine)
                bgc.PercentageInside = Convert.ToInt16(FileReader.ReadLine)
                GridCells.Add(bgc)
            Next
        Catch ex As Exception
            FileReader.Close()
            ' Clearing drops the half-read cells, so the BuildGrid that follows a failed read
            ' starts from an empty list.
            GridCells.Clear()
            Return False
        End Try
        FileReader.Close()
        Return True
    End Function

    ''' <summary>
    ''' Writes the line layout that ReadGridFromFile expects. Any change to the order of lines must
    ''' be made in both methods.
    ''' </summary>
    Private Function WriteGridToFile(BoundaryXMLFilename As String) As Boolean
        Dim FileWriter As System.IO.StreamWriter

        Try
            ' The file is opened with append False, so an existing .bgf file is overwritten.
            FileWriter = New System.IO.StreamWriter(SidecarFileName(BoundaryXMLFilename, "bgf"), False)
        Catch ex As Exception
            Return False
        End Try

        Try
            FileWriter.WriteLine(Me.GridCellSizeX)
            FileWriter.WriteLine(Me.GridCellSizeY)
            FileWriter.WriteLine(Me.GridCellSizeM)
            FileWriter.WriteLine(Me.GridRows)
            FileWriter.WriteLine(Me.GridCols)
            FileWriter.WriteLine(Me.GridMinX)
            FileWriter.WriteLine(Me.GridMinY)
            FileWriter.WriteLine(Me.GridMaxX)
            FileWriter.WriteLine(Me.GridMaxY)
            FileWriter.WriteLine(Me.GridCells.Count)

            For k As Integer = 0 To Me.GridCells.Count - 1
                FileWriter.WriteLine(GridCells(k).Col)
                FileWriter.WriteLine(GridCells(k).Row)
                FileWriter.WriteLine(GridCells(k).P1InsideBoundary)
                FileWriter.WriteLine(GridCells(k).P2InsideBoundary)
                FileWriter.WriteLine(GridCells(k).P3InsideBoundary)
                FileWriter.WriteLine(GridCells(k).P4InsideBoundary)
                FileWriter.WriteLine(GridCells(k).PercentageInside)
            Next
        Catch ex As Exception
            FileWriter.Close()
            Return False
        End Try
        FileWriter.Close()
        Return True
    End Function

    ''' <summary>
    ''' Reads the .gdv layout written by WriteGridValuesToFile. Each cell starts with its CellValue
    ''' and has no PercentageInside line, so cells loaded here keep PercentageInside at 0.
    ''' </summary>
    Public Function ReadGridValuesFromFile(BoundaryXMLFilename As String) As Boolean
        Dim FileReader As System.IO.StreamReader

        Try
            FileReader = New System.IO.StreamReader(SidecarFileName(BoundaryXMLFilename, "gdv"))
        Catch ex As Exception
            Return False
        End Try

        Try
            Me.GridCellSizeX = Convert.ToDouble(FileReader.ReadLine)
            Me.GridCellSizeY = Convert.ToDouble(FileReader.ReadLine)
            Me.GridCellSizeM = Convert.ToDouble(FileReader.ReadLine)
            Me.GridRows = Convert.ToInt32(FileReader.ReadLine)
            Me.GridCols = Convert.ToInt32(FileReader.ReadLine)
            Me.GridMinX = Convert.ToDouble(FileReader.ReadLine)
            Me.GridMinY = Convert.ToDouble(FileReader.ReadLine)
            Me.GridMaxX = Convert.ToDouble(FileReader.ReadLine)
            Me.GridMaxY = Convert.ToDouble(FileReader.ReadLine)

            For j As Integer = 0 To Convert.ToInt32(FileReader.ReadLine) - 1
                Dim bgc As New BoundaryGridCell
                bgc.CellValue = Convert.ToDouble(FileReader.ReadLine)
                bgc.Col = Convert.ToInt32(FileReader.ReadLine)
                bgc.Row = Convert.ToInt32(FileReader.ReadLine)
                bgc.P1InsideBoundary = Convert.ToBoolean(FileReader.ReadLine)
                bgc.P2InsideBoundary = Convert.ToBoolean(FileReader.ReadLine)
                bgc.P3InsideBoundary = Convert.ToBoolean(FileReader.ReadLine)
                bgc.P4InsideBoundary = Convert.ToBoolean(FileReader.ReadLine)
                GridCells.Add(bgc)
            Next
        Catch ex As Exception
            FileReader.Close()
            Return False
        End Try
        FileReader.Close()
        Return True
    End Function

    ''' <summary>
    ''' Saves the averaged values once FinallyAverageAllValues, and any neighbour fill, has set
    ''' CellValue. The line layout matches ReadGridValuesFromFile.
    ''' </summary>
    Public Function WriteGridValuesToFile(BoundaryXMLFilename As String) As Boolean
        Dim FileWriter As System.IO.StreamWriter

        Try
            FileWriter = New System.IO.StreamWriter(SidecarFileName(BoundaryXMLFilename, "gdv"), False)
        Catch ex As Exception
            Return False
        End Try

        Try
            FileWriter.WriteLine(Me.GridCellSizeX)
            FileWriter.WriteLine(Me.GridCellSizeY)
            FileWriter.WriteLine(Me.GridCellSizeM)
            FileWriter.WriteLine(Me.GridRows)
            FileWriter.WriteLine(Me.GridCols)
            FileWriter.WriteLine(Me.GridMinX)
            FileWriter.WriteLine(Me.GridMinY)
            FileWriter.WriteLine(Me.GridMaxX)
            FileWriter.WriteLine(Me.GridMaxY)
            FileWriter.WriteLine(Me.GridCells.Count)

            For k As Integer = 0 To Me.GridCells.Count - 1
                FileWriter.WriteLine(GridCells(k).CellValue)
                FileWriter.WriteLine(GridCells(k).Col)
                FileWriter.WriteLine(GridCells(k).Row)
                FileWriter.WriteLine(GridCells(k).P1InsideBoundary)
                FileWriter.WriteLine(GridCells(k).P2InsideBoundary)
                FileWriter.WriteLine(GridCells(k).P3InsideBoundary)
                FileWriter.WriteLine(GridCells(k).P4InsideBoundary)
            Next
        Catch ex As Exception
            FileWriter.Close()
            Return False
        End Try
        FileWriter.Close()
        Return True
    End Function

    ''' <summary>
    ''' Builds the grid from the boundary XML when no cache could be read. If the XML fails to load,
    ''' nothing is built and GridCells stays as it was.
    ''' </summary>
    Private Sub BuildGrid(BoundaryXMLFilename As String)
        Dim GPSHelper As New GPSHelper
        Dim RowCount As Integer
        Dim ColCount As Integer
        Dim GridIndex As Integer

        Dim pwxml As New PWXML
        If pwxml.LoadXMLFile(BoundaryXMLFilename) Then
            Call pwxml.ReadBoundaryJob()

            Me.GridMinX = pwxml.PWXMLHeader.MinX
            Me.GridMinY = pwxml.PWXMLHeader.MinY
            Me.GridMaxX = pwxml.PWXMLHeader.MaxX
            Me.GridMaxY = pwxml.PWXMLHeader.MaxY

            '10 x 10 metre grid
            Me.GridCellSizeM = 10

            Dim lengthMinYX As Double, lengthMinXY As Double

            'working out how many columns wide and rows down is needed...
            lengthMinYX = GPSHelper.CalcDistance(Me.GridMinY, Me.GridMinX, Me.GridMinY, Me.GridMaxX, "M")
            lengthMinXY = GPSHelper.CalcDistance(Me.GridMinY, Me.GridMinX, Me.GridMaxY, Me.GridMinX, "M")


            ' Rounding up makes the cells cover the whole box, so a width of 95 m gives 10
            ' columns.
            Me.GridCols = Math.Ceiling(lengthMinYX / 10)
            Me.GridRows = Math.Ceiling(lengthMinXY / 10)

            'need to turn the length from metres into lon/lat 
            Me.GridCellSizeX = (Me.GridMaxX - Me.GridMinX) / lengthMinYX * Me.GridCellSizeM
            Me.GridCellSizeY = (Me.GridMaxY - Me.GridMinY) / lengthMinXY * Me.GridCellSizeM

            Dim newGridMaxX As Double
            Dim newGridMaxY As Double

            ' Extends the maxima to whole cells. With 10 columns of 0.0002, the grid spans 0.002
            ' and reaches past the 0.0019 box.
            newGridMaxX = Me.GridMinX + Me.GridCellSizeX * Me.GridCols
            newGridMaxY = Me.GridMinY + Me.GridCellSizeY * Me.GridRows
            'Update Max Xs
            Me.GridMaxX = newGridMaxX
            Me.GridMaxY = newGridMaxY

            ' All cells are added before the loop below, so every index it gets from
            ' CalcIndexFromColRow already exists.
            For i As Integer = 0 To (Me.GridCols * Me.GridRows) - 1
                Dim boundarygridcell As New BoundaryGridCell

                Me.GridCells.Add(boundarygridcell)
            Next

            For ColCount = 1 To Me.GridCols
                For RowCount = 1 To Me.GridRows
                    GridIndex = CalcIndexFromColRow(ColCount, RowCount)
                    'init cells
                    Me.GridCells(GridIndex).Col = ColCount
                    Me.GridCells(GridIndex).Row = RowCount

                    ' Corners are tested in the order min/min (P1), max/min (P2), max/max (P3) and
                    ' min/max (P4).
                    If pwxml.InBoundaryByLatLng(Me.GridMinX + (ColCount - 1) * Me.GridCellSizeX, Me.GridMinY + (RowCount - 1) * Me.GridCellSizeY) Then
                        Me.GridCells(GridIndex).P1InsideBoundary = True
                    End If
                    If pwxml.InBoundaryByLatLng(Me.GridMinX + ColCount * Me.GridCellSizeX, Me.GridMinY + (RowCount - 1) * Me.GridCellSizeY) Then
                        Me.GridCells(GridIndex).P2InsideBoundary = True
                    End If
                    If pwxml.InBoundaryByLatLng(Me.GridMinX + ColCount * Me.GridCellSizeX, Me.GridMinY + RowCount * Me.GridCellSizeY) Then
                        Me.GridCells(GridIndex).P3InsideBoundary = True
                    End If
                    If pwxml.InBoundaryByLatLng(Me.GridMinX + (ColCount - 1) * Me.GridCellSizeX, Me.GridMinY + RowCount * Me.GridCellSizeY) Then
                        Me.GridCells(GridIndex).P4InsideBoundary = True
                    End If

                    Dim x1 As Double = Me.GridMinX + (ColCount - 1) * Me.GridCellSizeX
                    Dim y1 As Double = Me.GridMinY + (RowCount - 1) * Me.GridCellSizeY
                    Dim x2 As Double = Me.GridMinX + ColCount * Me.GridCellSizeX
                    Dim y2 As Double = Me.GridMinY + RowCount * Me.GridCellSizeY


                    ' One tenth of the cell in each direction, giving a 10 by 10 sample lattice
                    ' for cells with mixed corners.
                    Dim dDeltax As Double = (x2 - x1) / 10
                    Dim dDeltay As Double = (y2 - y1) / 10


                    If CalcAllPointsInsideBoundaryForThisCell(GridIndex) Then
                        Me.GridCells(GridIndex).PercentageInside = 100
                    Else
                        ' A cell with no corner inside is set to 0 without sampling, even when the
                        ' boundary passes through its middle.
                        If CalcAllPointsOutsideBoundaryForThisCell(GridIndex) Then
                            Me.GridCells(GridIndex).PercentageInside = 0
                        Else
                            Me.GridCells(GridIndex).PercentageInside = 0

                            ' Stopping half a step before x2 and y2 keeps the far edges, which
                            ' belong to the next cell, out of the lattice. Each inside sample adds
                            ' one, so 100 samples map onto a percentage.
                            For Dx As Double = x1 To x2 - dDeltax / 2 Step dDeltax
                                For Dy As Double = y1 To y2 - dDeltay / 2 Step dDeltay
                                    If pwxml.InBoundaryByLatLng(Dx, Dy) Then
                                        Me.GridCells(GridIndex).PercentageInside += 1
                                    End If
                                Next
                            Next
                        End If
                    End If
                Next
            Next

            ' Caches the result, so the next LoadBoundaryGrid reads the .bgf file instead of
            ' rebuilding. The return value of the write is ignored.
            WriteGridToFile(BoundaryXMLFilename)


        End If
    End Sub

    Public Function GetPercentageForCell(index As Integer) As Short
        Return Me.GridCells(index).PercentageInside
    End Function

    ''' <summary>
    ''' Returns five points, indexes 0 to 4. They trace the cell outline min/min, min/max, max/max,
    ''' max/min and back to the start, so the ring is closed.
    ''' </summary>
    Public Function GetCoordsOfCell(index As Integer) As BoundaryCellCoord()
        Dim boundarycellcoord(4) As BoundaryCellCoord

        boundarycellcoord(0).X = Me.GridMinX + (Me.GridCells(index).Col - 1) * Me.GridCellSizeX
        boundarycellcoord(0).Y = Me.GridMinY + (Me.GridCells(index).Row - 1) * Me.GridCellSizeY

        boundarycellcoord(1).X = Me.GridMinX + (Me.GridCells(index).Col - 1) * Me.GridCellSizeX
        boundarycellcoord(1).Y = Me.GridMinY + (Me.GridCells(index).Row * Me.GridCellSizeY)

        boundarycellcoord(2).X = Me.GridMinX + Me.GridCells(index).Col * Me.GridCellSizeX
        boundarycellcoord(2).Y = Me.GridMinY + (Me.GridCells(index).Row * Me.GridCellSizeY)

        boundarycellcoord(3).X = Me.GridMinX + Me.GridCells(index).Col * Me.GridCellSizeX
        boundarycellcoord(3).Y = Me.GridMinY + (Me.GridCells(index).Row - 1) * Me.GridCellSizeY

        boundarycellcoord(4).X = Me.GridMinX + (Me.GridCells(index).Col - 1) * Me.GridCellSizeX
        boundarycellcoord(4).Y = Me.GridMinY + (Me.GridCells(index).Row - 1) * Me.GridCellSizeY

        Return boundarycellcoord

    End Function

    ''' <summary>
    ''' Uses the same cell edges as GetCoordsOfCell, returned as a bounding box.
    ''' </summary>
    Public Function GetMinMaxOfCell(index As Integer) As BoundaryCellMinMax
        Dim bcmm As BoundaryCellMinMax

        bcmm.MinX = Me.GridMinX + (Me.GridCells(index).Col - 1) * Me.GridCellSizeX
        bcmm.MinY = Me.GridMinY + (Me.GridCells(index).Row - 1) * Me.GridCellSizeY
        bcmm.MaxX = Me.GridMinX + Me.GridCells(index).Col * Me.GridCellSizeX
        bcmm.MaxY = Me.GridMinY + Me.GridCells(index).Row * Me.GridCellSizeY
        Return bcmm

    End Function

    ''' <summary>
    ''' Sets the cell midpoint through the ByRef arguments. For example, edges at 0.0002 and 0.0004
    ''' give 0.0003.
    ''' </summary>
    Public Sub GetCenterOfCell(index As Integer, ByRef CenterX As Double, ByRef CenterY As Double)
        Dim MinX As Double
        Dim MinY As Double
        Dim MaxX As Double
        Dim MaxY As Double
        MinX = Me.GridMinX + (Me.GridCells(index).Col - 1) * Me.GridCellSizeX
        MinY = Me.GridMinY + (Me.GridCells(index).Row - 1) * Me.GridCellSizeY
        MaxX = Me.GridMinX + Me.GridCells(index).Col * Me.GridCellSizeX
        MaxY = Me.GridMinY + Me.GridCells(index).Row * Me.GridCellSizeY

        CenterX = MinX + (MaxX - MinX) / 2
        CenterY = MinY + (MaxY - MinY) / 2
    End Sub

    ''' <summary>
    ''' True only when all four corner flags are set. BuildGrid uses it to give a cell 100 percent
    ''' without sampling.
    ''' </summary>
    Public Function CalcAllPointsInsideBoundaryForThisCell(index) As Boolean
        If Me.GridCells(index).P1InsideBoundary And Me.GridCells(index).P2InsideBoundary And
            Me.GridCells(index).P3InsideBoundary And Me.GridCells(index).P4InsideBoundary Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' True when no corner is inside. Adding values, averaging and neighbour filling all skip such
    ''' cells.
    ''' </summary>
    Public Function CalcAllPointsOutsideBoundaryForThisCell(index) As Boolean
        If Not Me.GridCells(index).P1InsideBoundary And Not Me.GridCells(index).P2InsideBoundary And
            Not Me.GridCells(index).P3InsideBoundary And Not Me.GridCells(index).P4InsideBoundary Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Converts a 1-based column and row to a column-major index. With 5 rows, column 2 and row 3
    ''' give 1*5+2 = 7, and any position off the grid returns -1.
    ''' </summary>
    Public Function CalcIndexFromColRow(col As Integer, row As Integer) As Integer
        If col < 1 Or col > Me.GridCols Or row < 1 Or row > Me.GridRows Then
            Return -1
        Else
            Return ((col - 1) * Me.GridRows) + (row - 1)
        End If

    End Function

    ''' <summary>
    ''' Adds a reading to a cell by index with no range check, so the index must be valid. Cells
    ''' with all corners outside ignore the reading.
    ''' </summary>
    Public Sub SetCellValueFromIndex(gridindex As Integer, value As Double)
        If Not CalcAllPointsOutsideBoundaryForThisCell(gridindex) Then
            Me.GridCells(gridindex).CellTotal += value
            Me.GridCells(gridindex).CellCount += 1
        End If
    End Sub

    Public Sub SetCellValueFromLatLong(GPSx As Double, GPSy As Double, Value As Double)
        Dim col As Integer
        Dim row As Integer
        Dim gridIndex As Integer
        ' Ceiling turns an offset into a 1-based position. With GridMinX 0 and a cell width of
        ' 0.0002, x 0.0005 gives 2.5, which rounds up to column 3. A point exactly on GridMinX
        ' gives column 0, which the range check drops.
        col = Math.Ceiling((GPSx - Me.GridMinX) / Me.GridCellSizeX)
        row = Math.Ceiling((GPSy - Me.GridMinY) / Me.GridCellSizeY)
        gridIndex = CalcIndexFromColRow(col, row)
        ' CalcIndexFromColRow returns -1 for any column or row off the grid, so this test rejects
        ' points outside it.
        If gridIndex >= 0 And gridIndex <= (Me.GridRows * Me.GridCols) - 1 Then
            If Not CalcAllPointsOutsideBoundaryForThisCell(gridIndex) Then
                Me.GridCells(gridIndex).CellTotal += Value
                Me.GridCells(gridIndex).CellCount += 1
            End If
        Else
            'do nothing, lat long outside grid.
        End If
    End Sub

    ''' <summary>
    ''' Call this after all readings are added. CellValue becomes CellTotal over CellCount, so 12
    ''' over 3 readings gives 4. A count of 0 or 1 leaves the total itself, which is 0 when no
    ''' reading arrived.
    ''' </summary>
    Public Sub FinallyAverageAllValues()
        For j As Integer = 0 To Me.GridCells.Count - 1
            If Not CalcAllPointsOutsideBoundaryForThisCell(j) Then
                If Me.GridCells(j).CellCount > 1 Then
                    Me.GridCells(j).CellValue = Me.GridCells(j).CellTotal / Me.GridCells(j).CellCount
                Else
                    Me.GridCells(j).CellValue = Me.GridCells(j).CellTotal
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Treats a CellValue of 0 as no data and replaces it with the mean of the non-zero values
    ''' among the four edge neighbours. For example, neighbours of 4, 0, 6 and off-grid give (4+6)/2
    ''' = 5. Cells are visited in index order, so a cell filled earlier in the pass can feed a later
    ''' neighbour, and a cell whose neighbours all read 0 keeps 0.
    ''' </summary>
    Public Sub ScanForCellsWithNoValuesAndUseNearestNeighbourToCorrect()
        For j As Integer = 0 To Me.GridCells.Count - 1
            If Not CalcAllPointsOutsideBoundaryForThisCell(j) And Me.GridCells(j).CellValue = 0 Then
                Dim count As Short = 0
                Dim value As Double = 0
                value += CalcValueForThisCell(Me.GridCells(j).Col, Me.GridCells(j).Row + 1, count)
                value += CalcValueForThisCell(Me.GridCells(j).Col, Me.GridCells(j).Row - 1, count)
                value += CalcValueForThisCell(Me.GridCells(j).Col - 1, Me.GridCells(j).Row, count)
                value += CalcValueForThisCell(Me.GridCells(j).Col + 1, Me.GridCells(j).Row, count)
                If count > 0 Then
                    Me.GridCells(j).CellValue = value / count
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns a neighbour's value and raises count only when the position is on the grid and its
    ''' value is non-zero. That way the caller's divisor counts just the neighbours that
    ''' contributed.
    ''' </summary>
    Private Function CalcValueForThisCell(Col As Integer, Row As Integer, ByRef count As Short) As Double
        Dim index As Integer
        index = CalcIndexFromColRow(Col, Row)
        If index <> -1 Then
            If Me.GridCells(index).CellValue = 0 Then
                Return 0
            Else
                count += 1
                Return Me.GridCells(index).CellValue
            End If
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Entry point for the grid. The cached .bgf file is used when it reads cleanly; otherwise the
    ''' grid is built from the XML and cached.
    ''' </summary>
    Public Sub LoadBoundaryGrid(BoundaryXMLFilename As String)
        If ReadGridFromFile(BoundaryXMLFilename) Then

        Else
            BuildGrid(BoundaryXMLFilename)
        End If


    End Sub


End Class
