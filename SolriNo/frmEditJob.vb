' Shows one job's details in an edit form and sends the user's changes to the web service through
' BBCoreWSHelper. The caller sets the job's GUID, local file name and its index in
' CustomerData.Jobs before the form loads. Load fills the drop-down lists from CustomerData, then
' reads the job's local XML file into the fields, the notes grid and the fill colour controls. The
' update, fix-farm and primary-boundary actions each call the service, change or delete local
' files, and close the form. Updated reports whether an edit went through.
Imports System.IO
Imports System.Linq
Imports Alriria.BlackBoxAPI.Client
Imports Alriria.Libraries
Imports Alriria.Libraries.PWXML
Imports Alriria.Libraries.PWXML.Win32

Public Class frmEditJob

    ''' <summary>
    ''' SelectedJobGuid, SelectedJobFileName and SelectedJobIndex must be set before the form loads,
    ''' because Load indexes CustomerData.Jobs with the index and reads the file from local storage.
    ''' </summary>
    Public SelectedJobGuid As String = ""
    Public SelectedJobFileName As String = ""
    Public SelectedJobIndex As Long = -1
    ''' <summary>
    ''' Set to True only after the service accepts the edit or the primary boundary is set; cancel
    ''' and every failed path leave it False.
    ''' </summary>
    Public Updated As Boolean = False
    ''' <summary>
    ''' Holds the fill colour and transparency as one hex string, read from the job's first
    ''' passthrough tag and rebuilt from the controls on update.
    ''' </summary>
    Public FillColourString As String = ""

    ''' <summary>
    ''' The modal helper is anchored to the main window's view, and Load calls UpdateSizeAndPosition
    ''' as its last step.
    ''' </summary>
    Public dialog As ModalHelper = New ModalHelper(Me) With {
    .anchorScope = frmMain.MainLayout1.mainView}

    Private Sub frmEditJob_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The lists are filled before the file is read, so the text taken from the file is set
        ' over combo boxes that already hold their items.
        FillLists()

        ' The fill colour and primary boundary controls depend on the in-memory job's operation
        ' type, not on the file. They are set even when the file fails to load.
        If CustomerData.Jobs(SelectedJobIndex).OperationTypeId = 0 Then
            btnSetAsPrimaryBoundary.Visible = True
            lblFillColour.Visible = True
            pnlFillColour.Visible = True
            lblFillTransparency.Visible = True
            trackTransparency.Visible = True
        Else
            btnSetAsPrimaryBoundary.Visible = False
            lblFillColour.Visible = False
            pnlFillColour.Visible = False
            lblFillTransparency.Visible = False
            trackTransparency.Visible = False
        End If

        Dim WFXMLDoc As New Alriria.Libraries.PWXML.Win32.PWXML

        Dim JobSize As Long
        Dim PWResults As Boolean
        Dim StartCount As Long
        Dim LoopCount As Long

        ' If the file cannot be loaded, every field stays blank, but the dialog is still sized and
        ' shown.
        PWResults = WFXMLDoc.LoadXMLFile(FileHelper.LocalStorage & SelectedJobFileName)
        If PWResults = True Then
            WFXMLDoc.ReadWholeJob()
            WFXMLDoc.ReadXMLReadForm()
            WFXMLDoc.ReadXMLReadNoteResults()

            comVehicleName.Text = WFXMLDoc.PWXMLHeader.VehicleName
            comOperatorName.Text = WFXMLDoc.PWXMLHeader.OperatorName
            comJobType.Text = WFXMLDoc.PWXMLHeader.OpTypeName
            comImplement.Text = WFXMLDoc.PWXMLHeader.ImplementName
            txtWidth.Text = WFXMLDoc.PWXMLHeader.ImplementWidth.ToString()
            txtStartDate.Text = WFXMLDoc.ConvertISODateTimeToDateTime(WFXMLDoc.PWXMLHeader.StartOfJob).ToString
            txtEndDate.Text = WFXMLDoc.ConvertISODateTimeToDateTime(WFXMLDoc.PWXMLHeader.EndOfJob).ToString
            txtDistance.Text = WFXMLDoc.PWXMLHeader.JobLengthM.ToString("0.0")
            txtArea.Text = WFXMLDoc.PWXMLHeader.JobSizeHa.ToString("0.000")
            txtLayerName.Text = WFXMLDoc.PWXMLHeader.OpSubtypename
            txtFilename.Text = SelectedJobFileName

            ' SetupNotesGrid clears all rows first, so the row added in each pass has the index
            ' LoopCount. Row n holds form item n's name and note result n's text.
            SetupNotesGrid()

            'Notes
            JobSize = WFXMLDoc.PWXMLFormItemsCount
            StartCount = 0
            For LoopCount = StartCount To (JobSize - 1)
                grdNotes.Rows.Add(1)
                grdNotes.Rows(LoopCount).Cells(0).Value = WFXMLDoc.PWXMLFormItems(LoopCount).name
                grdNotes.Rows(LoopCount).Cells(1).Value = WFXMLDoc.PWXMLNoteResults(LoopCount).ResultText
            Next 'LoopCount


            ' The fix-farm button is shown only for a job stored under the "Master Record"
            ' customer with no farm name.
            If WFXMLDoc.PWXMLHeader.CustomerName = "Master Record" And WFXMLDoc.PWXMLHeader.FarmName = "" Then
                btnFixFarmDetails.Visible = True
            Else
                btnFixFarmDetails.Visible = False
            End If


            ' Job type ids below 15 lock the job type combo, so the type can be changed only for
            ' ids of 15 and above.
            If WFXMLDoc.PWXMLHeader.OptypeId < 15 Then  'Spare Job Type
                comJobType.Enabled = False
            End If

            If WFXMLDoc.PWXMLHeader.OptypeId = 0 Then  'Boundary Job Type
                grpBoundary.Enabled = True
            Else
                grpBoundary.Enabled = False
            End If

            ' Only the first passthrough tag is used as the fill colour. The helper turns its hex
            ' string into the transparency slider value and the panel colour.
            If WFXMLDoc.PWXMLPassthroughTagCount > 0 Then
                FillColourString = WFXMLDoc.PWXMLPassthroughTags(0).PassThroughValue

                ColourHelper.HexStringToARGB(FillColourString, trackTransparency.Value, pnlFillColour.BackColor)

            Else
                ' With no tag, the panel shows transparent and the slider is set to 100.
                FillColourString = ""
                pnlFillColour.BackColor = Color.Transparent
                trackTransparency.Value = 100

            End If

        End If
        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub FillLists()
        FillVehicles()
        FillOperators()
        FillImplements()
        FillJobTypes()
    End Sub

    ''' <summary>
    ''' Each Fill method clears its combo box and adds one name per CustomerData entry, in list
    ''' order. An empty list leaves the box empty, but the user can still type a value.
    ''' </summary>
    Private Sub FillVehicles()
        Dim intCount As Integer
        'Fill the vehicle list
        comVehicleName.Items.Clear()
        For intCount = 0 To (CustomerData.Vehicles.Count - 1)
            comVehicleName.Items.Add(CustomerData.Vehicles(intCount).Name)
        Next
    End Sub

    Private Sub FillOperators()
        Dim intCount As Integer

        'Fill the operator list
        comOperatorName.Items.Clear()
        For intCount = 0 To (CustomerData.Operators.Count - 1)
            comOperatorName.Items.Add(CustomerData.Operators(intCount).Name)
        Next
    End Sub

    Private Sub FillImplements()
        Dim intCount As Integer

        comImplement.Items.Clear()
        For intCount = 0 To (CustomerData.ImplementList.Count - 1)
            comImplement.Items.Add(CustomerData.ImplementList(intCount).Name)
        Next
    End Sub

    Private Sub FillJobTypes()
        Dim intCount As Integer

        comJobType.Items.Clear()
        For intCount = 0 To (CustomerData.JobTypes.Count - 1)
            comJobType.Items.Add(CustomerData.JobTypes(intCount).Name)
        Next
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Updated = False
        Me.Close()
    End Sub

    Private Sub SetupNotesGrid()
        grdNotes.Columns.Clear()
        grdNotes.Columns.Add("Note Name", "Note Name")
        grdNotes.Columns.Add("Note Value", "Note Value")
        grdNotes.ColumnHeadersVisible = True
        grdNotes.RowHeadersVisible = False
        grdNotes.DefaultCellStyle.WrapMode = DataGridViewTriState.[False]
        grdNotes.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdNotes.ScrollBars = ScrollBars.Vertical
        grdNotes.AllowUserToOrderColumns = False
        grdNotes.Rows.Clear()
        ' The name column takes 70% of the grid width and the value column 30%. For example, a
        ' 400-pixel grid gives columns of 280 and 120.
        grdNotes.Columns(0).Width = grdNotes.Width * 0.7
        grdNotes.Columns(1).Width = grdNotes.Width * 0.3
    End Sub

    Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        ' Opens the raw job file in Notepad for viewing. Changes made there do not change the
        ' form.
        Process.Start("notepad.exe", FileHelper.LocalStorage & SelectedJobFileName)
    End Sub

    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        Dim NewVehicleName As String = comVehicleName.Text
        Dim NewOperatorName As String = comOperatorName.Text
        Dim NewImplement As String = comImplement.Text
        Dim NewJobType As String = comJobType.Text
        ' This conversion runs before any other check, so an empty or non-numeric width shows a
        ' message and returns before the service is called.
        Dim NewWidth As Double
        If Not Double.TryParse(txtWidth.Text, NewWidth) Then
            MsgBox("Width must be a number")
            Return
        End If
        Dim NewLayerName As String = txtLayerName.Text

        ' The four names are checked in this order, and only the first one over 30 characters is
        ' reported. The layer name has no length check.
        If (NewVehicleName.Length > 30) Then
            MsgBox("Vehicle Name must be no more that 30 characters")
            Return
        End If
        If (NewImplement.Length > 30) Then
            MsgBox("Implement Name must be no more that 30 characters")
            Return
        End If
        If (NewOperatorName.Length > 30) Then
            MsgBox("Operator Name must be no more that 30 characters")
            Return
        End If
        If (NewJobType.Length > 30) Then
            MsgBox("Job Type must be no more that 30 characters")
            Return
        End If

        ' Updated is reset before the service call, so a refused edit leaves it False even after
        ' an earlier success.
        Updated = False

        FillColourString = ColourHelper.ColorAndTransparencyToHexString(trackTransparency.Value, pnlFillColour.BackColor)

        ' On success the local copy of the job file is deleted, because it still holds the old
        ' details. Only the operator name and operation type are copied into the in-memory job.
        ' The form closes whether or not the service call succeeds.
        If (BBCoreWSHelper.EditJobDetails(SelectedJobGuid, NewVehicleName, NewImplement, NewOperatorName, NewJobType, NewWidth, NewLayerName, FillColourString)) Then
            'Delete existing file
            If (System.IO.File.Exists(FileHelper.LocalStorage & SelectedJobFileName)) Then
                FileHelper.DeleteFile(FileHelper.LocalStorage & SelectedJobFileName)
            End If

            CustomerData.Jobs(SelectedJobIndex).OperatorName = NewOperatorName
            CustomerData.Jobs(SelectedJobIndex).OperationType = NewJobType
            Updated = True
        End If

        Me.Close()
    End Sub

    Private Sub btnFixFarmDetails_Click(sender As Object, e As EventArgs) Handles btnFixFarmDetails.Click
        Dim CustomerName As String
        Dim FarmName As String
        Dim FieldName As String
        Dim wfXMLDoc As New Alriria.Libraries.PWXML.Win32.PWXML

        Dim WFResults As Boolean = wfXMLDoc.LoadXMLFile(FileHelper.LocalStorage & SelectedJobFileName)

        If WFResults = True Then
            wfXMLDoc.ReadWholeJob()

            ' The farm name is set before the header is read, so FarmName below and the farm sent
            ' to MoveJob are both the new value.
            wfXMLDoc.PWXMLHeader.FarmName = "WT3"

            CustomerName = wfXMLDoc.PWXMLHeader.CustomerName
            FarmName = wfXMLDoc.PWXMLHeader.FarmName
            FieldName = wfXMLDoc.PWXMLHeader.FieldName

            ' The updated file is written to disk before the service move, so the local copy
            ' already has the new farm even if the move does not go through.
            wfXMLDoc.WriteXMLDataToDisk(FileHelper.LocalStorage & SelectedJobFileName, "WT3", True, "WT3")

            BBCoreWSHelper.MoveJob(SelectedJobGuid, CustomerName, FarmName, FieldName)
        End If

        Me.Close()
    End Sub

    Private Sub btnSetAsPrimaryBoundary_Click(sender As Object, e As EventArgs) Handles btnSetAsPrimaryBoundary.Click
        'Make this job the primary boundary
        'Make this the DB record
        'Blank the old
        'Blank the local file for the parent field
        Dim CurrentField As Field = CustomerStore.GetState.selectedField
        If MsgBox("Are you sure you want to make this boundary the primary boundary?", MsgBoxStyle.YesNo, "Are you sure?") = MsgBoxResult.Yes Then
            ' If either GUID is empty, nothing happens and the form stays open. Otherwise the
            ' field's cached local files are deleted after the service call, so they no longer
            ' hold the old boundary.
            If (CurrentField.Guid <> "" And SelectedJobGuid <> "") Then
                BBCoreWSHelper.SetPrimaryBoundary(CurrentField.Guid, SelectedJobGuid)
                FileHelper.DeleteLocalStorageForThisField(CurrentField.Guid)
                Updated = True
                MsgBox("This boundary has now been made the primary boundary for this field")
                Me.Close()
            End If
        End If
    End Sub

    Private Sub pnlFillColour_Click(sender As Object, e As EventArgs) Handles pnlFillColour.Click
        Dim ColourHelper As New ColourHelper
        ' The chosen colour only changes the panel. It is saved, together with the slider value,
        ' when Update is clicked.
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            pnlFillColour.BackColor = ColorDialog1.Color
        End If
    End Sub
End Class
