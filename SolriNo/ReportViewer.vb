' Shows a generated PDF report on a wizard page and lets the user zoom, save a copy, or open it in
' the default program. On load the report path comes from the wizard's first data item, and
' OpenReportFile keeps a BinaryReader on that file as the viewer's stream. That reader holds the
' file open, so Save, Print and Cancel dispose it and call FarmReportBuilder.ReleaseDocument
' before the file is used elsewhere; Save then reopens it for the viewer.
Imports System.IO

Public Class ReportViewer
    Implements IsWizardForm

    Private wizardForm As WizardView

    Private pdfFilename As String

    Private pdfSaveFilename As String = ""

    Private pdfReader As System.IO.BinaryReader = Nothing

    Private Sub ReportViewer_Load(sender As Object, e As EventArgs) Handles Me.Load


        ' Parent is converted to WizardView here, so this control must be hosted directly inside
        ' one.
        wizardForm = Parent

        ' A missing or null first data item throws here, and returning skips both opening the file
        ' and Init.
        Try
            pdfFilename = wizardForm.wizardData(0)
            ' Keeps only the text after the last backslash as the default save name, so
            ' C:\Reports\Farm.pdf gives Farm.pdf.
            pdfSaveFilename = pdfFilename.Split("\").Last()
        Catch ex As Exception
            Return
        End Try

        OpenReportFile()

        Init()
    End Sub

    ''' <summary>
    ''' File.Open with only a mode opens for read and write with no sharing. The reader keeps the
    ''' file locked while it is shown. Any failure is reported to the user and may leave pdfReader
    ''' Nothing.
    ''' </summary>
    Private Sub OpenReportFile()
        Try
            pdfReader = New System.IO.BinaryReader(File.Open(pdfFilename, System.IO.FileMode.Open))
            PdfViewer1.Document = New Apitron.PDF.Rasterizer.Document(pdfReader.BaseStream, Nothing)
            PdfViewer1.ScrollViewer.MouseWheelDeltaFactor = 20
        Catch ex As Exception
            MsgBox("Unable to open the report file.", , "Problem opening file")
        End Try
    End Sub

    Private Sub Init()
        UpdateButtons()
        Me.Dock = DockStyle.Fill
    End Sub

    Private Sub UpdateButtons()
        If wizardForm IsNot Nothing Then
            ButtonHelper.UpdateGeneralSmallButtonStyle(PrintButton)
            ButtonHelper.UpdateGeneralSmallButtonStyle(SaveButton)
            ButtonHelper.UpdateGeneralSmallButtonStyle(ZoomOutButton)
            ButtonHelper.UpdateGeneralSmallButtonStyle(ZoomInButton)

            wizardForm.PreviousButton.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Left empty, so this page does not change the wizard's Next button.
    ''' </summary>
    Public Sub UpdateNextButton(ByRef nextButton As System.Windows.Forms.Button) Implements IsWizardForm.UpdateNextButton
    End Sub

    Public Function ProcessNextButton() As Boolean Implements IsWizardForm.ProcessNextButton
        Return True
    End Function

    Private Sub SaveButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveButton.Click
        saveFileDialog.FileName = pdfSaveFilename
        saveFileDialog.Filter = "PDF Document | *.pdf"
        saveFileDialog.DefaultExt = "pdf"
        If (saveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            ' The reader opened the file without sharing, so it is released first or the copy
            ' could not read the report.
            If pdfReader IsNot Nothing Then pdfReader.Dispose()
            FarmReportBuilder.ReleaseDocument()
            Try
                ' Full paths are compared ignoring case so that choosing the report file itself
                ' skips the delete, which would otherwise remove the report before it is copied.
                If Not String.Equals(Path.GetFullPath(saveFileDialog.FileName), Path.GetFullPath(pdfFilename), StringComparison.OrdinalIgnoreCase) Then
                    ' File.Copy without overwrite fails on an existing target, so any file already
                    ' there is removed first.
                    FileHelper.DeleteFile(saveFileDialog.FileName)
                    File.Copy(pdfFilename, saveFileDialog.FileName)
                End If
            Catch ex As Exception
                MsgBox("Unable to save file. Maybe the file is already in use by another program.", , "Problem saving file")
            End Try
            ' The report file is opened again so the viewer can keep reading from it.
            If pdfReader IsNot Nothing Then OpenReportFile()
        End If
    End Sub

    Private Sub PrintButton_Click(sender As System.Object, e As System.EventArgs) Handles PrintButton.Click
        If pdfReader IsNot Nothing Then
            pdfReader.Dispose()
            FarmReportBuilder.ReleaseDocument()
            ' Starting the PDF's path opens it in the program associated with PDF files, after
            ' this form's lock is gone.
            Process.Start(pdfFilename)
        End If
        ' The wizard is closed whether or not the report was opened.
        wizardForm.CloseAllForms()
    End Sub

    Public Sub ProcessCancelButton() Implements IsWizardForm.ProcessCancelButton
        If pdfReader IsNot Nothing Then
            FarmReportBuilder.ReleaseDocument()

            pdfReader.Close()
            pdfReader.Dispose()
            PdfViewer1.Dispose()
        End If
    End Sub

    Private Sub ZoomOutButton_Click(sender As System.Object, e As System.EventArgs) Handles ZoomOutButton.Click
        ' Zoom steps by 0.1 only while it is above 0.5, so the last step can pass the limit, e.g.
        ' 0.55 becomes 0.45.
        If PdfViewer1.Zoom > 0.5 Then
            PdfViewer1.Zoom -= 0.1
        End If
    End Sub

    Private Sub ZoomInButton_Click(sender As System.Object, e As System.EventArgs) Handles ZoomInButton.Click
        ' The same check-before-step applies at the top, so 1.95 becomes 2.05.
        If PdfViewer1.Zoom < 2.0 Then
            PdfViewer1.Zoom += 0.1
        End If
    End Sub

End Class
