Partial Public Class MainView

    ''' <summary>
    ''' Ticks every job row of the grid with this job id and draws the job on the main map, zoomed
    ''' to it. Other rows keep their ticks.
    ''' </summary>
    Public Sub SelectAndShowJob(jobId As Long)
        For Each row In JobGrid.Rows
            If row.Cells(5).value = "Job" Then
                Dim thisJob = row.Cells(6).value
                If thisJob.id = jobId Then
                    row.Cells(0).Value = True
                    MapTablePanel.MainMapDisplay.ResetSavedExtents()
                    MapTablePanel.MainMapDisplay.DrawJob(thisJob)
                    MapTablePanel.MainMapDisplay.ZoomToSavedExtents()
                    updateSelectAllCheckBox()
                End If
            End If
        Next
    End Sub
End Class
