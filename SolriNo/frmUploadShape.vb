' Uploads shapefile sets from a chosen local folder to a chosen customer device. The device and
' folder handlers store a Guid and a path in two fields, and the upload click checks both before
' doing anything. Zips in the folder are expanded into that same folder first, so their contents
' join the later .shp scan. Each .shp is then sent with its .shx and .dbf to the "shapevrt" device
' folder.
Imports Alriria.Libraries

Public Class frmUploadShape
  Private SelectedDeviceGuid$ = ""
  Private SelectedFolder$ = ""
  ''' <summary>
  ''' The helper is anchored to the main window's mainView, and Load positions it only after the
  ''' device list is filled.
  ''' </summary>
  Public dialog As ModalHelper = New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}
  Private Sub frmUploadShape_Load(sender As Object, e As EventArgs) Handles Me.Load
    FillDevices()
    dialog.UpdateSizeAndPosition()
  End Sub
  Private Sub FillDevices()
    drpDevice.Items.Clear()
    drpDevice.DataSource = Nothing
    drpDevice.DisplayMember = "DeviceDisplayName"
    drpDevice.ValueMember = "Value"
    drpDevice.SelectedIndex = -1
    For i As Int32 = 0 To CustomerData.Devices.Count - 1
      drpDevice.Items.Add(CustomerData.Devices(i))
    Next

  End Sub
  Private Sub btnUpload_Click(sender As Object, e As EventArgs) Handles btnUpload.Click
    If SelectedDeviceGuid = "" Then
      MsgBox("Please selected a device", MsgBoxStyle.OkOnly, "Problem")
      Exit Sub
    End If
    If SelectedFolder = "" Then
      MsgBox("Please selected a folder", MsgBoxStyle.OkOnly, "Problem")
      Exit Sub
    End If
    Dim zips$() = System.IO.Directory.GetFiles(SelectedFolder, "*.zip")
    Dim clsZip As New C1ZipUtil
    If zips.Count > 0 Then
      For i As Int32 = 0 To zips.Count - 1
        clsZip.ExpandAllFiles(zips(i), SelectedFolder + "\")
      Next
    End If
    Dim shps$() = System.IO.Directory.GetFiles(SelectedFolder, "*.shp")
    If shps.Count > 0 Then
      ' There are three uploads per shapefile, so two .shp files give Maximum 5 and cnt runs 0
      ' through 5.
      proUpload.Maximum = shps.Count * 3 - 1
      proUpload.Minimum = 0
      proUpload.Visible = True
      Dim cnt As Int16 = 0
      For i As Int32 = 0 To shps.Count - 1
        Dim fname$ = New System.IO.FileInfo(shps(i)).Name
        BBCoreWSHelper.UploadFileToDeviceFolder(shps(i), fname, "shapevrt", SelectedDeviceGuid)
        proUpload.Value = cnt
        proUpload.PerformStep()
        cnt += 1
        ' The .shx and .dbf paths come from swapping the extension, so they must sit beside the
        ' .shp with the same base name, e.g. roads.shp gives roads.shx and roads.dbf.
        BBCoreWSHelper.UploadFileToDeviceFolder(System.IO.Path.ChangeExtension(shps(i), "shx"), System.IO.Path.ChangeExtension(fname, "shx"), "shapevrt", SelectedDeviceGuid)
        proUpload.Value = cnt
        proUpload.PerformStep()
        cnt += 1
        BBCoreWSHelper.UploadFileToDeviceFolder(System.IO.Path.ChangeExtension(shps(i), "dbf"), System.IO.Path.ChangeExtension(fname, "dbf"), "shapevrt", SelectedDeviceGuid)
        proUpload.Value = cnt
        proUpload.PerformStep()
        cnt += 1
      Next
    End If
    ' This is reached whenever a device and a folder are set, including when the folder holds no
    ' .shp files.
    MsgBox("Shape files uploaded successfully")
    Me.Close()
  End Sub

  Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
    Me.Close()
  End Sub

  Private Sub drpDevice_SelectedIndexChanged(sender As Object, e As EventArgs) Handles drpDevice.SelectedIndexChanged
    SelectedDeviceGuid = CType(drpDevice.SelectedItem, Device).Guid
  End Sub

  Private Sub btnFolder_Click(sender As Object, e As EventArgs) Handles btnFolder.Click
    If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
      SelectedFolder = FolderBrowserDialog1.SelectedPath
      lblFolder.Text = SelectedFolder
    End If
  End Sub
End Class
