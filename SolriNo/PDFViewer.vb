' Shows a PDF in a modal viewer and lets the user save a copy or open it with the system's default
' handler. Init must run before the form loads, because Load opens the file named there. Load
' keeps a BinaryReader open on that file while the form is shown, renders each page to a numbered
' PNG in the temp folder, and closes the form if anything throws. Save and Print dispose that
' reader before touching the file, and Closing disposes it again when it exists.
Imports System.IO
Imports System.ComponentModel
Imports System.Windows
Imports Apitron.PDF.Rasterizer
Imports Apitron.PDF.Rasterizer.Configuration

Public Class PDFViewer

    Dim pdfFilename As String = ""
    Dim pdfSaveFilename As String = ""
    Dim pdfReader As BinaryReader = Nothing
    ''' <summary>
    ''' Centres the dialog over the main view; Load calls UpdateSizeAndPosition once loading
    ''' finishes.
    ''' </summary>
    Public dialog As ModalHelper = New ModalHelper(Me) With {.anchorPoint = AnchorPoint.MIDDLE_CENTER, .anchorScope = frmMain.MainLayout1.mainView}

    Public Sub Init(ByVal filename As String, ByVal saveFilename As String)
        pdfFilename = filename
        pdfSaveFilename = saveFilename
    End Sub

    Private Sub PDFViewer_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Try
            ' The reader stays open because the rasterizer Document reads from its base stream.
            pdfReader = New BinaryReader(File.Open(pdfFilename, FileMode.Open))

            PdfViewer1.Document = New Apitron.PDF.Rasterizer.Document(pdfReader.BaseStream, Nothing)
            Dim settings As New RenderingSettings()
            Dim i As Integer = 1
            For Each p In PdfViewer1.Document.Pages
                ' Renders at the page's own size, truncated to whole pixels.
                Dim bitmap As Image = p.Render(CInt(p.Width), CInt(p.Height), settings, Nothing)
                ' Pages are numbered from 1, so the third page is written as "3.png" appended to
                ' TempFolder.
                bitmap.Save(FileHelper.TempFolder & i.ToString & ".png")
                bitmap.Dispose()
                i += 1
            Next
        Catch ex As Exception
            Me.Close()
        End Try
        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub SaveButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveButton.Click
        saveFileDialog.FileName = pdfSaveFilename
        Dim result = saveFileDialog.ShowDialog
        If result = Windows.Forms.DialogResult.OK Then
            ' Releases the source file before it is copied.
            pdfReader.Dispose()
            Try
                ' The existing target is deleted first because File.Copy without the overwrite
                ' flag fails when the destination exists.
                FileHelper.DeleteFile(saveFileDialog.FileName)
                File.Copy(pdfFilename, saveFileDialog.FileName)
            Catch ex As Exception
                MsgBox("Unable to save file. Maybe the file is already in use by another program.", vbOKOnly, "Problem saving file")
            End Try
        End If
    End Sub

    Private Sub PrintButton_Click(sender As System.Object, e As System.EventArgs) Handles PrintButton.Click
        pdfReader.Dispose()
        ' The reader is disposed first so the program associated with PDFs can open the file.
        System.Diagnostics.Process.Start(pdfFilename)
        Me.Close()
    End Sub

    Private Sub PDFViewer_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' The reader is still Nothing if the file could not be opened during Load.
        If (pdfReader IsNot Nothing) Then pdfReader.Dispose()
    End Sub

End Class
