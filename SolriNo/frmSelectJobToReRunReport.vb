''' <summary>
''' Lets the user pick a past pH and lime report for the currently selected field and regenerate it.
''' On load, summary records for the field are requested, and the drop-down is then filled with the
''' entries in ReportHistoryHelper.ReportpHList whose customer, farm and field names match the
''' current selection. Choosing an entry stores that record's Index in SelectedReportRecord. Show
''' Report then uses that index to look up job filenames, fetch the files locally, build snapshot
''' images and hand them to frmSingleReport along with the summary figures. This form closes once
''' the report dialog returns.
''' </summary>
Public Class frmSelectJobToReRunReport

    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    ''' <summary>
    ''' SelectedReportRecord is an index into the full ReportpHList, not a drop-down position. It
    ''' stays 0 until the drop-down selection changes.
    ''' </summary>
    Dim SelectedReportRecord As Integer = 0
    Dim SelectedSampleJobIndex As Long = -1

    Private Sub frmSelectJobToReRunReport_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The records are requested before FillSamplePlanList because that method reads
        ' ReportpHList straight away.
        BBCoreWSHelper.GetListOfPHSummaryRecordsForField(CustomerStore.GetState.selectedField.Guid)

        FillSamplePlanList()
        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub FillSamplePlanList()
        ' declare vars
        Dim selectedCustomer As Customer = CustomerStore.GetState.selectedCustomer
        Dim selectedFarm As Farm = CustomerStore.GetState.selectedFarm
        Dim selectedField As Field = CustomerStore.GetState.selectedField

        drpSamplePlan.DataSource = Nothing
        drpSamplePlan.DisplayMember = "DisplayName"
        drpSamplePlan.ValueMember = "Value"

        drpSamplePlan.Items.Clear()
        For j = 0 To ReportHistoryHelper.ReportpHList.Count - 1
            ' The filter uses And rather than AndAlso, so all three name comparisons are evaluated
            ' for every record.
            If ReportHistoryHelper.ReportpHList(j).CustomerName = selectedCustomer.CompanyName And ReportHistoryHelper.ReportpHList(j).FarmName = selectedFarm.Name And ReportHistoryHelper.ReportpHList(j).FieldName = selectedField.Name Then
                ' The record objects themselves are added, and each entry is shown through its
                ' DisplayName property.
                drpSamplePlan.Items.Add(ReportHistoryHelper.ReportpHList(j))
            End If
        Next
    End Sub

    Private Sub btnShowReport_Click(sender As Object, e As EventArgs) Handles btnShowReport.Click
        ' With no entry chosen, the button does nothing.
        If drpSamplePlan.SelectedItem Is Nothing Then
            Exit Sub
        End If
        ' The pH and both lime filenames are looked up again on every click and written back onto
        ' the shared record.
        ReportHistoryHelper.ReportpHList(SelectedReportRecord).pHFilename = BBCoreWSHelper.GetFilenameForJob(ReportHistoryHelper.ReportpHList(SelectedReportRecord).phJobId)
        ReportHistoryHelper.ReportpHList(SelectedReportRecord).LimeFilename = BBCoreWSHelper.GetFilenameForJob(ReportHistoryHelper.ReportpHList(SelectedReportRecord).LimeJobId)
        ReportHistoryHelper.ReportpHList(SelectedReportRecord).LimeFilename2 = BBCoreWSHelper.GetFilenameForJob(ReportHistoryHelper.ReportpHList(SelectedReportRecord).LimeJobId2)

        Dim SampleSoilJobId As Long
        Dim SamplePlanJobId As Long

        SamplePlanJobId = ReportHistoryHelper.ReportpHList(SelectedReportRecord).SampleJobId

        SampleSoilJobId = BBCoreWSHelper.GetSoilSampleJobIdFromSampleJobId(SamplePlanJobId)

        ' A soil sample job id of -1 is treated as having no sample job, and the sample filename
        ' is set to "".
        If SampleSoilJobId <> -1 Then
            ReportHistoryHelper.ReportpHList(SelectedReportRecord).SampleFilename = BBCoreWSHelper.GetFilenameForJob(SampleSoilJobId)
        Else
            ReportHistoryHelper.ReportpHList(SelectedReportRecord).SampleFilename = ""
        End If

        ' Each local path is LocalStorage followed by the job filename. Each path is passed to
        ' CheckLocalFileAndDownload before any snapshot is built from it.
        Dim origAppPhFileName As String = FileHelper.LocalStorage & ReportHistoryHelper.ReportpHList(SelectedReportRecord).pHFilename
        WebSync.CheckLocalFileAndDownload(origAppPhFileName, False)
        Dim origAppLimeFileName As String = FileHelper.LocalStorage & ReportHistoryHelper.ReportpHList(SelectedReportRecord).LimeFilename
        WebSync.CheckLocalFileAndDownload(origAppLimeFileName, False)
        Dim origAppLimeFileName2 As String = FileHelper.LocalStorage & ReportHistoryHelper.ReportpHList(SelectedReportRecord).LimeFilename2
        WebSync.CheckLocalFileAndDownload(origAppLimeFileName2, False)
        Dim origAppSampleFileName As String = FileHelper.LocalStorage & ReportHistoryHelper.ReportpHList(SelectedReportRecord).SampleFilename
        WebSync.CheckLocalFileAndDownload(origAppSampleFileName, False)

        ' Only the pH snapshot receives the sample file as its second input. The lime snapshots
        ' pass "" instead. All snapshots are requested at 1000 by 1000.
        Snapshot.CreateSnapshotFromPWXMLUsingMercator(origAppPhFileName, origAppSampleFileName, 1000, 1000, False, "pH", Color.AliceBlue, "", Nothing)
        Snapshot.CreateSnapshotFromPWXMLUsingMercator(origAppLimeFileName, "", 1000, 1000, False, "Lime", Color.AliceBlue, "", Nothing)
        ' The second lime snapshot is built only when LimeFilename2 is non-empty. Its snapshot
        ' name is still derived below either way.
        If Not String.IsNullOrEmpty(ReportHistoryHelper.ReportpHList(SelectedReportRecord).LimeFilename2) Then
            Snapshot.CreateSnapshotFromPWXMLUsingMercator(origAppLimeFileName2, "", 1000, 1000, False, "Lime", Color.AliceBlue, "", Nothing)
        End If

        Dim SIFileName1 As String = Snapshot.SnapShotFileNameFromFilename(origAppPhFileName)
        Dim SIFileName2 As String = Snapshot.SnapShotFileNameFromFilename(origAppLimeFileName)
        Dim SIFileName3 As String = Snapshot.SnapShotFileNameFromFilename(origAppLimeFileName2)

        ' pH values are requested for the record's sample job before the report form is shown.
        BBCoreWSHelper.GetListOfpHValues(ReportHistoryHelper.ReportpHList(SelectedReportRecord).SampleJobId)

        frmSingleReport.phFilename = SIFileName1
        frmSingleReport.LimeFilename1 = SIFileName2
        frmSingleReport.LimeFilename2 = SIFileName3

        frmSingleReport.CustomerName = ReportHistoryHelper.ReportpHList(SelectedReportRecord).CustomerName
        frmSingleReport.FarmName = ReportHistoryHelper.ReportpHList(SelectedReportRecord).FarmName
        frmSingleReport.FieldName = ReportHistoryHelper.ReportpHList(SelectedReportRecord).FieldName
        ' The field size is rounded to three decimals, so for example 12.34567 becomes "12.346".
        frmSingleReport.FieldSize = Math.Round(ReportHistoryHelper.ReportpHList(SelectedReportRecord).FieldSize, 3).ToString()
        frmSingleReport.SamplePlanDate = ReportHistoryHelper.ReportpHList(SelectedReportRecord).SamplePlanDate.ToShortDateString
        frmSingleReport.LimeProduct = ReportHistoryHelper.ReportpHList(SelectedReportRecord).LimeProductName
        frmSingleReport.TargetpH = Math.Round(ReportHistoryHelper.ReportpHList(SelectedReportRecord).TargetpH, 1).ToString()
        frmSingleReport.MinpH = CType(ReportHistoryHelper.ReportpHList(SelectedReportRecord).MinpH, String)
        frmSingleReport.MaxpH = CType(ReportHistoryHelper.ReportpHList(SelectedReportRecord).MaxpH, String)
        frmSingleReport.AveragepH = CType(ReportHistoryHelper.ReportpHList(SelectedReportRecord).AvpH, String)
        ' Both lime totals are summed, divided by 1000, rounded to four decimals and suffixed with
        ' " T". For example, 2500 + 1250 gives "3.75 T".
        frmSingleReport.TotalLime = Math.Round((ReportHistoryHelper.ReportpHList(SelectedReportRecord).TotalLime + ReportHistoryHelper.ReportpHList(SelectedReportRecord).TotalLime2) / 1000, 4).ToString() & " T"

        frmSingleReport.ShowDialog()

        ' After the modal report returns, its default instance is closed and disposed, so the next
        ' reference to frmSingleReport creates a fresh form.
        frmSingleReport.Close()
        frmSingleReport.Dispose()

        Me.Close()


    End Sub



    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub drpSamplePlan_SelectedIndexChanged(sender As Object, e As EventArgs) Handles drpSamplePlan.SelectedIndexChanged
        ' The record's own Index is stored rather than the drop-down position, because the
        ' drop-down holds only the filtered subset of ReportpHList.
        SelectedReportRecord = CType(drpSamplePlan.SelectedItem, ReportpHHistoryRecord).Index
    End Sub

End Class
