''' <summary>
''' Dialog for two mapping settings: loading shows the stored values in the checkboxes, Save stores
''' and writes them then reruns map setup before closing, and Cancel closes without touching them.
''' </summary>
Public Class frmSettingsMappingOptions

    Public dialog As New ModalHelper(Me)
    Sub New()
        ' The helper already exists from its field initializer, so its anchor is set before the
        ' controls are built.
        dialog.anchorScope = frmMain.MainLayout1.mainView
        InitializeComponent()
    End Sub

    Private Sub frmSettingsMappingOptions_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        chkCacheMaps.Checked = Settings.CacheMaps
        MergeVRTCellsCheckBox.Checked = Settings.MergeVRTCells
        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        Settings.CacheMaps = chkCacheMaps.Checked
        Settings.MergeVRTCells = MergeVRTCellsCheckBox.Checked
        Settings.WriteSettings()
        ' Map setup runs only after the new values are stored and written.
        MapHelper.SetupMap()
        Me.Close()
    End Sub
End Class
