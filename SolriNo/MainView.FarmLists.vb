Imports Alriria.BlackBoxAPI.Client.Client
Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' The farm view's lists: the selected farm's maps and jobs of the types ticked in the grid.
''' </summary>
Partial Public Class MainView

    Private Function DoGetMapListForTypeAndFarm(mapTypes As List(Of String)) As List(Of MapDTO)
        Dim state = CustomerStoreAPI.GetState()
        Return BlackBoxAPI.mapControllerApi.GetMapsByFarmId(state.selectedCustomer.Team.Id, state.selectedFarm.Id, mapTypes)
    End Function

    Private Function DoGetJobListForTypeAndFarm(jobTypes As List(Of FarmJobTypeDTO)) As List(Of JobDTO)
        Dim state = CustomerStoreAPI.GetState()
        Dim jobTypesText = jobTypes.Select(Function(jobType) EnumUtils.getEnumName(jobType.Type.Value)).ToList()
        Return BlackBoxAPI.jobControllerApi.GetJobsByFarmId(state.selectedCustomer.Team.Id, state.selectedFarm.Id, jobTypesText)
    End Function

    ''' <summary>
    ''' The farm grid keeps one row per type and description; a row whose description is a date
    ''' stands for the records of that day, a row without one for all records of its type.
    ''' </summary>
    Private Function DateFiltered(documentDate As Date, types As IEnumerable(Of Object)) As Boolean
        Return types.Any(Function(t) String.IsNullOrEmpty(t.Description) OrElse Not IsDate(t.Description) OrElse CDate(t.Description).Date = documentDate.Date)
    End Function

    ''' <summary>
    ''' Downloads the map's files and those of the jobs it refers to that are not stored here yet.
    ''' </summary>
    Private Sub DownloadMapAndRef(customer As CustomerDTO, map As MapDTO)
        APIFileIO.DownloadMapFiles(customer, map)
        If map.AssociatedJobs Is Nothing Then Return
        Dim jobs = map.AssociatedJobs.Where(Function(a) a.RelatedJob IsNot Nothing).Select(Function(a) a.RelatedJob).ToList()
        APIFileIO.GetMissingJobs(jobs).ForEach(Sub(j) APIFileIO.DownloadJobFiles(customer, j))
    End Sub

    ''' <summary>
    ''' Downloads the job's files and those of the maps it refers to that are not stored here yet.
    ''' </summary>
    Private Sub DownloadJobAndRef(customer As CustomerDTO, job As JobDTO)
        APIFileIO.DownloadJobFiles(customer, job)
        If job.AssociatedMaps Is Nothing Then Return
        Dim maps = job.AssociatedMaps.Where(Function(a) a.RelatedMap IsNot Nothing).Select(Function(a) MapHandler.GetMapByMapId(customer, a.RelatedMap.Id)).Where(Function(m) m IsNot Nothing).ToList()
        APIFileIO.GetMissingMaps(maps).ForEach(Sub(m) APIFileIO.DownloadMapFiles(customer, m))
    End Sub

End Class
