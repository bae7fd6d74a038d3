Imports System.Drawing.Printing
Imports Alriria.Libraries.PWXML.Win32

''' <summary>
''' Print preview of a one-page job report: the map as the main view drew it (saved by the caller
''' to mapreport.png in the data folder) and a table of the layers in SelectedJobFiles (the local
''' files of the ticked maps and jobs).
''' </summary>
Public Class frmJobReportWithMap
    Public SelectedJobFiles As New List(Of String)
    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    Private Sub frmJobReportWithMap_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PrintPreviewControl1.Document = PrintDocument1
        PrintPreviewControl1.AutoZoom = True
        PrintPreviewControl1.InvalidatePreview()
        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub PrintDocument1_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        DrawJobReport(e.Graphics, e.MarginBounds, "Job Report", SelectedJobFiles, False)
        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' Draws the title, the map image and one table row per layer file, from its header. With
    ''' withRates the lowest, highest and average zone rate of each job's VRT file is added.
    ''' </summary>
    Public Shared Sub DrawJobReport(g As Graphics, area As Rectangle, title As String, fileNames As List(Of String), withRates As Boolean)
        Using titleFont As New Font("Arial", 16, FontStyle.Bold), textFont As New Font("Arial", 9), boldFont As New Font("Arial", 9, FontStyle.Bold)
            Dim y As Single = area.Top
            g.DrawString(title, titleFont, Brushes.Black, area.Left, y)
            g.DrawString(Now.ToShortDateString, textFont, Brushes.Black, area.Right - 100, y + 6)
            y += 35

            Dim mapFilename As String = (FileHelper.DataFolder & "mapreport.png").Replace("\"c, IO.Path.DirectorySeparatorChar)
            If IO.File.Exists(mapFilename) Then
                Using mapImage As Image = Image.FromFile(mapFilename)
                    Dim mapSize As Integer = CInt(Math.Min(area.Width, area.Height * 0.6))
                    Dim scale As Double = Math.Min(mapSize / mapImage.Width, mapSize / mapImage.Height)
                    Dim w As Integer = CInt(mapImage.Width * scale)
                    Dim h As Integer = CInt(mapImage.Height * scale)
                    g.DrawImage(mapImage, New Rectangle(area.Left + (area.Width - w) \ 2, CInt(y), w, h))
                    g.DrawRectangle(Pens.Black, New Rectangle(area.Left + (area.Width - w) \ 2, CInt(y), w, h))
                    y += h + 15
                End Using
            End If

            Dim headings As New List(Of String) From {"Date", "Field", "Operation", "Operator", "Layer", "Size"}
            If withRates Then headings.AddRange({"Min rate", "Max rate", "Avg rate"})
            Dim columnWidth As Single = CSng(area.Width / headings.Count)
            For i = 0 To headings.Count - 1
                g.DrawString(headings(i), boldFont, Brushes.Black, area.Left + i * columnWidth, y)
            Next
            y += 18
            g.DrawLine(Pens.Black, area.Left, y - 2, area.Right, y - 2)

            For Each fileName In fileNames
                Dim job As PWXML_HEADER_TYPE = ReadHeader(fileName)
                Dim endOfJob As Date
                Dim cells As New List(Of String) From {If(Date.TryParse(job.EndOfJob, endOfJob), endOfJob.ToShortDateString, job.EndOfJob), job.FieldName, job.OpTypeName, job.OperatorName, IO.Path.GetFileNameWithoutExtension(fileName), job.JobSizeHa.ToString("0.00")}
                If withRates Then
                    Dim rates As List(Of Double) = EditVRTPlanForm.ReadRates(fileName)
                    If rates.Count > 0 Then
                        cells.AddRange({rates.Min.ToString("0.##"), rates.Max.ToString("0.##"), rates.Average.ToString("0.##")})
                    Else
                        cells.AddRange({"", "", ""})
                    End If
                End If
                For i = 0 To cells.Count - 1
                    g.DrawString(If(cells(i), ""), textFont, Brushes.Black, New RectangleF(area.Left + i * columnWidth, y, columnWidth - 4, 16))
                Next
                y += 16
                If y > area.Bottom - 16 Then Exit For
            Next
        End Using
    End Sub

    ''' <summary>
    ''' The header of a layer's local file (job or map); an empty header when it cannot be read.
    ''' </summary>
    Public Shared Function ReadHeader(filename As String) As PWXML_HEADER_TYPE
        Dim pwx As New PWXML()
        If filename IsNot Nothing AndAlso pwx.LoadXMLFile(filename) Then pwx.ReadXMLHeaderRecord()
        Return pwx.PWXMLHeader
    End Function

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
