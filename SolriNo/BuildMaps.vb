' Turns soil test results into contour maps, variable-rate recommendation jobs and a saved report
' summary, then refreshes the main window to show them. Callers run Init, then ProcesspH or
' ProcessNutrient once per result, then Final. The three shared lists carry state between those
' calls: old maps to delete and new maps and jobs to show. Each Process method builds a new
' summary, from freshly built maps or from parts of the existing summary, and sends it as an add
' or an update. Final performs the queued deletions and redraws the display from the collected
' items.
Imports Alriria.BlackBoxAPI.Client.Model

Public Class BuildMaps

    ''' <summary>
    ''' Existing contour maps being replaced during this run. The Process methods queue them, and
    ''' only Final deletes them.
    ''' </summary>
    Public Shared mapsToDelete As List(Of MapDTO) = New List(Of MapDTO)
    ''' <summary>
    ''' Jobs that Final deletes. Init clears the list.
    ''' </summary>
    Public Shared jobsToDelete As List(Of JobDTO) = New List(Of JobDTO)
    ''' <summary>
    ''' Maps and jobs created during this run, kept in the order they were created. Final shows each
    ''' one after clearing the map overlays.
    ''' </summary>
    Public Shared itemsToDisplay As List(Of ItemToShow) = New List(Of ItemToShow)

    ''' <summary>
    ''' Must run before a batch of Process calls. The lists are shared, so without this the next
    ''' Final would also act on items left from the previous run.
    ''' </summary>
    Public Shared Sub Init()
        mapsToDelete.Clear()
        jobsToDelete.Clear()
        itemsToDisplay.Clear()
    End Sub

    ''' <summary>
    ''' Ends a batch. The queued deletions run first and the display is rebuilt from itemsToDisplay
    ''' afterwards. The shared lists are not cleared here; Init does that.
    ''' </summary>
    Public Shared Sub Final(ByVal customer As CustomerDTO)
        For Each m In mapsToDelete
            MapHandler.DeleteMap(customer, m)
        Next
        For Each j In jobsToDelete
            JobHandler.DeleteJob(customer, j)
        Next

        frmMain.MainLayout1.mainView.tabMain.SelectedTab = frmMain.MainLayout1.mainView.tabMap

        frmMain.MainLayout1.mainView.UpdateJobGrid()

        'remove map from main display
        frmMain.MainLayout1.mainView.MainMapDisplay.ClearAllOverlays()

        ' Items are shown in the order they were added. A MAP item is shown with the second
        ' argument True and a JOB item goes through SelectAndShowJob; any other item type is
        ' ignored.
        For Each i In itemsToDisplay
            If i.itemType = ItemTypes.MAP Then
                frmMain.MainLayout1.mainView.SelectAndShowMap(i.id, True)
            End If

            If i.itemType = ItemTypes.JOB Then
                frmMain.MainLayout1.mainView.SelectAndShowJob(i.id)
            End If
        Next

        ' The toolbar and map are refreshed last, after every selection above has been made.
        frmMain.MainLayout1.mainView.UpdateJobToolBar()
        frmMain.MainLayout1.mainView.UpdateMapFromJobGrid(False)
    End Sub

    'pH

    Private Shared Function ProcesspHResults(ByVal customer As CustomerDTO, ByVal farm As FarmDTO, ByVal field As FieldDTO, ByVal sampleJob As JobDTO, pHResults As ResultTestItemDTO) As MapDTO
        Dim map As MapDTO

        ' A sample job with no associated maps goes to the grid builder. Otherwise its associated
        ' maps are passed to the zone builder.
        If sampleJob.AssociatedMaps.Count = 0 Then
            map = pHMapBuilder.BuildpHMapGrid(customer, farm, field, pHResults)
        Else
            map = pHMapBuilder.BuildpHMapZone(customer, farm, field, pHResults, sampleJob.AssociatedMaps)
        End If

        Return map
    End Function

    Private Shared Function ProcessLimeMap(ByVal customer As CustomerDTO, ByVal farm As FarmDTO, ByVal field As FieldDTO, sampleJob As JobDTO, pHResults As ResultTestItemDTO, pHMap As MapDTO, vrTemplate As VRTemplateDTO) As List(Of LimeJobSummaryData)
        Dim results As New List(Of LimeJobSummaryData)
        ' Uses the same grid/zone test as ProcesspHResults, keyed on the sample job's associated
        ' maps, so the lime builder matches the kind of contour map built for that job.
        If sampleJob.AssociatedMaps.Count = 0 Then
            results = pHMapBuilder.BuildLimeForGridResults(customer, farm, field, pHMap, vrTemplate)
        Else
            results = pHMapBuilder.BuildLimeForZoneResults(customer, farm, field, pHMap, vrTemplate)
        End If

        Return results
    End Function

    ''' <summary>
    ''' Converts a stored contour summary into the shape sent on update. It keeps only the map id,
    ''' left as Nothing when there is no map, and copies the six sample and index statistics
    ''' unchanged.
    ''' </summary>
    Private Shared Function ContourSummaryDTOToNewDTO(contourSummary As ContourSummaryDTO) As NewContourSummaryDTO
        Dim newContourSummary As New NewContourSummaryDTO
        If contourSummary.ContourMap IsNot Nothing Then
            newContourSummary.ContourMapId = contourSummary.ContourMap.Id
        Else
            newContourSummary.ContourMapId = Nothing
        End If

        newContourSummary.MinSample = contourSummary.MinSample
        newContourSummary.MaxSample = contourSummary.MaxSample
        newContourSummary.AvgSample = contourSummary.AvgSample
        newContourSummary.MinIndex = contourSummary.MinIndex
        newContourSummary.MaxIndex = contourSummary.MaxIndex
        newContourSummary.AvgIndex = contourSummary.AvgIndex


        Return newContourSummary
    End Function

    ''' <summary>
    ''' Rebuilds a stored lime VRT summary for resubmission. The fourth constructor argument tags
    ''' the entry as a lime summary. Rates and total are rounded to two places, so 3.14159 becomes
    ''' 3.14. Both VrtJob and LimeTemplate must be set, because their Id is read.
    ''' </summary>
    Private Shared Function VrtLimeSummaryDTOToNewDTO(vrtLimeSummary As VRTLimeSummaryDTO) As NewReportSummaryDTOVrtSummaryInner
        Dim newVrtSummary As New NewReportSummaryDTOVrtSummaryInner(0, 0, 0, "VRTLimeSummary", 0, 0, 0, 0, 0, 0, 0, 0, 0)
        newVrtSummary.VrtJobId = vrtLimeSummary.VrtJob.Id
        newVrtSummary.LimeTemplateId = vrtLimeSummary.LimeTemplate.Id
        newVrtSummary.MinRate = Math.Round(vrtLimeSummary.MinRate, 2)
        newVrtSummary.MaxRate = Math.Round(vrtLimeSummary.MaxRate, 2)
        newVrtSummary.AvgRate = Math.Round(vrtLimeSummary.AvgRate, 2)
        newVrtSummary.TotalProduct = Math.Round(vrtLimeSummary.TotalProduct, 2)
        newVrtSummary.Year = vrtLimeSummary.Year

        Return newVrtSummary
    End Function

    ''' <summary>
    ''' Fertiliser version of the lime conversion, which also carries the product, the
    ''' recommendation value and the projected yield. With no organic product, the organic id and
    ''' rate are sent as zero. When an organic product is present, OrganicApplicationRate must hold
    ''' a value because .Value is read.
    ''' </summary>
    Private Shared Function VrtFertSummaryDTOToNewDTO(vrtFertSummary As VRTFertiliserSummaryDTO) As NewReportSummaryDTOVrtSummaryInner
        Dim newVrtSummary As New NewReportSummaryDTOVrtSummaryInner(0, 0, 0, "VRTFertiliserSummary", 0, 0, 0, 0, 0, 0, 0, 0, 0)
        newVrtSummary.VrtJobId = vrtFertSummary.VrtJob.Id
        newVrtSummary.FertiliserInputProductId = vrtFertSummary.FertiliserInputProduct.Id
        newVrtSummary.MinRate = Math.Round(vrtFertSummary.MinRate, 2)
        newVrtSummary.MaxRate = Math.Round(vrtFertSummary.MaxRate, 2)
        newVrtSummary.AvgRate = Math.Round(vrtFertSummary.AvgRate, 2)
        newVrtSummary.TotalProduct = Math.Round(vrtFertSummary.TotalProduct, 2)
        newVrtSummary.NutrientRecommendationValueId = vrtFertSummary.NutrientRecommendationValue.Id
        newVrtSummary.ProjectedYield = vrtFertSummary.ProjectedYield
        If vrtFertSummary.OrganicInputProduct Is Nothing Then
            newVrtSummary.OrganicInputProductId = 0
            newVrtSummary.OrganicApplicationRate = 0
        Else
            newVrtSummary.OrganicInputProductId = vrtFertSummary.OrganicInputProduct.Id
            newVrtSummary.OrganicApplicationRate = vrtFertSummary.OrganicApplicationRate.Value
        End If

        newVrtSummary.Year = vrtFertSummary.Year

        Return newVrtSummary
    End Function

    ''' <summary>
    ''' Builds and saves the pH report summary for one result item. For the contour part, a new map
    ''' is built when requested and a sample job is given; otherwise the existing contour summary is
    ''' carried over. For the VRT part, lime jobs are built under the same conditions; otherwise the
    ''' existing VRT entries are carried over.
    ''' </summary>
    Public Shared Sub ProcesspH(ByVal customer As CustomerDTO, ByVal farm As FarmDTO, ByVal field As FieldDTO, ByVal sampleJob As JobDTO, resultTestItem As ResultTestItemDTO, ByVal createContourMap As Boolean, ByVal createVRTMap As Boolean, ByVal vrtLimeTemplate As VRTemplateDTO, Optional existingReportSummary As ReportSummaryDTO = Nothing)
        Dim newReportSummary As New NewReportSummaryDTO(Nothing, Nothing)
        Dim contourMap As MapDTO = Nothing
        If createContourMap Then
            newReportSummary.ContourSummary = New NewContourSummaryDTO()

            'now build the contour map
            If sampleJob IsNot Nothing Then
                ' Without a sample job no map is built. The summary still gets sample statistics,
                ' but its ContourMapId is not set.
                contourMap = ProcesspHResults(customer, farm, field, sampleJob, resultTestItem)
                itemsToDisplay.Add(New ItemToShow(contourMap.Id, ItemTypes.MAP))
                newReportSummary.ContourSummary.ContourMapId = contourMap.Id
            End If

            ' Points whose PointValue does not parse as a number are skipped before taking the
            ' min, max and average, each rounded to two places. For example, values 6.1, blank and
            ' 5.8 give min 5.8, max 6.1 and average 5.95. At least one value must parse, because
            ' LINQ Min, Max and Average throw on an empty sequence of doubles.
            newReportSummary.ContourSummary.MinSample = Math.Round(resultTestItem.ResultPoints.Where(Function(sample) Double.TryParse(sample.PointValue, 0)).Select(Function(sample) Double.Parse(sample.PointValue)).Min, 2)
            newReportSummary.ContourSummary.MaxSample = Math.Round(resultTestItem.ResultPoints.Where(Function(sample) Double.TryParse(sample.PointValue, 0)).Select(Function(sample) Double.Parse(sample.PointValue)).Max, 2)
            newReportSummary.ContourSummary.AvgSample = Math.Round(resultTestItem.ResultPoints.Where(Function(sample) Double.TryParse(sample.PointValue, 0)).Select(Function(sample) Double.Parse(sample.PointValue)).Average, 2)

            ' The previous contour map is only queued here; Final deletes it.
            If existingReportSummary IsNot Nothing Then
                If existingReportSummary.ContourSummary IsNot Nothing Then
                    If existingReportSummary.ContourSummary.ContourMap IsNot Nothing Then
                        mapsToDelete.Add(existingReportSummary.ContourSummary.ContourMap)
                    End If
                End If
            End If
        Else
            ' When no new contour is requested, the existing map becomes the input for the lime
            ' maps below and its summary is copied unchanged. With no existing contour map,
            ' contourMap stays Nothing and ContourSummary stays unset.
            If existingReportSummary IsNot Nothing Then
                If existingReportSummary.ContourSummary IsNot Nothing Then
                    If existingReportSummary.ContourSummary.ContourMap IsNot Nothing Then
                        contourMap = existingReportSummary.ContourSummary.ContourMap
                        Dim contourSummary As ContourSummaryDTO = existingReportSummary.ContourSummary

                        newReportSummary.ContourSummary = ContourSummaryDTOToNewDTO(contourSummary)
                    End If
                End If
            End If
        End If

        ' Lime jobs are built from the contour map chosen above, which is either the new map or
        ' the reused existing one.
        If createVRTMap AndAlso sampleJob IsNot Nothing Then
            'now the recommendation maps
            Dim limeResults = ProcessLimeMap(customer, farm, field, sampleJob, resultTestItem, contourMap, vrtLimeTemplate)

            newReportSummary.VrtSummary = New List(Of NewReportSummaryDTOVrtSummaryInner)
            ' Each returned lime job gets one summary entry, with rates and total rounded to two
            ' places. Each job is also queued so that Final shows it.
            For Each vrt In limeResults
                Dim vrtSummary As New NewReportSummaryDTOVrtSummaryInner(0, 0, 0, "VRTLimeSummary", 0, 0, 0, 0, 0, 0, 0, 0, 0)
                vrtSummary.VrtJobId = vrt.Job.Id
                vrtSummary.LimeTemplateId = vrt.LimeTemplateId
                vrtSummary.MinRate = Math.Round(vrt.MinRate, 2)
                vrtSummary.MaxRate = Math.Round(vrt.MaxRate, 2)
                vrtSummary.AvgRate = Math.Round(vrt.AvgRate, 2)
                vrtSummary.TotalProduct = Math.Round(vrt.TotalLime, 2)
                vrtSummary.Year = vrt.Year
                itemsToDisplay.Add(New ItemToShow(vrt.Job.Id, ItemTypes.JOB))
                newReportSummary.VrtSummary.Add(vrtSummary)
            Next
        Else
            If existingReportSummary IsNot Nothing Then
                ' When no new VRT maps are built, every existing VRT entry is converted as a lime
                ' summary so that the update keeps them. With no existing summary, VrtSummary
                ' keeps the value set by the constructor.
                newReportSummary.VrtSummary = existingReportSummary.VrtSummary.Select(Function(vrtSummary) VrtLimeSummaryDTOToNewDTO(vrtSummary)).ToList()
            End If
        End If


        ' No existing summary means an add. Otherwise the same payload replaces the stored summary
        ' through the update call.
        If existingReportSummary Is Nothing Then
            Dim result = ExceptionHandling.HandleRequest(Of ReportSummaryDTO)(Function()
                                                                                  Return BlackBoxAPI.reportSummaryControllerApi.AddReportSummaryWithDataShare(customer.Team.Id, field.Id, resultTestItem.Id, newReportSummary)
                                                                              End Function, Nothing, True, True)
        Else
            Dim result = ExceptionHandling.HandleRequest(Of ReportSummaryDTO)(Function()
                                                                                  Return BlackBoxAPI.reportSummaryControllerApi.UpdateReportSummaryWithDataShare(customer.Team.Id, field.Id, resultTestItem.Id, newReportSummary)
                                                                              End Function, Nothing, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same grid/zone test as ProcesspHResults and passes the nutrient name and the number
    ''' of decimals on to the map builder.
    ''' </summary>
    Private Shared Function ProcessNutrientResults(ByVal customer As CustomerDTO, ByVal farm As FarmDTO, ByVal field As FieldDTO, ByVal sampleJob As JobDTO, pHResults As ResultTestItemDTO, ByVal nutrient As String, ByVal numberOfDecimals As Integer) As MapDTO
        Dim map As MapDTO = Nothing

        If sampleJob.AssociatedMaps.Count = 0 Then
            map = PKMapBuilder.BuildNutrientMapGrid(customer, farm, field, pHResults, nutrient, numberOfDecimals)
        Else
            map = PKMapBuilder.BuildNutrientMapZone(customer, farm, field, pHResults, sampleJob.AssociatedMaps, nutrient, numberOfDecimals)
        End If

        Return map
    End Function

    ''' <summary>
    ''' Builds fertiliser jobs from the nutrient map, choosing the grid or zone builder by the same
    ''' associated-maps test.
    ''' </summary>
    Private Shared Function ProcessFertiliserMap(ByVal customer As CustomerDTO, ByVal farm As FarmDTO, ByVal field As FieldDTO, sampleJob As JobDTO, pHResults As ResultTestItemDTO, ByVal nutrient As String, ByVal nutrientMap As MapDTO, pkRecommendation As PKRecommendation) As List(Of FertiliserJobSummaryData)
        Dim results As New List(Of FertiliserJobSummaryData)
        If sampleJob.AssociatedMaps.Count = 0 Then
            results = PKMapBuilder.BuildFertiliserForGridResults(customer, farm, field, nutrient, nutrientMap, pkRecommendation)
        Else
            results = PKMapBuilder.BuildFertiliserForZoneResults(customer, farm, field, nutrient, nutrientMap, pkRecommendation)
        End If

        Return results
    End Function

    ''' <summary>
    ''' Nutrient version of ProcesspH. It uses the nutrient builders and fertiliser summaries. It
    ''' also keeps existing yearly VRT entries for any year the recommendation leaves empty.
    ''' </summary>
    Public Shared Sub ProcessNutrient(ByVal customer As CustomerDTO, ByVal farm As FarmDTO, ByVal field As FieldDTO, ByVal sampleJob As JobDTO, resultTestItem As ResultTestItemDTO, ByVal createContourMap As Boolean, ByVal createVRTMap As Boolean, ByVal nutrient As String, numberOfDecimals As Integer, pkRecommendation As PKRecommendation, Optional existingReportSummary As ReportSummaryDTO = Nothing)
        Dim newReportSummary As New NewReportSummaryDTO(Nothing, Nothing)
        Dim contourMap As MapDTO = Nothing
        If createContourMap Then
            newReportSummary.ContourSummary = New NewContourSummaryDTO()

            'now build the contour map
            If sampleJob IsNot Nothing Then
                contourMap = ProcessNutrientResults(customer, farm, field, sampleJob, resultTestItem, nutrient, numberOfDecimals)
                itemsToDisplay.Add(New ItemToShow(contourMap.Id, ItemTypes.MAP))
                newReportSummary.ContourSummary.ContourMapId = contourMap.Id
            End If

            ' Statistics work as in ProcesspH: unparseable points are skipped, results are rounded
            ' to two places, and at least one point must parse.
            newReportSummary.ContourSummary.MinSample = Math.Round(resultTestItem.ResultPoints.Where(Function(sample) Double.TryParse(sample.PointValue, 0)).Select(Function(sample) Double.Parse(sample.PointValue)).Min, 2)
            newReportSummary.ContourSummary.MaxSample = Math.Round(resultTestItem.ResultPoints.Where(Function(sample) Double.TryParse(sample.PointValue, 0)).Select(Function(sample) Double.Parse(sample.PointValue)).Max, 2)
            newReportSummary.ContourSummary.AvgSample = Math.Round(resultTestItem.ResultPoints.Where(Function(sample) Double.TryParse(sample.PointValue, 0)).Select(Function(sample) Double.Parse(sample.PointValue)).Average, 2)

            If existingReportSummary IsNot Nothing Then
                If existingReportSummary.ContourSummary IsNot Nothing Then
                    If existingReportSummary.ContourSummary.ContourMap IsNot Nothing Then
                        ' Queued only; Final deletes the replaced map after all processing is
                        ' done.
                        mapsToDelete.Add(existingReportSummary.ContourSummary.ContourMap)
                    End If
                End If
            End If
        Else
            If existingReportSummary IsNot Nothing Then
                If existingReportSummary.ContourSummary IsNot Nothing Then
                    If existingReportSummary.ContourSummary.ContourMap IsNot Nothing Then
                        ' The reused existing map becomes the nutrient map that the fertiliser
                        ' builder receives below.
                        contourMap = existingReportSummary.ContourSummary.ContourMap
                        Dim contourSummary As ContourSummaryDTO = existingReportSummary.ContourSummary
                        newReportSummary.ContourSummary = ContourSummaryDTOToNewDTO(contourSummary)
                    End If
                End If
            End If
        End If

        ' Fertiliser jobs are built only when requested and a sample job is given, from either the
        ' new contour map or the reused one.
        If createVRTMap AndAlso sampleJob IsNot Nothing Then
            'now the recommendation maps
            Dim fertiliserResults = ProcessFertiliserMap(customer, farm, field, sampleJob, resultTestItem, nutrient, contourMap, pkRecommendation)
            newReportSummary.VrtSummary = New List(Of NewReportSummaryDTOVrtSummaryInner)
            For Each vrt In fertiliserResults
                ' The fourth constructor argument tags the entry as a fertiliser summary. Fields
                ' not assigned below keep the constructor's values.
                Dim vrtSummary As New NewReportSummaryDTOVrtSummaryInner(0, 0, 0, "VRTFertiliserSummary", 0, 0, 0, 0, 0, 0, 0, 0, 0)
                vrtSummary.VrtJobId = vrt.Job.Id
                vrtSummary.FertiliserInputProductId = vrt.ProductId
                vrtSummary.MinRate = Math.Round(vrt.MinRate, 2)
                vrtSummary.MaxRate = Math.Round(vrt.MaxRate, 2)
                vrtSummary.AvgRate = Math.Round(vrt.AvgRate, 2)
                vrtSummary.TotalProduct = Math.Round(vrt.TotalFert, 2)
                vrtSummary.NutrientRecommendationValueId = vrt.RecommendationId
                vrtSummary.ProjectedYield = vrt.PotentialYield
                ' With no organic product on the job, its id and rate are sent as zero. Otherwise
                ' both OrganicProductId and OrganicRate must hold values, because .Value is read.
                If vrt.OrganicProductId Is Nothing Then
                    vrtSummary.OrganicInputProductId = 0
                    vrtSummary.OrganicApplicationRate = 0
                Else
                    vrtSummary.OrganicInputProductId = vrt.OrganicProductId.Value
                    vrtSummary.OrganicApplicationRate = vrt.OrganicRate.Value
                End If
                vrtSummary.Year = vrt.Year
                itemsToDisplay.Add(New ItemToShow(vrt.Job.Id, ItemTypes.JOB))
                newReportSummary.VrtSummary.Add(vrtSummary)
            Next

            ' Years with no recommendation keep their old fertiliser entry. For example, if Year1
            ' and Year2 are set and Year3 and Year4 are Nothing, the list holds the new entries
            ' from the results plus the existing entries for years 3 and 4, when they exist. The
            ' existing VrtSummary must not be Nothing here, since Find is called on it.
            If existingReportSummary IsNot Nothing Then
                If pkRecommendation.Year1 Is Nothing Then
                    ' Find returns the first matching entry, so at most one stored entry per year
                    ' is carried over.
                    If existingReportSummary.VrtSummary.Find(Function(vrtSummary) vrtSummary.Year = 1) IsNot Nothing Then
                        Dim existingVrtSummary = existingReportSummary.VrtSummary.Find(Function(vrtSummary) vrtSummary.Year = 1)
                        newReportSummary.VrtSummary.Add(VrtFertSummaryDTOToNewDTO(existingVrtSummary))
                    End If
                End If

                If pkRecommendation.Year2 Is Nothing Then
                    If existingReportSummary.VrtSummary.Find(Function(vrtSummary) vrtSummary.Year = 2) IsNot Nothing Then
                        Dim existingVrtSummary = existingReportSummary.VrtSummary.Find(Function(vrtSummary) vrtSummary.Year = 2)
                        newReportSummary.VrtSummary.Add(VrtFertSummaryDTOToNewDTO(existingVrtSummary))
                    End If
                End If

                If pkRecommendation.Year3 Is Nothing Then
                    If existingReportSummary.VrtSummary.Find(Function(vrtSummary) vrtSummary.Year = 3) IsNot Nothing Then
                        Dim existingVrtSummary = existingReportSummary.VrtSummary.Find(Function(vrtSummary) vrtSummary.Year = 3)
                        newReportSummary.VrtSummary.Add(VrtFertSummaryDTOToNewDTO(existingVrtSummary))
                    End If
                End If

                If pkRecommendation.Year4 Is Nothing Then
                    If existingReportSummary.VrtSummary.Find(Function(vrtSummary) vrtSummary.Year = 4) IsNot Nothing Then
                        Dim existingVrtSummary = existingReportSummary.VrtSummary.Find(Function(vrtSummary) vrtSummary.Year = 4)
                        newReportSummary.VrtSummary.Add(VrtFertSummaryDTOToNewDTO(existingVrtSummary))
                    End If
                End If
            End If
        Else
            If existingReportSummary IsNot Nothing Then
                ' Without new VRT maps, all existing entries are converted as fertiliser
                ' summaries. Each entry must have the VrtJob, FertiliserInputProduct and
                ' NutrientRecommendationValue that the conversion reads.
                newReportSummary.VrtSummary = existingReportSummary.VrtSummary.Select(Function(vrtSummary) VrtFertSummaryDTOToNewDTO(vrtSummary)).ToList()
            End If
        End If

        ' Add or update is chosen the same way as in ProcesspH, based on whether an existing
        ' summary was passed in.
        If existingReportSummary Is Nothing Then
            Dim result = ExceptionHandling.HandleRequest(Of ReportSummaryDTO)(Function()
                                                                                  Return BlackBoxAPI.reportSummaryControllerApi.AddReportSummaryWithDataShare(customer.Team.Id, field.Id, resultTestItem.Id, newReportSummary)
                                                                              End Function, Nothing, True, True)
        Else
            Dim result = ExceptionHandling.HandleRequest(Of ReportSummaryDTO)(Function()
                                                                                  Return BlackBoxAPI.reportSummaryControllerApi.UpdateReportSummaryWithDataShare(customer.Team.Id, field.Id, resultTestItem.Id, newReportSummary)
                                                                              End Function, Nothing, True, True)
        End If
    End Sub
End Class
