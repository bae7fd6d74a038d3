Imports Alriria.BlackBoxAPI.Client.Model
Imports Alriria.Libraries.PWXML.Win32

''' <summary>
''' Edits the rates of a VRT plan: each distinct rate of the plan's zones is listed with a new
''' rate to give it. Save writes the plan again through JobBuilder.UpdateVRTPWXML and replaces the
''' job's files; Save and Cancel both hand the main view back to the user.
''' </summary>
Public Class EditVRTPlanForm
    ''' <summary>
    ''' The job being edited. Save uses only its Id and fetches the job again before updating it.
    ''' </summary>
    Private EditedVRTJob As JobDTO
    Public dialog As DialogHelper = New DialogHelper(Me) With
    {
        .anchorScope = frmMain.MainLayout1.mainView.MapTablePanel.MapTable,
        .anchorPoint = AnchorPoint.RIGHT_BOTTOM,
        .padding = New Padding(0, 6, 0, 0)
    }

    ''' <summary>
    ''' LoadRates sets this and btnSave_Click reads it, so Save depends on Load having run first.
    ''' </summary>
    Private vrtFilename As String

    Public Sub New(selectedVRTJob As JobDTO)
        Me.InitializeComponent()
        Me.EditedVRTJob = selectedVRTJob
    End Sub

    Private Sub EditVRTPlanForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        dialog.UpdateSizeAndPosition()
        ' The columns are added only once, so loading the form again does not duplicate them. The
        ' current-rate column is read-only because Save reads each row's old value from it.
        If RatesGrid.Columns.Count = 0 Then
            RatesGrid.Columns.Add("OldRate", "Current rate")
            RatesGrid.Columns.Add("NewRate", "New rate")
            RatesGrid.Columns(0).ReadOnly = True
        End If
        LayerNameInput.Text = EditedVRTJob.Description
        LoadRates()
    End Sub

    ''' <summary>
    ''' The distinct first rates of the plan's VRT polygons, lowest first.
    ''' </summary>
    Public Shared Function ReadRates(filename As String) As List(Of Double)
        Dim pwx As New PWXML()
        ' A missing filename or a file that fails to load gives an empty list, which leaves Save
        ' disabled.
        If filename Is Nothing OrElse Not pwx.LoadXMLFile(filename) Then Return New List(Of Double)
        pwx.ReadWholeJob()
        Dim rates As New List(Of Double)
        ' Only the first rate of each polygon counts, and polygons with no rates are skipped. For
        ' example, first rates of 50, 30 and 50 give the list [30, 50].
        For i As Long = 0 To pwx.PWXMLPolyVRTPolygonsCount - 1
            Dim polygon = pwx.PWXMLPolyVRTPolygons(CInt(i))
            If polygon.Rates Is Nothing OrElse polygon.Rates.Length = 0 Then Continue For
            Dim rate As Double = polygon.Rates(0)
            ' The duplicate test uses exact Double equality, so 30 and 30.0001 would both be
            ' listed.
            If Not rates.Contains(rate) Then rates.Add(rate)
        Next
        rates.Sort()
        Return rates
    End Function

    Private Sub LoadRates()
        Dim customer As CustomerDTO = CustomerStoreAPI.GetState.selectedCustomer
        ' The missing job files are fetched before the XML filename is looked up.
        JobHandler.GetMissingJobFiles(customer, EditedVRTJob)
        vrtFilename = APIFileIO.GetXMLFilenameForJob(EditedVRTJob)
        RatesGrid.Rows.Clear()
        For Each vrtRate In ReadRates(vrtFilename)
            ' Both cells start with the same text in "0.##" form. For example, 12.345 shows as
            ' 12.35 and 40 shows as 40.
            RatesGrid.Rows.Add(vrtRate.ToString("0.##"), vrtRate.ToString("0.##"))
        Next
        btnSave.Enabled = RatesGrid.Rows.Count > 0
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim rates As New List(Of VRTRateValues)
        For Each row As DataGridViewRow In RatesGrid.Rows
            ' The old rate is parsed back from the displayed text, not taken from the file's exact
            ' value.
            Dim oldRate As Double = Convert.ToDouble(row.Cells(0).Value)
            Dim newRate As Double
            ' An empty, non-numeric or negative new rate stops the whole save before anything is
            ' written.
            If Not Double.TryParse(CStr(row.Cells(1).Value), newRate) OrElse newRate < 0 Then
                MsgBox("Please enter a rate of 0 or more for every zone rate", MsgBoxStyle.OkOnly, "Problem")
                Exit Sub
            End If
            rates.Add(New VRTRateValues(oldRate, newRate))
        Next

        ' From here on, every exit path restores the default cursor.
        Cursor = Cursors.WaitCursor
        Dim customer As CustomerDTO = CustomerStoreAPI.GetState.selectedCustomer
        ' Nothing means the plan could not be rewritten. Otherwise the list holds the files that
        ' replace the job's files.
        Dim filenames As List(Of String) = JobBuilder.UpdateVRTPWXML(rates, vrtFilename)
        If filenames Is Nothing Then
            Cursor = Cursors.Default
            MsgBox("There was a problem opening the VRT plan", MsgBoxStyle.OkOnly, "Problem")
            Exit Sub
        End If

        Dim job As JobDTO = JobHandler.GetJobByJobId(customer, EditedVRTJob.Id)
        ' The plan keeps the map it was made from.
        Dim associatedMap As MapDTO = Nothing
        ' Only the first associated map is kept, and only when it has a RelatedMap.
        If job.AssociatedMaps IsNot Nothing AndAlso job.AssociatedMaps.Count > 0 AndAlso job.AssociatedMaps(0).RelatedMap IsNot Nothing Then
            associatedMap = MapHandler.GetMapByMapId(customer, job.AssociatedMaps(0).RelatedMap.Id)
        End If
        ' The job's old files are cleared before the new ones and the layer name are written.
        JobHandler.ClearJobFiles(customer, job)
        Dim updatedJob As JobDTO = JobHandler.UpdateJobAndFiles(customer, job, filenames, LayerNameInput.Text, associatedMap)
        Cursor = Cursors.Default
        ' On failure the editor stays open, so the user can try again or cancel.
        If updatedJob Is Nothing Then
            MsgBox("The VRT plan could not be saved", MsgBoxStyle.OkOnly, "Problem")
            Exit Sub
        End If

        ' The grid row is updated with the saved job before CloseEditor refreshes the main view.
        frmMain.MainLayout1.mainView.UpdateJobGridItem(updatedJob)
        CloseEditor()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        CloseEditor()
    End Sub

    ''' <summary>
    ''' Shared by Save and Cancel. It refreshes the job grid, map, toolbar and tabs, re-enables the
    ''' job grid and the customer view, and then closes the anchored dialog.
    ''' </summary>
    Private Sub CloseEditor()
        frmMain.MainLayout1.mainView.UpdateJobGrid()
        frmMain.MainLayout1.mainView.UpdateMapFromJobGrid(False)
        frmMain.MainLayout1.mainView.UpdateJobToolBar()
        frmMain.MainLayout1.mainView.JobGrid.Enabled = True
        frmMain.MainLayout1.mainView.CustomerView.Enabled = True
        frmMain.MainLayout1.mainView.UpdateTabs(True)
        dialog.Close(True)
    End Sub
End Class
