' Persists a field's boundary and its bounding box as two text files in local storage, both named
' by the field's GUID. The ".bnd" file holds the boundary text and the ".ext" file holds four
' lines: minX, minY, maxX, maxY. Saving a boundary also rewrites its ".ext" file, using either
' extents gathered while writing the points or CustomerData's current extents. Reading puts the
' extents back into CustomerData's shared fields and passes the boundary text to
' BBCoreWSHelper.ReadBoundaryFromWebTrack. Failures are caught and reported as False rather than
' thrown.
Imports GeoUK.Ellipsoids
Imports GeoUK.Projections
Imports GMap.NET

Public Class BoundaryHelper

    Public Shared Function SaveExtentsFromValues(ByVal FieldGuid As String, ByVal minx As Double, ByVal miny As Double, ByVal maxx As Double, ByVal maxy As Double)
        Dim FileNamePath As String = FileHelper.LocalStorage & FieldGuid & ".ext"
        Dim sw As System.IO.StreamWriter
        Try
            ' Opening the writer overwrites any existing file. If the file cannot be opened, the
            ' function returns False before anything is written.
            sw = New System.IO.StreamWriter(FileNamePath)
        Catch sqle As Exception
            Return False
        End Try

        Try
            sw.WriteLine(minx)
            sw.WriteLine(miny)
            sw.WriteLine(maxx)
            sw.WriteLine(maxy)
            sw.Close()
        Catch sqle As Exception
            sw.Close()
            Return False
        End Try
        Return True
    End Function

    Public Shared Function SaveExtents(ByVal FieldGuid As String)
        Dim FileNamePath As String = FileHelper.LocalStorage & FieldGuid & ".ext"
        Dim sw As System.IO.StreamWriter
        Try
            sw = New System.IO.StreamWriter(FileNamePath)
        Catch sqle As Exception
            Return False
        End Try

        Try
            ' These values must already be set before this is called; SaveBoundary sets them first
            ' by calling CalcExtentsOfCurrentBoundary.
            sw.WriteLine(CustomerData.CurrentMinX.ToString())
            sw.WriteLine(CustomerData.CurrentMinY.ToString())
            sw.WriteLine(CustomerData.CurrentMaxX.ToString())
            sw.WriteLine(CustomerData.CurrentMaxY.ToString())
            sw.Close()
        Catch sqle As Exception
            sw.Close()
            Return False
        End Try
        Return True
    End Function

    Public Shared Function ReadExtents(ByVal FieldGuid As String) As Boolean
        Dim FileNamePath As String = FileHelper.LocalStorage & FieldGuid & ".ext"
        ' The extents are reset first, so a missing file leaves all four at 0. If parsing fails
        ' partway, the values already read stay set, for example MinX and MinY when the third line
        ' is bad.
        CustomerData.CurrentMinX = 0                 ' init values
        CustomerData.CurrentMinY = 0
        CustomerData.CurrentMaxX = 0
        CustomerData.CurrentMaxY = 0
        If System.IO.File.Exists(FileNamePath) Then
            Dim sr As System.IO.StreamReader
            Try
                sr = New System.IO.StreamReader(FileNamePath)
            Catch sqle As Exception
                Return False
            End Try

            Try
                CustomerData.CurrentMinX = Convert.ToDouble(sr.ReadLine())
                CustomerData.CurrentMinY = Convert.ToDouble(sr.ReadLine())
                CustomerData.CurrentMaxX = Convert.ToDouble(sr.ReadLine())
                CustomerData.CurrentMaxY = Convert.ToDouble(sr.ReadLine())

                sr.Close()
            Catch sqle As Exception
                sr.Close()
                Return False
            End Try
            Return True
        End If
        Return False
    End Function

    Public Shared Function SaveBoundaryFromNewBoundary(ByVal FieldGuid As String) As Boolean
        Dim FileNamePath As String = FileHelper.LocalStorage & FieldGuid & ".bnd"
        Dim sw As System.IO.StreamWriter
        Try
            sw = New System.IO.StreamWriter(FileNamePath)
        Catch sqle As Exception
            Return False
        End Try

        Try
            Dim minx, maxx, miny, maxy As Double
            ' Each point is written as "x,y;" using the invariant culture, so the decimal mark is
            ' always '.' and cannot clash with the ',' separator. For example, points (1.5,2) and
            ' (3,0.5) give "1.5,2;3,0.5;", with min (1.5,0.5) and max (3,2).
            For i = 0 To NewBoundary.GetNumPoints - 1
                Dim bpt As NewBoundaryPoint = NewBoundary.GetPoint(i)
                sw.Write(bpt.x.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & bpt.y.ToString(System.Globalization.CultureInfo.InvariantCulture) & ";")
                ' The first point seeds all four bounds. With zero points the loop body never
                ' runs, so the extents saved are 0,0,0,0.
                If (i = 0) Then
                    minx = bpt.x
                    miny = bpt.y
                    maxx = bpt.x
                    maxy = bpt.y
                Else
                    minx = Math.Min(minx, bpt.x)
                    miny = Math.Min(miny, bpt.y)
                    maxx = Math.Max(maxx, bpt.x)
                    maxy = Math.Max(maxy, bpt.y)
                End If


            Next
            sw.Close()

            ' The result of SaveExtentsFromValues is not checked, so this function can return True
            ' even when the ".ext" write failed.
            SaveExtentsFromValues(FieldGuid, minx, miny, maxx, maxy)

        Catch sqle As Exception
            sw.Close()
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Save WebTrack string format Boundary
    ''' </summary>
    Public Shared Function SaveBoundary(ByVal FieldGuid As String, ByVal BoundaryData As String) As Boolean
        Dim FileNamePath As String = FileHelper.LocalStorage & FieldGuid & ".bnd"
        Dim sw As System.IO.StreamWriter
        Try
            sw = New System.IO.StreamWriter(FileNamePath)
        Catch sqle As Exception
            Return False
        End Try

        Try
            sw.Write(BoundaryData)
            sw.Close()

            ' The extents come from CustomerData.CalcExtentsOfCurrentBoundary, not from parsing
            ' BoundaryData.
            CustomerData.CalcExtentsOfCurrentBoundary()
            SaveExtents(FieldGuid)
        Catch sqle As Exception
            sw.Close()
            Return False
        End Try
        Return True
    End Function

    Public Shared Function CheckForLocalBoundary(ByVal FieldGuid As String) As Boolean
        Dim FileNamePath As String = FileHelper.LocalStorage & FieldGuid & ".bnd"
        If System.IO.File.Exists(FileNamePath) Then
            Dim sr As System.IO.StreamReader
            Try
                sr = New System.IO.StreamReader(FileNamePath)
            Catch sqle As Exception
                Return False
            End Try

            Try
                ' The whole file is read and the reader closed before parsing. An exception thrown
                ' by ReadBoundaryFromWebTrack is also caught and turned into False.
                Dim line As String = sr.ReadToEnd()
                sr.Close()
                BBCoreWSHelper.ReadBoundaryFromWebTrack(line)
            Catch sqle As Exception
                sr.Close()
                Return False
            End Try
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Each file is deleted separately. A missing file is skipped and a deletion error is ignored,
    ''' so no failure ever reaches the caller.
    ''' </summary>
    Public Shared Sub DeleteLocalBoundary(ByVal FieldGuid As String)
        Dim FileNamePath As String = FileHelper.LocalStorage & FieldGuid & ".bnd"
        If System.IO.File.Exists(FileNamePath) Then
            Try
                FileHelper.DeleteFile(FileNamePath)
            Catch ex As Exception

            End Try
        End If

        FileNamePath = FileHelper.LocalStorage & FieldGuid & ".ext"
        If System.IO.File.Exists(FileNamePath) Then
            Try
                FileHelper.DeleteFile(FileNamePath)
            Catch ex As Exception

            End Try
        End If
    End Sub

End Class
