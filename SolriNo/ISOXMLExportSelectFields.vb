Imports System.IO

''' <summary>
''' Wizard step that picks the fields to export, previews their working boundaries on the map and
''' writes the ISO-XML task data.
''' </summary>
Public Class ISOXMLExportSelectFields

    Implements IsWizardForm


    Private wizardForm As WizardView
    Private fields As New List(Of Alriria.BlackBoxAPI.Client.Model.FieldDTO)
    Private availableFields As New List(Of FieldBasic)
    Private selectedFieldIds As New List(Of Integer)
    Private WithEvents mapDisplay As New MapFarmReport

    Private startPoint As GMap.NET.PointLatLng = New GMap.NET.PointLatLng
    Private startZoom As Double

    Private exportTemplate As New ISOXMLExportTemplate

    Private formLoading = True

    Private workingBoundariesForFarm As New List(Of Alriria.BlackBoxAPI.Client.Model.MapDTO)
    Private ReadOnly checkBoxUpdate As New DeferredUpdate(Me, AddressOf DeferredCheckBoxUpdate)

    Private Sub ShapeExportSelectFields_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        wizardForm = DirectCast(Parent, WizardView)

        wizardForm.NextButton.Visible = True
        ButtonHelper.UpdatePrimaryEnabledButtonStyle(wizardForm.NextButton)

        TemplateSettingsHelper.Load()
        If Not TemplateSettingsHelper.settings.ISOXMLExportFolder = "" Then
            ExportFolderText.Text = TemplateSettingsHelper.settings.ISOXMLExportFolder
        End If


        EventInit()

        InitForm()
        ClearError()

        Try
            ' The template must be the first wizardData item. If it is missing or of another type,
            ' the rest of Load is skipped: the map is never added and no fields are listed. The
            ' customer state handler is already attached at that point.
            exportTemplate = DirectCast(wizardForm.wizardData.Item(0), ISOXMLExportTemplate)

        Catch ex As Exception
            Exit Sub

        End Try

        If TemplateSettingsHelper.Load() Then
            ExportFolderText.Text = TemplateSettingsHelper.settings.ISOXMLExportFolder
        End If

        ' The main map's centre and zoom become the start view, which this map returns to whenever
        ' no boundary is shown.
        InitMap(frmMain.MainLayout1.mainView.MainMapDisplay.Map.ViewArea.LocationMiddle, frmMain.MainLayout1.mainView.MainMapDisplay.Map.Zoom)

        mapDisplay.StartPos = startPoint
        mapDisplay.StartZoom = startZoom
        mapDisplay.InitEvents()

        mapDisplay.Init(MapPanel.Width, MapPanel.Height, MapType.RoadMap, True)

        mapDisplay.Map.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right

        MapPanel.Controls.Add(mapDisplay.Map)

        Dim selectedCustomer = CustomerStoreAPI.GetState.selectedCustomer
        Dim selectedFarm = CustomerStoreAPI.GetState.selectedFarm

        workingBoundariesForFarm = MapHandler.GetWorkingBoundariesForFarm(selectedCustomer, selectedFarm)

        render()

    End Sub

    ''' <summary>
    ''' Attaches to a shared event that outlives this control. EventDestroy must run to detach it.
    ''' </summary>
    Private Sub EventInit()
        AddHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
    End Sub


    Private Sub EventDestroy()

        RemoveHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
    End Sub

    Private Sub InitForm()

        UpdateButtons()

        ButtonHelper.UpdateGeneralButtonStyle(SelectAllButton)
        ButtonHelper.UpdateGeneralButtonStyle(SelectNoneButton)

    End Sub

    Public Sub render()
        RenderLayout(CustomerStoreAPI.GetState())

        ' Disables the customer tree so the farm cannot change under this step.
        frmMain.MainLayout1.mainView.CustomerView.TreeCustomerList.Enabled = False

    End Sub

    Private Sub RenderLayout(ByVal customerState As CustomerAPIState)

        DialogHelper.CloseDialogs()

        Me.Dock = DockStyle.Fill

        ' Fields are listed only when a farm, not just a customer, is selected. Otherwise the list
        ' keeps its previous items.
        If customerState.getSelectedType().Equals(CustomerSelectedAPIType.FARM) Then
            GetFields()
        End If

        formLoading = False

    End Sub

    Public Sub InitMap(startP As GMap.NET.PointLatLng, startZ As Double)

        startPoint.Lat = startP.Lat
        startPoint.Lng = startP.Lng
        startZoom = startZ

    End Sub

    Private Sub UpdateButtons()
        wizardForm.PreviousButton.Visible = True
    End Sub

    Private Sub SelectAllButton_Click(sender As Object, e As EventArgs) Handles SelectAllButton.Click

        For i As Integer = 0 To CheckedListBoxOfFields.Items.Count - 1
            CheckedListBoxOfFields.SetItemCheckState(i, CheckState.Checked)
        Next

        Call CheckBoxUpdated()

    End Sub

    Private Sub SelectNoneButton_Click(sender As Object, e As EventArgs) Handles SelectNoneButton.Click

        For i As Integer = 0 To CheckedListBoxOfFields.Items.Count - 1
            CheckedListBoxOfFields.SetItemCheckState(i, CheckState.Unchecked)
        Next

        Call CheckBoxUpdated()

    End Sub

    Private Sub MapPanel_Resize(sender As Object, e As EventArgs) Handles MapPanel.Resize
        ' The map is sized to the smaller side of the panel so it stays square. For example, a 567
        ' x 789 panel gives a 567 x 567 map.
        If MapPanel.Height > MapPanel.Width Then
            mapDisplay.Map.Width = MapPanel.Width
            mapDisplay.Map.Height = MapPanel.Width
        Else
            mapDisplay.Map.Width = MapPanel.Height
            mapDisplay.Map.Height = MapPanel.Height
        End If
    End Sub

    Private Sub GetFields()

        Dim selectedCustomer = CustomerStoreAPI.GetState.selectedCustomer
        Dim selectedFarm = CustomerStoreAPI.GetState.selectedFarm

        availableFields.Clear()

        fields = selectedFarm.Fields

        For Each fld In fields

            Dim field As New FieldBasic

            field.Id = fld.Id
            field.Name = fld.Name

            availableFields.Add(field)

        Next

        ' Sort order is also the order fields are exported. CompareTo is called on x.Name, so
        ' every name must be non-null.
        availableFields.Sort(Function(x, y) x.Name.CompareTo(y.Name))

        Call BuildFieldList()

    End Sub

    Private Sub BuildFieldList()

        Me.CheckedListBoxOfFields.DisplayMember = "DisplayName"
        Me.CheckedListBoxOfFields.ValueMember = "Value"

        CheckedListBoxOfFields.Items.Clear()

        For Each field As FieldBasic In availableFields

            ' Every field starts checked, so the map opens showing all boundaries.
            CheckedListBoxOfFields.Items.Add(field, True)

        Next

        ' Ids and map are refreshed right away, because the update that adding checked items
        ' raises through ItemCheck is deferred.
        Call UpdateSelectedCheckedIds()
        Call CheckBoxUpdated()

    End Sub

    Private Sub UpdateSelectedCheckedIds()

        selectedFieldIds.Clear()

        For Each item In CheckedListBoxOfFields.CheckedItems

            ' Late-bound access to FieldBasic.Id. VB member lookup ignores case.
            selectedFieldIds.Add(item.id)

        Next

    End Sub

    Private Sub CheckBoxUpdated()

        ' With nothing checked, boundaries are cleared and the view is reset instead of rebuilt.
        If CheckedListBoxOfFields.CheckedItems.Count = 0 Then
            ' Reset the map to the original location
            mapDisplay.ClearOverlays("Boundary")

            mapDisplay.Map.Position = startPoint
            mapDisplay.Map.Zoom = startZoom

            Return
        End If

        Call BuildBoundaryMaps()

    End Sub

    Private Sub BuildBoundaryMaps()

        Dim selectedCustomer = CustomerStoreAPI.GetState.selectedCustomer
        Dim selectedFarm = CustomerStoreAPI.GetState.selectedFarm

        mapDisplay.ClearOverlays("Boundary")
        ' Extents are reset before the boundaries are added, so the zoom covers only the fields
        ' checked now.
        mapDisplay.ResetExtents()

        For i As Long = 0 To CheckedListBoxOfFields.CheckedItems.Count - 1
            Dim fld As FieldBasic = DirectCast(CheckedListBoxOfFields.CheckedItems.Item(i), FieldBasic)

            ' Checked fields no longer in the selected farm are skipped. The list can trail a
            ' customer state change.
            If selectedFarm.Fields.FirstOrDefault(Function(farmField) farmField.Id = fld.Id) IsNot Nothing Then

                ' Uses the boundaries loaded in Load, so a field without a working boundary adds
                ' nothing to the map.
                Dim workingBoundary As Alriria.BlackBoxAPI.Client.Model.MapDTO = workingBoundariesForFarm.Find(Function(map) map.FieldId = fld.Id)

                If workingBoundary IsNot Nothing Then

                    Dim zoomMapName As String = APIFileIO.GetXMLFilenameForMap(workingBoundary)

                    mapDisplay.AddBoundaryMapForReport(fld.Name, zoomMapName, workingBoundary.MapType.Value, Alriria.BlackBoxAPI.Client.Model.FarmDTO.DefaultAreaUnitEnum.HECTARES, Nothing)

                End If


            End If

        Next

        ' Extents are Nothing when no checked field had a working boundary. The map then falls
        ' back to the start view.
        Dim currentExtents As MapExtents = mapDisplay.GetExtents()

        If currentExtents IsNot Nothing Then
            mapDisplay.ZoomToExtents(currentExtents)
        Else
            mapDisplay.Map.Position = startPoint
            mapDisplay.Map.Zoom = startZoom
        End If

    End Sub

    Private Sub HandleCustomerStateChange(ByVal customerState As CustomerAPIState)
        'Handle a change in state 
        RenderLayout(customerState)

    End Sub

    Private Sub ClearError()
        ErrorLabel.Visible = False
    End Sub

    Private Sub ShowError(ErrorText As String)
        ErrorLabel.Text = ErrorText
        ErrorLabel.Visible = True
    End Sub

    ''' <summary>
    ''' The wizard's Next button acts as the Export button on this step.
    ''' </summary>
    Public Sub UpdateNextButton(ByRef nextButton As Button) Implements IsWizardForm.UpdateNextButton
        nextButton.Text = "Export"
        nextButton.Visible = True
    End Sub

    Public Sub ProcessCancelButton() Implements IsWizardForm.ProcessCancelButton

        ' Remove any event handlers that may get changes within the application when we can't see them
        ' We don't want to update these controls as they are no longer relevant once we have moved on to the next step
        EventDestroy()

    End Sub

    ''' <summary>
    ''' Returns ids of test items whose Element is in nutrients. A failed request gives an empty
    ''' list, not Nothing.
    ''' </summary>
    Private Function GetTestItemsIds(nutrients As List(Of String)) As List(Of Long)

        Dim testItems As APIResponsePayload(Of List(Of Alriria.BlackBoxAPI.Client.Model.TestItemDTO)) = ExceptionHandling.HandleRequest(Of List(Of Alriria.BlackBoxAPI.Client.Model.TestItemDTO))(Function() BlackBoxAPI.testItemControllerApi.GetAllTestItems(), Nothing, True, True)

        If testItems.isSuccessful = False Then
            ' This means the test items are currently not available which is likley as the server is down, the user is offline
            ' or the user doesn't have access to see the result summary due to a locked software access settings (we don't want to allow
            ' them to see the results at all.) Or has an unlicensed robot
            Return New List(Of Long)

        Else

            Return testItems.getData.Where(Function(testItem) nutrients.Contains(testItem.Element)).Select(Function(testItem) testItem.Id).ToList()

        End If

    End Function

    ''' <summary>
    ''' Returns Nothing when the request fails or the field has no summary for this element.
    ''' Otherwise it returns a DTO holding only the ticked years' jobs.
    ''' </summary>
    Private Function BuildFertiliserProductForExport(fieldId As Long, product As String) As ISOXMLExportProductDTO

        Dim currentTeam = CustomerStoreAPI.GetState.selectedCustomer
        Dim currentFarm = CustomerStoreAPI.GetState.selectedFarm

        Dim nutrientTestItemIds As List(Of Long) = GetTestItemsIds({product}.ToList())

        ' The range from DateTime.MinValue to Now asks for the full history of summaries.
        Dim reportSummaries As APIResponsePayload(Of List(Of Alriria.BlackBoxAPI.Client.Model.ReportSummaryDTO)) = ExceptionHandling.HandleRequest(Of List(Of Alriria.BlackBoxAPI.Client.Model.ReportSummaryDTO))(Function() BlackBoxAPI.reportSummaryControllerApi.GetReportSummaries(currentTeam.Team.Id, currentFarm.Id, nutrientTestItemIds, DateTime.MinValue, Now), Nothing, True, True)

        If reportSummaries.isSuccessful = False Then
            ' This means the results are currently not available which is likley as the server is down, the user is offline
            ' or the user doesn't have access to see the result summary due to a locked software access settings (we don't want to allow
            ' them to see the results at all.) Or has an unlicensed robot
            Return Nothing

        Else

            ' Groups by field name and element and keeps only the newest summary in each group by
            ' SampleResultCreationDate. Find then returns the first entry for this field id. Empty
            ' VRT summaries are not filtered out here, so if the newest one has no entries, the
            ' returned product has every year job unset.
            Dim reportsSummariesToReview As Alriria.BlackBoxAPI.Client.Model.ReportSummaryDTO = reportSummaries.getData.GroupBy(Function(reportSummary) New With {Key .fieldName = reportSummary.Field.Name, Key .testItem = reportSummary.ResultTestItem.TestItem.Element}).Select(Function(reportSummaryGroup) reportSummaryGroup.OrderByDescending(Function(reportSummary) reportSummary.SampleResultCreationDate).First()).ToList().Find(Function([record]) [record].Field.Id = fieldId)

            ' Also reached when the request succeeded but no summary exists for this field.
            If reportsSummariesToReview Is Nothing Then
                ' This means the results are currently not available which is likley as the server is down, the user is offline
                ' or the user doesn't have access to see the result summary due to a locked software access settings (we don't want to allow
                ' them to see the results at all.) Or has an unlicensed robot
                Return Nothing

            Else

                Dim year1VRT As Alriria.BlackBoxAPI.Client.Model.VRTFertiliserSummaryDTO
                Dim year2VRT As Alriria.BlackBoxAPI.Client.Model.VRTFertiliserSummaryDTO
                Dim year3VRT As Alriria.BlackBoxAPI.Client.Model.VRTFertiliserSummaryDTO
                Dim year4VRT As Alriria.BlackBoxAPI.Client.Model.VRTFertiliserSummaryDTO


                ' Cast throws if any VrtSummary entry is not a VRTFertiliserSummaryDTO. A year
                ' with no entry gives Nothing and leaves that year's job unset below.
                year1VRT = reportsSummariesToReview.VrtSummary.Cast(Of Alriria.BlackBoxAPI.Client.Model.VRTFertiliserSummaryDTO).ToList().Find(Function(summary) summary.Year = 1)
                year2VRT = reportsSummariesToReview.VrtSummary.Cast(Of Alriria.BlackBoxAPI.Client.Model.VRTFertiliserSummaryDTO).ToList().Find(Function(summary) summary.Year = 2)
                year3VRT = reportsSummariesToReview.VrtSummary.Cast(Of Alriria.BlackBoxAPI.Client.Model.VRTFertiliserSummaryDTO).ToList().Find(Function(summary) summary.Year = 3)
                year4VRT = reportsSummariesToReview.VrtSummary.Cast(Of Alriria.BlackBoxAPI.Client.Model.VRTFertiliserSummaryDTO).ToList().Find(Function(summary) summary.Year = 4)

                Dim iSOXMLExportProductDTO As New ISOXMLExportProductDTO

                ' A year's job is set only when the template ticks that year and the summary has
                ' an entry for it. Both operands are plain Booleans, so the non-short-circuit And
                ' is harmless.
                If exportTemplate.Year1 And year1VRT IsNot Nothing Then
                    iSOXMLExportProductDTO.Year1VRTJob = year1VRT.VrtJob
                End If

                If exportTemplate.Year2 And year2VRT IsNot Nothing Then
                    iSOXMLExportProductDTO.Year2VRTJob = year2VRT.VrtJob
                End If

                If exportTemplate.Year3 And year3VRT IsNot Nothing Then
                    iSOXMLExportProductDTO.Year3VRTJob = year3VRT.VrtJob
                End If

                If exportTemplate.Year4 And year4VRT IsNot Nothing Then
                    iSOXMLExportProductDTO.Year4VRTJob = year4VRT.VrtJob
                End If

                Return iSOXMLExportProductDTO

            End If

        End If

    End Function

    ''' <summary>
    ''' Same contract as BuildFertiliserProductForExport, but for lime summaries.
    ''' </summary>
    Private Function BuildLimeProductForExport(fieldId As Long, product As String) As ISOXMLExportProductDTO

        Dim currentTeam = CustomerStoreAPI.GetState.selectedCustomer
        Dim currentFarm = CustomerStoreAPI.GetState.selectedFarm

        Dim nutrientTestItemIds As List(Of Long) = GetTestItemsIds({product}.ToList())

        Dim reportSummaries As APIResponsePayload(Of List(Of Alriria.BlackBoxAPI.Client.Model.ReportSummaryDTO)) = ExceptionHandling.HandleRequest(Of List(Of Alriria.BlackBoxAPI.Client.Model.ReportSummaryDTO))(Function() BlackBoxAPI.reportSummaryControllerApi.GetReportSummaries(currentTeam.Team.Id, currentFarm.Id, nutrientTestItemIds, DateTime.MinValue, Now), Nothing, True, True)

        If reportSummaries.isSuccessful = False Then
            ' This means the results are currently not available which is likley as the server is down, the user is offline
            ' or the user doesn't have access to see the result summary due to a locked software access settings (we don't want to allow
            ' them to see the results at all.) Or has an unlicensed robot
            Return Nothing

        Else

            ' Summaries with no VRT entries are dropped before grouping. A newer lime summary
            ' without jobs therefore cannot hide an older one that has them. Of each field and
            ' element group, only the newest by SampleResultCreationDate is kept, and Find then
            ' takes the first one for this field.
            Dim reportsSummariesToReview As Alriria.BlackBoxAPI.Client.Model.ReportSummaryDTO = reportSummaries.getData.Where(Function(summary) summary.VrtSummary.Count > 0).GroupBy(Function(reportSummary) New With {Key .fieldName = reportSummary.Field.Name, Key .testItem = reportSummary.ResultTestItem.TestItem.Element}).Select(Function(reportSummaryGroup) reportSummaryGroup.OrderByDescending(Function(reportSummary) reportSummary.SampleResultCreationDate).First()).ToList().Find(Function([record]) [record].Field.Id = fieldId)

            If reportsSummariesToReview Is Nothing Then
                ' This means the results are currently not available which is likley as the server is down, the user is offline
                ' or the user doesn't have access to see the result summary due to a locked software access settings (we don't want to allow
                ' them to see the results at all.) Or has an unlicensed robot
                Return Nothing

            Else

                Dim year1VRT As Alriria.BlackBoxAPI.Client.Model.VRTLimeSummaryDTO
                Dim year2VRT As Alriria.BlackBoxAPI.Client.Model.VRTLimeSummaryDTO
                Dim year3VRT As Alriria.BlackBoxAPI.Client.Model.VRTLimeSummaryDTO
                Dim year4VRT As Alriria.BlackBoxAPI.Client.Model.VRTLimeSummaryDTO

                ' Same rule as the fertiliser path, but Cast expects VRTLimeSummaryDTO entries.
                year1VRT = reportsSummariesToReview.VrtSummary.Cast(Of Alriria.BlackBoxAPI.Client.Model.VRTLimeSummaryDTO).ToList().Find(Function(summary) summary.Year = 1)
                year2VRT = reportsSummariesToReview.VrtSummary.Cast(Of Alriria.BlackBoxAPI.Client.Model.VRTLimeSummaryDTO).ToList().Find(Function(summary) summary.Year = 2)
                year3VRT = reportsSummariesToReview.VrtSummary.Cast(Of Alriria.BlackBoxAPI.Client.Model.VRTLimeSummaryDTO).ToList().Find(Function(summary) summary.Year = 3)
                year4VRT = reportsSummariesToReview.VrtSummary.Cast(Of Alriria.BlackBoxAPI.Client.Model.VRTLimeSummaryDTO).ToList().Find(Function(summary) summary.Year = 4)


                Dim iSOXMLExportProductDTO As New ISOXMLExportProductDTO

                If exportTemplate.Year1 And year1VRT IsNot Nothing Then
                    iSOXMLExportProductDTO.Year1VRTJob = year1VRT.VrtJob
                End If

                If exportTemplate.Year2 And year2VRT IsNot Nothing Then
                    iSOXMLExportProductDTO.Year2VRTJob = year2VRT.VrtJob
                End If

                If exportTemplate.Year3 And year3VRT IsNot Nothing Then
                    iSOXMLExportProductDTO.Year3VRTJob = year3VRT.VrtJob
                End If

                If exportTemplate.Year4 And year4VRT IsNot Nothing Then
                    iSOXMLExportProductDTO.Year4VRTJob = year4VRT.VrtJob
                End If

                Return iSOXMLExportProductDTO

            End If

        End If

    End Function

    ''' <summary>
    ''' Builds one DTO per selected field, holding its working boundary and its P, K, Mg and lime
    ''' jobs as the template asks.
    ''' </summary>
    Private Function BuildListOfFilesToExport() As List(Of ISOXMLExportDTO)

        Dim exportDTOList As New List(Of ISOXMLExportDTO)

        Dim selectedCustomer = CustomerStoreAPI.GetState.selectedCustomer
        Dim selectedFarm = CustomerStoreAPI.GetState.selectedFarm

        ' Follows the checked order. Ids not found in the current farm are skipped without error.
        For Each id As Integer In selectedFieldIds

            Dim fld As Alriria.BlackBoxAPI.Client.Model.FieldDTO = selectedFarm.Fields.Where(Function(fld1) fld1.Id = id).FirstOrDefault()

            If fld IsNot Nothing Then

                Dim isoXMLExportDto As New ISOXMLExportDTO(fld)

                ' Date of Zero for boundary is used to build boundary from any sample rather than from a VRT Ops file as we are looking for the maps
                ' which is based on the test ops file (srs file). The VRT Ops file may have maps created by the user when they put a sampling point near
                ' a field boundary out of position when filling out the VRT Ops file manaually
                Dim allMaps As List(Of Alriria.BlackBoxAPI.Client.Model.MapDTO) = MapHandler.GetAllMapFilesForField(selectedCustomer, fld, Nothing)

                ' Set the working boundary.  We always export the working boundary as the boundary that we will be doing the variable rate
                ' operation and will reflect the forced 10% inclusion of buffer area to compensate for GPS errors.  In reality, the working
                ' area may actually exceed the outside boundary so just showing an accurate outer boundary is not suffice.  
                For Each map In allMaps

                    ' If several maps have type 4, the last one in allMaps becomes the working
                    ' boundary. With ExportBoundary off, WorkingBoundary stays Nothing and no
                    ' boundary is downloaded.
                    If exportTemplate.ExportBoundary Then
                        If map.MapType = Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum.WorkingBoundary Then
                            ' We always want to force a zoom map upload if they want to export the maps.  If the user then does a VRT Ops file upload or
                            ' sampling points are moved manually from the cloud, then the boundary will have to be overwritten by the user
                            isoXMLExportDto.WorkingBoundary = map
                        End If
                    End If

                Next

                ' Now we need to add the products and jobs
                If exportTemplate.ExportVRT Then


                    ' Product ticks map to elements as follows: TSP to P, MOP to K, CalMag to Mg,
                    ' and Lime to pH.
                    If exportTemplate.ProductTSP Then
                        ' Get the P products to export

                        isoXMLExportDto.PProduct = BuildFertiliserProductForExport(fld.Id, "P")

                    End If

                    If exportTemplate.ProductMOP Then
                        ' Get the K products to export

                        isoXMLExportDto.KProduct = BuildFertiliserProductForExport(fld.Id, "K")

                    End If

                    If exportTemplate.ProductCalMag Then
                        ' Get the Mg products to export

                        isoXMLExportDto.MgProduct = BuildFertiliserProductForExport(fld.Id, "Mg")

                    End If

                    If exportTemplate.ProductLime Then
                        ' Get the lime products to export

                        isoXMLExportDto.LimeProduct = BuildLimeProductForExport(fld.Id, "pH")

                    End If

                End If

                ' The DTO is added even with no boundary and no products. A product left Nothing
                ' is skipped when downloads are gathered.
                exportDTOList.Add(isoXMLExportDto)

            End If

        Next

        Return exportDTOList

    End Function

    ''' <summary>
    ''' Gathers every boundary and job the export will read, then fetches the missing ones before
    ''' the converter runs.
    ''' </summary>
    Private Sub DownloadAllFiles(exportDTO As List(Of ISOXMLExportDTO))

        Dim selectedCustomer = CustomerStoreAPI.GetState.selectedCustomer

        Dim mapIdsNeeded As New List(Of Alriria.BlackBoxAPI.Client.Model.MapDTO)
        Dim jobIdsNeeded As New List(Of Alriria.BlackBoxAPI.Client.Model.JobDTO)

        For Each exportMapAndJobs In exportDTO

            If exportMapAndJobs.WorkingBoundary IsNot Nothing Then
                mapIdsNeeded.Add(exportMapAndJobs.WorkingBoundary)
            End If

            If exportMapAndJobs.PProduct IsNot Nothing Then

                If exportMapAndJobs.PProduct.Year1VRTJob IsNot Nothing Then jobIdsNeeded.Add(exportMapAndJobs.PProduct.Year1VRTJob)
                If exportMapAndJobs.PProduct.Year2VRTJob IsNot Nothing Then jobIdsNeeded.Add(exportMapAndJobs.PProduct.Year2VRTJob)
                If exportMapAndJobs.PProduct.Year3VRTJob IsNot Nothing Then jobIdsNeeded.Add(exportMapAndJobs.PProduct.Year3VRTJob)
                If exportMapAndJobs.PProduct.Year4VRTJob IsNot Nothing Then jobIdsNeeded.Add(exportMapAndJobs.PProduct.Year4VRTJob)

            End If

            If exportMapAndJobs.KProduct IsNot Nothing Then

                If exportMapAndJobs.KProduct.Year1VRTJob IsNot Nothing Then jobIdsNeeded.Add(exportMapAndJobs.KProduct.Year1VRTJob)
                If exportMapAndJobs.KProduct.Year2VRTJob IsNot Nothing Then jobIdsNeeded.Add(exportMapAndJobs.KProduct.Year2VRTJob)
                If exportMapAndJobs.KProduct.Year3VRTJob IsNot Nothing Then jobIdsNeeded.Add(exportMapAndJobs.KProduct.Year3VRTJob)
                If exportMapAndJobs.KProduct.Year4VRTJob IsNot Nothing Then jobIdsNeeded.Add(exportMapAndJobs.KProduct.Year4VRTJob)

            End If

            If exportMapAndJobs.MgProduct IsNot Nothing Then

                If exportMapAndJobs.MgProduct.Year1VRTJob IsNot Nothing Then jobIdsNeeded.Add(exportMapAndJobs.MgProduct.Year1VRTJob)
                If exportMapAndJobs.MgProduct.Year2VRTJob IsNot Nothing Then jobIdsNeeded.Add(exportMapAndJobs.MgProduct.Year2VRTJob)
                If exportMapAndJobs.MgProduct.Year3VRTJob IsNot Nothing Then jobIdsNeeded.Add(exportMapAndJobs.MgProduct.Year3VRTJob)
                If exportMapAndJobs.MgProduct.Year4VRTJob IsNot Nothing Then jobIdsNeeded.Add(exportMapAndJobs.MgProduct.Year4VRTJob)

            End If

            If exportMapAndJobs.LimeProduct IsNot Nothing Then

                If exportMapAndJobs.LimeProduct.Year1VRTJob IsNot Nothing Then jobIdsNeeded.Add(exportMapAndJobs.LimeProduct.Year1VRTJob)
                If exportMapAndJobs.LimeProduct.Year2VRTJob IsNot Nothing Then jobIdsNeeded.Add(exportMapAndJobs.LimeProduct.Year2VRTJob)
                If exportMapAndJobs.LimeProduct.Year3VRTJob IsNot Nothing Then jobIdsNeeded.Add(exportMapAndJobs.LimeProduct.Year3VRTJob)
                If exportMapAndJobs.LimeProduct.Year4VRTJob IsNot Nothing Then jobIdsNeeded.Add(exportMapAndJobs.LimeProduct.Year4VRTJob)

            End If

        Next

        ' Only maps and jobs not already held locally are downloaded. The total sizes the progress
        ' bar, and cnt runs across both loops so the bar ends at the total. For example, 2 maps
        ' and 3 jobs give a bar of 5.
        Dim missingMaps As List(Of Alriria.BlackBoxAPI.Client.Model.MapDTO) = APIFileIO.GetMissingMaps(mapIdsNeeded)
        Dim missingJobs As List(Of Alriria.BlackBoxAPI.Client.Model.JobDTO) = APIFileIO.GetMissingJobs(jobIdsNeeded)

        Dim cnt As Integer = 0

        Dim totalItemsToDownload As Integer = missingMaps.Count + missingJobs.Count

        ' With nothing missing, the status form is never shown.
        If totalItemsToDownload <> 0 Then

            frmStatus.UpdateProgressText("Downloading files")
            frmStatus.SetProgressBarCount(totalItemsToDownload)
            frmStatus.TopMost = True
            frmStatus.Show()

            ' Lets the status form paint before the downloads block the UI thread.
            Application.DoEvents()
            Threading.Thread.Sleep(10)

            For Each map In missingMaps
                APIFileIO.DownloadMapFiles(selectedCustomer, map)
                cnt += 1
                frmStatus.SetProgressValue(cnt)

            Next

            For Each job In missingJobs
                APIFileIO.DownloadJobFiles(selectedCustomer, job)
                cnt += 1
                frmStatus.SetProgressValue(cnt)

            Next

            frmStatus.Hide()

        End If

    End Sub

    Public Function ProcessNextButton() As Boolean Implements IsWizardForm.ProcessNextButton

        ' Check for setting fields - Make sure that the settings are complete
        UpdateSelectedCheckedIds()
        ' The ids are rebuilt from CheckedItems first, so validation sees the current ticks even
        ' if no selection event has fired.
        If selectedFieldIds.Count = 0 Then
            ShowError("Please select a field before exporting")
            Return False
        End If

        ' The folder box is read-only, so its text comes only from saved settings or the Browse
        ' dialog.
        If ExportFolderText.Text = "" Then
            ShowError("Please select an output folder")
            Return False
        Else
            If Not Directory.Exists(ExportFolderText.Text) Then
                ShowError("The output folder doesn't exist")
                Return False
            End If
        End If

        Cursor = Cursors.WaitCursor

        If selectedFieldIds.Count > 0 Then

            UtilHelper.ShowPleaseWait("Retrieving data for export")
            Dim exportDTO As List(Of ISOXMLExportDTO) = BuildListOfFilesToExport()
            UtilHelper.ShowPleaseWait("Retrieving data for export")
            DownloadAllFiles(exportDTO)
            UtilHelper.ShowPleaseWait("Exporting files")
            ' OptionGrid1 selects a bin width of 1, otherwise 2.
            Dim binWith As Short
            If exportTemplate.OptionGrid1 Then
                binWith = 1
            Else
                binWith = 2
            End If

            ' The converter expects the folder path to end in a backslash.
            Call ISOXMLHelper.ConvertPWXMLVRTToISOXMLTaskDataFile(ExportFolderText.Text & "\", exportDTO, binWith, 100, exportTemplate.OptionZipAtEnd, exportTemplate.OptionTaskAddFieldName, CustomerStoreAPI.GetState.selectedFarm.Name)

            UtilHelper.HidePleaseWait()
        End If

        Cursor = Cursors.Default

        ' The wizard closes after the export, and True tells it the step succeeded.
        EventDestroy()
        wizardForm.CloseAllFormsAndSelectMappingTab()

        Return True

    End Function

    Private Sub ExportFolderButton_Click(sender As Object, e As EventArgs) Handles ExportFolderButton.Click
        ' The dialog opens at the current folder. Only an OK result changes and saves the choice.
        FolderBrowserDialog.SelectedPath = ExportFolderText.Text

        If FolderBrowserDialog.ShowDialog() = DialogResult.OK Then
            ExportFolderText.Text = FolderBrowserDialog.SelectedPath

            ' Saved at once, so the folder is remembered even if this export is cancelled.
            TemplateSettingsHelper.settings.ISOXMLExportFolder = ExportFolderText.Text

            TemplateSettingsHelper.Save()

        End If
    End Sub

    Private Sub CheckedListBoxOfFields_SelectedValueChanged(sender As Object, e As EventArgs) Handles CheckedListBoxOfFields.SelectedValueChanged, CheckedListBoxOfFields.ItemCheck

        ' ItemCheck fires before the check state changes, so the redraw runs after it is applied.
        checkBoxUpdate.Request()

    End Sub

    Private Sub DeferredCheckBoxUpdate()

        UpdateSelectedCheckedIds()
        CheckBoxUpdated()

    End Sub

    Private Sub TableLayoutPanel1_Resize(sender As Object, e As EventArgs) Handles TableLayoutPanel1.Resize
        Me.Dock = DockStyle.Fill
        ' Keeps the map column as wide as the table is tall, so the map area stays roughly square
        ' whatever the window size. Re-docking here keeps the control filling its parent after a
        ' resize.
        Me.TableLayoutPanel1.ColumnStyles(1) = New ColumnStyle(SizeType.Absolute, TableLayoutPanel1.Height)
    End Sub
End Class
