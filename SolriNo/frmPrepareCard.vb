Imports System.IO

''' <summary>
''' Prepares a memory card for a BlackBox device: the folders the sync reads and writes, the
''' device's id file and the definitions file. WebSync.BuildListOfAvailableDevices then finds the
''' card by its BlackBox\pwlm.prc marker and the id file named after the device guid.
''' </summary>
Public Class frmPrepareCard
    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    Private Shared ReadOnly cardFolders As String() = {"BlackBox", "pwxml", "pwxml\maps", "pwxml\planned", "pwxml\completed", "pwtxt", "pwtxt\completed", "bbafiles", "shapevrt"}

    Private Sub frmPrepareCard_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FillDrives()
        FillDevices()
        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub FillDrives()
        drpDrive.Items.Clear()
        ' The system drive is never offered, as the sync never looks at it.
        For Each drive In Directory.GetLogicalDrives()
            If drive.ToUpper <> "C:\" AndAlso drive <> "/" Then drpDrive.Items.Add(drive)
        Next
        If drpDrive.Items.Count > 0 Then drpDrive.SelectedIndex = 0
    End Sub

    Private Sub FillDevices()
        BBCoreWSHelper.UpdateListOfDevices()
        drpDevice.DataSource = Nothing
        drpDevice.Items.Clear()
        drpDevice.DisplayMember = "DeviceDisplayName"
        For Each device In CustomerData.Devices
            drpDevice.Items.Add(device)
        Next
        If drpDevice.Items.Count > 0 Then drpDevice.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Writes the card layout under driveRoot for the device. Returns False when the card cannot be
    ''' written.
    ''' </summary>
    Public Shared Function PrepareCard(driveRoot As String, deviceGuid As String) As Boolean
        Try
            If Not driveRoot.EndsWith(Path.DirectorySeparatorChar) AndAlso Not driveRoot.EndsWith("\") Then
                driveRoot &= Path.DirectorySeparatorChar
            End If
            For Each folder In cardFolders
                Directory.CreateDirectory(Path.Combine(driveRoot, folder.Replace("\", Path.DirectorySeparatorChar)))
            Next
            ' The marker the sync looks for in the BlackBox folder.
            Dim marker As String = Path.Combine(driveRoot, "BlackBox", "pwlm.prc")
            If Not File.Exists(marker) Then File.WriteAllText(marker, "")
            ' One id file per card: an id of another device is removed.
            For Each idFile In Directory.GetFiles(driveRoot, "*.id")
                File.Delete(idFile)
            Next
            File.WriteAllText(driveRoot & deviceGuid & ".id", deviceGuid)
        Catch ex As Exception
            Return False
        End Try
        BBCoreWSHelper.DownloadDefsFile(driveRoot & "pwxml\pwxmldefs.xml")
        Return True
    End Function

    Private Sub btnPrepare_Click(sender As Object, e As EventArgs) Handles btnPrepare.Click
        If drpDrive.SelectedItem Is Nothing Then
            MsgBox("Please insert a card and select its drive", MsgBoxStyle.OkOnly, "Problem")
            Exit Sub
        End If
        Dim device = TryCast(drpDevice.SelectedItem, Device)
        If device Is Nothing OrElse device.Guid = "" Then
            MsgBox("Please select the device for this card", MsgBoxStyle.OkOnly, "Problem")
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim prepared = PrepareCard(CStr(drpDrive.SelectedItem), device.Guid)
        Me.Cursor = Cursors.Default
        If Not prepared Then
            MsgBox("The card could not be written. Please check it is not write protected.", MsgBoxStyle.OkOnly, "Problem")
            Exit Sub
        End If
        MsgBox("The card has been prepared for " & device.Name, MsgBoxStyle.OkOnly, "Done")
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
