Partial Public Class MapMainForm

    ''' <summary>
    ''' Identifies a display in MapTablePanel.MapDisplays; the split rows of the job grid store it.
    ''' </summary>
    Public Property Name As String = ""

    Private ReadOnly drawnMapIds As New HashSet(Of String)
    Private ReadOnly drawnJobIds As New HashSet(Of String)

    ''' <summary>
    ''' True when DrawMap has drawn this map on this display.
    ''' </summary>
    Public Function MapContainsMapFile(ByVal map As Alriria.BlackBoxAPI.Client.Model.MapDTO) As Boolean
        If map Is Nothing Then Return False
        Return drawnMapIds.Contains(Convert.ToString(map.Id))
    End Function

    ''' <summary>
    ''' True when DrawJob has drawn this job on this display.
    ''' </summary>
    Public Function JobContainsJobFile(ByVal job As Alriria.BlackBoxAPI.Client.Model.JobDTO) As Boolean
        If job Is Nothing Then Return False
        Return drawnJobIds.Contains(Convert.ToString(job.Id))
    End Function

    Private Sub RecordDrawnMap(ByVal map As Alriria.BlackBoxAPI.Client.Model.MapDTO)
        drawnMapIds.Add(Convert.ToString(map.Id))
    End Sub

    Private Sub RecordDrawnJob(ByVal job As Alriria.BlackBoxAPI.Client.Model.JobDTO)
        drawnJobIds.Add(Convert.ToString(job.Id))
    End Sub

End Class
