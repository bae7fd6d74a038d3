' Renders each PDF page to a double-size PNG in FileHelper.TempFolder, named by the prefix plus a
' page counter starting at 1.
Imports System.IO
Imports Apitron.PDF.Rasterizer
Imports Apitron.PDF.Rasterizer.Configuration
Imports Apitron.PDF.Controls

Public Class PDFConvert

    Public Sub New()
    End Sub

    Public Sub ConvertPDFToPNGs(ByVal pdfFilename As String, ByVal prefix As String)

        Dim binaryReader As BinaryReader = Nothing
        Dim viewer As New Apitron.PDF.Controls.PDFViewer()

        Try

            binaryReader = New BinaryReader(File.Open(pdfFilename, FileMode.Open))
            viewer.Document = New Document(binaryReader.BaseStream, Nothing)

            Dim renderSettings As New RenderingSettings()
            Dim outputIndex As Integer = 1

            For Each page As Page In viewer.Document.Pages

                ' Doubling the page size scales the output, so a 612 by 792 page gives a 1224 by
                ' 1584 bitmap.
                Dim bitmap = page.Render(CInt(page.Width * 2), CInt(page.Height * 2), renderSettings, Nothing)

                ' The path is joined with no separator added, giving names such as prefix1.png and
                ' prefix2.png.
                bitmap.Save(FileHelper.TempFolder & prefix & outputIndex.ToString & ".png")
                bitmap.Dispose()

                outputIndex += 1

            Next

        Catch ex As Exception

            ' Errors are only shown and not rethrown, so PNGs saved before the failure remain.
            MsgBox("Unable to read the pages of " & pdfFilename & ". " & ex.Message)

        Finally

            ' The reader stays Nothing if opening the file failed.
            If binaryReader IsNot Nothing Then
                binaryReader.Close()
                binaryReader.Dispose()
            End If

            viewer.Dispose()

        End Try

    End Sub

End Class
