' Reads, builds and writes shapefiles and writes their index file, holding Point, PointZ, Polygon
' and PolygonZ shapes in memory. Geometry lives in PWShapePolygons and PWShapePoints, and each
' entry of PWShapeRecords holds a type and an index into the list for that type, so records and
' geometry must agree. ReadShapeFile runs the header reader, then the record reader, which appends
' to the lists and drops Z and M values. WriteShapeFile writes the header, whose length is summed
' from the lists, then the records, storing each record's content length as it goes. WriteShxFile
' builds its offsets from those stored lengths, so its offsets are right only after WriteShapeFile
' has run; all lengths and offsets count 16-bit words.
Imports System.IO
Public Class PWShape
    ''' <summary>
    ''' Mirrors the 100-byte file header; its bounding box is written as held and is never
    ''' recomputed from the shapes.
    ''' </summary>
    Public PWShapeHeader As PWShapeHeaderType
    ''' <summary>
    ''' Each record's PWShapeIndex points into PWShapePolygons for Polygon and PolygonZ, or into
    ''' PWShapePoints for Point and PointZ.
    ''' </summary>
    Public PWShapeRecords As New List(Of PWShapeRecordType)
    Public PWShapePolygons As New List(Of PWShapePolygonType)
    Public PWShapePoints As New List(Of PWShapePointType)

    Private Function ShapeReadHeader(reader As BinaryReader) As Boolean
        Try
            ' The file code is stored big-endian, so ReadInt32 yields it byte-reversed and
            ' ByteSwap32 turns it back: bytes 00 00 27 0A read as 170328064 and swap to 9994.
            PWShapeHeader.PWShapeFileCode = ByteSwap32(reader.ReadInt32)

            PWShapeHeader.PWShapeBlank1 = reader.ReadChars(20)
            ' The file length is big-endian and counts words; the version, type and box that
            ' follow are little-endian.
            PWShapeHeader.PWShapeFileLength = ByteSwap32(reader.ReadInt32)
            PWShapeHeader.PWShapeVersion = reader.ReadInt32
            PWShapeHeader.PWShapeType = reader.ReadInt32
            PWShapeHeader.PWShapeMinX = reader.ReadDouble
            PWShapeHeader.PWShapeMinY = reader.ReadDouble
            PWShapeHeader.PWShapeMaxX = reader.ReadDouble
            PWShapeHeader.PWShapeMaxY = reader.ReadDouble
            PWShapeHeader.PWShapeMinZ = reader.ReadDouble
            PWShapeHeader.PWShapeMaxZ = reader.ReadDouble
            PWShapeHeader.PWShapeMinM = reader.ReadDouble
            PWShapeHeader.PWShapeMaxM = reader.ReadDouble
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    Private Function ShapeWriteHeader(ByVal writer As BinaryWriter) As Boolean
        Dim shapelength As Integer
        Try
            WriteInt32Swap(PWShapeHeader.PWShapeFileCode, writer)
            WriteEmptyBytes(writer, 20)
            ' The sum starts at 50 words for the 100-byte header, then adds each shape's record
            ' header and content.
            shapelength = 50

            ' Only the list matching the header's type is counted, polygons for Polygon or
            ' PolygonZ and points for Point or PointZ, and the sum runs over those geometry lists
            ' rather than over PWShapeRecords.
            If PWShapeHeader.PWShapeType = ShapeType.Polygon Or PWShapeHeader.PWShapeType = ShapeType.PolygonZ Then
                ' 4 words per polygon for each record's number and content length.
                shapelength = shapelength + (4 * PWShapePolygons.Count)
                For index = 0 To PWShapePolygons.Count - 1

                    ' 22 words cover the type, the box and the two counts, plus 2 words per part
                    ' index. A single-part polygon from AddPolygonObject gives 24.
                    shapelength = shapelength + 22 + 2 * PWShapePolygons(index).PWShapeNumParts
                    shapelength = shapelength + PWShapePolygons(index).PWShapeNumPoints * 8
                    ' PolygonZ adds a Z and an M range (8 words each) and a Z and an M per point.
                    If PWShapeHeader.PWShapeType = ShapeType.PolygonZ Then shapelength = shapelength + 16 + PWShapePolygons(index).PWShapeNumPoints * 8

                Next
            End If

            If PWShapeHeader.PWShapeType = ShapeType.Point Then
                For index = 0 To PWShapePoints.Count - 1
                    ' 4 words of record header, 2 for the type and 8 for X and Y.
                    shapelength = shapelength + 14
                Next
            End If
            If PWShapeHeader.PWShapeType = ShapeType.PointZ Then
                For index = 0 To PWShapePoints.Count - 1
                    ' As for Point, plus 8 words for Z and M.
                    shapelength = shapelength + 22
                Next
            End If

            ' Kept in the header so the held value matches what is written.
            PWShapeHeader.PWShapeFileLength = shapelength
            WriteInt32Swap(shapelength, writer)
            writer.Write(Convert.ToInt32(PWShapeHeader.PWShapeVersion))
            writer.Write(Convert.ToInt32(PWShapeHeader.PWShapeType))
            writer.Write(Convert.ToDouble(PWShapeHeader.PWShapeMinX))
            writer.Write(Convert.ToDouble(PWShapeHeader.PWShapeMinY))
            writer.Write(Convert.ToDouble(PWShapeHeader.PWShapeMaxX))
            writer.Write(Convert.ToDouble(PWShapeHeader.PWShapeMaxY))
            writer.Write(Convert.ToDouble(PWShapeHeader.PWShapeMinZ))
            writer.Write(Convert.ToDouble(PWShapeHeader.PWShapeMaxZ))
            writer.Write(Convert.ToDouble(PWShapeHeader.PWShapeMinM))
            writer.Write(Convert.ToDouble(PWShapeHeader.PWShapeMaxM))
        Catch

            Return False

        End Try

        Return True
    End Function

    ''' <summary>
    ''' Reads records until the stream ends; each record is added with the index its geometry
    ''' received in the list for its type.
    ''' </summary>
    Private Function ShapeReadRecords(reader As BinaryReader) As Boolean
        Dim CurrentRecord As New PWShapeRecordType

        Try
            ' PeekChar gives -1 at end of stream, so the loop stops there or at the first failing
            ' record.
            Do While reader.PeekChar <> -1
                ' Record number and content length are big-endian; the little-endian type read
                ' next counts toward the content length.
                CurrentRecord.PWShapeRecordNumber = ByteSwap32(reader.ReadInt32)
                CurrentRecord.PWShapeContentLength = ByteSwap32(reader.ReadInt32)
                CurrentRecord.PWShapeType = reader.ReadInt32

                If CurrentRecord.PWShapeType = ShapeType.Polygon Then
                    CurrentRecord.PWShapeIndex = ReadShapePolygon(reader)
                    ' A failed geometry read stops the whole read; records and shapes read before
                    ' it stay in the lists.
                    If CurrentRecord.PWShapeIndex = -1 Then Return False
                Else
                    If CurrentRecord.PWShapeType = ShapeType.PointZ Then
                        CurrentRecord.PWShapeIndex = ReadShapePointZ(reader)
                        If CurrentRecord.PWShapeIndex = -1 Then Return False
                    Else
                        If CurrentRecord.PWShapeType = ShapeType.PolygonZ Then

                            CurrentRecord.PWShapeIndex = ReadShapePolygonZ(reader)
                            If CurrentRecord.PWShapeIndex = -1 Then Return False
                        Else
                            If CurrentRecord.PWShapeType = ShapeType.Point Then
                                CurrentRecord.PWShapeIndex = ReadShapePoint(reader)
                                If CurrentRecord.PWShapeIndex = -1 Then Return False
                            Else
                                ' Other types are skipped but still added as records: content
                                ' length is in words and includes the 4-byte type already read, so
                                ' 10 words seeks 16 bytes ahead.
                                reader.BaseStream.Seek(CurrentRecord.PWShapeContentLength * 2L - 4, SeekOrigin.Current)
                            End If

                        End If

                    End If

                End If

                PWShapeRecords.Add(CurrentRecord)

            Loop

        Catch
            Return False

        End Try

        Return True
    End Function

    ''' <summary>
    ''' Writes one record per entry of PWShapeRecords, takes the geometry by PWShapeIndex, and
    ''' stores each computed content length back into the record.
    ''' </summary>
    Private Function ShapeWriteRecords(writer As BinaryWriter) As Boolean
        Dim recordcount As Integer
        Dim contentlength As Integer = 0
        Dim currentrecord As New PWShapeRecordType

        Try
            For recordcount = 0 To PWShapeRecords.Count - 1
                currentrecord = PWShapeRecords(recordcount)
                WriteInt32Swap(currentrecord.PWShapeRecordNumber, writer)

                If currentrecord.PWShapeType = ShapeType.Polygon Then
                    ' Content in words is 22 fixed plus 2 per part and 8 per point. A 5-point
                    ' single-part polygon gives 22 + 2 + 40 = 64 words.
                    contentlength = PWShapePolygons(currentrecord.PWShapeIndex).PWShapeNumPoints * 8 + 22 + PWShapePolygons(currentrecord.PWShapeIndex).PWShapeNumParts * 2

                    currentrecord.PWShapeContentLength = contentlength
                    WriteInt32Swap(contentlength, writer)
                    ' The type is written little-endian and is the first item of the content.
                    writer.Write(Convert.ToInt32(currentrecord.PWShapeType))
                    WriteShapePolygon(writer, currentrecord.PWShapeIndex)
                End If
                If currentrecord.PWShapeType = ShapeType.PolygonZ Then
                    ' The polygon content, then the Z range and values and the M range and values:
                    ' 16 more words and 8 more per point.
                    contentlength = PWShapePolygons(currentrecord.PWShapeIndex).PWShapeNumPoints * 16 + 38 + PWShapePolygons(currentrecord.PWShapeIndex).PWShapeNumParts * 2

                    ' A 4-point single-part polygon gives 64 + 38 + 2 = 104 words, and each loop
                    ' below writes 2 + 4 = 6 doubles.
                    currentrecord.PWShapeContentLength = contentlength
                    WriteInt32Swap(contentlength, writer)
                    writer.Write(Convert.ToInt32(currentrecord.PWShapeType))
                    WriteShapePolygon(writer, currentrecord.PWShapeIndex)
                    ' Z and M are not kept on reading, so the fixed Z and M of WriteShapePointZ are
                    ' written, the ranges included.
                    For index = 1 To 2 + PWShapePolygons(currentrecord.PWShapeIndex).PWShapeNumPoints
                        writer.Write(Convert.ToDouble(0))
                    Next
                    For index = 1 To 2 + PWShapePolygons(currentrecord.PWShapeIndex).PWShapeNumPoints
                        writer.Write(Convert.ToDouble(-4097))
                    Next
                End If
                If currentrecord.PWShapeType = ShapeType.Point Then
                    ' Point content is the 2-word type plus 8 words of X and Y; unlike the 14 in
                    ' ShapeWriteHeader, the record header is not included.
                    contentlength = 10
                    currentrecord.PWShapeContentLength = contentlength
                    WriteInt32Swap(contentlength, writer)
                    writer.Write(Convert.ToInt32(currentrecord.PWShapeType))
                    If WriteShapePoint(writer, currentrecord.PWShapeIndex) = -1 Then Return False
                End If
                If currentrecord.PWShapeType = ShapeType.PointZ Then
                    ' PointZ adds 8 words for Z and M to the Point content.
                    contentlength = 18
                    currentrecord.PWShapeContentLength = contentlength
                    WriteInt32Swap(contentlength, writer)
                    writer.Write(Convert.ToInt32(currentrecord.PWShapeType))
                    WriteShapePointZ(writer, currentrecord.PWShapeIndex)
                End If

                ' Stores the updated record back so SHXWriteRecords sees its content length;
                ' records from AddPWShapeRecord hold 0 until this runs.
                PWShapeRecords(recordcount) = currentrecord
            Next

        Catch
            Return False

        End Try

        Return True
    End Function

    ''' <summary>
    ''' Keeps X and Y. Returns the new point's index, or -1 if the stream ran out.
    ''' </summary>
    Private Function ReadShapePoint(reader As BinaryReader) As Integer
        Try
            Dim PointObject As New PWShapePointType
            PointObject.PWShapeX = reader.ReadDouble
            PointObject.PWShapeY = reader.ReadDouble

            PWShapePoints.Add(PointObject)

        Catch
            Return -1
        End Try

        Return PWShapePoints.Count - 1
    End Function

    ''' <summary>
    ''' Returns the new point's index, or -1 if the stream ran out; PointZ and Point entries share
    ''' PWShapePoints.
    ''' </summary>
    Private Function ReadShapePointZ(reader As BinaryReader) As Integer
        Try
            Dim PointObject As New PWShapePointType
            PointObject.PWShapeX = reader.ReadDouble
            PointObject.PWShapeY = reader.ReadDouble
            ' Z and M are read only to move past them; only X and Y are set on the point.
            reader.ReadDouble()
            reader.ReadDouble()

            PWShapePoints.Add(PointObject)

        Catch
            Return -1
        End Try

        Return PWShapePoints.Count - 1
    End Function

    ''' <summary>
    ''' Rejects negative counts and counts that need more bytes than remain, 4 per part index and 16
    ''' per X-Y pair, before ReDim sizes arrays from them. Long arithmetic keeps the product from
    ''' overflowing: 200,000,000 points ask for 3,200,000,000 bytes. Z and M data are not counted,
    ''' so for PolygonZ this is a lower bound, and a later short read still fails through the Catch.
    ''' </summary>
    Private Shared Function CountsFitStream(reader As BinaryReader, numParts As Long, numPoints As Long) As Boolean
        If numParts < 0 OrElse numPoints < 0 Then Return False
        Dim remaining As Long = reader.BaseStream.Length - reader.BaseStream.Position
        Return numParts * 4 + numPoints * 16 <= remaining
    End Function

    ''' <summary>
    ''' Returns the new polygon's index in PWShapePolygons, or -1 on bad counts or a short stream;
    ''' nothing is added on failure.
    ''' </summary>
    Private Function ReadShapePolygon(reader As BinaryReader) As Integer
        Dim index As Integer = 0
        Dim PolygonObject As New PWShapePolygonType
        Try
            PolygonObject.PWShapeMinX = reader.ReadDouble
            PolygonObject.PWShapeMinY = reader.ReadDouble
            PolygonObject.PWShapeMaxX = reader.ReadDouble
            PolygonObject.PWShapeMaxY = reader.ReadDouble
            PolygonObject.PWShapeNumParts = reader.ReadInt32
            PolygonObject.PWShapeNumPoints = reader.ReadInt32
            If Not CountsFitStream(reader, PolygonObject.PWShapeNumParts, PolygonObject.PWShapeNumPoints) Then Return -1
            ' A count of zero gives an empty array, since ReDim to -1 leaves no elements.
            ReDim PolygonObject.PWShapeParts(PolygonObject.PWShapeNumParts - 1)
            ReDim PolygonObject.PWShapePoints(PolygonObject.PWShapeNumPoints - 1)

            For index = 0 To PolygonObject.PWShapeNumParts - 1
                ' Each part entry is the point index where that ring starts, taken as stored.
                PolygonObject.PWShapeParts(index) = reader.ReadInt32
            Next
            For index = 0 To PolygonObject.PWShapeNumPoints - 1
                PolygonObject.PWShapePoints(index).PWShapeX = reader.ReadDouble
                PolygonObject.PWShapePoints(index).PWShapeY = reader.ReadDouble
            Next
            PWShapePolygons.Add(PolygonObject)
            ' index served as the loop counter above and now holds the returned position.
            index = PWShapePolygons.Count - 1
        Catch
            Return -1
        End Try


        Return index
    End Function

    ''' <summary>
    ''' Reads like ReadShapePolygon, then moves past the Z range, the Z values, the M range and the
    ''' M values so the stream ends at the next record.
    ''' </summary>
    Private Function ReadShapePolygonZ(reader As BinaryReader) As Integer
        Dim index As Integer = 0
        Dim PolygonObject As New PWShapePolygonType
        Try
            PolygonObject.PWShapeMinX = reader.ReadDouble
            PolygonObject.PWShapeMinY = reader.ReadDouble
            PolygonObject.PWShapeMaxX = reader.ReadDouble
            PolygonObject.PWShapeMaxY = reader.ReadDouble
            PolygonObject.PWShapeNumParts = reader.ReadInt32
            PolygonObject.PWShapeNumPoints = reader.ReadInt32
            If Not CountsFitStream(reader, PolygonObject.PWShapeNumParts, PolygonObject.PWShapeNumPoints) Then Return -1
            ReDim PolygonObject.PWShapeParts(PolygonObject.PWShapeNumParts - 1)
            ReDim PolygonObject.PWShapePoints(PolygonObject.PWShapeNumPoints - 1)

            For index = 0 To PolygonObject.PWShapeNumParts - 1
                PolygonObject.PWShapeParts(index) = reader.ReadInt32
            Next
            For index = 0 To PolygonObject.PWShapeNumPoints - 1
                PolygonObject.PWShapePoints(index).PWShapeX = reader.ReadDouble
                PolygonObject.PWShapePoints(index).PWShapeY = reader.ReadDouble
            Next
            reader.ReadDouble()
            reader.ReadDouble()
            Dim ZRange As New List(Of Double)
            For index = 0 To PolygonObject.PWShapeNumPoints - 1
                ZRange.Add(reader.ReadDouble)
            Next

            reader.ReadDouble()
            reader.ReadDouble()
            Dim MRange As New List(Of Double)

            For index = 0 To PolygonObject.PWShapeNumPoints - 1
                MRange.Add(reader.ReadDouble)
            Next


            PWShapePolygons.Add(PolygonObject)
            index = PWShapePolygons.Count - 1
        Catch
            Return -1
        End Try


        Return index
    End Function

    ''' <summary>
    ''' Writes the content after the type: box, counts, part indices and X-Y pairs, that is 40 bytes
    ''' plus 4 per part and 16 per point, the 22 + 2·parts + 8·points words less the 2-word type.
    ''' </summary>
    Private Function WriteShapePolygon(writer As BinaryWriter, index As Integer) As Integer
        Dim partcounter As Integer = 0
        Dim PolygonObject As New PWShapePolygonType

        Try
            PolygonObject = PWShapePolygons(index)
            writer.Write(Convert.ToDouble(PolygonObject.PWShapeMinX))
            writer.Write(Convert.ToDouble(PolygonObject.PWShapeMinY))
            writer.Write(Convert.ToDouble(PolygonObject.PWShapeMaxX))
            writer.Write(Convert.ToDouble(PolygonObject.PWShapeMaxY))
            writer.Write(Convert.ToInt32(PolygonObject.PWShapeNumParts))
            writer.Write(Convert.ToInt32(PolygonObject.PWShapeNumPoints))
            ' The stored counts, not the array lengths, drive these loops; AddPointToPolygonObject
            ' keeps the two equal.
            For partcounter = 0 To PolygonObject.PWShapeNumParts - 1
                writer.Write(Convert.ToInt32(PolygonObject.PWShapeParts(partcounter)))
            Next
            For partcounter = 0 To PolygonObject.PWShapeNumPoints - 1
                writer.Write(Convert.ToDouble(PolygonObject.PWShapePoints(partcounter).PWShapeX))
                writer.Write(Convert.ToDouble(PolygonObject.PWShapePoints(partcounter).PWShapeY))
            Next
            PolygonObject = Nothing
        Catch
            Return -1
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Returns 0, or -1 when index lies outside PWShapePoints.
    ''' </summary>
    Private Function WriteShapePoint(writer As BinaryWriter, index As Integer) As Integer
        Dim PointObject As New PWShapePointType

        Try
            PointObject = PWShapePoints(index)
            writer.Write(Convert.ToDouble(PointObject.PWShapeX))
            writer.Write(Convert.ToDouble(PointObject.PWShapeY))
        Catch
            Return -1
        End Try
        Return 0
    End Function

    Private Function WriteShapePointZ(writer As BinaryWriter, index As Integer) As Integer
        Dim PointObject As New PWShapePointType

        Try
            PointObject = PWShapePoints(index)
            writer.Write(Convert.ToDouble(PointObject.PWShapeX))
            writer.Write(Convert.ToDouble(PointObject.PWShapeY))
            ' Every PointZ gets the same fixed Z and M, since no Z or M is kept per point.
            writer.Write(Convert.ToDouble(0))
            writer.Write(Convert.ToDouble(-4097))
        Catch
            Return -1
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Appends to whatever the lists already hold and overwrites the header fields, so call
    ''' StartShapeFile first for a fresh read. Returns False on an open failure or a bad header or
    ''' record, closing the file on every path.
    ''' </summary>
    Public Function ReadShapeFile(filename As String) As Boolean
        Dim reader As BinaryReader = Nothing

        Try
            ' FileShare.ReadWrite lets the file open while another process has it open for
            ' writing.
            reader = New BinaryReader(File.Open(filename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            If Not ShapeReadHeader(reader) Then
                reader.Close()
                Return False
            End If
            If Not ShapeReadRecords(reader) Then
                reader.Close()
                Return False
            End If
        Catch ex As Exception
            If reader IsNot Nothing Then reader.Close()
            Return False
        End Try
        reader.Close()
        Return True

    End Function

    Public Function WriteShapeFile(filename As String) As Boolean
        Dim writer As BinaryWriter = Nothing

        Try
            ' FileMode.Create replaces any existing file, so a failure can leave a partly written
            ' one.
            writer = New BinaryWriter(File.Open(filename, FileMode.Create))


            If Not ShapeWriteHeader(writer) Then
                writer.Close()
                Return False
            End If

            If Not ShapeWriteRecords(writer) Then
                writer.Close()
                Return False
            End If
        Catch ex As Exception
            If writer IsNot Nothing Then writer.Close()
            Return False
        End Try

        writer.Close()

        Return True
    End Function

    ''' <summary>
    ''' Replaces the header, records, polygons and points with new empty ones; the header keeps
    ''' only the file code.
    ''' </summary>
    Public Function StartShapeFile() As Boolean
        'starts and initialaises a new shapefile in memory
        PWShapeHeader = New PWShapeHeaderType
        ' 9994 is the file code the format requires.
        PWShapeHeader.PWShapeFileCode = 9994
        PWShapeRecords = New List(Of PWShapeRecordType)
        PWShapePolygons = New List(Of PWShapePolygonType)
        PWShapePoints = New List(Of PWShapePointType)
        Return True
    End Function

    ''' <summary>
    ''' Adds an empty single-part polygon whose part starts at point 0 and whose box comes from the
    ''' caller; points come from AddPointToPolygonObject, which leaves the box alone. Returns the
    ''' index to pass to it.
    ''' </summary>
    Public Function AddPolygonObject(minx As Double, miny As Double, maxX As Double, maxY As Double) As Integer
        Dim NewPolygon As New PWShapePolygonType
        NewPolygon.PWShapeNumParts = 1
        ReDim NewPolygon.PWShapeParts(0)
        NewPolygon.PWShapeParts(0) = 0
        NewPolygon.PWShapeNumPoints = 0
        ReDim NewPolygon.PWShapePoints(-1)
        NewPolygon.PWShapeMaxX = maxX
        ' The header box only widens, each bound moving when the polygon's lies outside it,
        ' starting from whatever the header held, all zero after StartShapeFile: header MinX 0 and
        ' minx 5 leave MinX at 0.
        If PWShapeHeader.PWShapeMaxX < NewPolygon.PWShapeMaxX Then PWShapeHeader.PWShapeMaxX = NewPolygon.PWShapeMaxX
        NewPolygon.PWShapeMaxY = maxY
        If PWShapeHeader.PWShapeMaxY < NewPolygon.PWShapeMaxY Then PWShapeHeader.PWShapeMaxY = NewPolygon.PWShapeMaxY
        NewPolygon.PWShapeMinX = minx
        If PWShapeHeader.PWShapeMinX > NewPolygon.PWShapeMinX Then PWShapeHeader.PWShapeMinX = NewPolygon.PWShapeMinX
        NewPolygon.PWShapeMinY = miny
        If PWShapeHeader.PWShapeMinY > NewPolygon.PWShapeMinY Then PWShapeHeader.PWShapeMinY = NewPolygon.PWShapeMinY

        PWShapePolygons.Add(NewPolygon)

        Return PWShapePolygons.Count - 1
    End Function
    ''' <summary>
    ''' Appends an X-Y point and returns its index in PWShapePoints; the header box is left as is.
    ''' </summary>
    Public Function AddPointObject(pointX As Double, pointY As Double, minx As Double, miny As Double, maxX As Double, maxY As Double) As Integer
        Dim NewPoint As New PWShapePointType
        NewPoint.PWShapeX = pointX
        NewPoint.PWShapeY = pointY

        PWShapePoints.Add(NewPoint)

        Return PWShapePoints.Count - 1
    End Function

    ''' <summary>
    ''' PWShapeIndex is set to the record's own position in PWShapeRecords, not to an index from
    ''' AddPolygonObject or AddPointObject, so a record points at its shape only when records and
    ''' shapes are added one for one in the same order: the third record gets 2 and writes polygon 2
    ''' or point 2. x becomes the record number, and ShapeWriteRecords fills in the content length.
    ''' </summary>
    Public Sub AddPWShapeRecord(x As Integer, type As ShapeType)
        Dim NewShape As New PWShapeRecordType
        NewShape.PWShapeIndex = PWShapeRecords.Count
        NewShape.PWShapeType = type
        NewShape.PWShapeRecordNumber = x
        NewShape.PWShapeContentLength = 0
        PWShapeRecords.Add(NewShape)

    End Sub
    Public Function AddPointToPolygonObject(PolygonNumber As Integer, PointX As Double, PointY As Double) As Boolean
        'Addes a point to an existing polygon
        Dim Poly As New PWShapePolygonType
        Poly = PWShapePolygons(PolygonNumber)
        ' Grows the points array by one with ReDim Preserve, so each call copies the array; an
        ' index outside the list throws.
        Poly.PWShapeNumPoints += 1
        ReDim Preserve Poly.PWShapePoints(Poly.PWShapeNumPoints - 1)

        Poly.PWShapePoints(Poly.PWShapeNumPoints - 1).PWShapeX = PointX
        Poly.PWShapePoints(Poly.PWShapeNumPoints - 1).PWShapeY = PointY

        ' Writes the polygon back at the same position so the list holds the grown array and
        ' count.
        PWShapePolygons(PolygonNumber) = Poly

        Return True
    End Function
    ''' <summary>
    ''' Writes the same header with the index's own length, then one offset and length pair per
    ''' record, both taken from the records' stored content lengths.
    ''' </summary>
    Public Function WriteShxFile(filename As String) As Boolean
        'not needed but still to be optioal
        Dim writer As BinaryWriter = Nothing
        Try
            writer = New BinaryWriter(File.Open(filename, FileMode.Create))


            If Not ShxWriteHeader(writer) Then
                writer.Close()
                Return False
            End If

            If Not SHXWriteRecords(writer) Then
                writer.Close()
                Return False
            End If

        Catch ex As Exception
            If writer IsNot Nothing Then writer.Close()
            Return False
        End Try
        writer.Close()

        Return True
    End Function
    Private Function ShxWriteHeader(ByVal writer As BinaryWriter) As Boolean

        Dim shapelength As Integer
        Try
            WriteInt32Swap(PWShapeHeader.PWShapeFileCode, writer)
            WriteEmptyBytes(writer, 20)
            ' Each index entry is 8 bytes, or 4 words: 3 records give 50 + 12 = 62.
            shapelength = 50 + (4 * PWShapeRecords.Count)
            WriteInt32Swap(shapelength, writer)

            writer.Write(Convert.ToInt32(PWShapeHeader.PWShapeVersion))
            writer.Write(Convert.ToInt32(PWShapeHeader.PWShapeType))
            writer.Write(Convert.ToDouble(PWShapeHeader.PWShapeMinX))
            writer.Write(Convert.ToDouble(PWShapeHeader.PWShapeMinY))
            writer.Write(Convert.ToDouble(PWShapeHeader.PWShapeMaxX))
            writer.Write(Convert.ToDouble(PWShapeHeader.PWShapeMaxY))
            writer.Write(Convert.ToDouble(PWShapeHeader.PWShapeMinZ))
            writer.Write(Convert.ToDouble(PWShapeHeader.PWShapeMaxZ))
            writer.Write(Convert.ToDouble(PWShapeHeader.PWShapeMinM))
            writer.Write(Convert.ToDouble(PWShapeHeader.PWShapeMaxM))
        Catch

            Return False

        End Try


        Return True
    End Function

    Private Function SHXWriteRecords(writer As BinaryWriter) As Boolean
        Dim recordcount As Integer
        ' Offsets are in words from the start of the shape file, whose first record follows the
        ' 50-word header.
        Dim offset As Integer = 50
        Dim currentrecord As New PWShapeRecordType

        Try
            For recordcount = 0 To PWShapeRecords.Count - 1
                currentrecord = PWShapeRecords(recordcount)
                WriteInt32Swap(offset, writer)
                WriteInt32Swap(currentrecord.PWShapeContentLength, writer) ' content length
                ' The next record starts after this one's 4-word record header and its content:
                ' after a 64-word polygon at 50, the next is at 118.
                offset = offset + currentrecord.PWShapeContentLength + 4
            Next

        Catch
            Return False

        End Try

        Return True
    End Function

    ''' <summary>
    ''' Sets the header fields and file code; the lists already exist through their field
    ''' initialisers.
    ''' </summary>
    Public Sub New(Version As Integer, ShapeType As Integer, MinX As Double, MinY As Double, MaxX As Double,
                   MaxY As Double, MinZ As Double, MaxZ As Double, MinM As Double, MaxM As Double)


        PWShapeHeader.PWShapeVersion = Version
        PWShapeHeader.PWShapeType = ShapeType
        PWShapeHeader.PWShapeMinX = MinX
        PWShapeHeader.PWShapeMinY = MinY
        PWShapeHeader.PWShapeMaxX = MaxX
        PWShapeHeader.PWShapeMaxY = MaxY
        PWShapeHeader.PWShapeMinZ = MinZ
        PWShapeHeader.PWShapeMaxZ = MaxZ
        PWShapeHeader.PWShapeMinM = MinM
        PWShapeHeader.PWShapeMaxM = MaxM
        PWShapeHeader.PWShapeFileCode = 9994


    End Sub
    ''' <summary>
    ''' Leaves the header as declared; StartShapeFile sets the file code and fresh lists.
    ''' </summary>
    Public Sub New()

    End Sub
End Class
