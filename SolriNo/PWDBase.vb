Imports System.IO

Public Class PWDBase
    ''' <summary>
    ''' Header values as read from or written to disk, except DBFYear, which holds the full year;
    ''' the writer subtracts 1900 and stores the result in one byte.
    ''' </summary>
    Public DBFHeader As DBFHeaderType
    Public DBFFields As New List(Of DBFFieldsType)
    ''' <summary>
    ''' Number of field descriptors, kept in step with DBFFields; AddDBFRecord sizes each new
    ''' record's value array from it, so every field must be added before any record.
    ''' </summary>
    Public DBFFieldCount As Integer
    Public DBFRecords As New List(Of DBFRecordType)

    ''' <summary>
    ''' Reads the 32-byte file header and then one 32-byte descriptor per field, leaving the stream
    ''' positioned at the first record; any read error returns False.
    ''' </summary>
    Private Function DBFReadHeader(ByVal reader As System.IO.BinaryReader) As Boolean
        Dim Field As DBFFieldsType = Nothing
        Try

            DBFHeader.DBFVersionNumber = reader.ReadByte
            DBFHeader.DBFYear = reader.ReadByte + 1900
            DBFHeader.DBFMonth = reader.ReadByte
            DBFHeader.DBFDay = reader.ReadByte
            DBFHeader.DBFNumberOfRecords = reader.ReadInt32
            DBFHeader.DBFHeaderLength = reader.ReadInt16
            DBFHeader.DBFRecordLength = reader.ReadInt16
            ' 1 + 1 + 1 + 1 + 4 + 2 + 2 + 20 bytes make up the 32-byte fixed header.
            DBFHeader.DBFBlankHeader = reader.ReadChars(20)

            ' The header length is 32 fixed bytes, plus 32 per field, plus 1 terminator byte, so
            ' this recovers the field count: a length of 129 gives (129 - 1) / 32 - 1 = 3.
            DBFFieldCount = CInt((DBFHeader.DBFHeaderLength - 1) / 32) - 1
            DBFFields.Clear()
            For I As Integer = 1 To DBFFieldCount
                Field.FieldName = reader.ReadChars(11)
                Field.FieldType = reader.ReadChar
                Field.FieldDataAddress = reader.ReadInt32
                Field.FieldLength = reader.ReadByte
                Field.FieldDecimal = reader.ReadByte
                ' 11 + 1 + 4 + 1 + 1 + 14 bytes make up each 32-byte descriptor.
                Field.BlankField = reader.ReadChars(14)
                DBFFields.Add(Field)
            Next I
            ' Consumes the header terminator so that record reading starts on the first record's
            ' flag byte.
            reader.ReadChar()

        Catch err As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Rebuilds the header from the current fields and records rather than from stored lengths, so
    ''' it always matches what the record writers emit.
    ''' </summary>
    Private Function DBFWriteHeader(ByVal writer As System.IO.BinaryWriter) As Boolean
        Dim intHeaderLen As Integer, lngRecLen As Integer
        Dim intLen As Integer, intPos As Integer

        Try
            'write version number
            writer.Write(Convert.ToByte(DBFHeader.DBFVersionNumber))
            'write date
            writer.Write(Convert.ToByte(DBFHeader.DBFYear - 1900))
            writer.Write(Convert.ToByte(DBFHeader.DBFMonth))
            writer.Write(Convert.ToByte(DBFHeader.DBFDay))
            'write number of records
            writer.Write(Convert.ToInt32(DBFRecords.Count))
            'get header length
            intHeaderLen = DBFFieldCount * 32 + 33
            'get record length
            lngRecLen = 1
            For intPos = 0 To DBFFields.Count - 1
                lngRecLen = lngRecLen + DBFFields.Item(intPos).FieldLength
            Next
            writer.Write(Convert.ToInt16(intHeaderLen))
            writer.Write(Convert.ToInt16(lngRecLen))
            Utils.WriteEmptyBytes(writer, 20)
            DBFFieldCount = CInt((intHeaderLen - 1) / 32) - 1
            For intPos = 0 To DBFFieldCount - 1
                For intLen = 1 To 11
                    ' Names are written one character per byte and padded to 11 bytes with zero
                    ' bytes; characters past the 11th are dropped.
                    If DBFFields.Item(intPos).FieldName.Length >= intLen Then
                        writer.Write(Convert.ToByte(Convert.ToChar(DBFFields.Item(intPos).FieldName.Substring((intLen - 1), 1))))
                    Else
                        writer.Write(Convert.ToByte("0"))
                    End If
                Next intLen
                writer.Write(Convert.ToChar(DBFFields.Item(intPos).FieldType))
                ' The field data address is always written as zero.
                writer.Write(Convert.ToInt32(0))
                writer.Write(Convert.ToByte(DBFFields.Item(intPos).FieldLength))
                writer.Write(Convert.ToByte(DBFFields.Item(intPos).FieldDecimal))

                Utils.WriteEmptyBytes(writer, 14) 'blank field
            Next intPos
            writer.Write(Convert.ToChar(vbCr)) 'end of header
        Catch err As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Replaces DBFRecords with the number of records stated in the header, each made of a flag
    ''' byte followed by fixed-width field values.
    ''' </summary>
    Private Function DBFReadRecords(ByVal reader As System.IO.BinaryReader) As Boolean
        Dim Record As DBFRecordType = Nothing
        DBFRecords = New List(Of DBFRecordType)
        Try
            For intRec = 1 To DBFHeader.DBFNumberOfRecords

                Record = New DBFRecordType
                Record.DBFRecordField = New String(DBFFieldCount - 1) {}
                Record.DBFFieldDeleted = reader.ReadByte()
                For intPos = 0 To DBFFieldCount - 1
                    ' ISO-8859-1 maps each byte to exactly one character, so each value has
                    ' exactly FieldLength characters, trailing padding included.
                    Record.DBFRecordField(intPos) = System.Text.Encoding.GetEncoding("iso-8859-1").GetString(reader.ReadBytes(DBFFields(intPos).FieldLength))
                Next intPos
                DBFRecords.Add(Record)
            Next
           
        Catch err As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Writes every record as a flag byte followed by each field's characters cut or padded to
    ''' FieldLength. With JDFlag set, numeric values are reformatted and padding uses spaces instead
    ''' of zero bytes.
    ''' </summary>
    Private Function DBFWriteRecords(ByVal writer As System.IO.BinaryWriter, _
            Optional ByVal JDFlag As Boolean = False) As Boolean
        Dim intPos As Integer, intFld As Integer, intLen As Integer
        Dim Record As DBFRecordType

        Try
            For intPos = 0 To DBFRecords.Count - 1
                Record = DBFRecords.Item(intPos)
                ' The string "32" parses to byte 32, a space, which marks the record as not
                ' deleted.
                writer.Write(Convert.ToByte("32"))
                For intFld = 0 To DBFFieldCount - 1
                    For intLen = 1 To DBFFields.Item(intFld).FieldLength
                        'pad numeric fields with spaces
                        If JDFlag AndAlso DBFFields.Item(intFld).FieldType = "N" Then
                            ' This rewrites the stored value itself, so DBFRecords changes after
                            ' writing. For example, "3" in a 6-wide field becomes "   3.0", using
                            ' one decimal place, no digit grouping, and the current culture's
                            ' separator.
                            DBFRecords(intPos).DBFRecordField(intFld) = FormatNumber(DBFRecords.Item(intPos).DBFRecordField(intFld), 1, , , False).PadLeft(DBFFields.Item(intFld).FieldLength)
                        End If

                        ' Values longer than FieldLength are cut off; shorter ones are filled out
                        ' with padding bytes. For example, "AB" in a 5-wide field writes A, B and
                        ' then three padding bytes.
                        If Record.DBFRecordField(intFld).Length >= intLen Then
                            If DBFRecords.Item(intPos).DBFRecordField(intFld).ToString.Substring((intLen - 1), 1) = "" Then
                                writer.Write(Convert.ToByte(If(JDFlag, "32", "0")))
                            Else
                                ' A character above code 255 cannot fit in a byte, so
                                ' Convert.ToByte throws and the method returns False partway
                                ' through the output.
                                writer.Write(Convert.ToByte(Convert.ToChar(DBFRecords.Item(intPos).DBFRecordField(intFld).ToString.Substring((intLen - 1), 1))))
                            End If
                        Else
                            writer.Write(Convert.ToByte(If(JDFlag, "32", "0")))
                        End If
                    Next intLen
                Next intFld
                Record = Nothing
            Next intPos

            If JDFlag = False Then
                ' Byte 26 is the DBF end-of-file marker; it is left out when JDFlag is set.
                writer.Write(Convert.ToByte("26"))
            End If

        Catch err As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Writes records with no flag byte and no end marker. All numeric fields are right-aligned
    ''' with one decimal, and all padding is spaces.
    ''' </summary>
    Private Function DBFWriteJohnDeereRecords(ByVal writer As System.IO.BinaryWriter) As Boolean
        Dim intPos As Integer, intFld As Integer, intLen As Integer
        Dim Record As DBFRecordType

        Try
            For intPos = 0 To DBFRecords.Count - 1
                Record = DBFRecords.Item(intPos)
                For intFld = 0 To DBFFieldCount - 1
                    For intLen = 1 To DBFFields.Item(intFld).FieldLength
                        ' Before the first character of a field named exactly "ID", an extra space
                        ' byte is written.
                        If intLen = 1 AndAlso DBFFields(intFld).FieldName = "ID" Then
                            writer.Write(Convert.ToByte(32))
                        End If

                        'pad numeric fields with spaces
                        If DBFFields.Item(intFld).FieldType = "N" Then DBFRecords.Item(intPos).DBFRecordField(intFld) = FormatNumber(DBFRecords.Item(intPos).DBFRecordField(intFld), 1, , , False).PadLeft(DBFFields.Item(intFld).FieldLength)
                        If Record.DBFRecordField(intFld).Length >= intLen Then
                            If DBFRecords.Item(intPos).DBFRecordField(intFld).ToString.Substring((intLen - 1), 1) = "" Then
                                writer.Write(Convert.ToByte(32))
                            Else
                                writer.Write(Convert.ToByte(Convert.ToChar(DBFRecords.Item(intPos).DBFRecordField(intFld).ToString.Substring((intLen - 1), 1))))
                            End If
                        Else
                            writer.Write(Convert.ToByte(32))
                        End If
                    Next intLen
                Next intFld
                Record = Nothing
            Next intPos
        Catch err As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Reading must run header first, then records, since record parsing depends on the field list
    ''' and count set by the header. Any failure returns False.
    ''' </summary>
    Public Function DBFReadFile(ByVal filename As String) As Boolean
        Dim reader As System.IO.BinaryReader = Nothing
        Dim err As Exception
      
        Try
            ' FileShare.ReadWrite lets the file be read while another process still has it open
            ' for writing.
            reader = New System.IO.BinaryReader(CType(File.Open(filename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), System.IO.Stream))
            If Not DBFReadHeader(reader) Then
                reader.Close()
                Return False
            End If
            If Not DBFReadRecords(reader) Then
                reader.Close()
                Return False
            End If
        Catch err
            Return False
        End Try
        reader.Close()
        Return True
    End Function

    Public Function DBFWriteFile(ByVal filename As String, Optional ByVal JDFlag As Boolean = False) As Boolean
        Dim writer As System.IO.BinaryWriter = Nothing
        Dim err As Exception
       
        Try
            ' FileMode.Create truncates or replaces an existing file at this path.
            writer = New System.IO.BinaryWriter(CType(File.Open(filename, FileMode.Create), System.IO.Stream))
            If Not DBFWriteHeader(writer) Then
                writer.Close()
                Return False
            End If
            If Not DBFWriteRecords(writer, JDFlag) Then
                writer.Close()
                Return False
            End If

        Catch err
            Return False
        End Try
        writer.Close()
        Return True
    End Function

    Public Function DBFWriteJohnDeereFile(ByVal filename As String) As Boolean

        Dim writer As System.IO.BinaryWriter = Nothing
        Dim err As Exception

        Try
            writer = New System.IO.BinaryWriter(CType(File.Open(filename, FileMode.Create), System.IO.Stream))
            If Not DBFWriteHeader(writer) Then
                writer.Close()
                Return False
            End If
            If Not DBFWriteJohnDeereRecords(writer) Then
                writer.Close()
                Return False
            End If

        Catch err
            Return False
        End Try
        writer.Close()
        Return True
    End Function


    ''' <summary>
    ''' Maps the FieldType enum to the one-letter DBF type code and returns the new 1-based field
    ''' count. Any enum value other than the two listed leaves the type code unset.
    ''' </summary>
    Public Function AddDBFField(ByVal FieldName As String, ByVal FieldType As FieldType, ByVal FieldLength As Integer, ByVal isFieldDecimal As Integer) As Integer
        DBFFieldCount += 1
        Dim Field As New DBFFieldsType

        Select Case FieldType
            Case SolriNo.FieldType.Charactor
                Field.FieldType = "C"
            Case SolriNo.FieldType.Numeric
                Field.FieldType = "N"
        End Select
        Field.FieldName = FieldName
        Field.FieldLength = FieldLength
        Field.FieldDecimal = isFieldDecimal
        DBFFields.Add(Field)
        Return DBFFieldCount

    End Function
    Public Function AddDBFRecord() As Integer
        ' The header count is raised here, but the writer takes the count from DBFRecords.
        DBFHeader.DBFNumberOfRecords += 1
        Dim Record As New DBFRecordType
        Record.DBFFieldDeleted = 0
        ' Each slot starts as Nothing. Every value must be set before writing, since the writers
        ' read each value's length and return False if one is missing.
        Record.DBFRecordField = New String(DBFFieldCount - 1) {}
        DBFRecords.Add(Record)
        ' Returns the zero-based index that the SetRecordValue methods take as RecordIndex.
        Return DBFRecords.Count - 1

    End Function
    Public Function SetRecordValueForColumn(ByVal ColIndex As Integer, ByVal RecordIndex As Integer, ByVal ColumnValue As String) As Boolean

        DBFRecords.Item(RecordIndex).DBFRecordField(ColIndex) = ColumnValue
        Return True

    End Function
    Public Function SetRecordValueForColumnForText(ByVal ColIndex As Integer, ByVal RecordIndex As Integer, ByVal ColumnValue As String, ByVal TextLength As Short) As Boolean
        Dim strText As String
        ' Left-aligns text; values longer than TextLength are kept whole here and cut to the field
        ' length when written.
        strText = ColumnValue.PadRight(TextLength, " "c)
        DBFRecords.Item(RecordIndex).DBFRecordField(ColIndex) = strText
        Return True

    End Function
    Public Function SetRecordValueForColumnForNumber(ByVal ColIndex As Integer, ByVal RecordIndex As Integer, ByVal ColumnValue As String, ByVal TextLength As Short) As Boolean
        Dim strText As String
        ' Right-aligns numbers by padding on the left; for example, "42" with TextLength 5 becomes
        ' "   42".
        strText = ColumnValue.PadLeft(TextLength, " "c)
        DBFRecords.Item(RecordIndex).DBFRecordField(ColIndex) = strText
        Return True

    End Function

    Public Sub New()
        DBFFieldCount = 0
    End Sub
    Public Sub New(ByVal VersionNumber As Integer, _
        ByVal Year As Integer, ByVal Month As Integer, ByVal DAy As Integer)
        DBFFieldCount = 0
        DBFHeader.DBFVersionNumber = VersionNumber
        ' Year must be a full year from 1900 to 2155, so that Year - 1900 fits in the header's
        ' single byte at write time.
        DBFHeader.DBFYear = Year
        DBFHeader.DBFMonth = Month
        DBFHeader.DBFDay = DAy
    End Sub
End Class
