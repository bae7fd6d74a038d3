''' <summary>
''' Lists the master record files of the account and draws the one chosen on the job map.
''' MapHelper.AddMasterRecordAsAppliedMapForJob fills the device, operator and date labels.
''' </summary>
Public Class frmDisplayMasterRecord
    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    Private Sub frmDisplayMasterRecord_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClearLabels()
        MapHelper.JobMap.Dock = DockStyle.Fill
        MapPanel.Controls.Add(MapHelper.JobMap)
        MapHelper.ClearSingleJobOverlayForJob()
        UpdateListOfFiles()
        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub ClearLabels()
        lblDeviceName.Text = ""
        lblOperatorName.Text = ""
        lblStartDate.Text = ""
        lblEndDate.Text = ""
    End Sub

    Private Sub UpdateListOfFiles()
        lstFiles.Items.Clear()
        ' The device names shown for a record come from the device list.
        BBCoreWSHelper.UpdateListOfDevices()
        Dim files() As String = BBCoreWSHelper.GetListOfMasterRecordFiles()
        If files Is Nothing Then Exit Sub
        For Each filename In files
            If filename <> "" Then lstFiles.Items.Add(filename)
        Next
    End Sub

    Private Sub lstFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstFiles.SelectedIndexChanged
        If lstFiles.SelectedItem Is Nothing Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        ClearLabels()
        MapHelper.ClearSingleJobOverlayForJob()
        Dim masterRecord As String = BBCoreWSHelper.GetMasterRecordFile(CStr(lstFiles.SelectedItem))
        If masterRecord <> "" Then
            Dim ext As MapExtents = MapHelper.AddMasterRecordAsAppliedMapForJob(masterRecord)
            MapHelper.ZoomToMinMaxForJob(ext)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmDisplayMasterRecord_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The job map is shared, so it is taken out of this form before the form is disposed.
        MapPanel.Controls.Remove(MapHelper.JobMap)
    End Sub
End Class
