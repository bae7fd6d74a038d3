' Lets the user tick fields of the selected farm and pick an output folder, then on Next fetches
' export records for the ticked fields, downloads each record's boundary and sample files, and
' writes the CSV export with the template taken from the wizard data. Load reads the saved folder,
' subscribes to customer state changes (removed again on Disposed), sets up a map preview and
' renders. render runs on Load, on every Paint and, through RenderLayout, on each state change. It
' rebuilds the checklist from the farm's fields and keeps earlier ticks by their GUID strings.
Imports System.IO
Imports SolriNo.Field_Reports

Public Class CSVExportSelectFields
  Implements IsWizardForm

  Private wizardForm As WizardView
  Private fields As New List(Of Field)
  ''' <summary>
  ''' GUID strings of the ticked fields, refreshed from the checklist before each rebuild and before
  ''' the export.
  ''' </summary>
  Private selectedFieldGuids As New List(Of String)
  Private WithEvents mapDisplay As New MapFarmReport
  ''' <summary>
  ''' Centre and zoom copied from the main map; CheckBoxUpdated returns the preview to them when
  ''' nothing is ticked.
  ''' </summary>
  Private startPoint As New GMap.NET.PointLatLng
  Private startZoom As Double

  Private exportTemplate As New CSVExportTemplate

  Private Sub CSVExportSelectFields_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' The form assumes its parent is the WizardView, since UpdateButtons and ProcessNextButton use
    ' it.
    wizardForm = Me.Parent

    TemplateSettingsHelper.Load()

    ' An empty saved folder leaves the text box as it is.
    If (TemplateSettingsHelper.settings.CSVExportFolder <> "") Then
      ExportFolderText.Text = TemplateSettingsHelper.settings.CSVExportFolder
    End If

    EventInit()
    ' InitForm must run after wizardForm is set, because UpdateButtons reads its PreviousButton.
    InitForm()
    ClearError()

    Try
      ' If reading the first wizard data item throws, Load returns before the map is built or the
      ' list rendered.
      exportTemplate = wizardForm.wizardData(0)
    Catch ex As Exception
      Exit Sub
    End Try

    InitMap(MapHelper.MainMap.ViewArea.LocationMiddle, MapHelper.MainMap.Zoom)
    mapDisplay.StartPos = startPoint     'Set the center of the map when it loads
    mapDisplay.StartZoom = startZoom     'Set the zoom level the map will be at when it loads
    mapDisplay.InitEvents()
    ' The map is sized from the panel at load time; MapPanel_Resize keeps it in step afterwards.
    mapDisplay.Init(MapPanel.Width, MapPanel.Height, MapType.RoadMap, True)

    MapPanel.Controls.Add(mapDisplay.Map)

    render()
  End Sub

  Private Sub CSVExportSelectFields_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
    render()
  End Sub

  Private Sub EventInit()
    AddHandler CustomerStore.stateChange, AddressOf HandleCustomerStateChange
  End Sub

  Private Sub CSVExportSelectFields_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
    ' Removes the same shared handler added in EventInit, so this form no longer handles customer
    ' state changes once disposed.
    RemoveHandler CustomerStore.stateChange, AddressOf HandleCustomerStateChange
  End Sub

  Private Sub InitForm()
    UpdateButtons()
    ButtonHelper.UpdateGeneralButtonStyle(SelectAllButton)
    ButtonHelper.UpdateGeneralButtonStyle(SelectNoneButton)
  End Sub

  Public Sub render()
    Dim customerState As CustomerState = CustomerStore.GetState

    RenderLayout(customerState)
    ' Each render disables the customer tree.
    frmMain.MainLayout1.mainView.CustomerView.TreeCustomerList.Enabled = False
  End Sub

  Private Sub RenderLayout(ByVal customerState As CustomerState)
    DialogHelper.CloseDialogs()
    Me.Dock = DockStyle.Fill

    ' The list is only rebuilt when a farm is selected; for other selections it keeps its current
    ' items.
    If (customerState.getSelectedType.Equals(CustomerSelectedType.FARM)) Then
      PoplateFields()
      BuildFieldList()
    End If


  End Sub

  Public Sub InitMap(ByVal startP As GMap.NET.PointLatLng, ByVal startZ As Double)
    startPoint.Lat = startP.Lat
    startPoint.Lng = startP.Lng
    startZoom = startZ
  End Sub


  Private Sub UpdateButtons()
    wizardForm.PreviousButton.Visible = True
  End Sub

  Private Sub SelectAllButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllButton.Click
    For i As Integer = 0 To CheckedListBoxOfFields.Items.Count - 1
      CheckedListBoxOfFields.SetItemCheckState(i, CheckState.Checked)
    Next
    CheckBoxUpdated()
  End Sub

  Private Sub SelectNoneButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectNoneButton.Click
    For i As Integer = 0 To CheckedListBoxOfFields.Items.Count - 1
      CheckedListBoxOfFields.SetItemCheckState(i, CheckState.Unchecked)
    Next
    CheckBoxUpdated()
  End Sub

  Private Sub MapPanel_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MapPanel.Resize
    ' Keeps the map square with the smaller panel side, e.g. a 400 by 300 panel gives a 300 by 300
    ' map.
    If MapPanel.Height > MapPanel.Width Then
      mapDisplay.Map.Width = MapPanel.Width
      mapDisplay.Map.Height = MapPanel.Width
    Else
      mapDisplay.Map.Width = MapPanel.Height
      mapDisplay.Map.Height = MapPanel.Height
    End If

  End Sub

  Private Sub PoplateFields()
    Dim farmGuid As String = CustomerStore.GetState.selectedFarm.Guid
    fields = CustomerStore.GetState.selectedFarm.Fields
  End Sub

  Private Sub BuildFieldList()
    CheckedListBoxOfFields.DisplayMember = "DeviceDisplayName"
    CheckedListBoxOfFields.ValueMember = "Value"

    ' Rebuilding keeps the ticks of fields that are still listed; render runs on every
    ' Paint.
    UpdateSelectedFieldGuids()
    CheckedListBoxOfFields.Items.Clear()

    For Each field As Field In fields
      ' If fields A and B were ticked and B is no longer in the farm, only A is ticked after the
      ' rebuild.
      CheckedListBoxOfFields.Items.Add(field, selectedFieldGuids.Contains(field.Guid.ToString))
    Next
  End Sub

  Private Sub CheckBoxUpdated()
    ' With no ticks left, the boundary overlays are removed and the view goes back to the start
    ' point and zoom.
    If CheckedListBoxOfFields.CheckedItems.Count = 0 Then
      mapDisplay.ClearOverlays("Boundary")
      mapDisplay.Map.Position = startPoint
      mapDisplay.Map.Zoom = startZoom
    End If
  End Sub

  Private Sub HandleCustomerStateChange(ByVal customerState As CustomerState)
    ' Calls RenderLayout rather than render, so a state change rebuilds the list without touching
    ' the customer tree.
    RenderLayout(customerState)

  End Sub

  Private Sub UpdateSelectedFieldGuids()
    selectedFieldGuids.Clear()
    For i As Long = 0 To CheckedListBoxOfFields.CheckedItems.Count - 1
      ' Each checked item is read back as the Field object that BuildFieldList added.
      Dim field As Field = CheckedListBoxOfFields.CheckedItems(i)
      selectedFieldGuids.Add(field.Guid.ToString)
    Next
  End Sub

  Private Sub ClearError()
    ErrorLabel.Visible = False
  End Sub

  Private Sub ShowError(ByVal ErrorText As String)
    ErrorLabel.Text = ErrorText
    ErrorLabel.Visible = True
  End Sub

  Public Sub UpdateNextButton(ByRef nextButton As System.Windows.Forms.Button) Implements IsWizardForm.UpdateNextButton
    nextButton.Text = "Export"
  End Sub

  Public Sub ProcessCancelButton() Implements IsWizardForm.ProcessCancelButton

  End Sub

  Private Sub DownloadAllFiles(ByVal exportRecords As DataExchangeImportExportWS.CSVExportDTO())
    frmStatus.UpdateProgressText("Downloading files")
    ' Each record makes two download calls, boundary and sample file, so three records set a count
    ' of 5.
    frmStatus.SetProgressBarCount(exportRecords.Count * 2 - 1)
    frmStatus.TopMost = True
    frmStatus.Show()
    ' DoEvents and the short sleep let the status form paint before the downloads block the
    ' thread.
    Application.DoEvents()
    System.Threading.Thread.Sleep(10)
    Dim currentProgressCounter As Int16 = 0
    frmStatus.SetProgressValue(currentProgressCounter)

    For Each job In exportRecords
      WebSync.CheckLocalFileAndDownload(job.FieldBoundaryFilename, False)
      currentProgressCounter = frmStatus.SetProgressValue(currentProgressCounter)

      WebSync.CheckLocalFileAndDownload(job.SampleFilename, False)
      currentProgressCounter = frmStatus.SetProgressValue(currentProgressCounter)
    Next
    frmStatus.Hide()
  End Sub

  Public Function ProcessNextButton() As Boolean Implements IsWizardForm.ProcessNextButton
    ' Ticks are read fresh here, because they may have changed since the last render.
    UpdateSelectedFieldGuids()
    If selectedFieldGuids.Count = 0 Then
      ShowError("Please select a field before building the report")
      ' A False return tells the wizard the step did not finish; no export or download happens.
      Return False
    End If

    If ExportFolderText.Text = "" Then
      ShowError("Please select an output folder")
      Return False
    End If

    If Directory.Exists(ExportFolderText.Text) = False Then
      ShowError("The output folder doesn't exist")
      Return False
    End If

    Me.Cursor = Cursors.WaitCursor
    If selectedFieldGuids.Count > 0 Then
      UtilHelper.ShowPleaseWait("Retrieving data for report")

      ' The request uses only the GUID strings; the returned records drive both the downloads and
      ' the export.
      Dim exportRecords As DataExchangeImportExportWS.CSVExportDTO() = CSVExportHelperWS.GetListOfJobsToExport(selectedFieldGuids)

      UtilHelper.HidePleaseWait()

      DownloadAllFiles(exportRecords)

      UtilHelper.ShowPleaseWait("Exporting files")
      ' A backslash is added to the folder path before it is passed on.
      CSVExportHelper.ExportCSVForFarm(exportRecords, ExportFolderText.Text & "\", exportTemplate, CustomerStore.GetState.selectedFarm)
      UtilHelper.HidePleaseWait()
    End If
    Me.Cursor = Cursors.Default

    ' After a finished export the wizard's forms are closed and the mapping tab is selected.
    wizardForm.CloseAllFormsAndSelectMappingTab()
    Return True
  End Function

  Private Sub ExportFolderButton_Click(sender As Object, e As EventArgs) Handles ExportFolderButton.Click
    If FolderBrowserDialog.ShowDialog() = DialogResult.OK Then
      ExportFolderText.Text = FolderBrowserDialog.SelectedPath
      ' The chosen folder is saved at once, so the next Load fills it in.
      TemplateSettingsHelper.settings.CSVExportFolder = ExportFolderText.Text
      TemplateSettingsHelper.Save()
    End If

  End Sub

  Private Sub CheckedListBoxOfFields_SelectedValueChanged(sender As Object, e As EventArgs) Handles CheckedListBoxOfFields.SelectedValueChanged
    ' Runs when the selected item changes; CheckBoxUpdated then reads the ticks as they stand.
    CheckBoxUpdated()
  End Sub

End Class
