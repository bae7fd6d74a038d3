''' <summary>
''' Lists the jobs recorded between two dates, read from BlackBox into CustomerData.Jobs, with the
''' total area worked.
''' </summary>
Public Class frmDisplayJobSummary
    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    Private Sub frmDisplayJobSummary_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If grdJobs.Columns.Count = 0 Then
            For Each heading In {"Date", "Customer", "Farm", "Field", "Operation", "Operator", "Layer", "Size"}
                grdJobs.Columns.Add(heading, heading)
            Next
        End If
        ' The default range runs from a week ago through today.
        dtpFrom.Value = Today.AddDays(-7)
        dtpTo.Value = Today
        grdJobs.Rows.Clear()
        lblTotal.Text = ""
        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub btnShow_Click(sender As Object, e As EventArgs) Handles btnShow.Click
        ' Only the date parts are compared, so equal days pass whatever the times.
        If dtpTo.Value.Date < dtpFrom.Value.Date Then
            MsgBox("The end date must not be before the start date", MsgBoxStyle.OkOnly, "Problem")
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ' The end date is taken as a whole day.
        BBCoreWSHelper.GetListOfJobsForDay(dtpFrom.Value.Date, dtpTo.Value.Date.AddDays(1).AddSeconds(-1))
        ' GetListOfJobsForDay fills CustomerData.Jobs, which is then shown here.
        ShowJobs(CustomerData.Jobs)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ShowJobs(jobs As List(Of Job))
        grdJobs.Rows.Clear()
        Dim totalSize As Double = 0
        ' Rows are sorted by job end time. Each row shows its size rounded, but the total adds the
        ' unrounded sizes. For example, 1.004 + 1.004 shows as 1.00 and 1.00 with a total of 2.01.
        For Each job In jobs.OrderBy(Function(j) j.EndOfJob)
            grdJobs.Rows.Add(job.EndOfJob.ToShortDateString, job.CustomerName, job.FarmName, job.FieldName,
                             job.OperationType, job.OperatorName, job.LayerName, Math.Round(job.JobSize, 2).ToString("0.00"))
            totalSize += job.JobSize
        Next
        lblTotal.Text = jobs.Count.ToString & " job(s), total size " & Math.Round(totalSize, 2).ToString("0.00")
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
