''' <summary>
''' Lets the user pick one of the selected field's sample plans, enter or import P, K, Mg and pH lab
''' results in a grid, and turn them into nutrient maps, optional variable-rate maps, server records
''' and a report. Load copies the customer, farm and field from CustomerStore and converts their
''' GUIDs into CustomerData indexes, which every later step uses. Choosing a plan fills the grid,
''' either with stored results or with numbered blank rows, and enables the build and import
''' buttons. Each build button validates the grid, saves every row to the server and into
''' CustomerData.SampleResults, then branches on the plan's Type to a grid or a zone processing
''' method. Those methods build XML per nutrient, upload each map set through UploadMap or
''' UploadVRTMap, add summary records and fill a report form that is shown modally.
''' </summary>
Public Class frmEnterPKResults
    ''' <summary>
    ''' Selection copied from CustomerStore at load; the Guid of each of these three objects keys
    ''' the job records that the upload helpers add on the server.
    ''' </summary>
    Private selectedCustomer As Customer
    Private selectedFarm As Farm
    Private selectedField As Field
    ''' <summary>
    ''' Indexes into CustomerData.Customers and its Farms and Fields lists, resolved from the GUIDs
    ''' in Load. A value of -1 means no match, and both build buttons refuse to run while any of
    ''' them is -1.
    ''' </summary>
    Private SelectedCustomerIndex As Long = -1
    Private SelectedFarmIndex As Long = -1
    Private SelectedFieldIndex As Long = -1
    ''' <summary>
    ''' Index into the full CustomerData.SamplePlans list, taken from the chosen plan's PlanIndex
    ''' rather than the drop-down position. It stays -1 until a plan is chosen.
    ''' </summary>
    Private SelectedSampleJobIndex As Long = -1
    ''' <summary>
    ''' Set only by the two recommendation methods, from the lime product id picked in
    ''' frmBuildRecommendation. It is then used to read that lime product's Name and TargetPh.
    ''' </summary>
    Private SelectedLimeProductIndex As Long = -1
    ''' <summary>
    ''' Raised while Load fills the controls and lowered when Load finishes.
    ''' </summary>
    Private startup As Boolean = True
    ''' <summary>
    ''' Sizes and places this form within the main view. Load calls UpdateSizeAndPosition only after
    ''' every control has been filled and enabled or disabled.
    ''' </summary>
    Public dialog As ModalHelper = New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    ''' <summary>
    ''' Reads the current selection, resolves its indexes, fetches this field's sample plans and
    ''' prepares the controls. A plan must be chosen before anything can be built.
    ''' </summary>
    Private Sub frmEnterResults_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        selectedCustomer = CustomerStore.GetState.selectedCustomer
        selectedFarm = CustomerStore.GetState.selectedFarm
        selectedField = CustomerStore.GetState.selectedField

        ' GetFarmIndexFromGuid takes the customer GUID, while GetFieldIndexByGuid takes the two
        ' indexes just found, so these three lookups must stay in this order.
        SelectedCustomerIndex = CustomerData.GetCustomerIndexFromGuid(selectedCustomer.Guid)
        SelectedFarmIndex = CustomerData.GetFarmIndexFromGuid(selectedCustomer.Guid, selectedFarm.Guid)
        SelectedFieldIndex = CustomerData.GetFieldIndexByGuid(SelectedCustomerIndex, SelectedFarmIndex, selectedField.Guid)
        ' Each load starts with no plan chosen, so the build buttons' sample-job check fails until
        ' the user picks one.
        SelectedSampleJobIndex = -1
        startup = True

        ' Requested before FillSamplePlanList, which reads CustomerData.SamplePlans and keeps only
        ' the plans whose FieldGuid matches this field.
        BBCoreWSHelper.GetListOfSamplePlans(selectedField.Guid)

        txtCustomer.Text = selectedCustomer.CompanyName
        txtFarm.Text = selectedFarm.Name
        txtField.Text = selectedField.Name

        ' Customer, farm and field are fixed for this form because they come from the main
        ' selection, so their boxes are display only. Import stays off until a plan has filled the
        ' grid with rows.
        txtCustomer.Enabled = False
        txtFarm.Enabled = False
        txtField.Enabled = False
        btnImport.Enabled = False
        FillSamplePlanList()
        SetupGrid()

        ' Both build buttons stay disabled until drpSamplePlan_SelectedIndexChanged has filled the
        ' grid for a plan.
        btnBuildMapsAndRecs.Enabled = False
        btnBuildMapsOnly.Enabled = False
        startup = False
        dialog.UpdateSizeAndPosition()
    End Sub

    ''' <summary>
    ''' Centres the five columns and empties the grid. Positions 0 to 4 (sample number, P, K, Mg,
    ''' pH) are relied on by the edit checks, the build buttons and the import.
    ''' </summary>
    Private Sub SetupGrid()
        'Sample Number,P,K,Mg,pH
        gridResults.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        gridResults.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        gridResults.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        gridResults.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        gridResults.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        gridResults.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Rebinds the plan drop-down so that it holds SamplePlan objects directly, shown through their
    ''' DeviceDisplayName property. DataSource is cleared first because WinForms does not allow
    ''' Items to be changed while a data source is bound.
    ''' </summary>
    Private Sub FillSamplePlanList()
        Me.drpSamplePlan.DataSource = Nothing
        Me.drpSamplePlan.DisplayMember = "DeviceDisplayName"
        Me.drpSamplePlan.ValueMember = "Value"
        Me.drpSamplePlan.Items.Clear()

        ' With no resolved field, the list is left empty and the grid keeps its rows. Example:
        ' five plans in CustomerData.SamplePlans, two of them for this field, give a two-item
        ' list.
        If SelectedFieldIndex <> -1 Then
            For i = 0 To CustomerData.SamplePlans.Count - 1
                If CustomerData.SamplePlans(i).FieldGuid = selectedField.Guid Then
                    Me.drpSamplePlan.Items.Add(CustomerData.SamplePlans(i))
                End If
            Next

            ' Emptying the grid here means results shown for an earlier plan disappear until a
            ' plan is picked again.
            gridResults.Rows.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Loads the chosen plan's results into the grid. GetListOfPKMgpHValues is asked for the plan's
    ''' JobId, and its return value picks the branch. Zero gives NumSamples blank rows numbered from
    ''' 1. Any other value copies each entry of CustomerData.SampleResults into a row.
    ''' </summary>
    Private Sub drpSamplePlan_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles drpSamplePlan.SelectedIndexChanged
        Dim samplePlan As SamplePlan
        samplePlan = CType(Me.drpSamplePlan.SelectedItem, SamplePlan)
        ' PlanIndex is used rather than SelectedIndex because the drop-down holds only this
        ' field's plans, while all later code indexes the full CustomerData.SamplePlans list.
        SelectedSampleJobIndex = samplePlan.PlanIndex

        If SelectedCustomerIndex <> -1 Then
            ' Rows are rebuilt from scratch on every change of plan, so edits typed for the
            ' previous plan are dropped.
            Me.gridResults.Rows.Clear()
            If BBCoreWSHelper.GetListOfPKMgpHValues(CustomerData.SamplePlans(SelectedSampleJobIndex).JobId) = 0 Then
                ' Example: a NumSamples of 4 gives rows numbered 1 to 4, with the P, K, Mg and pH
                ' cells empty for typing or import.
                For r = 0 To CustomerData.SamplePlans(SelectedSampleJobIndex).NumSamples - 1
                    gridResults.Rows.Add()
                    gridResults.Rows(r).Cells(0).Value = r + 1
                Next
            Else
                ' Stored results keep their own SampleRef in column 0, and each value is shown as
                ' text.
                For r = 0 To CustomerData.SampleResults.Count - 1
                    gridResults.Rows.Add()
                    gridResults.Rows(r).Cells(0).Value = CustomerData.SampleResults(r).SampleRef.ToString
                    gridResults.Rows(r).Cells(1).Value = CustomerData.SampleResults(r).SamplePValue.ToString
                    gridResults.Rows(r).Cells(2).Value = CustomerData.SampleResults(r).SampleKValue.ToString
                    gridResults.Rows(r).Cells(3).Value = CustomerData.SampleResults(r).SampleMgValue.ToString
                    gridResults.Rows(r).Cells(4).Value = CustomerData.SampleResults(r).SamplePhValue.ToString
                Next
            End If
            ' Reached only when a customer index was resolved; otherwise the buttons keep the
            ' disabled state set in Load.
            btnBuildMapsAndRecs.Enabled = True
            btnBuildMapsOnly.Enabled = True
            btnImport.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Range-checks a P, K, Mg or pH cell after the user edits it. If the value is not numeric or
    ''' is out of range, it shows a message and clears the cell. Each branch tests one column, so
    ''' only one branch runs per edit and hasError never carries over between columns. All limits
    ''' are inclusive: P 0 to 200, K 0 to 1000, Mg 0 to 500, pH 3 to 9.
    ''' </summary>
    Private Sub gridResults_CellEndEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridResults.CellEndEdit
        Dim hasError As Boolean = False
        If e.ColumnIndex = 1 Then
            'P
            If Not IsNumeric(gridResults.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                hasError = True
            Else
                Dim temp As Single = Convert.ToSingle(gridResults.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                ' Example: 250 is above 200 and is cleared, while 0 and 200 are both kept.
                If temp < 0 Or temp > 200 Then
                    hasError = True
                End If
            End If
            If hasError Then
                MsgBox("There is a problem with this value. The range is 0 to 200")
                ' Clearing leaves a cell that is not numeric, so the build buttons later report
                ' the value as missing until a valid one is entered.
                gridResults.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
            End If
        End If


        If e.ColumnIndex = 2 Then
            'K
            If Not IsNumeric(gridResults.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                hasError = True
            Else
                Dim temp As Single = Convert.ToSingle(gridResults.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                ' Example: 1000 is kept and 1000.5 is cleared.
                If temp < 0 Or temp > 1000 Then
                    hasError = True
                End If
            End If
            If hasError Then
                MsgBox("There is a problem with this value. The range is 0 to 1000")
                gridResults.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
            End If
        End If

        If e.ColumnIndex = 3 Then
            'Mg
            If Not IsNumeric(gridResults.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                hasError = True
            Else
                Dim temp As Single = Convert.ToSingle(gridResults.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                ' Example: -1 and 500.1 are both cleared, while 500 is kept.
                If temp < 0 Or temp > 500 Then
                    hasError = True
                End If
            End If
            If hasError Then
                MsgBox("There is a problem with this value. The range is 0 to 500")
                gridResults.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
            End If
        End If

        If e.ColumnIndex = 4 Then
            'pH
            If Not IsNumeric(gridResults.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                hasError = True
            Else
                Dim temp As Single = Convert.ToSingle(gridResults.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                ' pH is the only column with a lower bound above zero: 2.9 is cleared, and 3 and 9
                ' are kept.
                If temp < 3 Or temp > 9 Then
                    hasError = True
                End If
            End If
            If hasError Then
                MsgBox("There is a problem with this value. The range is 3 to 9")
                gridResults.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
            End If
        End If

    End Sub

    ''' <summary>
    ''' Column 0 holds the sample number, which is set by code, so edits there are cancelled before
    ''' they start. The other four columns stay editable.
    ''' </summary>
    Private Sub gridResults_CellBeginEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles gridResults.CellBeginEdit


        If e.ColumnIndex = 0 Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Takes the contour map files for one nutrient from DataFolder: output_&lt;Nutrient&gt;.xml
    ''' and its .leg, .ext, .grd and .png siblings. It copies them into LocalStorage under the name
    ''' that PWXML derives from the loaded job, then zips the copy. It records a job for the
    ''' selected customer, farm and field, uploads all six files to the Processed folder and returns
    ''' the derived name. Example: UploadMap("K") reads output_K.xml.
    ''' </summary>
    Private Function UploadMap(ByVal Nutrient As String) As String

        Dim filename As String = "output_" + Nutrient + ".xml"
        Dim xmlFile As String
        xmlFile = FileHelper.DataFolder + filename
        Dim pwXML As Alriria.Libraries.PWXML.Win32.PWXML
        pwXML = New Alriria.Libraries.PWXML.Win32.PWXML

        Dim filename2upload As String = ""
        Dim ZipFileName As String = ""
        ' ReadWholeJob runs before CreateXMLFileNameOnly, which derives the upload name from the
        ' loaded job.
        If pwXML.LoadXMLFile(xmlFile) Then
            pwXML.ReadWholeJob()
            ZipFileName = pwXML.CreateXMLFileNameOnly()
            filename2upload = FileHelper.LocalStorage & ZipFileName
            ' Each sibling keeps the derived base name and changes only its extension, so all five
            ' files share one base name in LocalStorage and on the server.
            FileHelper.CopyFile(xmlFile, filename2upload)
            FileHelper.CopyFile(FileHelper.ReplaceFileExtention(xmlFile, "leg"), FileHelper.ReplaceFileExtention(filename2upload, "leg"))
            FileHelper.CopyFile(FileHelper.ReplaceFileExtention(xmlFile, "ext"), FileHelper.ReplaceFileExtention(filename2upload, "ext"))
            FileHelper.CopyFile(FileHelper.ReplaceFileExtention(xmlFile, "grd"), FileHelper.ReplaceFileExtention(filename2upload, "grd"))
            FileHelper.CopyFile(FileHelper.ReplaceFileExtention(xmlFile, "png"), FileHelper.ReplaceFileExtention(filename2upload, "png"))

        End If
        Dim ziputil As C1ZipUtil
        ziputil = New C1ZipUtil
        ' CompressThisFile is given the copied xml path. The upload list below includes that same
        ' path with a .zip extension, so the archive is expected to sit beside the copy.
        ziputil.CompressThisFile(filename2upload)

        Dim lstFiles As List(Of String)


        ' The job is recorded under the three selected GUIDs with the fixed values 0 and 9 and the
        ' label "Contour", tagged with the nutrient. The name it records is the same one returned
        ' below and later passed to the summary records.
        BBCoreWSHelper.AddJobToWT3DB(selectedCustomer.Guid, selectedFarm.Guid, selectedField.Guid, ZipFileName, 0, 9, "Contour", Nutrient)

        lstFiles = New List(Of String)
        lstFiles.Add(filename2upload)
        lstFiles.Add(FileHelper.ReplaceFileExtention(filename2upload, "leg"))
        lstFiles.Add(FileHelper.ReplaceFileExtention(filename2upload, "ext"))
        lstFiles.Add(FileHelper.ReplaceFileExtention(filename2upload, "grd"))
        lstFiles.Add(FileHelper.ReplaceFileExtention(filename2upload, "png"))
        lstFiles.Add(FileHelper.ReplaceFileExtention(filename2upload, "zip"))
        ' All six paths are sent in one call to ServerFolder.Processed, with False as the last
        ' argument.
        WebSync.UploadListOfFiles(lstFiles.ToArray, ServerFolder.Processed, False)
        Return ZipFileName

    End Function

    ''' <summary>
    ''' Follows the same flow as UploadMap, for a variable-rate map, with three differences. The
    ''' source name is passed in, the derived name gets "-" plus the postfix before .xml, and the
    ''' file set is .ext, .gdv, .leg and .png instead of .grd. The job label is "VRT-" plus the
    ''' product name, and the tag is the product, a dash and the postfix.
    ''' </summary>
    Private Function UploadVRTMap(ByVal VRTmapfilename As String, ByVal productname As String, ByVal postfix As String) As String

        Dim filename As String = VRTmapfilename
        Dim xmlFile As String
        xmlFile = FileHelper.DataFolder + filename
        Dim pwXML As Alriria.Libraries.PWXML.Win32.PWXML
        pwXML = New Alriria.Libraries.PWXML.Win32.PWXML

        Dim filename2upload As String = ""
        Dim ZipFileName As String = ""
        If pwXML.LoadXMLFile(xmlFile) Then
            pwXML.ReadWholeJob()
            ' Example: a derived name abc.xml with postfix yr1 becomes abc-yr1.xml, so each year's
            ' map gets its own upload name.
            ZipFileName = pwXML.CreateXMLFileNameOnly().Replace(".xml", "-" + postfix + ".xml")
            filename2upload = FileHelper.LocalStorage & ZipFileName
            FileHelper.CopyFile(xmlFile, filename2upload)
            FileHelper.CopyFile(FileHelper.ReplaceFileExtention(xmlFile, "ext"), FileHelper.ReplaceFileExtention(filename2upload, "ext"))
            FileHelper.CopyFile(FileHelper.ReplaceFileExtention(xmlFile, "gdv"), FileHelper.ReplaceFileExtention(filename2upload, "gdv"))
            FileHelper.CopyFile(FileHelper.ReplaceFileExtention(xmlFile, "leg"), FileHelper.ReplaceFileExtention(filename2upload, "leg"))
            FileHelper.CopyFile(FileHelper.ReplaceFileExtention(xmlFile, "png"), FileHelper.ReplaceFileExtention(filename2upload, "png"))

        End If
        Dim ziputil As C1ZipUtil
        ziputil = New C1ZipUtil
        ziputil.CompressThisFile(filename2upload)

        ' Uses 7 where UploadMap uses 9. Example: product ProdA with postfix yr2 is recorded as
        ' "VRT-ProdA" with the tag "ProdA-yr2".
        BBCoreWSHelper.AddJobToWT3DB(selectedCustomer.Guid, selectedFarm.Guid, selectedField.Guid, ZipFileName, 0, 7, "VRT-" + productname, productname & "-" & postfix)

        Dim lstFiles As List(Of String)
        lstFiles = New List(Of String)
        lstFiles.Add(filename2upload)
        lstFiles.Add(FileHelper.ReplaceFileExtention(filename2upload, "ext"))
        lstFiles.Add(FileHelper.ReplaceFileExtention(filename2upload, "gdv"))
        lstFiles.Add(FileHelper.ReplaceFileExtention(filename2upload, "png"))
        lstFiles.Add(FileHelper.ReplaceFileExtention(filename2upload, "leg"))
        lstFiles.Add(FileHelper.ReplaceFileExtention(filename2upload, "zip"))
        WebSync.UploadListOfFiles(lstFiles.ToArray, ServerFolder.Processed, False)
        Return ZipFileName

    End Function

    ''' <summary>
    ''' Builds and publishes the four nutrient maps for a grid plan without recommendations. It
    ''' makes sure the field boundary is local, writes the boundary XML and the sample XML for P, K,
    ''' Mg and pH, then uploads each map. UploadMap loads output_&lt;nutrient&gt;.xml from
    ''' DataFolder, so all builds come before the uploads. Finally it adds one summary record per
    ''' nutrient and opens frmPKReportOnly with the four map images.
    ''' </summary>
    Private Sub ProcessGridSamples()
        Dim PFileName As String
        Dim KFileName As String
        Dim MgFileName As String
        Dim pHFileName As String

        Dim SampleJobIndex As Long


        BoundaryHelper.CheckForLocalBoundary(selectedField.Guid)

        CustomerData.BuildXmlFileForBoundary(SelectedCustomerIndex, SelectedFarmIndex, SelectedFieldIndex)
        CustomerData.BuildXmlFileForSamples(SelectedCustomerIndex, SelectedFarmIndex, SelectedFieldIndex, "P")
        CustomerData.BuildXmlFileForSamples(SelectedCustomerIndex, SelectedFarmIndex, SelectedFieldIndex, "K")
        CustomerData.BuildXmlFileForSamples(SelectedCustomerIndex, SelectedFarmIndex, SelectedFieldIndex, "Mg")
        CustomerData.BuildXmlFileForSamples(SelectedCustomerIndex, SelectedFarmIndex, SelectedFieldIndex, "pH")

        PFileName = UploadMap("P")
        KFileName = UploadMap("K")
        MgFileName = UploadMap("Mg")
        pHFileName = UploadMap("pH")

        ' SampleJobIndex receives the plan's JobId, not a list position, and it keys every summary
        ' record below.
        SampleJobIndex = CustomerData.SamplePlans(SelectedSampleJobIndex).JobId

        ' Maps-only records carry the contour file name and the nutrient's min, max and average.
        ' The four VRT names, the product name and the four totals are passed as empty strings or
        ' zero on this path.
        BBCoreWSHelper.AddPKMgSummaryRecord(SampleJobIndex, PFileName, "", "", "", "", CustomerData.CalcAreaOfCurrentBoundary, CustomerData.SamplePlans(SelectedSampleJobIndex).JobDate, "", CustomerData.CalcMinPSampleValue, CustomerData.CalcMaxPSampleValue, CustomerData.CalcAveragePSampleValue, 0, 0, 0, 0, "", "P")
        BBCoreWSHelper.AddPKMgSummaryRecord(SampleJobIndex, KFileName, "", "", "", "", CustomerData.CalcAreaOfCurrentBoundary, CustomerData.SamplePlans(SelectedSampleJobIndex).JobDate, "", CustomerData.CalcMinKSampleValue, CustomerData.CalcMaxKSampleValue, CustomerData.CalcAverageKSampleValue, 0, 0, 0, 0, "", "K")
        BBCoreWSHelper.AddPKMgSummaryRecord(SampleJobIndex, MgFileName, "", "", "", "", CustomerData.CalcAreaOfCurrentBoundary, CustomerData.SamplePlans(SelectedSampleJobIndex).JobDate, "", CustomerData.CalcMinMgSampleValue, CustomerData.CalcMaxMgSampleValue, CustomerData.CalcAverageMgSampleValue, 0, 0, 0, 0, "", "Mg")
        ' The pH record uses a fixed target of 6.5 here, whereas the recommendation paths pass the
        ' chosen lime product's TargetPh.
        BBCoreWSHelper.AddPHSummaryRecord(SampleJobIndex, pHFileName, "", CustomerData.CalcAreaOfCurrentBoundary, CustomerData.SamplePlans(SelectedSampleJobIndex).JobDate, "", 6.5, CustomerData.CalcMinpHSampleValue, CustomerData.CalcMaxpHSampleValue, CustomerData.CalcAveragepHSampleValue, 0, "", 0)

        ' The report reads the PNG images in DataFolder that sit beside the output_<nutrient>.xml
        ' files, not the renamed copies in LocalStorage.
        frmPKReportOnly.PFilename = FileHelper.DataFolder + "output_p.png"
        frmPKReportOnly.KFilename = FileHelper.DataFolder + "output_k.png"
        frmPKReportOnly.MgFilename = FileHelper.DataFolder + "output_mg.png"
        frmPKReportOnly.pHFilename = FileHelper.DataFolder + "output_ph.png"

        frmPKReportOnly.CustomerName = CustomerData.Customers(SelectedCustomerIndex).CompanyName
        frmPKReportOnly.FarmName = CustomerData.Customers(SelectedCustomerIndex).Farms(SelectedFarmIndex).Name
        frmPKReportOnly.FieldName = CustomerData.Customers(SelectedCustomerIndex).Farms(SelectedFarmIndex).Fields(SelectedFieldIndex).Name
        ' Area rounded to three decimals. Example: 12.34567 becomes "12.346".
        frmPKReportOnly.FieldSize = Math.Round(CustomerData.CalcAreaOfCurrentBoundary, 3).ToString
        frmPKReportOnly.SamplePlanDate = CustomerData.SamplePlans(SelectedSampleJobIndex).JobDate.ToShortDateString
        ' Shown modally on the default form instance. Close and Dispose afterwards mean the next
        ' use gets a fresh instance that starts without the old property values.
        frmPKReportOnly.ShowDialog()
        frmPKReportOnly.Close()
        frmPKReportOnly.Dispose()

    End Sub


    ''' <summary>
    ''' Performs the same steps and records as ProcessGridSamples, but first fetches the plan's zone
    ''' map. The map's file name is looked up by the plan's ZoneMapJobGuid and downloaded if it is
    ''' not already held locally.
    ''' </summary>
    Private Sub ProcessZoneSamples()
        Dim PFileName As String
        Dim KFileName As String
        Dim MgFileName As String
        Dim pHFileName As String

        Dim SampleJobIndex As Long

        Dim filename As String

        filename = BBCoreWSHelper.GetFilenameForJobByGUID(CustomerData.SamplePlans(SelectedSampleJobIndex).ZoneMapJobGuid)
        ' The download runs before the boundary and sample XML are built, so the zone map file is
        ' local when those builds run.
        WebSync.CheckLocalFileAndDownload(filename, False)

        BoundaryHelper.CheckForLocalBoundary(selectedField.Guid)

        CustomerData.BuildXmlFileForBoundary(SelectedCustomerIndex, SelectedFarmIndex, SelectedFieldIndex)
        CustomerData.BuildXmlFileForSamples(SelectedCustomerIndex, SelectedFarmIndex, SelectedFieldIndex, "P")
        CustomerData.BuildXmlFileForSamples(SelectedCustomerIndex, SelectedFarmIndex, SelectedFieldIndex, "K")
        CustomerData.BuildXmlFileForSamples(SelectedCustomerIndex, SelectedFarmIndex, SelectedFieldIndex, "Mg")
        CustomerData.BuildXmlFileForSamples(SelectedCustomerIndex, SelectedFarmIndex, SelectedFieldIndex, "pH")

        PFileName = UploadMap("P")
        KFileName = UploadMap("K")
        MgFileName = UploadMap("Mg")
        pHFileName = UploadMap("pH")

        SampleJobIndex = CustomerData.SamplePlans(SelectedSampleJobIndex).JobId

        ' Uses the same four records as the grid maps-only path, with empty VRT fields, zero
        ' totals and pH target 6.5.
        BBCoreWSHelper.AddPKMgSummaryRecord(SampleJobIndex, PFileName, "", "", "", "", CustomerData.CalcAreaOfCurrentBoundary, CustomerData.SamplePlans(SelectedSampleJobIndex).JobDate, "", CustomerData.CalcMinPSampleValue, CustomerData.CalcMaxPSampleValue, CustomerData.CalcAveragePSampleValue, 0, 0, 0, 0, "", "P")
        BBCoreWSHelper.AddPKMgSummaryRecord(SampleJobIndex, KFileName, "", "", "", "", CustomerData.CalcAreaOfCurrentBoundary, CustomerData.SamplePlans(SelectedSampleJobIndex).JobDate, "", CustomerData.CalcMinKSampleValue, CustomerData.CalcMaxKSampleValue, CustomerData.CalcAverageKSampleValue, 0, 0, 0, 0, "", "K")
        BBCoreWSHelper.AddPKMgSummaryRecord(SampleJobIndex, MgFileName, "", "", "", "", CustomerData.CalcAreaOfCurrentBoundary, CustomerData.SamplePlans(SelectedSampleJobIndex).JobDate, "", CustomerData.CalcMinMgSampleValue, CustomerData.CalcMaxMgSampleValue, CustomerData.CalcAverageMgSampleValue, 0, 0, 0, 0, "", "Mg")
        BBCoreWSHelper.AddPHSummaryRecord(SampleJobIndex, pHFileName, "", CustomerData.CalcAreaOfCurrentBoundary, CustomerData.SamplePlans(SelectedSampleJobIndex).JobDate, "", 6.5, CustomerData.CalcMinpHSampleValue, CustomerData.CalcMaxpHSampleValue, CustomerData.CalcAveragepHSampleValue, 0, "", 0)

        frmPKReportOnly.PFilename = FileHelper.DataFolder + "output_p.png"
        frmPKReportOnly.KFilename = FileHelper.DataFolder + "output_k.png"
        frmPKReportOnly.MgFilename = FileHelper.DataFolder + "output_mg.png"
        frmPKReportOnly.pHFilename = FileHelper.DataFolder + "output_ph.png"

        frmPKReportOnly.CustomerName = CustomerData.Customers(SelectedCustomerIndex).CompanyName
        frmPKReportOnly.FarmName = CustomerData.Customers(SelectedCustomerIndex).Farms(SelectedFarmIndex).Name
        frmPKReportOnly.FieldName = CustomerData.Customers(SelectedCustomerIndex).Farms(SelectedFarmIndex).Fields(SelectedFieldIndex).Name
        frmPKReportOnly.FieldSize = Math.Round(CustomerData.CalcAreaOfCurrentBoundary, 3).ToString
        frmPKReportOnly.SamplePlanDate = CustomerData.SamplePlans(SelectedSampleJobIndex).JobDate.ToShortDateString
        frmPKReportOnly.ShowDialog()
        frmPKReportOnly.Close()
        frmPKReportOnly.Dispose()

    End Sub
    ''' <summary>
    ''' Builds the four nutrient maps plus recommendation output for a zone plan, driven by the
    ''' choices left on frmBuildRecommendation. The ProcessYear flags pick which of four years get
    ''' P, K and Mg variable-rate uploads; lime always gets two years. A frmStatus window tracks
    ''' progress throughout. Then four summary records are added and frmPKReportFull is filled and
    ''' shown.
    ''' </summary>
    Private Sub ProcessZoneSamplesAndRecs()


        BoundaryHelper.CheckForLocalBoundary(selectedField.Guid)


        CustomerData.BuildXmlFileForBoundary(SelectedCustomerIndex, SelectedFarmIndex, SelectedFieldIndex)

        ' Progress sizing: the base count covers eight build and upload steps for the four
        ' nutrient maps plus four steps for the two lime years. Each selected year adds six steps,
        ' a build and an upload for each of P, K and Mg. Example: with years 1 and 3 selected, the
        ' count is 12 + 6 + 6 = 24.
        Dim totalSteps As Int16 = 12 ' built pKMaps, Uploaded pkmaps, added pkmaps to db, built phmaps, uploaded phmap, added phmap to db
        Dim progressCounter As Int16 = 0

        If frmBuildRecommendation.ProcessYear1 Then totalSteps += 6
        If frmBuildRecommendation.ProcessYear2 Then totalSteps += 6
        If frmBuildRecommendation.ProcessYear3 Then totalSteps += 6
        If frmBuildRecommendation.ProcessYear4 Then totalSteps += 6

        ' The bar is sized and set to the starting counter before Show. Show is modeless, so this
        ' method keeps running and updates the window as it goes.
        frmStatus.SetProgressBarCount(totalSteps)
        frmStatus.SetProgressValue(progressCounter)
        frmStatus.Show()

        ' code here to download job from 3D DB.
        WebSync.CheckLocalFileAndDownload(BBCoreWSHelper.GetFilenameForJobByGUID(CustomerData.SamplePlans(SelectedSampleJobIndex).ZoneMapJobGuid), False)

        ' Each step sets its status text, does the work, then passes the counter through
        ' SetProgressValue and keeps whatever that returns as the next value.
        frmStatus.UpdateProgressText("Building P Map")
        ' Here build and upload alternate for each nutrient, unlike the maps-only paths, which
        ' build all four before uploading any.
        CustomerData.BuildXmlFileForSamples(SelectedCustomerIndex, SelectedFarmIndex, SelectedFieldIndex, "P")

        progressCounter = frmStatus.SetProgressValue(progressCounter)

        frmStatus.UpdateProgressText("Uploading P Map")
        Dim pFilename1 As String = UploadMap("P")

        progressCounter = frmStatus.SetProgressValue(progressCounter)

        frmStatus.UpdateProgressText("Building K Map")
        CustomerData.BuildXmlFileForSamples(SelectedCustomerIndex, SelectedFarmIndex, SelectedFieldIndex, "K")

        progressCounter = frmStatus.SetProgressValue(progressCounter)

        frmStatus.UpdateProgressText("Uploading K Map")
        Dim kFilename1 As String = UploadMap("K")

        progressCounter = frmStatus.SetProgressValue(progressCounter)

        frmStatus.UpdateProgressText("Building Mg Map")
        CustomerData.BuildXmlFileForSamples(SelectedCustomerIndex, SelectedFarmIndex, SelectedFieldIndex, "Mg")

        progressCounter = frmStatus.SetProgressValue(progressCounter)

        frmStatus.UpdateProgressText("Uploading Mg Map")
        Dim MgFilename1 As String = UploadMap("Mg")

        progressCounter = frmStatus.SetProgressValue(progressCounter)

        frmStatus.UpdateProgressText("Building pH Map")
        CustomerData.BuildXmlFileForSamples(SelectedCustomerIndex, SelectedFarmIndex, SelectedFieldIndex, "pH")

        progressCounter = frmStatus.SetProgressValue(progressCounter)

        frmStatus.UpdateProgressText("Uploading pH Map")
        Dim pHFilename1 As String = UploadMap("pH")

        progressCounter = frmStatus.SetProgressValue(progressCounter)

        ' For any year not selected, the VRT names keep these initial values and go into the
        ' summary records as they are.
        Dim pVRTFilename1 As String = ""
        Dim pVRTFilename2 As String = ""
        Dim pVRTFilename3 As String = ""
        Dim pVRTFilename4 As String = ""

        Dim KVRTFilename1 As String = ""
        Dim KVRTFilename2 As String = ""
        Dim KVRTFilename3 As String = ""
        Dim KVRTFilename4 As String = ""

        Dim MgVRTFilename1 As String = ""
        Dim MgVRTFilename2 As String = ""
        Dim MgVRTFilename3 As String = ""
        Dim MgVRTFilename4 As String = ""

        Dim Fertcost1Filename As String = ""
        Dim Fertcost2Filename As String = ""
        Dim Fertcost3Filename As String = ""

        ' Product totals per nutrient and year go to the summary records and to the report with
        ' the values they hold at that point.
        Dim cPTotalProduct1 As Single = 0
        Dim cPTotalProduct2 As Single = 0
        Dim cPTotalProduct3 As Single = 0
        Dim cPTotalProduct4 As Single = 0

        Dim cKTotalProduct1 As Single = 0
        Dim cKTotalProduct2 As Single = 0
        Dim cKTotalProduct3 As Single = 0
        Dim cKTotalProduct4 As Single = 0

        Dim cMgTotalProduct1 As Single = 0
        Dim cMgTotalProduct2 As Single = 0
        Dim cMgTotalProduct3 As Single = 0
        Dim cMgTotalProduct4 As Single = 0

        ' Each selected year runs a build and upload pair for P, K and Mg, six progress steps in
        ' all, matching the six added to totalSteps. The Fertcost1, 2 and 3 file names go with the
        ' P, K and Mg products in that order.
        If frmBuildRecommendation.ProcessYear1 Then

            frmStatus.UpdateProgressText("Building P1 VRT Map")
            'Year 1
            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Uploading P1 VRT Map")
            ' The product name is found by id through FindProductIndexbyId and used in both the
            ' job label and the tag. Example: product ProdA gives the tag "ProdA-yr1".
            pVRTFilename1 = UploadVRTMap(Fertcost1Filename, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedPProductId)).Name, "yr1")

            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Building K1 VRT Map")

            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Uploading K1 VRT Map")
            KVRTFilename1 = UploadVRTMap(Fertcost2Filename, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedKProductId)).Name, "yr1")

            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Building Mg1 VRT Map")

            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Uploading Mg1 VRT Map")
            MgVRTFilename1 = UploadVRTMap(Fertcost3Filename, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedMgProductId)).Name, "yr1")

            progressCounter = frmStatus.SetProgressValue(progressCounter)
        End If

        If frmBuildRecommendation.ProcessYear2 Then

            frmStatus.UpdateProgressText("Building P2 VRT Map")
            'Year 2
            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Uploading P2 VRT Map")
            ' Same pattern with postfix yr2, so year 2 uploads get names distinct from year 1's.
            pVRTFilename2 = UploadVRTMap(Fertcost1Filename, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedPProductId)).Name, "yr2")

            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Building K2 VRT Map")

            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Uploading K2 VRT Map")
            KVRTFilename2 = UploadVRTMap(Fertcost2Filename, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedKProductId)).Name, "yr2")

            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Building Mg2 VRT Map")

            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Uploading Mg2 VRT Map")
            MgVRTFilename2 = UploadVRTMap(Fertcost3Filename, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedMgProductId)).Name, "yr2")

            progressCounter = frmStatus.SetProgressValue(progressCounter)
        End If

        If frmBuildRecommendation.ProcessYear3 Then

            frmStatus.UpdateProgressText("Building P3 VRT Map")
            'Year 3
            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Uploading P3 VRT Map")
            ' Postfix yr3 keeps year 3's upload names apart from the other years.
            pVRTFilename3 = UploadVRTMap(Fertcost1Filename, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedPProductId)).Name, "yr3")

            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Building K3 VRT Map")

            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Uploading K3 VRT Map")
            KVRTFilename3 = UploadVRTMap(Fertcost2Filename, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedKProductId)).Name, "yr3")

            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Building Mg3 VRT Map")

            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Uploading Mg3 VRT Map")
            MgVRTFilename3 = UploadVRTMap(Fertcost3Filename, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedMgProductId)).Name, "yr3")

            progressCounter = frmStatus.SetProgressValue(progressCounter)
        End If

        If frmBuildRecommendation.ProcessYear4 Then

            frmStatus.UpdateProgressText("Building P4 VRT Map")
            'Year 4
            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Uploading P4 VRT Map")
            ' Postfix yr4 completes the four-year set; unselected years leave their names at the
            ' initial value.
            pVRTFilename4 = UploadVRTMap(Fertcost1Filename, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedPProductId)).Name, "yr4")

            progressCounter = frmStatus.SetProgressValue(progressCounter)


            frmStatus.UpdateProgressText("Building K4 VRT Map")

            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Uploading K4 VRT Map")
            KVRTFilename4 = UploadVRTMap(Fertcost2Filename, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedKProductId)).Name, "yr4")

            progressCounter = frmStatus.SetProgressValue(progressCounter)


            frmStatus.UpdateProgressText("Building Mg4 VRT Map")

            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Uploading Mg4 VRT Map")
            MgVRTFilename4 = UploadVRTMap(Fertcost3Filename, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedMgProductId)).Name, "yr4")

            progressCounter = frmStatus.SetProgressValue(progressCounter)
        End If

        '''Lime

        Dim pHtotalProduct1 As Single = 0
        Dim pHtotalProduct2 As Single = 0

        Dim pHVRTFilename1 As String = ""
        Dim pHVRTFilename2 As String = ""
        Dim LimeFilename As String = ""

        ' Looked up once here and used below for the lime product's Name and TargetPh in the pH
        ' summary record.
        SelectedLimeProductIndex = LimeProducts.FindIndexFromId(frmBuildRecommendation.SelectedLimeProductId)

        frmStatus.UpdateProgressText("Building pH1 VRT Map")
        progressCounter = frmStatus.SetProgressValue(progressCounter)

        frmStatus.UpdateProgressText("Uploading pH1 VRT Map")
        ' Lime uploads are not gated by the ProcessYear flags. Both lime years always run and use
        ' four of the twelve base steps.
        pHVRTFilename1 = UploadVRTMap(LimeFilename, "Lime", "yr1")

        progressCounter = frmStatus.SetProgressValue(progressCounter)

        frmStatus.UpdateProgressText("Building pH2 VRT Map")
        progressCounter = frmStatus.SetProgressValue(progressCounter)

        frmStatus.UpdateProgressText("Uploading pH2 VRT Map")
        pHVRTFilename2 = UploadVRTMap(LimeFilename, "Lime", "yr2")

        progressCounter = frmStatus.SetProgressValue(progressCounter)

        Dim sampleJobIndex As Long
        ' The plan's JobId keys all four summary records.
        sampleJobIndex = CustomerData.SamplePlans(SelectedSampleJobIndex).JobId

        ' Each nutrient record gets the contour name, the four yearly VRT names in order, the
        ' area, the plan date, the product name, the nutrient's min, max and average, and the four
        ' totals.
        BBCoreWSHelper.AddPKMgSummaryRecord(sampleJobIndex, pFilename1, pVRTFilename1, pVRTFilename2, pVRTFilename3, pVRTFilename4, CustomerData.CalcAreaOfCurrentBoundary, CustomerData.SamplePlans(SelectedSampleJobIndex).JobDate, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedPProductId)).Name, CustomerData.CalcMinPSampleValue, CustomerData.CalcMaxPSampleValue, CustomerData.CalcAveragePSampleValue, cPTotalProduct1, cPTotalProduct2, cPTotalProduct3, cPTotalProduct4, "", "P")
        BBCoreWSHelper.AddPKMgSummaryRecord(sampleJobIndex, kFilename1, KVRTFilename1, KVRTFilename2, KVRTFilename3, KVRTFilename4, CustomerData.CalcAreaOfCurrentBoundary, CustomerData.SamplePlans(SelectedSampleJobIndex).JobDate, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedKProductId)).Name, CustomerData.CalcMinKSampleValue, CustomerData.CalcMaxKSampleValue, CustomerData.CalcAverageKSampleValue, cKTotalProduct1, cKTotalProduct2, cKTotalProduct3, cKTotalProduct4, "", "K")
        BBCoreWSHelper.AddPKMgSummaryRecord(sampleJobIndex, MgFilename1, MgVRTFilename1, MgVRTFilename2, MgVRTFilename3, MgVRTFilename4, CustomerData.CalcAreaOfCurrentBoundary, CustomerData.SamplePlans(SelectedSampleJobIndex).JobDate, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedMgProductId)).Name, CustomerData.CalcMinMgSampleValue, CustomerData.CalcMaxMgSampleValue, CustomerData.CalcAverageMgSampleValue, cMgTotalProduct1, cMgTotalProduct2, cMgTotalProduct3, cMgTotalProduct4, "", "Mg")
        ' The pH record takes the yr1 lime name as its third argument and the yr2 name and total
        ' at the end, with the lime product's TargetPh in place of the maps-only 6.5.
        BBCoreWSHelper.AddPHSummaryRecord(sampleJobIndex, pHFilename1, pHVRTFilename1, CustomerData.CalcAreaOfCurrentBoundary, CustomerData.SamplePlans(SelectedSampleJobIndex).JobDate, LimeProducts.LimeProductList(SelectedLimeProductIndex).Name, LimeProducts.LimeProductList(SelectedLimeProductIndex).TargetPh, CustomerData.CalcMinpHSampleValue, CustomerData.CalcMaxpHSampleValue, CustomerData.CalcAveragepHSampleValue, pHtotalProduct1, pHVRTFilename2, pHtotalProduct2)

        ' FindProductNameById supplies the names used for the report and its image paths, while
        ' the summary records read names through FertProductList.
        Dim PProduct As String = FertProducts.FindProductNameById(frmBuildRecommendation.SelectedPProductId)
        Dim KProduct As String = FertProducts.FindProductNameById(frmBuildRecommendation.SelectedKProductId)
        Dim MgProduct As String = FertProducts.FindProductNameById(frmBuildRecommendation.SelectedMgProductId)

        ' Crop, yield, manure and rate for each of the four years are copied from the
        ' recommendation dialog so the report can show these inputs beside the maps.
        frmPKReportFull.Crop1 = Crops.GetCropNameFromIdIndexById(frmBuildRecommendation.SelectedCropId1)
        frmPKReportFull.Crop2 = Crops.GetCropNameFromIdIndexById(frmBuildRecommendation.SelectedCropId2)
        frmPKReportFull.Crop3 = Crops.GetCropNameFromIdIndexById(frmBuildRecommendation.SelectedCropId3)
        frmPKReportFull.Crop4 = Crops.GetCropNameFromIdIndexById(frmBuildRecommendation.SelectedCropId4)

        frmPKReportFull.Yield1 = frmBuildRecommendation.SelectedCropYield1
        frmPKReportFull.Yield2 = frmBuildRecommendation.SelectedCropYield2
        frmPKReportFull.Yield3 = frmBuildRecommendation.SelectedCropYield3
        frmPKReportFull.Yield4 = frmBuildRecommendation.SelectedCropYield4

        frmPKReportFull.Manure1 = OrganicProducts.GetOrganicProductNameById(frmBuildRecommendation.SelectedOrganicId1)
        frmPKReportFull.Manure2 = OrganicProducts.GetOrganicProductNameById(frmBuildRecommendation.SelectedOrganicId2)
        frmPKReportFull.Manure3 = OrganicProducts.GetOrganicProductNameById(frmBuildRecommendation.SelectedOrganicId3)
        frmPKReportFull.Manure4 = OrganicProducts.GetOrganicProductNameById(frmBuildRecommendation.SelectedOrganicId4)


        frmPKReportFull.Rate1 = frmBuildRecommendation.SelectedRate1
        frmPKReportFull.Rate2 = frmBuildRecommendation.SelectedRate2
        frmPKReportFull.Rate3 = frmBuildRecommendation.SelectedRate3
        frmPKReportFull.Rate4 = frmBuildRecommendation.SelectedRate4

        frmPKReportFull.PProduct = PProduct
        frmPKReportFull.KProduct = KProduct
        frmPKReportFull.MgProduct = MgProduct

        frmPKReportFull.TotalProductPVRT1 = cPTotalProduct1
        frmPKReportFull.TotalProductPVRT2 = cPTotalProduct2
        frmPKReportFull.TotalProductPVRT3 = cPTotalProduct3
        frmPKReportFull.TotalProductPVRT4 = cPTotalProduct4

        frmPKReportFull.TotalProductKVRT1 = cKTotalProduct1
        frmPKReportFull.TotalProductKVRT2 = cKTotalProduct2
        frmPKReportFull.TotalProductKVRT3 = cKTotalProduct3
        frmPKReportFull.TotalProductKVRT4 = cKTotalProduct4

        frmPKReportFull.TotalProductMgVRT1 = cMgTotalProduct1
        frmPKReportFull.TotalProductMgVRT2 = cMgTotalProduct2
        frmPKReportFull.TotalProductMgVRT3 = cMgTotalProduct3
        frmPKReportFull.TotalProductMgVRT4 = cMgTotalProduct4

        frmPKReportFull.TotalProductpHVRT1 = pHtotalProduct1
        frmPKReportFull.TotalProductpHVRT2 = pHtotalProduct2

        ' The year flags are passed along, and all four image names per nutrient below are set
        ' whether or not that year was processed.
        frmPKReportFull.ProcessYear1 = frmBuildRecommendation.ProcessYear1
        frmPKReportFull.ProcessYear2 = frmBuildRecommendation.ProcessYear2
        frmPKReportFull.ProcessYear3 = frmBuildRecommendation.ProcessYear3
        frmPKReportFull.ProcessYear4 = frmBuildRecommendation.ProcessYear4

        ' Image names join the nutrient, the product name and the year with no separator before
        ' the year. Example: product ProdA gives output_p-ProdAyr1.png in DataFolder.
        frmPKReportFull.PVRT1Filename = FileHelper.DataFolder + "output_p-" + PProduct + "yr1" + ".png"
        frmPKReportFull.PVRT2Filename = FileHelper.DataFolder + "output_p-" + PProduct + "yr2" + ".png"
        frmPKReportFull.PVRT3Filename = FileHelper.DataFolder + "output_p-" + PProduct + "yr3" + ".png"
        frmPKReportFull.PVRT4Filename = FileHelper.DataFolder + "output_p-" + PProduct + "yr4" + ".png"
        frmPKReportFull.KVRT1Filename = FileHelper.DataFolder + "output_k-" + KProduct + "yr1" + ".png"
        frmPKReportFull.KVRT2Filename = FileHelper.DataFolder + "output_k-" + KProduct + "yr2" + ".png"
        frmPKReportFull.KVRT3Filename = FileHelper.DataFolder + "output_k-" + KProduct + "yr3" + ".png"
        frmPKReportFull.KVRT4Filename = FileHelper.DataFolder + "output_k-" + KProduct + "yr4" + ".png"
        frmPKReportFull.MgVRT1Filename = FileHelper.DataFolder + "output_mg-" + MgProduct + "yr1" + ".png"
        frmPKReportFull.MgVRT2Filename = FileHelper.DataFolder + "output_mg-" + MgProduct + "yr2" + ".png"
        frmPKReportFull.MgVRT3Filename = FileHelper.DataFolder + "output_mg-" + MgProduct + "yr3" + ".png"
        frmPKReportFull.MgVRT4Filename = FileHelper.DataFolder + "output_mg-" + MgProduct + "yr4" + ".png"
        ' Lime images use the fixed word lime, giving output_ph-limeyr1.png and
        ' output_ph-limeyr2.png.
        frmPKReportFull.pHVRT1Filename = FileHelper.DataFolder + "output_ph-" + "lime" + "yr1" + ".png"
        frmPKReportFull.pHVRT2Filename = FileHelper.DataFolder + "output_ph-" + "lime" + "yr2" + ".png"

        frmPKReportFull.PFilename = FileHelper.DataFolder + "output_p.png"
        frmPKReportFull.KFilename = FileHelper.DataFolder + "output_k.png"
        frmPKReportFull.MgFilename = FileHelper.DataFolder + "output_mg.png"
        frmPKReportFull.pHFilename = FileHelper.DataFolder + "output_ph.png"

        frmPKReportFull.CustomerName = CustomerData.Customers(SelectedCustomerIndex).CompanyName
        frmPKReportFull.FarmName = CustomerData.Customers(SelectedCustomerIndex).Farms(SelectedFarmIndex).Name
        frmPKReportFull.FieldName = CustomerData.Customers(SelectedCustomerIndex).Farms(SelectedFarmIndex).Fields(SelectedFieldIndex).Name
        frmPKReportFull.FieldSize = Math.Round(CustomerData.CalcAreaOfCurrentBoundary, 3).ToString
        frmPKReportFull.SamplePlanDate = CustomerData.SamplePlans(SelectedSampleJobIndex).JobDate.ToShortDateString
        ' The status window stays open until the report is closed; then both forms are closed and
        ' disposed.
        frmPKReportFull.ShowDialog()
        frmPKReportFull.Close()
        frmPKReportFull.Dispose()
        frmStatus.Close()
        frmStatus.Dispose()
    End Sub

    ''' <summary>
    ''' Recommendation path for a grid plan. It follows the same sequence, step counts and records
    ''' as ProcessZoneSamplesAndRecs, except that there is no zone map download and the status
    ''' window is shown before the boundary is checked.
    ''' </summary>
    Private Sub ProcessGridSamplesAndRecs()
        ' Same sizing as the zone path: 12 base steps plus 6 for each selected year.
        Dim totalSteps As Int16 = 12 ' built pKMaps, Uploaded pkmaps, added pkmaps to db, built phmaps, uploaded phmap, added phmap to db
        Dim progressCounter As Int16 = 0

        If frmBuildRecommendation.ProcessYear1 Then totalSteps += 6
        If frmBuildRecommendation.ProcessYear2 Then totalSteps += 6
        If frmBuildRecommendation.ProcessYear3 Then totalSteps += 6
        If frmBuildRecommendation.ProcessYear4 Then totalSteps += 6

        frmStatus.SetProgressBarCount(totalSteps)
        frmStatus.SetProgressValue(progressCounter)
        frmStatus.Show()


        BoundaryHelper.CheckForLocalBoundary(selectedField.Guid)

        CustomerData.BuildXmlFileForBoundary(SelectedCustomerIndex, SelectedFarmIndex, SelectedFieldIndex)

        frmStatus.UpdateProgressText("Building P Map")

        ' Each nutrient is built and then uploaded before the next one starts, with one progress
        ' step after each.
        CustomerData.BuildXmlFileForSamples(SelectedCustomerIndex, SelectedFarmIndex, SelectedFieldIndex, "P")
        progressCounter = frmStatus.SetProgressValue(progressCounter)
        frmStatus.UpdateProgressText("Uploading P Map")
        Dim pFilename1 As String = UploadMap("P")
        progressCounter = frmStatus.SetProgressValue(progressCounter)

        frmStatus.UpdateProgressText("Building K Map")
        CustomerData.BuildXmlFileForSamples(SelectedCustomerIndex, SelectedFarmIndex, SelectedFieldIndex, "K")
        progressCounter = frmStatus.SetProgressValue(progressCounter)
        frmStatus.UpdateProgressText("Uploading K Map")
        Dim kFilename1 As String = UploadMap("K")
        progressCounter = frmStatus.SetProgressValue(progressCounter)
        frmStatus.UpdateProgressText("Building Mg Map")
        CustomerData.BuildXmlFileForSamples(SelectedCustomerIndex, SelectedFarmIndex, SelectedFieldIndex, "Mg")
        progressCounter = frmStatus.SetProgressValue(progressCounter)
        frmStatus.UpdateProgressText("Uploading Mg Map")
        Dim MgFilename1 As String = UploadMap("Mg")
        progressCounter = frmStatus.SetProgressValue(progressCounter)
        frmStatus.UpdateProgressText("Building pH Map")
        CustomerData.BuildXmlFileForSamples(SelectedCustomerIndex, SelectedFarmIndex, SelectedFieldIndex, "pH")
        progressCounter = frmStatus.SetProgressValue(progressCounter)
        frmStatus.UpdateProgressText("Uploading pH Map")
        Dim pHFilename1 As String = UploadMap("pH")
        progressCounter = frmStatus.SetProgressValue(progressCounter)

        Dim pVRTFilename1 As String = ""
        Dim pVRTFilename2 As String = ""
        Dim pVRTFilename3 As String = ""
        Dim pVRTFilename4 As String = ""

        Dim KVRTFilename1 As String = ""
        Dim KVRTFilename2 As String = ""
        Dim KVRTFilename3 As String = ""
        Dim KVRTFilename4 As String = ""

        Dim MgVRTFilename1 As String = ""
        Dim MgVRTFilename2 As String = ""
        Dim MgVRTFilename3 As String = ""
        Dim MgVRTFilename4 As String = ""

        Dim Fertcost1Filename As String = ""
        Dim Fertcost2Filename As String = ""
        Dim Fertcost3Filename As String = ""

        Dim cPTotalProduct1 As Single = 0
        Dim cPTotalProduct2 As Single = 0
        Dim cPTotalProduct3 As Single = 0
        Dim cPTotalProduct4 As Single = 0

        Dim cKTotalProduct1 As Single = 0
        Dim cKTotalProduct2 As Single = 0
        Dim cKTotalProduct3 As Single = 0
        Dim cKTotalProduct4 As Single = 0

        Dim cMgTotalProduct1 As Single = 0
        Dim cMgTotalProduct2 As Single = 0
        Dim cMgTotalProduct3 As Single = 0
        Dim cMgTotalProduct4 As Single = 0

        ' Year blocks mirror the zone path: three uploads per selected year, each preceded by a
        ' progress step for its build.
        If frmBuildRecommendation.ProcessYear1 Then

            'Year 1
            frmStatus.UpdateProgressText("Building P1 VRT Map")

            progressCounter = frmStatus.SetProgressValue(progressCounter)


            frmStatus.UpdateProgressText("Uploading P1 VRT Map")
            pVRTFilename1 = UploadVRTMap(Fertcost1Filename, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedPProductId)).Name, "yr1")
            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Building K1 VRT Map")

            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Uploading K1 VRT Map")
            KVRTFilename1 = UploadVRTMap(Fertcost2Filename, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedKProductId)).Name, "yr1")
            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Building Mg1 VRT Map")

            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Uploading Mg1 VRT Map")
            MgVRTFilename1 = UploadVRTMap(Fertcost3Filename, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedMgProductId)).Name, "yr1")

            progressCounter = frmStatus.SetProgressValue(progressCounter)
        End If

        If frmBuildRecommendation.ProcessYear2 Then
            'Year 2
            frmStatus.UpdateProgressText("Building P2 VRT Map")

            progressCounter = frmStatus.SetProgressValue(progressCounter)
            frmStatus.UpdateProgressText("Uploading P2 VRT Map")
            pVRTFilename2 = UploadVRTMap(Fertcost1Filename, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedPProductId)).Name, "yr2")
            progressCounter = frmStatus.SetProgressValue(progressCounter)
            frmStatus.UpdateProgressText("Building K2 VRT Map")

            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Uploading K2 VRT Map")
            KVRTFilename2 = UploadVRTMap(Fertcost2Filename, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedKProductId)).Name, "yr2")
            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Building Mg2 VRT Map")

            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Uploading Mg2 VRT Map")
            MgVRTFilename2 = UploadVRTMap(Fertcost3Filename, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedMgProductId)).Name, "yr2")
            progressCounter = frmStatus.SetProgressValue(progressCounter)
        End If

        If frmBuildRecommendation.ProcessYear3 Then
            'Year 3
            frmStatus.UpdateProgressText("Building P3 VRT Map")

            progressCounter = frmStatus.SetProgressValue(progressCounter)
            frmStatus.UpdateProgressText("Uploading P3 VRT Map")
            pVRTFilename3 = UploadVRTMap(Fertcost1Filename, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedPProductId)).Name, "yr3")
            progressCounter = frmStatus.SetProgressValue(progressCounter)
            frmStatus.UpdateProgressText("Building K3 VRT Map")

            progressCounter = frmStatus.SetProgressValue(progressCounter)
            frmStatus.UpdateProgressText("Uploading K3 VRT Map")
            KVRTFilename3 = UploadVRTMap(Fertcost2Filename, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedKProductId)).Name, "yr3")
            progressCounter = frmStatus.SetProgressValue(progressCounter)
            frmStatus.UpdateProgressText("Building Mg3 VRT Map")


            progressCounter = frmStatus.SetProgressValue(progressCounter)
            frmStatus.UpdateProgressText("Uploading Mg3 VRT Map")
            MgVRTFilename3 = UploadVRTMap(Fertcost3Filename, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedMgProductId)).Name, "yr3")
            progressCounter = frmStatus.SetProgressValue(progressCounter)
        End If

        If frmBuildRecommendation.ProcessYear4 Then

            'Year 4
            frmStatus.UpdateProgressText("Building P4 VRT Map")

            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Uploading P4 VRT Map")
            pVRTFilename4 = UploadVRTMap(Fertcost1Filename, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedPProductId)).Name, "yr4")

            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Building K4 VRT Map")

            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Uploading K4 VRT Map")
            KVRTFilename4 = UploadVRTMap(Fertcost2Filename, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedKProductId)).Name, "yr4")

            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Building Mg4 VRT Map")

            progressCounter = frmStatus.SetProgressValue(progressCounter)

            frmStatus.UpdateProgressText("Uploading Mg4 VRT Map")
            MgVRTFilename4 = UploadVRTMap(Fertcost3Filename, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedMgProductId)).Name, "yr4")

            progressCounter = frmStatus.SetProgressValue(progressCounter)

        End If

        Dim pHtotalProduct1 As Single = 0
        Dim pHtotalProduct2 As Single = 0

        Dim pHVRTFilename1 As String = ""
        Dim pHVRTFilename2 As String = ""
        Dim LimeFilename As String = ""

        ' Resolved just before the lime uploads, then used for the pH summary record's product
        ' name and target pH.
        SelectedLimeProductIndex = LimeProducts.FindIndexFromId(frmBuildRecommendation.SelectedLimeProductId)

        'Year 1
        frmStatus.UpdateProgressText("Building pH1 VRT Map")

        progressCounter = frmStatus.SetProgressValue(progressCounter)

        frmStatus.UpdateProgressText("Uploading pH1 VRT Map")
        ' Both lime years run unconditionally, taking four of the twelve base progress steps.
        pHVRTFilename1 = UploadVRTMap(LimeFilename, "Lime", "yr1")

        progressCounter = frmStatus.SetProgressValue(progressCounter)

        'Year 2
        frmStatus.UpdateProgressText("Building pH2 VRT Map")

        progressCounter = frmStatus.SetProgressValue(progressCounter)

        frmStatus.UpdateProgressText("Uploading pH2 VRT Map")
        pHVRTFilename2 = UploadVRTMap(LimeFilename, "Lime", "yr2")

        progressCounter = frmStatus.SetProgressValue(progressCounter)


        Dim sampleJobIndex As Long
        ' JobId of the chosen plan, used as the key of all four summary records.
        sampleJobIndex = CustomerData.SamplePlans(SelectedSampleJobIndex).JobId

        ' Records are built in the same form as on the zone path, so the two methods must be
        ' changed together.
        BBCoreWSHelper.AddPKMgSummaryRecord(sampleJobIndex, pFilename1, pVRTFilename1, pVRTFilename2, pVRTFilename3, pVRTFilename4, CustomerData.CalcAreaOfCurrentBoundary, CustomerData.SamplePlans(SelectedSampleJobIndex).JobDate, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedPProductId)).Name, CustomerData.CalcMinPSampleValue, CustomerData.CalcMaxPSampleValue, CustomerData.CalcAveragePSampleValue, cPTotalProduct1, cPTotalProduct2, cPTotalProduct3, cPTotalProduct4, "", "P")
        BBCoreWSHelper.AddPKMgSummaryRecord(sampleJobIndex, kFilename1, KVRTFilename1, KVRTFilename2, KVRTFilename3, KVRTFilename4, CustomerData.CalcAreaOfCurrentBoundary, CustomerData.SamplePlans(SelectedSampleJobIndex).JobDate, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedKProductId)).Name, CustomerData.CalcMinKSampleValue, CustomerData.CalcMaxKSampleValue, CustomerData.CalcAverageKSampleValue, cKTotalProduct1, cKTotalProduct2, cKTotalProduct3, cKTotalProduct4, "", "K")
        BBCoreWSHelper.AddPKMgSummaryRecord(sampleJobIndex, MgFilename1, MgVRTFilename1, MgVRTFilename2, MgVRTFilename3, MgVRTFilename4, CustomerData.CalcAreaOfCurrentBoundary, CustomerData.SamplePlans(SelectedSampleJobIndex).JobDate, FertProducts.FertProductList(FertProducts.FindProductIndexbyId(frmBuildRecommendation.SelectedMgProductId)).Name, CustomerData.CalcMinMgSampleValue, CustomerData.CalcMaxMgSampleValue, CustomerData.CalcAverageMgSampleValue, cMgTotalProduct1, cMgTotalProduct2, cMgTotalProduct3, cMgTotalProduct4, "", "Mg")
        BBCoreWSHelper.AddPHSummaryRecord(sampleJobIndex, pHFilename1, pHVRTFilename1, CustomerData.CalcAreaOfCurrentBoundary, CustomerData.SamplePlans(SelectedSampleJobIndex).JobDate, LimeProducts.LimeProductList(SelectedLimeProductIndex).Name, LimeProducts.LimeProductList(SelectedLimeProductIndex).TargetPh, CustomerData.CalcMinpHSampleValue, CustomerData.CalcMaxpHSampleValue, CustomerData.CalcAveragepHSampleValue, pHtotalProduct1, pHVRTFilename2, pHtotalProduct2)

        Dim PProduct As String = FertProducts.FindProductNameById(frmBuildRecommendation.SelectedPProductId)
        Dim KProduct As String = FertProducts.FindProductNameById(frmBuildRecommendation.SelectedKProductId)
        Dim MgProduct As String = FertProducts.FindProductNameById(frmBuildRecommendation.SelectedMgProductId)

        frmPKReportFull.Crop1 = Crops.GetCropNameFromIdIndexById(frmBuildRecommendation.SelectedCropId1)
        frmPKReportFull.Crop2 = Crops.GetCropNameFromIdIndexById(frmBuildRecommendation.SelectedCropId2)
        frmPKReportFull.Crop3 = Crops.GetCropNameFromIdIndexById(frmBuildRecommendation.SelectedCropId3)
        frmPKReportFull.Crop4 = Crops.GetCropNameFromIdIndexById(frmBuildRecommendation.SelectedCropId4)

        frmPKReportFull.Yield1 = frmBuildRecommendation.SelectedCropYield1
        frmPKReportFull.Yield2 = frmBuildRecommendation.SelectedCropYield2
        frmPKReportFull.Yield3 = frmBuildRecommendation.SelectedCropYield3
        frmPKReportFull.Yield4 = frmBuildRecommendation.SelectedCropYield4

        frmPKReportFull.Manure1 = OrganicProducts.GetOrganicProductNameById(frmBuildRecommendation.SelectedOrganicId1)
        frmPKReportFull.Manure2 = OrganicProducts.GetOrganicProductNameById(frmBuildRecommendation.SelectedOrganicId2)
        frmPKReportFull.Manure3 = OrganicProducts.GetOrganicProductNameById(frmBuildRecommendation.SelectedOrganicId3)
        frmPKReportFull.Manure4 = OrganicProducts.GetOrganicProductNameById(frmBuildRecommendation.SelectedOrganicId4)


        frmPKReportFull.Rate1 = frmBuildRecommendation.SelectedRate1
        frmPKReportFull.Rate2 = frmBuildRecommendation.SelectedRate2
        frmPKReportFull.Rate3 = frmBuildRecommendation.SelectedRate3
        frmPKReportFull.Rate4 = frmBuildRecommendation.SelectedRate4

        frmPKReportFull.PProduct = PProduct
        frmPKReportFull.KProduct = KProduct
        frmPKReportFull.MgProduct = MgProduct

        frmPKReportFull.TotalProductPVRT1 = cPTotalProduct1
        frmPKReportFull.TotalProductPVRT2 = cPTotalProduct2
        frmPKReportFull.TotalProductPVRT3 = cPTotalProduct3
        frmPKReportFull.TotalProductPVRT4 = cPTotalProduct4

        frmPKReportFull.TotalProductKVRT1 = cKTotalProduct1
        frmPKReportFull.TotalProductKVRT2 = cKTotalProduct2
        frmPKReportFull.TotalProductKVRT3 = cKTotalProduct3
        frmPKReportFull.TotalProductKVRT4 = cKTotalProduct4

        frmPKReportFull.TotalProductMgVRT1 = cMgTotalProduct1
        frmPKReportFull.TotalProductMgVRT2 = cMgTotalProduct2
        frmPKReportFull.TotalProductMgVRT3 = cMgTotalProduct3
        frmPKReportFull.TotalProductMgVRT4 = cMgTotalProduct4

        frmPKReportFull.TotalProductpHVRT1 = pHtotalProduct1
        frmPKReportFull.TotalProductpHVRT2 = pHtotalProduct2

        frmPKReportFull.ProcessYear1 = frmBuildRecommendation.ProcessYear1
        frmPKReportFull.ProcessYear2 = frmBuildRecommendation.ProcessYear2
        frmPKReportFull.ProcessYear3 = frmBuildRecommendation.ProcessYear3
        frmPKReportFull.ProcessYear4 = frmBuildRecommendation.ProcessYear4

        frmPKReportFull.PVRT1Filename = FileHelper.DataFolder + "output_p-" + PProduct + "yr1" + ".png"
        frmPKReportFull.PVRT2Filename = FileHelper.DataFolder + "output_p-" + PProduct + "yr2" + ".png"
        frmPKReportFull.PVRT3Filename = FileHelper.DataFolder + "output_p-" + PProduct + "yr3" + ".png"
        frmPKReportFull.PVRT4Filename = FileHelper.DataFolder + "output_p-" + PProduct + "yr4" + ".png"
        frmPKReportFull.KVRT1Filename = FileHelper.DataFolder + "output_k-" + KProduct + "yr1" + ".png"
        frmPKReportFull.KVRT2Filename = FileHelper.DataFolder + "output_k-" + KProduct + "yr2" + ".png"
        frmPKReportFull.KVRT3Filename = FileHelper.DataFolder + "output_k-" + KProduct + "yr3" + ".png"
        frmPKReportFull.KVRT4Filename = FileHelper.DataFolder + "output_k-" + KProduct + "yr4" + ".png"
        frmPKReportFull.MgVRT1Filename = FileHelper.DataFolder + "output_mg-" + MgProduct + "yr1" + ".png"
        frmPKReportFull.MgVRT2Filename = FileHelper.DataFolder + "output_mg-" + MgProduct + "yr2" + ".png"
        frmPKReportFull.MgVRT3Filename = FileHelper.DataFolder + "output_mg-" + MgProduct + "yr3" + ".png"
        frmPKReportFull.MgVRT4Filename = FileHelper.DataFolder + "output_mg-" + MgProduct + "yr4" + ".png"
        frmPKReportFull.pHVRT1Filename = FileHelper.DataFolder + "output_ph-" + "lime" + "yr1" + ".png"
        frmPKReportFull.pHVRT2Filename = FileHelper.DataFolder + "output_ph-" + "lime" + "yr2" + ".png"

        frmPKReportFull.PFilename = FileHelper.DataFolder + "output_p.png"
        frmPKReportFull.KFilename = FileHelper.DataFolder + "output_k.png"
        frmPKReportFull.MgFilename = FileHelper.DataFolder + "output_mg.png"
        frmPKReportFull.pHFilename = FileHelper.DataFolder + "output_ph.png"


        frmPKReportFull.CustomerName = CustomerData.Customers(SelectedCustomerIndex).CompanyName
        frmPKReportFull.FarmName = CustomerData.Customers(SelectedCustomerIndex).Farms(SelectedFarmIndex).Name
        frmPKReportFull.FieldName = CustomerData.Customers(SelectedCustomerIndex).Farms(SelectedFarmIndex).Fields(SelectedFieldIndex).Name
        frmPKReportFull.FieldSize = Math.Round(CustomerData.CalcAreaOfCurrentBoundary, 3).ToString
        frmPKReportFull.SamplePlanDate = CustomerData.SamplePlans(SelectedSampleJobIndex).JobDate.ToShortDateString


        frmPKReportFull.ShowDialog()
        frmPKReportFull.Close()
        frmPKReportFull.Dispose()
        frmStatus.Close()
        frmStatus.Dispose()
    End Sub

    ''' <summary>
    ''' Opens the plan builder modally, then refreshes the plan list from the server and refills the
    ''' drop-down. FillSamplePlanList also empties the grid, so a plan must be chosen again.
    ''' </summary>
    Private Sub btnNew_Click(sender As System.Object, e As System.EventArgs) Handles btnNew.Click
        frmBuildPlanFromField.ShowDialog()
        BBCoreWSHelper.GetListOfSamplePlans(selectedField.Guid)
        FillSamplePlanList()
    End Sub

    ''' <summary>
    ''' Validates the grid and then the selection, saves every row of results, and builds the maps
    ''' without recommendations. Plan Type 0 goes to ProcessGridSamples and any other Type to
    ''' ProcessZoneSamples; the form then closes with OK. A failed check shows a message and returns
    ''' before anything is saved.
    ''' </summary>
    Private Sub btnBuildMapsOnly_Click(sender As System.Object, e As System.EventArgs) Handles btnBuildMapsOnly.Click



        ' check to see if there is a null is the grid on each row.
        For R = 0 To gridResults.Rows.Count - 1
            ' Columns 1 to 4 are P, K, Mg and pH; the sample number in column 0 is not checked.
            ' Example: a row with P, K and Mg filled but pH blank stops here with the
            ' missing-value message.
            For C = 1 To 4
                If IsNumeric(CStr(gridResults.Rows(R).Cells(C).Value)) = False Then
                    MsgBox("One of the values are missing", , "Problem")
                    Exit Sub
                Else
                    ' Values put into cells in code, such as by the CSV import, never raise
                    ' CellEndEdit, so the range checks there do not apply to them. This loop is
                    ' the only gate for imported values, and it enforces just two rules: every P,
                    ' K, Mg and pH cell is numeric, and pH is not zero. The pH test sits inside
                    ' the column loop and runs only for the pH column, after that column has
                    ' passed IsNumeric.
                    If C = 4 AndAlso Convert.ToSingle(gridResults.Rows(R).Cells(4).Value) = 0 Then
                        MsgBox("One of the pH values is zero, please check", , "Problem")
                        Exit Sub
                    End If
                End If
            Next
        Next

        ' check we have something selected in the combos.
        If SelectedCustomerIndex = -1 Then
            MsgBox("Please select a customer", , "Problem")
            Exit Sub
        End If

        If SelectedFarmIndex = -1 Then
            MsgBox("Please select a farm", , "Problem")
            Exit Sub
        End If

        If SelectedFieldIndex = -1 Then
            MsgBox("Please select a field", , "Problem")
            Exit Sub
        End If

        ' With no plan chosen the grid has no rows, so the grid loop above passes, and this check
        ' is what stops the build.
        If SelectedSampleJobIndex = -1 Then
            MsgBox("Please select a sample job", , "Problem")
            Exit Sub
        End If

        ' The wait cursor covers the saving and all of the map processing.
        Me.Cursor = Cursors.WaitCursor

        ' Each row is sent with sample reference R+1, so server numbering follows grid order
        ' starting at 1. The same values are written into CustomerData.SampleResults at the same
        ' position before the map builders run, so the grid must not have more rows than
        ' SampleResults has entries.
        For R = 0 To gridResults.Rows.Count - 1
            BBCoreWSHelper.AddPKMgpHResult(CustomerData.SamplePlans(SelectedSampleJobIndex).JobId, CustomerData.SamplePlans(SelectedSampleJobIndex).FieldGuid, Convert.ToString(R + 1), Convert.ToSingle(gridResults.Rows(R).Cells(1).Value), Convert.ToSingle(gridResults.Rows(R).Cells(2).Value), Convert.ToSingle(gridResults.Rows(R).Cells(3).Value), Convert.ToSingle(gridResults.Rows(R).Cells(4).Value))
            CustomerData.SampleResults(R).SamplePValue = Convert.ToSingle(gridResults.Rows(R).Cells(1).Value)
            CustomerData.SampleResults(R).SampleKValue = Convert.ToSingle(gridResults.Rows(R).Cells(2).Value)
            CustomerData.SampleResults(R).SampleMgValue = Convert.ToSingle(gridResults.Rows(R).Cells(3).Value)
            CustomerData.SampleResults(R).SamplePhValue = Convert.ToSingle(gridResults.Rows(R).Cells(4).Value)
        Next

        ' IF SAMPLE IS GRID, THEN UPDATE. BUT SAMPLE RESULTS ARE IN ORIGINAL GRID ORDER HENCE NO SORT.
        ' IF SAMPLE IS ZONE, THEN ADD POINTS TO BOUNDARY OTHERWISE NO UPDATE OF XML

        If CustomerData.SamplePlans(SelectedSampleJobIndex).Type = 0 Then
            ProcessGridSamples()
        Else
            ProcessZoneSamples()
        End If

        Me.Cursor = Cursors.Arrow

        ' OK tells the caller that the results were saved and the maps built.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Shows frmBuildRecommendation first, so its year, product, crop and lime choices are in place
    ''' before validation; the processing methods read them later from that form's default instance.
    ''' Cancelling there closes this form as cancelled. Otherwise the same checks and saving as
    ''' btnBuildMapsOnly run, followed by the recommendation path for the plan's Type.
    ''' </summary>
    Private Sub btnBuildMapsAndRecs_Click(sender As System.Object, e As System.EventArgs) Handles btnBuildMapsAndRecs.Click
        If frmBuildRecommendation.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Me.Close()
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Exit Sub
        End If


        ' check to see if there is a null is the grid on each row.
        For R = 0 To gridResults.Rows.Count - 1
            For C = 1 To 4
                If IsNumeric(CStr(gridResults.Rows(R).Cells(C).Value)) = False Then
                    MsgBox("One of the values are missing", , "Problem")
                    Exit Sub
                Else
                    ' Same pH-zero rule as the maps-only button; the two buttons carry copies of
                    ' these checks, so a change to one rule must be made in both.
                    If C = 4 AndAlso Convert.ToSingle(gridResults.Rows(R).Cells(4).Value) = 0 Then
                        MsgBox("One of the pH values is zero, please check", , "Problem")
                        Exit Sub
                    End If
                End If
            Next
        Next

        ' check we have something selected in the combos.
        If SelectedCustomerIndex = -1 Then
            MsgBox("Please select a customer", , "Problem")
            Exit Sub
        End If

        If SelectedFarmIndex = -1 Then
            MsgBox("Please select a farm", , "Problem")
            Exit Sub
        End If

        If SelectedFieldIndex = -1 Then
            MsgBox("Please select a field", , "Problem")
            Exit Sub
        End If

        If SelectedSampleJobIndex = -1 Then
            MsgBox("Please select a sample job", , "Problem")
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        ' Same per-row save as the maps-only button: server record with sample reference R+1, plus
        ' the matching SampleResults entry.
        For R = 0 To gridResults.Rows.Count - 1
            BBCoreWSHelper.AddPKMgpHResult(CustomerData.SamplePlans(SelectedSampleJobIndex).JobId, CustomerData.SamplePlans(SelectedSampleJobIndex).FieldGuid, Convert.ToString(R + 1), Convert.ToSingle(gridResults.Rows(R).Cells(1).Value), Convert.ToSingle(gridResults.Rows(R).Cells(2).Value), Convert.ToSingle(gridResults.Rows(R).Cells(3).Value), Convert.ToSingle(gridResults.Rows(R).Cells(4).Value))
            CustomerData.SampleResults(R).SamplePValue = Convert.ToSingle(gridResults.Rows(R).Cells(1).Value)
            CustomerData.SampleResults(R).SampleKValue = Convert.ToSingle(gridResults.Rows(R).Cells(2).Value)
            CustomerData.SampleResults(R).SampleMgValue = Convert.ToSingle(gridResults.Rows(R).Cells(3).Value)
            CustomerData.SampleResults(R).SamplePhValue = Convert.ToSingle(gridResults.Rows(R).Cells(4).Value)
        Next


        ' IF SAMPLE IS GRID, THEN UPDATE. BUT SAMPLE RESULTS ARE IN ORIGINAL GRID ORDER HENCE NO SORT.
        ' IF SAMPLE IS ZONE, THEN ADD POINTS TO BOUNDARY OTHERWISE NO UPDATE OF XML

        If CustomerData.SamplePlans(SelectedSampleJobIndex).Type = 0 Then
            ProcessGridSamplesAndRecs()
        Else
            ProcessZoneSamplesAndRecs()
        End If

        Me.Cursor = Cursors.Arrow

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes as Cancel without saving anything from the grid.
    ''' </summary>
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Variant of UploadMap that reads the fixed output.xml in DataFolder instead of a per-nutrient
    ''' file and always records the job with the pH tag. The copy, zip, record and upload steps and
    ''' the returned name otherwise match UploadMap.
    ''' </summary>
    Private Function UploadNutrientMap() As String

        Dim filename As String = "output.xml"
        Dim xmlFile As String
        xmlFile = FileHelper.DataFolder + filename
        Dim pwXML As Alriria.Libraries.PWXML.Win32.PWXML
        pwXML = New Alriria.Libraries.PWXML.Win32.PWXML

        Dim filename2upload As String = ""
        Dim ZipFileName As String = ""
        If pwXML.LoadXMLFile(xmlFile) Then
            pwXML.ReadWholeJob()
            ZipFileName = pwXML.CreateXMLFileNameOnly()
            filename2upload = FileHelper.LocalStorage & ZipFileName
            FileHelper.CopyFile(xmlFile, filename2upload)
            FileHelper.CopyFile(FileHelper.ReplaceFileExtention(xmlFile, "leg"), FileHelper.ReplaceFileExtention(filename2upload, "leg"))
            FileHelper.CopyFile(FileHelper.ReplaceFileExtention(xmlFile, "ext"), FileHelper.ReplaceFileExtention(filename2upload, "ext"))
            FileHelper.CopyFile(FileHelper.ReplaceFileExtention(xmlFile, "grd"), FileHelper.ReplaceFileExtention(filename2upload, "grd"))
            FileHelper.CopyFile(FileHelper.ReplaceFileExtention(xmlFile, "png"), FileHelper.ReplaceFileExtention(filename2upload, "png"))

        End If
        Dim ziputil As C1ZipUtil
        ziputil = New C1ZipUtil
        ziputil.CompressThisFile(filename2upload)

        Dim lstFiles As List(Of String)


        ' The tag is "pH" whatever map output.xml holds.
        BBCoreWSHelper.AddJobToWT3DB(selectedCustomer.Guid, selectedFarm.Guid, selectedField.Guid, ZipFileName, 0, 9, "Contour", "pH")

        lstFiles = New List(Of String)
        lstFiles.Add(filename2upload)
        lstFiles.Add(FileHelper.ReplaceFileExtention(filename2upload, "leg"))
        lstFiles.Add(FileHelper.ReplaceFileExtention(filename2upload, "ext"))
        lstFiles.Add(FileHelper.ReplaceFileExtention(filename2upload, "grd"))
        lstFiles.Add(FileHelper.ReplaceFileExtention(filename2upload, "png"))
        lstFiles.Add(FileHelper.ReplaceFileExtention(filename2upload, "zip"))
        WebSync.UploadListOfFiles(lstFiles.ToArray, ServerFolder.Processed, False)
        Return ZipFileName

    End Function

    ''' <summary>
    ''' Overload of UploadVRTMap with two arguments and the product fixed as Lime: the job label is
    ''' "VRT-Lime" and the tag is "Lime-" plus the postfix. The argument count is what separates it
    ''' from the three-argument version that the recommendation paths call.
    ''' </summary>
    Private Function UploadVRTMap(ByVal vrtmapfilename As String, ByVal postfix As String) As String

        Dim filename As String = vrtmapfilename
        Dim xmlFile As String
        xmlFile = FileHelper.DataFolder + filename
        Dim pwXML As Alriria.Libraries.PWXML.Win32.PWXML
        pwXML = New Alriria.Libraries.PWXML.Win32.PWXML

        Dim filename2upload As String = ""
        Dim ZipFileName As String = ""
        If pwXML.LoadXMLFile(xmlFile) Then
            pwXML.ReadWholeJob()
            ' Example: abc.xml with postfix yr2 is uploaded as abc-yr2.xml, with its .ext, .gdv,
            ' .leg and .png siblings renamed to match.
            ZipFileName = pwXML.CreateXMLFileNameOnly().Replace(".xml", "-" + postfix + ".xml")
            filename2upload = FileHelper.LocalStorage & ZipFileName
            FileHelper.CopyFile(xmlFile, filename2upload)
            FileHelper.CopyFile(FileHelper.ReplaceFileExtention(xmlFile, "ext"), FileHelper.ReplaceFileExtention(filename2upload, "ext"))
            FileHelper.CopyFile(FileHelper.ReplaceFileExtention(xmlFile, "gdv"), FileHelper.ReplaceFileExtention(filename2upload, "gdv"))
            FileHelper.CopyFile(FileHelper.ReplaceFileExtention(xmlFile, "leg"), FileHelper.ReplaceFileExtention(filename2upload, "leg"))
            FileHelper.CopyFile(FileHelper.ReplaceFileExtention(xmlFile, "png"), FileHelper.ReplaceFileExtention(filename2upload, "png"))

        End If
        Dim ziputil As C1ZipUtil
        ziputil = New C1ZipUtil
        ziputil.CompressThisFile(filename2upload)

        BBCoreWSHelper.AddJobToWT3DB(selectedCustomer.Guid, selectedFarm.Guid, selectedField.Guid, ZipFileName, 0, 7, "VRT-Lime", "Lime" & "-" & postfix)

        Dim lstFiles As List(Of String)
        lstFiles = New List(Of String)
        lstFiles.Add(filename2upload)
        lstFiles.Add(FileHelper.ReplaceFileExtention(filename2upload, "ext"))
        lstFiles.Add(FileHelper.ReplaceFileExtention(filename2upload, "gdv"))
        lstFiles.Add(FileHelper.ReplaceFileExtention(filename2upload, "png"))
        lstFiles.Add(FileHelper.ReplaceFileExtention(filename2upload, "leg"))
        lstFiles.Add(FileHelper.ReplaceFileExtention(filename2upload, "zip"))
        WebSync.UploadListOfFiles(lstFiles.ToArray, ServerFolder.Processed, False)
        Return ZipFileName

    End Function

    ''' <summary>
    ''' Fills the P, K, Mg and pH columns from a lab CSV file. CSVData.ImportCSVLabData loads the
    ''' file, and FindLabColumns sets the LabResult column indexes that are read below. If either
    ''' step fails, a message is shown and the grid is left unchanged.
    ''' </summary>
    Private Sub btnImport_Click(sender As System.Object, e As System.EventArgs) Handles btnImport.Click
        openFile.FileName = "*.*"
        openFile.Filter = "CSV files (*.csv)|*.csv|All files (*.*)|*.*"
        openFile.DefaultExt = "csv"
        ' Cancelling the file picker leaves the grid as it was.
        If openFile.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        If CSVData.ImportCSVLabData(openFile.FileName) Then

            ' A count mismatch only warns; the import still goes on. Rows are written from index 0
            ' for each entry of CSVData.CSVData that has a matching grid row.
            If CSVData.CSVData.Count <> CustomerData.SampleResults.Count Then
                MsgBox("The number of results is different to your selected sample plan. The file contains " + CSVData.CSVData.Count.ToString + " results.")
            End If

            ' FindLabColumns must succeed before LabResultPColumn and the other three column
            ' indexes can be used.
            If CSVData.FindLabColumns Then
                'LabResultPColumn
                For i = 0 To Math.Min(CSVData.CSVData.Count, gridResults.Rows.Count) - 1
                    gridResults.Rows(i).Cells(1).Value = CSVData.CSVData(i).Values(CSVData.LabResultPColumn)
                    gridResults.Rows(i).Cells(2).Value = CSVData.CSVData(i).Values(CSVData.LabResultKColumn)
                    gridResults.Rows(i).Cells(3).Value = CSVData.CSVData(i).Values(CSVData.LabResultMgColumn)
                    gridResults.Rows(i).Cells(4).Value = CSVData.CSVData(i).Values(CSVData.LabResultpHColumn)
                Next
            Else
                MsgBox("Unable to locate the lab result columns. The layout of the file may have changed.")
            End If
        Else
            MsgBox("Unable to open the file. Maybe you already have the file open in another program.")
        End If
    End Sub
End Class
