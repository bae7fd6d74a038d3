' Shows a PDF report file in an embedded viewer that reads the file through a BinaryReader kept
' open for the dialog's lifetime. The constructor keeps the path, opens the reader and then styles
' the buttons. Saving and printing first dispose the reader and call
' PrintMapReportBuilder.ReleaseDocument so the report file can be copied or handed to another
' program; saving opens the reader again afterwards. Closing the dialog releases the reader, the
' builder's document and the viewer.
Imports System.ComponentModel

Public Class ReportDialog

    Private pdfFilename As String
    Private pdfSaveFilename As String = ""
    Private pdfReader As IO.BinaryReader = Nothing

    Public Sub New(ByVal pdfFilename As String)
        InitializeComponent()
        Try
            Me.pdfFilename = pdfFilename
            ' Keeps only the text after the last backslash, so "C:\out\report.pdf" becomes
            ' "report.pdf", which is the default name in the save dialog.
            pdfSaveFilename = pdfFilename.Split("\"c).Last
        Catch ex As Exception
            ' Error
            Exit Sub
        End Try
        OpenReportFile()

        Init()
    End Sub

    Private Sub OpenReportFile()
        Try
            ' FileMode.Open throws if the file is missing; pdfReader then stays Nothing, so Print
            ' and close do nothing and Save skips reopening.
            pdfReader = New IO.BinaryReader(IO.File.Open(pdfFilename, IO.FileMode.Open))
            PdfViewer1.PageViewMode = Apitron.PDF.Controls.PageViewMode.MultiPage
            PdfViewer1.Document = New Apitron.PDF.Rasterizer.Document(pdfReader.BaseStream)
            ' This does not work well..
            PdfViewer1.ScrollViewer.MouseWheelDeltaFactor = 20
        Catch ex As Exception
            ' Probably does not exists
            MsgBox("Unable to open the report file.",
                   MsgBoxStyle.OkOnly,
                   "Problem opening file")
        End Try
    End Sub

    Private Sub Init()
        UpdateButtons()

        Dock = DockStyle.Fill
    End Sub

    Private Sub UpdateButtons()
        ButtonHelper.UpdateGeneralSmallButtonStyle(PrintButton)
        ButtonHelper.UpdateGeneralSmallButtonStyle(SaveButton)
        ButtonHelper.UpdateGeneralSmallButtonStyle(ZoomOutButton)
        ButtonHelper.UpdateGeneralSmallButtonStyle(ZoomInButton)
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        saveFileDialog.FileName = pdfSaveFilename
        saveFileDialog.Filter = "PDF Document | *.pdf"
        saveFileDialog.DefaultExt = "pdf"
        If saveFileDialog.ShowDialog() = DialogResult.OK Then
            ' The reader is released before the copy so the source file is not held open.
            If pdfReader IsNot Nothing Then
                pdfReader.Dispose()
            End If
            PrintMapReportBuilder.ReleaseDocument()
            Try
                ' Full paths are compared case-insensitively because saving onto the source itself
                ' would otherwise delete it before copying.
                If Not String.Equals(IO.Path.GetFullPath(pdfFilename),
                                     IO.Path.GetFullPath(saveFileDialog.FileName),
                                     StringComparison.OrdinalIgnoreCase) Then
                    FileHelper.DeleteFile(saveFileDialog.FileName)
                    IO.File.Copy(pdfFilename, saveFileDialog.FileName)
                End If
            Catch ex As Exception
                MsgBox("Unable to save file. Maybe the file is already in use by another program.",
                           MsgBoxStyle.OkOnly,
                           "Problem saving file")

            End Try
            ' The report file is opened again so the viewer can keep reading from it.
            If pdfReader IsNot Nothing Then OpenReportFile()
        End If
    End Sub

    Private Sub PrintButton_Click(sender As Object, e As EventArgs) Handles PrintButton.Click
        If pdfReader Is Nothing Then
            Exit Sub
        End If
        ' The reader is not reopened after printing, so the viewer loses its open stream.
        pdfReader.Dispose()
        PrintMapReportBuilder.ReleaseDocument()
        ' Try open external program
        Process.Start(pdfFilename)
    End Sub

    ' Handles Disposing pdfReader and PdfViewer
    Private Sub close()
        ' If the reader never opened, the viewer is not disposed here either.
        If pdfReader Is Nothing Then
            Exit Sub
        End If
        PrintMapReportBuilder.ReleaseDocument()
        pdfReader.Close()
        pdfReader.Dispose()
        PdfViewer1.Dispose()
    End Sub

    Private Sub ZoomOutButton_Click(sender As Object, e As EventArgs) Handles ZoomOutButton.Click
        ' The limit is checked before the step, so a zoom of 0.55 still drops to 0.45.
        If PdfViewer1.Zoom <= 0.5 Then
            Exit Sub
        End If
        PdfViewer1.Zoom -= 0.1
    End Sub

    Private Sub ZoomInButton_Click(sender As Object, e As EventArgs) Handles ZoomInButton.Click
        If PdfViewer1.Zoom >= 2 Then
            Exit Sub
        End If
        PdfViewer1.Zoom += 0.1
    End Sub

    Private Sub ReportDialog_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        close()
    End Sub

End Class
