' Wraps the C1Zip library to create, inspect and extract zip archives, and converts file names
' between xml and zip by swapping their last three characters. Each archive method creates its own
' local C1ZipFile, so no archive object is kept between calls. Most members catch exceptions and
' report failure through the return value (0, False or a message) instead of throwing.
Imports C1.C1Zip
Imports System.IO

Public Class C1ZipUtil
    ''' <summary>
    ''' Sets Filename only when the archive holds exactly one entry. Exceptions are caught and give
    ''' 0, including an archive with more than 32767 entries, whose count overflows Int16.
    ''' </summary>
    Public Function ListFileInZip(ByVal srcFile As String, ByRef Filename As String) As Int16
        Dim zipfile As New C1.C1Zip.C1ZipFile
        ' Cleared first, so callers never see a stale name after a failure or a multi-entry
        ' archive.
        Filename = ""
        Try
            zipfile.Open(srcFile)

            Dim count As Int16 = zipfile.Entries.Count

            If (count = 1) Then
                Filename = zipfile.Entries(0).FileName
            End If

            zipfile.Close()

            Return count
        Catch ex As Exception
            zipfile.Close()
            zipfile = Nothing
            Return 0
        End Try
    End Function

    Public Function CompressFile(ByVal dstFile As String, ByVal srcFile As String) As Boolean
        Dim zipfile As New C1.C1Zip.C1ZipFile
        Try
            zipfile.Create(dstFile)
            zipfile.Open(dstFile)
            zipfile.Entries.Add(srcFile)
            zipfile.Close()
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Extracts only entry 0, and any further entries are ignored.
    ''' </summary>
    Public Function ExpandFile(ByVal dstFile As String, ByVal srcFile As String) As Boolean
        Dim zipfile As New C1.C1Zip.C1ZipFile
        ExpandFile = True
        Try
            zipfile.Open(srcFile)
            zipfile.Entries.Extract(0, dstFile)
            zipfile.Close()
        Catch
            ExpandFile = False
        End Try
    End Function

    Public Function ExpandAllFiles(ByVal ZipFile As String, ByVal ExtractionPath As String) As Boolean
        Dim zipArchive As New C1.C1Zip.C1ZipFile
        ExpandAllFiles = True
        Try
            zipArchive.Open(ZipFile)

            ' ExtractionPath is concatenated as is, so it needs a trailing separator. Folder parts
            ' are dropped, so "out\" with entry "a/b.xml" targets "out\b.xml".
            For entry As Integer = 0 To zipArchive.Entries.Count - 1
                'Figure out the full path of the file on disk.
                zipArchive.Entries.Extract(entry, ExtractionPath & System.IO.Path.GetFileName(zipArchive.Entries(entry).FileName))
            Next

            zipArchive.Close()
        Catch
            ExpandAllFiles = False
        End Try
    End Function

    Public Function CompressThisFile(ByVal xmlfile As String)
        ' Swaps the last three characters without checking the extension, so "job.xml" becomes
        ' "job.zip". Names under three characters make Left throw here.
        Dim zipfile As String = Microsoft.VisualBasic.Left(xmlfile, xmlfile.Length - 3) & "zip"

        Return CompressFile(zipfile, xmlfile)
    End Function

    ''' <summary>
    ''' Returns "OK", a failure message if compression fails, or the exception message if building
    ''' the name or deleting the xml file throws.
    ''' </summary>
    Public Function CompressThisFileWithRemove(ByVal xmlfile As String) As String
        Try
            Dim zipfile As String = Microsoft.VisualBasic.Left(xmlfile, xmlfile.Length - 3) & "zip"

            ' Returning here keeps the xml file, which is deleted only after CompressFile returns
            ' True.
            If Not CompressFile(zipfile, xmlfile) Then
                Return "Compression failed"
            End If

            'remove the xml file
            System.IO.File.Delete(xmlfile)

        Catch ex As Exception
            Return ex.Message()
        End Try

        Return "OK"
    End Function

    Public Function ExpandThisFile(ByVal zipfile As String)
        Dim xmlfile As String = Microsoft.VisualBasic.Left(zipfile, zipfile.Length - 3) & "xml"

        Return ExpandFile(xmlfile, zipfile)
    End Function

    Public Function XMLToZipFilename(ByVal XMLFilename As String) As String
        ' Nothing compares equal to "" in VB, so both return "" without calling Left.
        If XMLFilename <> "" Then
            XMLToZipFilename = Microsoft.VisualBasic.Left(XMLFilename, XMLFilename.Length - 3) & "zip"
        Else
            XMLToZipFilename = ""
        End If
    End Function

    Public Function ZipToXMLFilename(ByVal ZipFilename As String) As String
        If ZipFilename <> "" Then
            ZipToXMLFilename = Microsoft.VisualBasic.Left(ZipFilename, ZipFilename.Length - 3) & "xml"
        Else
            ZipToXMLFilename = ""
        End If
    End Function

    ''' <summary>
    ''' An error on any file abandons the rest and returns False, and an empty array yields an
    ''' archive with no entries.
    ''' </summary>
    Public Function CompressFiles(ByVal srcFiles() As String, ByVal dstFile As String) As Boolean
        Dim zipfile As New C1.C1Zip.C1ZipFile

        Try
            zipfile.Create(dstFile)
            zipfile.Open(dstFile)
            Dim index As Long
            For index = 0 To srcFiles.Count - 1
                zipfile.Entries.Add(srcFiles(index))
            Next
            zipfile.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
