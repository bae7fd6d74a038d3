Imports System.Drawing.Printing

''' <summary>
''' Print preview of a one-page report of VRT (variable-rate) jobs: the map saved by the caller to
''' mapreport.png and a table of the jobs in SelectedJobFiles with their application rates.
''' </summary>
Public Class frmJobReportWithVRTMap
    Public SelectedJobFiles As New List(Of String)
    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    Private Sub frmJobReportWithVRTMap_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PrintPreviewControl1.Document = PrintDocument1
        PrintPreviewControl1.AutoZoom = True
        PrintPreviewControl1.InvalidatePreview()
        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub PrintDocument1_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        frmJobReportWithMap.DrawJobReport(e.Graphics, e.MarginBounds, "VRT Job Report", SelectedJobFiles, True)
        e.HasMorePages = False
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        PrintDialog1.Document = PrintDocument1
        If PrintDialog1.ShowDialog() = DialogResult.OK Then
            PrintDocument1.Print()
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
