''' <summary>
''' Lets the user choose jobs of the selected field and submits them together as a new sample job.
''' On load it requests the field's jobs through BBCoreWSHelper, resets the four guid fields, and
''' then fills four combos from CustomerData.Jobs by operation type. Each combo's
''' SelectedIndexChanged handler copies the chosen Job's Guid into its matching field. The Process
''' button reads those fields, requires a boundary and a sample plan, and passes all four guids on.
''' Results and zone map start on a placeholder whose Guid is empty.
''' </summary>
Public Class frmBuildPlanFromField

    ''' <summary>
    ''' These fields hold the current combo choices; an empty string means nothing is chosen, which
    ''' btnProcess_Click rejects for boundary and plan.
    ''' </summary>
    Public SelectedBoundaryGuid As String
    Public SelectedSamplePlanGuid As String
    Public SelectedSampleResultsGuid As String
    Public SelectedZoneMapGuid As String

    ''' <summary>
    ''' The dialog is placed relative to the main layout's view, and Load resizes it only after
    ''' every combo is filled.
    ''' </summary>
    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    Private Sub frmBuildPlanFromField_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'get Jobs list
        Call BBCoreWSHelper.GetListOfJobs(CustomerStore.GetState.selectedField.Guid)

        ' The guids are cleared before the combos are filled, because filling fires the selection
        ' handlers that set them; clearing afterwards would discard the preselected values.
        SelectedBoundaryGuid = ""
        SelectedSamplePlanGuid = ""
        SelectedSampleResultsGuid = ""
        SelectedZoneMapGuid = ""

        'load Field Boundary into combo 
        Call FillBoundaryList()

        'load Sample Plan into combo 
        Call FillSamplePlanList()

        'load Sample Results into combo 
        Call FillSampleResultsList()

        'load Zone Map into combo 
        Call FillZoneMapList()

        dialog.UpdateSizeAndPosition()


    End Sub

    Private Sub FillBoundaryList()

        ' DataSource is detached first because a WinForms ComboBox rejects direct changes to Items
        ' while it is data-bound.
        drpFieldBoundary.DataSource = Nothing
        drpFieldBoundary.DisplayMember = "DeviceDisplayName"
        drpFieldBoundary.ValueMember = "Value"
        drpFieldBoundary.Items.Clear()
        For Cnt = 0 To CustomerData.Jobs.Count - 1
            If CustomerData.Jobs(Cnt).OperationTypeId = 0 Then 'add all boundaries
                drpFieldBoundary.Items.Add(CustomerData.Jobs(Cnt))
            End If
        Next
        ' A boundary is preselected only when exactly one exists; with none the guid stays empty,
        ' so Process refuses to continue.
        If drpFieldBoundary.Items.Count = 1 Then drpFieldBoundary.SelectedIndex = 0

    End Sub

    Private Sub FillSamplePlanList()

        drpSamplePlan.DataSource = Nothing
        drpSamplePlan.DisplayMember = "DeviceDisplayName"
        drpSamplePlan.ValueMember = "Value"
        drpSamplePlan.Items.Clear()
        For Cnt = 0 To CustomerData.Jobs.Count - 1
            If CustomerData.Jobs(Cnt).OperationTypeId = OperationType.SOIL_SAMPLES Then 'add all sample plans
                drpSamplePlan.Items.Add(CustomerData.Jobs(Cnt))
            End If
        Next
        ' As with boundaries, a single sample plan is chosen automatically and several require the
        ' user to pick.
        If drpSamplePlan.Items.Count = 1 Then drpSamplePlan.SelectedIndex = 0

    End Sub

    Private Sub FillSampleResultsList()

        ' The placeholder comes first with an empty Guid, so choosing it sends no results guid to
        ' AddSampleJob.
        Dim dommyRecord As New Job
        dommyRecord.OperationType = "No Results"
        dommyRecord.Guid = ""

        drpSampleResults.DataSource = Nothing
        drpSampleResults.DisplayMember = "DeviceDisplayName"
        drpSampleResults.ValueMember = "Value"
        drpSampleResults.Items.Clear()
        drpSampleResults.Items.Add(dommyRecord)
        For Cnt = 0 To CustomerData.Jobs.Count - 1
            If CustomerData.Jobs(Cnt).OperationTypeId = Alriria.Libraries.PWXML.Win32.PWXMLOperationType.POINTVALUES Then 'add all sample results
                drpSampleResults.Items.Add(CustomerData.Jobs(Cnt))
            End If
        Next
        ' Index 0 is always the placeholder, so its handler runs at once and sets
        ' SelectedSampleResultsGuid to an empty string.
        drpSampleResults.SelectedIndex = 0

    End Sub

    Private Sub FillZoneMapList()

        Dim dommyRecord As New Job
        dommyRecord.OperationType = "No Zone Map"
        dommyRecord.Guid = ""

        drpZoneMap.DataSource = Nothing
        drpZoneMap.DisplayMember = "DeviceDisplayName"
        drpZoneMap.ValueMember = "Value"
        drpZoneMap.Items.Clear()
        drpZoneMap.Items.Add(dommyRecord)
        For Cnt = 0 To CustomerData.Jobs.Count - 1
            If CustomerData.Jobs(Cnt).OperationTypeId = 6 Then 'add all zone maps
                drpZoneMap.Items.Add(CustomerData.Jobs(Cnt))
            End If
        Next
        ' The zone map also starts on its placeholder, leaving SelectedZoneMapGuid empty unless
        ' the user picks a map.
        drpZoneMap.SelectedIndex = 0

    End Sub

    Private Sub btnProcess_Click(sender As Object, e As EventArgs) Handles btnProcess.Click


        ' Customer, farm and field are read from the store at click time, not when the form
        ' loaded.
        Dim selectedCustomer As Customer = CustomerStore.GetState().selectedCustomer
        Dim selectedFarm As Farm = CustomerStore.GetState().selectedFarm
        Dim selectedField As Field = CustomerStore.GetState().selectedField

        ' Only boundary and plan are required; empty results and zone map guids are passed through
        ' unchanged.
        If SelectedBoundaryGuid = "" Then
            MsgBox("Please select a Field Boundary", vbOKOnly, "Problem")
            Exit Sub
        End If
        If SelectedSamplePlanGuid = "" Then
            MsgBox("Please select a Sample Job", vbOKOnly, "Problem")
            Exit Sub
        End If

        BBCoreWSHelper.AddSampleJob(selectedCustomer.Guid, selectedFarm.Guid, selectedField.Guid,
                                    SelectedBoundaryGuid, SelectedSamplePlanGuid, SelectedSampleResultsGuid, SelectedZoneMapGuid)

        Me.Close()

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub drpFieldBoundary_SelectedIndexChanged(sender As Object, e As EventArgs) Handles drpFieldBoundary.SelectedIndexChanged

        ' Every item in these combos is a Job, either from CustomerData.Jobs or a placeholder, so
        ' the cast holds for any selected row.
        Dim selectedJob As Job = drpFieldBoundary.SelectedItem

        SelectedBoundaryGuid = selectedJob.Guid

    End Sub

    Private Sub drpSamplePlan_SelectedIndexChanged(sender As Object, e As EventArgs) Handles drpSamplePlan.SelectedIndexChanged

        Dim selectedJob As Job = drpSamplePlan.SelectedItem

        SelectedSamplePlanGuid = selectedJob.Guid

    End Sub

    Private Sub drpSampleResults_SelectedIndexChanged(sender As Object, e As EventArgs) Handles drpSampleResults.SelectedIndexChanged

        Dim selectedJob As Job = drpSampleResults.SelectedItem

        SelectedSampleResultsGuid = selectedJob.Guid

    End Sub

    Private Sub drpZoneMap_SelectedIndexChanged(sender As Object, e As EventArgs) Handles drpZoneMap.SelectedIndexChanged

        Dim selectedJob As Job = drpZoneMap.SelectedItem

        SelectedZoneMapGuid = selectedJob.Guid

    End Sub

End Class
