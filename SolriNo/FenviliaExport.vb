''' <summary>
''' Shows the files of the field selected in the customer store and exports them as GeoJSON, as one
''' step of a wizard hosted by the control's grandparent WizardView. On load it subscribes to the
''' store's stateChange event and renders once. Each render either hides the file list and the Next
''' button, or fetches the field's maps and jobs into ListOfFiles, tagging each row with its DTO.
''' When Next is pressed, ProcessNextButton reads those rows back, downloads missing source files
''' and converts each XML to GeoJSON, named from the DTO's dash-separated name and an optional scan
''' date. It then uploads the results over FTP when a configuration is active.
''' </summary>
Public Class FenviliaExport
    Implements IsWizardForm

    ''' <summary>
    ''' Set on load from Parent.Parent; RenderLayout and ProcessNextButton use it without a null
    ''' check, so it must be assigned before the first render.
    ''' </summary>
    Dim wizardForm As WizardView

    Private Sub FenviliaExport_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' This assignment must come before render, because RenderLayout touches
        ' wizardForm.NextButton.
        wizardForm = Me.Parent.Parent
        EventInit()
        render()
        UpdateButtons()
    End Sub

    Private Sub UpdateButtons()
        If Not wizardForm Is Nothing Then
            ' Hidden once on load; nothing in this class shows it again.
            wizardForm.PreviousButton.Visible = False
        End If
    End Sub

    Private Sub EventInit()
        ' Re-renders whenever the store state changes, so selecting another field refreshes the
        ' list without reloading the form.
        AddHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
    End Sub

    Private Sub FenviliaExport_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        ' Mirrors the AddHandler in EventInit; without it the store would keep calling into this
        ' disposed control.
        RemoveHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
    End Sub

    Private Sub HandleCustomerStateChange(customerState As CustomerAPIState)
        RenderLayout(customerState)
    End Sub

    Private Sub RenderLayout(customerState As CustomerAPIState)
        DialogHelper.CloseDialogs()

        ' Three outcomes: a field with an external reference shows its files and enables Next; a
        ' field without one, or no field at all, hides the list and Next and shows a message
        ' instead.
        If customerState.getSelectedType = CustomerSelectedAPIType.FIELD Then
            Dim selectedField = CustomerStoreAPI.GetState.selectedField
            ' The null-conditional yields Nothing when ExternalLink itself is missing, so that
            ' case is treated the same as a missing ReferenceId.
            Dim externalReferenceLink As String = selectedField.ExternalLink?.ReferenceId
            If externalReferenceLink Is Nothing Then
                FieldSelectionLabel.Text = "This field is not suitable to be exported to Fenvilia"
                FieldSelectionLabel.ForeColor = System.Drawing.Color.Black
                FileListPanel.Visible = False
                TableLayoutPanel2.Visible = False
                wizardForm.NextButton.Visible = False
                ButtonHelper.UpdatePrimaryDisabledButtonStyle(wizardForm.NextButton)
            Else
                FieldSelectionLabel.Text = "Selected Field: " & customerState.selectedField.Name
                FieldSelectionLabel.ForeColor = System.Drawing.Color.Green
                FileListPanel.Visible = True
                TableLayoutPanel2.Visible = True

                Dim selectedCustomer = CustomerStoreAPI.GetState().selectedCustomer
                ' Fills ListOfFiles, which ProcessNextButton later reads back as the set of files
                ' to export.
                UpdateFileList(selectedCustomer, selectedField)

                wizardForm.NextButton.Visible = True
                ButtonHelper.UpdatePrimaryEnabledButtonStyle(wizardForm.NextButton)
            End If
        Else
            FieldSelectionLabel.Text = "Please select a field from the panel on the left"
            FieldSelectionLabel.ForeColor = System.Drawing.Color.Black
            FileListPanel.Visible = False
            TableLayoutPanel2.Visible = False
            wizardForm.NextButton.Visible = False
            ButtonHelper.UpdatePrimaryDisabledButtonStyle(wizardForm.NextButton)

        End If
    End Sub

    Public Sub render()
        ' Renders from the current store state directly rather than waiting for a stateChange
        ' event.
        RenderLayout(CustomerStoreAPI.GetState)
    End Sub

    Public Sub UpdateNextButton(ByRef nextButton As Button) Implements IsWizardForm.UpdateNextButton
        ' On this step the wizard's Next button acts as the export trigger.
        nextButton.Text = "Export"
    End Sub

    Private Sub ResizeFileListColumns()
        ListOfFiles.View = View.Details
        ListOfFiles.Columns.Clear()
        ListOfFiles.Columns.Add("File Type")
        ListOfFiles.Columns.Add("Layer Name")
        ListOfFiles.Columns.Add("Job Date")
        ListOfFiles.Columns.Add("Filename")
        ' Widths are a quarter, a quarter, a fifth and a quarter of the list width, 95% in total;
        ' a 400-pixel list gives 100, 100, 80 and 100.
        ListOfFiles.Columns(0).Width = ListOfFiles.Width / 4
        ListOfFiles.Columns(1).Width = ListOfFiles.Width / 4
        ListOfFiles.Columns(2).Width = ListOfFiles.Width / 5
        ListOfFiles.Columns(3).Width = ListOfFiles.Width / 4

    End Sub

    Private Sub UpdateFileList(customer As Alriria.BlackBoxAPI.Client.Model.CustomerDTO, field As Alriria.BlackBoxAPI.Client.Model.FieldDTO)
        ' The list is cleared first, so if either request fails it stays empty.
        ListOfFiles.Items.Clear()
        ' Maps are requested first, and jobs only when the map request succeeds, so rows are added
        ' only when both requests succeed.
        Dim apiMapList = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.MapControllerApi.GetMapsByFieldId(customer.Team.Id, field.Id, Nothing), Nothing, True, True)
        If apiMapList.isSuccessful Then
            Dim myMapList = apiMapList.getData

            Dim apiJobList = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.JobControllerApi.GetJobsByFieldId(customer.Team.Id, field.Id, Nothing), Nothing, True, True)
            If apiJobList.isSuccessful Then
                Dim myJobList = apiJobList.getData

                ' Columns are rebuilt on every refresh, sized to the list's current width.
                ResizeFileListColumns()

                ListOfFiles.Items.Clear()

                For Each map In myMapList
                    Dim lvi As New System.Windows.Forms.ListViewItem(MapHandler.GetMapTypeAsString(map.MapType.Value).ToString)
                    lvi.SubItems.Add(map.Description)
                    lvi.SubItems.Add(map.CreationDate.ToString)
                    ' The .xml name is only shown; the real source path comes from APIFileIO at
                    ' export time.
                    lvi.SubItems.Add(map.Name & ".xml")
                    ' Name marks the row kind and Tag holds the DTO; FindScanDate and
                    ' ProcessNextButton both branch on Name and read Tag back.
                    lvi.Name = "Map"
                    lvi.Tag = map
                    ListOfFiles.Items.Add(lvi)
                Next

                For Each job In myJobList
                    ' Filters out soil zone collection jobs unless they are in progress.
                    If ExportJob(job) Then
                        Dim lvi As New System.Windows.Forms.ListViewItem(JobHandler.GetJobTypeAsString(job.JobType.Value, job.AwaitingSampleResults, job.Status.Value).ToString)
                        lvi.SubItems.Add(job.Description)
                        lvi.SubItems.Add(job.EndDate.ToString)
                        lvi.SubItems.Add(job.Name & ".xml")
                        lvi.Name = "Job"
                        lvi.Tag = job
                        ListOfFiles.Items.Add(lvi)
                    End If
                Next
            End If

        End If

    End Sub

    Private Function ExportJob(job As Alriria.BlackBoxAPI.Client.Model.JobDTO) As Boolean
        Dim result As Boolean

        ' True for every job type except soil zone collection, which passes only when its status
        ' is INPROGRESS.
        If job.JobType <> Alriria.BlackBoxAPI.Client.Model.JobDTO.JobTypeEnum.SOILZONECOLLECTION Then
            result = True
        ElseIf job.JobType = Alriria.BlackBoxAPI.Client.Model.JobDTO.JobTypeEnum.SOILZONECOLLECTION And job.Status = Alriria.BlackBoxAPI.Client.Model.JobDTO.StatusEnum.INPROGRESS Then
            result = True
        Else
            result = False
        End If

        Return result

    End Function

    ' Get scan date if available (i.e. last job date for the scanning job)
    Private Function FindScanDate() As DateTime?
        Dim scanDate As DateTime?
        ' Every listed job is checked, so when several soil zone collection jobs are listed the
        ' last one in list order sets the date; ExportJob admits only in-progress ones, so only
        ' those can supply it.
        For Each fileListItem In ListOfFiles.Items
            If fileListItem.name = "Job" Then
                Dim job As Alriria.BlackBoxAPI.Client.Model.JobDTO = fileListItem.tag
                If job.JobType = Alriria.BlackBoxAPI.Client.Model.JobDTO.JobTypeEnum.SOILZONECOLLECTION Then
                    ' End date is preferred, with start date as the fallback; the result stays
                    ' Nothing when no such job is listed.
                    scanDate = If(job.EndDate Is Nothing, job.StartDate, job.EndDate)
                End If
            End If
        Next
        Return scanDate
    End Function

    Private Function BuildJsonMapFilename(mapToExport As Alriria.BlackBoxAPI.Client.Model.MapDTO, scanDate As DateTime?) As String
        Dim filename As String
        ' The map name needs at least four dash-separated parts; fewer gives Nothing, and parts
        ' beyond the fourth are dropped, so "A-B-C-D-E" builds from A, B, C and D only.
        Dim elements = mapToExport.Name.Split("-")
        If elements.Length < 4 Then
            filename = Nothing
        Else
            Dim MirovioTeam As String = elements(0)
            Dim Customer As String = elements(1)
            Dim FieldName As String = elements(2)
            Dim FileDescription As Object = Nothing
            Dim MapName As String = elements(3)
            ' Joins to a 14-digit yyyyMMddHHmmss string; it is only used in the branch where
            ' scanDate has a value.
            Dim safeTimestamp As String = Format(scanDate, "yyyyMMdd") & Format(scanDate, "HHmmss")
            Dim soilZone As String

            ' Only CalraRix Pro can produce draft map layers to depict sampling grids (aka 'Shallow3' layers)
            If mapToExport.MapType = Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum.Drafts Then
                ' For draft maps the description becomes an extra segment before the map name; a
                ' Nothing description adds no segment.
                FileDescription = If(mapToExport.Description = "Shallow3", "Shallow3", mapToExport.Description)
            End If

            soilZone = ""
            ' File name includes the scan date when one is available
            If scanDate Is Nothing Then
                ' Example: name "A-B-C-D", not a draft, no scan date gives "A-B-C-D.json"; a draft
                ' with description "Shallow3" gives "A-B-C-Shallow3-D.json".
                soilZone = MirovioTeam + "-" + Customer + "-" + FieldName + "-" + (If(FileDescription Is Nothing, "", FileDescription + "-")) + MapName + ".json"
            Else
                soilZone = MirovioTeam
                soilZone = soilZone & "-"
                soilZone = soilZone & Customer
                soilZone = soilZone & "-"
                soilZone = soilZone & FieldName
                soilZone = soilZone & "-"
                soilZone = soilZone + (If(FileDescription Is Nothing, "", FileDescription + "-"))
                ' With a scan date, the 14-digit timestamp follows the fourth name part, which
                ' keeps maps that share the first three parts apart.
                soilZone = soilZone & MapName & "-"
                soilZone = soilZone & safeTimestamp + ".json"
            End If
            ' Remove spaces.
            soilZone = soilZone.Replace(" ", "")

            ' Space removal runs after assembly, so spaces inside any name part or description are
            ' dropped too, e.g. "My Farm" becomes "MyFarm".
            filename = soilZone
        End If

        Return filename
    End Function

    Private Function BuildJsonJobFilename(jobToExport As Alriria.BlackBoxAPI.Client.Model.JobDTO, scanDate As DateTime?) As String
        Dim filename As String
        ' Same four-part rule as map names, with the third part as the job type segment.
        Dim elements = jobToExport.Name.Split("-")
        If elements.Length < 4 Then
            filename = Nothing
        Else
            Dim MirovioTeam As String = elements(0)
            Dim Customer As String = elements(1)
            Dim JobType As String = elements(2)
            Dim JobName As Object = Nothing
            Dim FileDescription As String = elements(3)
            Dim safeTimestamp As String = Format(scanDate, "yyyyMMdd") & Format(scanDate, "HHmmss")

            ' Replace VerisJobNumber with VerisJob (this is our job type, but we don't make this distinction within BlackBox)
            If jobToExport.JobType = Alriria.BlackBoxAPI.Client.Model.JobDTO.JobTypeEnum.SOILZONECOLLECTION Then
                ' A soil zone collection job always gets "VerisJob" as its third segment whatever
                ' the name held, so "T-C-X-D" without a scan date becomes "T-C-VerisJob-D.json".
                JobType = "VerisJob"
            End If

            Dim VerisJob As String = ""
            ' File name includes the scan date when one is available
            If scanDate Is Nothing Then
                VerisJob = MirovioTeam + "-" + Customer + "-" + JobType + "-" + (If(JobName Is Nothing, "", JobName + "-")) + FileDescription + ".json"
            Else
                VerisJob = MirovioTeam
                VerisJob = VerisJob & "-"
                VerisJob = VerisJob & Customer
                VerisJob = VerisJob & "-"
                VerisJob = VerisJob & JobType
                VerisJob = VerisJob & "-"
                VerisJob = VerisJob + (If(JobName Is Nothing, "", JobName + "-"))
                ' As with maps, the timestamp follows the fourth name part when a scan date
                ' exists.
                VerisJob = VerisJob & FileDescription & "-"
                ' With a scan date the same example ends in "-D-" followed by the timestamp and
                ' ".json".
                VerisJob = VerisJob & safeTimestamp & ".json"
            End If
            ' Remove spaces.
            VerisJob = VerisJob.Replace(" ", "")

            filename = VerisJob
        End If

        Return filename
    End Function

    Public Function ProcessNextButton() As Boolean Implements IsWizardForm.ProcessNextButton

        ' The wait indicator covers the whole export and is hidden only after any uploads finish.
        UtilHelper.ShowPleaseWait("Exporting files")

        ' Clearing the export folder first leaves only this run's GeoJSON files in it.
        FileHelper.EmptyFolder(FileHelper.ExportFolder)

        ' Look in the jobs to find a job of type SoilZoneCollection.
        ' This gives us the scan date.
        Dim scanDate = FindScanDate()
        ' Counts only successful conversions; the count gates the upload and feeds the final
        ' message.
        Dim filesExportedCount As Integer = 0

        Dim filesToUpload As New List(Of FTPAxFile)
        Dim customer = CustomerStoreAPI.GetState().selectedCustomer

        ' Each row is handled on its own, and the one-element lists let the list-based APIFileIO
        ' helpers check and download just that DTO.
        For Each fileListItem In ListOfFiles.Items

            Dim listOfMapsToExport As New List(Of Alriria.BlackBoxAPI.Client.Model.MapDTO)
            Dim listOfJobsToExport As New List(Of Alriria.BlackBoxAPI.Client.Model.JobDTO)
            Dim listOfMapSoftwareFolders As New List(Of Alriria.BlackBoxAPI.Client.Model.MapDTO)
            Dim listOfJobSoftwareFolders As New List(Of Alriria.BlackBoxAPI.Client.Model.JobDTO)

            Dim jsonFilename As String = ""
            Dim xmlFilename As String = ""

            If fileListItem.name = "Map" Then
                listOfMapsToExport.Add(fileListItem.tag)

                ' Check to see if this file has been downloaded from the webserver. If not we will download it first
                Dim missingMaps = APIFileIO.GetMissingMaps(listOfMapsToExport)
                ' Missing files are fetched before the XML path is looked up and converted.
                missingMaps.ForEach(Sub(map) APIFileIO.DownloadMapFiles(customer, map))

                jsonFilename = BuildJsonMapFilename(fileListItem.tag, scanDate)
                xmlFilename = APIFileIO.GetXMLFilenameForMap(fileListItem.tag)
            ElseIf fileListItem.name = "Job" Then
                listOfJobsToExport.Add(fileListItem.tag)

                ' Check to see if this file has been downloaded from the webserver. If not we will download it first
                Dim missingJobs = APIFileIO.GetMissingJobs(listOfJobsToExport)
                missingJobs.ForEach(Sub(j) APIFileIO.DownloadJobFiles(customer, j))

                jsonFilename = BuildJsonJobFilename(fileListItem.tag, scanDate)
                xmlFilename = APIFileIO.GetXMLFilenameForJob(fileListItem.tag)
            End If

            ' Converts the row's XML to GeoJSON in the export folder, passing the scan date along;
            ' a failure is reported for that file and the loop continues.
            Dim success = PWXMLToGeoJson.ExportPWXMLToGeoJson(xmlFilename, FileHelper.ExportFolder & jsonFilename, scanDate)
            If success Then
                filesToUpload.Add(New FTPAxFile(jsonFilename, FileHelper.ExportFolder & jsonFilename))
                filesExportedCount = filesExportedCount + 1
            Else
                MsgBox("The export of the GeoJSON has failed: " + fileListItem.tag.name)
            End If

        Next

        Const deactivated = 0
        ' Upload runs only when the active configuration is nonzero and at least one file
        ' converted; a failed Connect skips it without a message.
        If ActiveConfiguration.CurrentConfiguration <> deactivated AndAlso filesExportedCount > 0 Then
            If FTPAxService.Connect Then
                ' PutFiles returns the entries that failed, which are then listed one per line.
                Dim failedUploads = FTPAxService.PutFiles(FTPAxService.GetAxRemoteFolder(), filesToUpload)
                If failedUploads.Count > 0 Then
                    Dim filesFailedMessage = "The following files failed to upload to Contour:" & vbCrLf & vbCrLf
                    For Each s In failedUploads
                        filesFailedMessage = filesFailedMessage & s & vbCrLf
                    Next
                    MsgBox(filesFailedMessage)
                End If
            End If
        End If

        UtilHelper.HidePleaseWait()

        ' Shown even if uploads failed or were skipped, because the count is of created GeoJSON
        ' files, not of uploads.
        MessageBox.Show(filesExportedCount.ToString & " files have been created", "Export complete", MessageBoxButtons.OK)

        ' Returns user to the mapping screen.
        wizardForm.CloseAllFormsAndSelectMappingTab()

        ' Always returns True, after the wizard has already been closed.
        Return True
    End Function

    Public Sub ProcessCancelButton() Implements IsWizardForm.ProcessCancelButton
    End Sub

End Class
