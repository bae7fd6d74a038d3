Imports System.IO
Imports System.Reflection
Imports Alriria.BlackBoxAPI.Client.Model
Imports Alriria.Libraries.PWContour.Win32
Imports Alriria.Libraries.PWXML.Win32
Imports SolriNo

''' <summary>
''' Devices and the legacy File/Tools menus (device status, device files, scout settings, logs,
''' tracking, job summary, master and scout records, card, BBA import, legacy settings, lime
''' products, colours and USB conversion) from the menu handlers.
''' </summary>
Public Class DeviceFormTests

    ''' <summary>Signs a new paid user in, opens the main window and the SOAP session.</summary>
    Private Shared Function OpenMain() As frmMain
        ' SignIn creates a fresh user, and the customer goes under its first team before the main
        ' window opens, so the customer already exists when the window loads.
        Dim who = SignIn()
        ' An account with a customer: with none the tree's placeholder keeps Mono's message queue busy.
        BlackBoxAPI.customerControllerApi.AddCustomer(who.Teams.First().Id, New NewCustomerDTO() With {.Name = "Hill Farm Ltd"})
        ' UserGuid is cleared and the SOAP session is closed and reopened, so Login authenticates
        ' the new user rather than one kept from an earlier test. The device cache is emptied so
        ' tests can use Single() on this account's devices.
        Dim main = BackEnd.OpenMain()
        BBCoreWSHelper.UserGuid = ""
        BBCoreWSHelper.LogOut()
        CustomerData.Devices.Clear()
        BBCoreWSHelper.Login()
        Return main
    End Function

    ''' <summary>
    ''' Closes the main window and the dialogs' default instances, which are placed against the
    ''' main window of their first use.
    ''' </summary>
    Private Shared Sub CloseMain(main As frmMain)
        ' Default form instances live in fields of the My.MyProject.Forms object. Reflection finds
        ' every field typed as a Form other than frmMain, disposes each instance that was created
        ' and sets its field to Nothing, so the next test gets a new instance placed against its
        ' own main window.
        Dim forms = SolriNo.My.MyProject.Forms
        For Each field In forms.GetType().GetFields(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).Where(Function(f) GetType(Form).IsAssignableFrom(f.FieldType) AndAlso f.FieldType IsNot GetType(frmMain))
            Dim form = CType(field.GetValue(forms), Form)
            ' Fields of dialogs never opened in this test are still Nothing and are skipped.
            If form IsNot Nothing Then
                form.Dispose()
                field.SetValue(forms, Nothing)
            End If
        Next
        ' The main window is disposed last, after the dialogs placed against it.
        main.Dispose()
    End Sub

    ''' <summary>Runs a menu handler of the main window (some of these menu items stay disabled).</summary>
    Private Shared Sub Menu(main As frmMain, handler As String)
        ' Handlers are non-public instance methods taking a sender and EventArgs, and calling one
        ' directly runs it even when its menu item is disabled. A misspelled name makes GetMethod
        ' return Nothing and the call fail. An exception thrown by the handler arrives wrapped in
        ' TargetInvocationException.
        GetType(frmMain).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(main, {main, EventArgs.Empty})
    End Sub

    Private Shared Function NewDevice(name As String, Optional type As Short = 1) As String
        ' The type defaults to 1; the FieldNote test passes its own. The device is added on the
        ' service first, and it appears in CustomerData.Devices only after UpdateListOfDevices.
        BBCoreWSHelper.AddDevice(name, type, 0, 0)
        BBCoreWSHelper.UpdateListOfDevices()
        ' Single by name fails if two devices share that name, so each test gives its devices
        ' distinct names.
        Return CustomerData.Devices.Single(Function(d) d.Name = name).Guid
    End Function

    Private Shared Sub Upload(deviceGuid As String, folder As String, name As String, text As String)
        ' The text is written to a temporary file under the given name, and the upload uses that
        ' same name in the device folder.
        Dim file = Path.Combine(TempFolder("dev"), name)
        IO.File.WriteAllText(file, text)
        BBCoreWSHelper.UploadFileToDeviceFolder(file, name, folder, deviceGuid)
    End Sub

    ''' <summary>Selects the list entries with these texts only.</summary>
    Private Shared Sub SelectItems(list As ListBox, ParamArray texts As String())
        ' Clearing first makes the selection exactly the matches. An entry is selected when its
        ' text ends with any given text, so a bare name matches entries shown with a prefix, such
        ' as a log listed as something-log1.txt. With no match, nothing stays selected.
        list.ClearSelected()
        For i = 0 To list.Items.Count - 1
            If texts.Any(Function(t) CStr(list.Items(i)).EndsWith(t)) Then list.SetSelected(i, True)
        Next
    End Sub

    Private Shared Function Items(list As ListBox) As String()
        ' Each entry is converted with CStr into a new array, a snapshot that later changes to the
        ' list do not alter.
        Return list.Items.Cast(Of Object)().Select(Function(i) CStr(i)).ToArray()
    End Function

    <Fact>
    Public Sub DeviceStatusRegistersADeviceAndListsIt()
        Dim main = OpenMain()
        Try
            Dim rows As New List(Of String)
            ' OnShown registers a handler that runs when a dialog of that type appears. Nested
            ' dialogs are registered before the click that opens them, and each handler closes its
            ' dialog so the click that showed it can return. The rows are read inside the handler,
            ' while the dialog is open, and checked after Menu returns.
            Dialogs.OnShown(Of frmDisplayDeviceStatus)(Sub(status)
                                                           Dialogs.OnShown(Of frmAddDevice)(Sub(add)
                                                                                                add.txtDeviceName.Text = "Sprayer"
                                                                                                ' Type index 0 with model index 2 and tracking on is
                                                                                                ' stored as DeviceType 1, TrackingEnabled 1 and
                                                                                                ' DeviceBlackBoxModel 2, as the assertion after the
                                                                                                ' dialog shows.
                                                                                                add.comDeviceType.SelectedIndex = 0
                                                                                                add.comBlackBoxModel.SelectedIndex = 2
                                                                                                add.chkTracking.Checked = True
                                                                                                add.OK_Button.PerformClick()
                                                                                            End Sub)
                                                           status.btnAddDevice.PerformClick()
                                                           ' The grid is read after the add and before closing,
                                                           ' so it must already show the new device without
                                                           ' being reopened.
                                                           rows.AddRange(status.grdDevices.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)))
                                                           status.btnClose.PerformClick()
                                                       End Sub)
            Menu(main, "ToolsMenuDisplayDeviceStatus_Click")

            ' Only the name column is collected, one entry per row, so exactly one device row is
            ' expected.
            Assert.Equal({"Sprayer"}, rows)
            BBCoreWSHelper.UpdateListOfDevices()
            Dim device = CustomerData.Devices.Single()
            ' The three stored values are Shorts, so the expected array uses S literals to compare
            ' like with like.
            Assert.Equal({1S, 1S, 2S}, {device.DeviceType, device.TrackingEnabled, device.DeviceBlackBoxModel})
        Finally
            CloseMain(main)
        End Try
    End Sub

    <Fact>
    Public Sub AFieldNoteChosenAfterABlackBoxKeepsNoModelOrTracking()
        Dim main = OpenMain()
        Try
            Dialogs.OnShown(Of frmDisplayDeviceStatus)(Sub(status)
                                                           Dialogs.OnShown(Of frmAddDevice)(Sub(add)
                                                                                                add.txtDeviceName.Text = "Note"
                                                                                                add.comDeviceType.SelectedIndex = 0
                                                                                                add.comBlackBoxModel.SelectedIndex = 2
                                                                                                add.chkTracking.Checked = True
                                                                                                ' The type is switched to index 1 after a model and
                                                                                                ' tracking were chosen, and that switch is the case
                                                                                                ' checked here.
                                                                                                add.comDeviceType.SelectedIndex = 1
                                                                                                add.OK_Button.PerformClick()
                                                                                            End Sub)
                                                           status.btnAddDevice.PerformClick()
                                                           status.btnClose.PerformClick()
                                                       End Sub)
            Menu(main, "ToolsMenuDisplayDeviceStatus_Click")

            BBCoreWSHelper.UpdateListOfDevices()
            Dim device = CustomerData.Devices.Single()
            ' The stored device has type 2, tracking 0 and model -1, so switching to a FieldNote
            ' drops the earlier model and tracking choices.
            Assert.Equal({2S, 0S, -1S}, {device.DeviceType, device.TrackingEnabled, device.DeviceBlackBoxModel})
        Finally
            CloseMain(main)
        End Try
    End Sub

    <Fact>
    Public Sub FieldNotesAreRegisteredOnlyUpToTheSubscriptionsLicences()
        Dim main = OpenMain()
        Try
            ' One module bought: one FieldNote licence, already in use.
            Server.SetPaidSubscription(CoreSecurity.LoggedInUserContext.Company.Id, 1)
            ' Note 1 takes the only licence before the dialog opens, so the first attempt to add
            ' Note 2 meets the limit.
            NewDevice("Note 1", BlackBoxDeviceTypes.FieldNote)
            Dim messages As New List(Of String)
            Dim counts As New List(Of Integer)
            Dialogs.OnShown(Of frmDisplayDeviceStatus)(Sub(status)
                                                           Dialogs.OnShown(Of frmAddDevice)(Sub(add)
                                                                                                add.txtDeviceName.Text = "Note 2"
                                                                                                add.comDeviceType.SelectedIndex = 1
                                                                                                ' The answer is registered just before the first OK,
                                                                                                ' which is refused: the message text is collected
                                                                                                ' and the grid still counts one device. The
                                                                                                ' subscription then gets a second module, and the
                                                                                                ' second OK succeeds without a message. The limit is
                                                                                                ' therefore checked on each OK rather than when the
                                                                                                ' dialog opened.
                                                                                                Dialogs.AnswerMessageBox(DialogResult.OK, messages)
                                                                                                add.OK_Button.PerformClick()
                                                                                                counts.Add(status.grdDevices.Rows.Count)
                                                                                                ' A second module bought: a second licence.
                                                                                                Server.SetPaidSubscription(CoreSecurity.LoggedInUserContext.Company.Id, 1, 2)
                                                                                                add.OK_Button.PerformClick()
                                                                                            End Sub)
                                                           status.btnAddDevice.PerformClick()
                                                           ' After the add dialog closes, the status grid
                                                           ' counts two devices, so counts ends as 1 then 2.
                                                           counts.Add(status.grdDevices.Rows.Count)
                                                           status.btnClose.PerformClick()
                                                       End Sub)
            Menu(main, "ToolsMenuDisplayDeviceStatus_Click")

            ' Only one message box appeared, the refusal, so the successful add showed none.
            Assert.Contains("maximum number of FieldNote Licenses", messages.Single())
            Assert.Equal({1, 2}, counts)
            BBCoreWSHelper.UpdateListOfDevices()
            ' The names are sorted before comparing, so the order of the refreshed list is not
            ' relied on.
            Assert.Equal({"Note 1", "Note 2"}, CustomerData.Devices.Select(Function(d) d.Name).OrderBy(Function(n) n))
        Finally
            CloseMain(main)
        End Try
    End Sub

    <Fact>
    Public Sub DeviceFilesAreRemovedArchivedAndUnarchived()
        Dim main = OpenMain()
        Try
            ' Planned, bba and shapevrt files give the default view all three kinds. Two completed
            ' files give one to archive and one to remove.
            Dim guid = NewDevice("Sprayer")
            Upload(guid, "planned", "plan.xml", "<PWXML/>")
            Upload(guid, "bba", "plan.bba", "bba")
            Upload(guid, "shapevrt", "rates.shp", "shp")
            Upload(guid, "completed", "c1.xml", "<PWXML/>")
            Upload(guid, "completed", "c2.xml", "<PWXML/>")
            Dim lists As New List(Of String())
            Dialogs.OnShown(Of frmDisplayDeviceStatus)(Sub(status)
                                                           Dialogs.OnShown(Of frmViewDeviceFiles)(Sub(files)
                                                                                                      lists.Add(Items(files.lstFiles))
                                                                                                      ' plan.bba is removed from the default view, which
                                                                                                      ' lists the planned, bba and shapevrt files
                                                                                                      ' together, in that order.
                                                                                                      SelectItems(files.lstFiles, "plan.bba")
                                                                                                      ' Each confirmation is answered Yes just before the
                                                                                                      ' click that asks for it.
                                                                                                      Dialogs.AnswerMessageBox(DialogResult.Yes)
                                                                                                      files.btnRemove.PerformClick()
                                                                                                      lists.Add(Items(files.lstFiles))
                                                                                                      ' In the completed view, c1 is archived and c2
                                                                                                      ' removed, so that view ends empty. The archive view
                                                                                                      ' then holds only c1, which is unarchived back to
                                                                                                      ' completed.
                                                                                                      files.CompletedRadioButton.Checked = True
                                                                                                      SelectItems(files.lstFiles, "c1.xml")
                                                                                                      Dialogs.AnswerMessageBox(DialogResult.Yes)
                                                                                                      files.ArchiveButton.PerformClick()
                                                                                                      SelectItems(files.lstFiles, "c2.xml")
                                                                                                      Dialogs.AnswerMessageBox(DialogResult.Yes)
                                                                                                      files.btnRemove.PerformClick()
                                                                                                      lists.Add(Items(files.lstFiles))
                                                                                                      files.ArchiveRadioButton.Checked = True
                                                                                                      lists.Add(Items(files.lstFiles))
                                                                                                      SelectItems(files.lstFiles, "c1.xml")
                                                                                                      Dialogs.AnswerMessageBox(DialogResult.Yes)
                                                                                                      files.UnArchiveButton.PerformClick()
                                                                                                      files.btnOK.PerformClick()
                                                                                                  End Sub)
                                                           status.btnDeviceFiles.PerformClick()
                                                           status.btnClose.PerformClick()
                                                       End Sub)
            Menu(main, "ToolsMenuDisplayDeviceStatus_Click")

            ' lists holds four snapshots: the default view, the same view after the removal, the
            ' completed view after archive and remove, and the archive view before the unarchive.
            Assert.Equal({"plan.xml", "plan.bba", "rates.shp"}, lists(0))
            Assert.Equal({"plan.xml", "rates.shp"}, lists(1))
            Assert.Empty(lists(2))
            Assert.Equal({"c1.xml"}, lists(3))
            Assert.Equal({"c1.xml"}, BBCoreWSHelper.GetListOfFilesCompleted(guid))
            ' Empty entries are dropped before checking that the archive and bba folders end empty
            ' after the unarchive and the removal.
            Assert.Empty(BBCoreWSHelper.GetListOfFilesArchive(guid).Where(Function(f) f <> ""))
            Assert.Empty(BBCoreWSHelper.GetListOfFilesBBA(guid).Where(Function(f) f <> ""))
        Finally
            CloseMain(main)
        End Try
    End Sub

    <Fact>
    Public Sub ScoutSettingsAreSavedWithANewOperatorVehicleAndImplement()
        Dim main = OpenMain()
        Try
            ' The scout is registered with the default type, and its guid is the key the settings
            ' are read back under.
            Dim guid = NewDevice("Scout 1")
            Dialogs.OnShown(Of frmDisplayDeviceStatus)(Sub(status)
                                                           Dialogs.OnShown(Of frmSettingsScoutDevice)(Sub(scout)
                                                                                                          ' Operator, vehicle and implement are each added
                                                                                                          ' through their own dialog, registered before the
                                                                                                          ' button that opens it, so they are in the
                                                                                                          ' drop-downs chosen below.
                                                                                                          Dialogs.OnShown(Of frmAddOperator)(Sub(f)
                                                                                                                                                 f.txtOperatorName.Text = "Tom"
                                                                                                                                                 f.btnOK.PerformClick()
                                                                                                                                             End Sub)
                                                                                                          scout.btnAddOperator.PerformClick()
                                                                                                          Dialogs.OnShown(Of frmAddVehicle)(Sub(f)
                                                                                                                                                f.txtVehicleName.Text = "Fastrac"
                                                                                                                                                f.txtRegistration.Text = "AB12 CDE"
                                                                                                                                                f.btnOK.PerformClick()
                                                                                                                                            End Sub)
                                                                                                          scout.btnAddVehicle.PerformClick()
                                                                                                          Dialogs.OnShown(Of frmAddImplement)(Sub(f)
                                                                                                                                                  f.txtImplementName.Text = "Boom"
                                                                                                                                                  f.txtWidth.Text = "24"
                                                                                                                                                  f.chkMasterSwitch.Checked = True
                                                                                                                                                  f.btnOK.PerformClick()
                                                                                                                                              End Sub)
                                                                                                          scout.btnImplement.PerformClick()
                                                                                                          scout.drpOperator.SelectedItem = "Tom"
                                                                                                          scout.drpVehicleName.SelectedItem = "Fastrac"
                                                                                                          ' Implement index 0 is the one just added, and job
                                                                                                          ' type index 0 is saved as Spraying; units index 1
                                                                                                          ' is saved as 1.
                                                                                                          scout.drpImplementName.SelectedIndex = 0
                                                                                                          scout.drpJobType.SelectedIndex = 0
                                                                                                          scout.drpUnits.SelectedIndex = 1
                                                                                                          scout.txtPulse1RateCal.Text = "100"
                                                                                                          scout.txtPulse2RateCal.Text = "100"
                                                                                                          scout.txtOffsetLeftRight.Text = "0.5"
                                                                                                          scout.txtOffsetFrontBack.Text = "1.5"
                                                                                                          scout.btnSave.PerformClick()
                                                                                                      End Sub)
                                                           status.btnScoutSettings.PerformClick()
                                                           status.btnClose.PerformClick()
                                                       End Sub)
            Menu(main, "ToolsMenuDisplayDeviceStatus_Click")

            ' The settings are read from the service by device guid, not from the form, so this
            ' shows what Save stored.
            Dim saved = BBCoreWSHelper.ReadScoutSettings(guid)
            ' ImplementWidth 24 comes from the implement's own width. TrackingInterval 30 comes
            ' from the form, because the test never sets it.
            Assert.Equal({"Tom", "Fastrac", "Boom", "Spraying"}, {saved.OperatorName, saved.VehicleName, saved.ImplementName, saved.JobType})
            Assert.Equal(24.0, saved.ImplementWidth, 3)
            Assert.True(saved.Switch1MasterSwitch)
            Assert.Equal(30, saved.TrackingInterval)
            Assert.Equal(1S, saved.Units)
            Assert.Equal(1.5, saved.AntennaOffsetFrontBack, 3)
        Finally
            CloseMain(main)
        End Try
    End Sub

    <Fact>
    Public Sub ScoutSettingsAreSavedWithNoImplementChosen()
        Dim main = OpenMain()
        Try
            Dim guid = NewDevice("Scout 2")
            Dialogs.OnShown(Of frmDisplayDeviceStatus)(Sub(status)
                                                           Dialogs.OnShown(Of frmSettingsScoutDevice)(Sub(scout)
                                                                                                          ' With no implement chosen, the width typed on the
                                                                                                          ' settings form itself is what gets saved.
                                                                                                          scout.txtWidth.Text = "12"
                                                                                                          scout.txtPulse1RateCal.Text = "100"
                                                                                                          scout.txtPulse2RateCal.Text = "100"
                                                                                                          scout.txtOffsetLeftRight.Text = "0"
                                                                                                          scout.txtOffsetFrontBack.Text = "0"
                                                                                                          scout.btnSave.PerformClick()
                                                                                                      End Sub)
                                                           status.btnScoutSettings.PerformClick()
                                                           status.btnClose.PerformClick()
                                                       End Sub)
            Menu(main, "ToolsMenuDisplayDeviceStatus_Click")

            ' ImplementName stays empty and ImplementWidth is 12, the value typed on the form,
            ' when no implement is picked.
            Dim saved = BBCoreWSHelper.ReadScoutSettings(guid)
            Assert.Equal("", saved.ImplementName)
            Assert.Equal(12.0, saved.ImplementWidth, 3)
        Finally
            CloseMain(main)
        End Try
    End Sub

    <Fact>
    Public Sub DeviceLogsAreListedNewestFirstShownAndDeleted()
        Dim main = OpenMain()
        Try
            Dim guid = NewDevice("Sprayer")
            ' log1 is uploaded before log2, and the list shows log2 first.
            Upload(guid, "logs", "log1.txt", "Started|GPS fix")
            Upload(guid, "logs", "log2.txt", "Later")
            Dim shown As New List(Of String)
            Dim selectedAll As Integer = 0
            Dialogs.OnShown(Of frmDisplayDeviceStatus)(Sub(status)
                                                           Dialogs.OnShown(Of frmViewLogs)(Sub(logs)
                                                                                               shown.AddRange(Items(logs.lstLogFiles))
                                                                                               ' Select All selects both entries. The count is
                                                                                               ' taken before SelectItems narrows the choice to
                                                                                               ' log1 for viewing and deleting.
                                                                                               logs.btnSelectAll.PerformClick()
                                                                                               selectedAll = logs.lstLogFiles.SelectedItems.Count
                                                                                               SelectItems(logs.lstLogFiles, "log1.txt")
                                                                                               Dialogs.OnShown(Of frmShowLog)(Sub(log)
                                                                                                                                  shown.Add(log.lblDeviceName.Text)
                                                                                                                                  ' The viewer labels the device and shows the log
                                                                                                                                  ' with each | turned into a line break, so
                                                                                                                                  ' Started|GPS fix reads as two lines.
                                                                                                                                  shown.Add(log.txtLog.Text)
                                                                                                                                  log.btnClose.PerformClick()
                                                                                                                              End Sub)
                                                                                               logs.btnView.PerformClick()
                                                                                               Dialogs.AnswerMessageBox(DialogResult.Yes)
                                                                                               ' Delete acts on log1, which is still selected after
                                                                                               ' viewing, so log2 is left both in the list and on
                                                                                               ' the service.
                                                                                               logs.btnDelete.PerformClick()
                                                                                               shown.AddRange(Items(logs.lstLogFiles))
                                                                                               ' The logs dialog is closed directly, since no close
                                                                                               ' button is used.
                                                                                               logs.Close()
                                                                                           End Sub)
                                                           status.btnLogs.PerformClick()
                                                           status.btnClose.PerformClick()
                                                       End Sub)
            Menu(main, "ToolsMenuDisplayDeviceStatus_Click")

            ' shown holds, in order: the two list entries, the device label, the log text and the
            ' list left after the delete.
            Assert.EndsWith("-log2.txt", shown(0))
            Assert.EndsWith("-log1.txt", shown(1))
            Assert.Equal(2, selectedAll)
            Assert.Equal("Device: Sprayer", shown(2))
            Assert.Equal("Started" & Environment.NewLine & "GPS fix", shown(3))
            Assert.EndsWith("-log2.txt", shown.Last())
            ' Each service name is cut from its first hyphen onwards, which drops whatever
            ' precedes -log2.txt.
            Assert.Equal({"-log2.txt"}, BBCoreWSHelper.GetListOfLogFiles(guid).Select(Function(f) f.Substring(f.IndexOf("-"c))))
        Finally
            CloseMain(main)
        End Try
    End Sub

    <Fact>
    Public Sub TrackingShowsTheChosenDeviceBesideTheMap()
        Dim main = OpenMain()
        Try
            NewDevice("Sprayer")
            NewDevice("Spreader")
            Dialogs.OnShown(Of frmDisplayDeviceStatus)(Sub(status)
                                                           ' CurrentCell is placed on the Spreader row, so the
                                                           ' tracking button acts on that device rather than on
                                                           ' the first row.
                                                           status.grdDevices.CurrentCell = status.grdDevices.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(0).Value) = "Spreader").Cells(0)
                                                           status.btnTracking.PerformClick()
                                                       End Sub)
            Menu(main, "ToolsMenuDisplayDeviceStatus_Click")

            ' The tracking window is a default instance that is still open after the menu returns.
            ' The first row of its info grid names the device, and its chosen guid is Spreader's.
            Dim tracking = SolriNo.My.MyProject.Forms.frmTrackingData
            Assert.True(tracking.Visible)
            Assert.Equal("Spreader", CStr(tracking.grdInfo.Rows(0).Cells(1).Value))
            Assert.Equal(CustomerData.Devices.Single(Function(d) d.Name = "Spreader").Guid, tracking.SelectedDeviceGuid)
            tracking.dialog.Close(True)
        Finally
            CloseMain(main)
        End Try
    End Sub

    ''' <summary>A customer, farm and field filed through the recording service; returns their guids.</summary>
    Private Shared Function NewField() As String()
        ' The guids come back as customer, farm, field, which is the order AddJobToWT3DB takes
        ' them in.
        Dim customer = CustomerInfoWS.AddCustomerWithExternalId("Vale Farms", "C1")
        Dim farm = FarmInfoWS.AddFarmWithExternalId(customer.data.CustomerGuid, "Vale Farm", "F1")
        Dim field = FieldInfoWS.AddFieldWithExternalId(farm.data.FarmGuid, "Top Field", "L1")
        Return {customer.data.CustomerGuid, farm.data.FarmGuid, field.data.FieldGuid}
    End Function

    <Fact>
    Public Sub JobSummaryListsTheJobsOfThePeriod()
        Dim main = OpenMain()
        Try
            Dim ids = NewField()
            ' Two jobs, of sizes 4.5 and 2.25, for the one field. Their names land in column 6,
            ' and the customer, farm and field names in columns 1 to 3.
            BBCoreWSHelper.AddJobToWT3DB(ids(0), ids(1), ids(2), "spray1.xml", 4.5, 1, "Spraying", "Spray 1")
            BBCoreWSHelper.AddJobToWT3DB(ids(0), ids(1), ids(2), "drill1.xml", 2.25, 3, "Drilling", "Drill 1")
            Dim rows As New List(Of String())
            Dim total As String = ""
            Dialogs.OnShown(Of frmDisplayJobSummary)(Sub(summary)
                                                         summary.btnShow.PerformClick()
                                                         ' The grid's new-row placeholder is skipped, so only
                                                         ' real jobs are collected.
                                                         rows.AddRange(summary.grdJobs.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value)).ToArray()))
                                                         total = summary.lblTotal.Text
                                                         summary.btnClose.PerformClick()
                                                     End Sub)
            Menu(main, "ToolsMenuDisplayJobSummary_Click")

            ' The job names come back in the order the jobs were added.
            Assert.Equal({"Spray 1", "Drill 1"}, rows.Select(Function(r) r(6)))
            Assert.All(rows, Sub(r) Assert.Equal({"Vale Farms", "Vale Farm", "Top Field"}, r.Skip(1).Take(3)))
            ' Two jobs, and 4.5 + 2.25 = 6.75, give the total label.
            Assert.Equal("2 job(s), total size 6.75", total)
        Finally
            CloseMain(main)
        End Try
    End Sub

    <Fact>
    Public Sub MasterRecordsAreListedAndDrawnWithTheirDeviceAndOperator()
        Dim main = OpenMain()
        Try
            Dim guid = NewDevice("Sprayer")
            Dim record = Path.Combine(TempFolder("dev"), "master1.txt")
            ' Records are separated by ~ and fields by |. The H record carries the operator name
            ' at index 8 and the device guid at index 17, which ties the record to the device. The
            ' S record gives the start time, and the last P record the end time shown in the
            ' labels.
            File.WriteAllText(record, "H|1|2|3|4|5|6|7|Tom|9|10|11|12|13|14|15|24|" & guid & "~S|1|2|3|4|2026-01-01 08:00~" &
                              "P|2026-01-01 08:00:01|-1.0|52.0|0|5|1|100|98|1|0~P|2026-01-01 08:00:05|-1.0002|52.0002|0|5|1|100|99|1|0")
            ' As the sync files a card's text records.
            BBCoreWSHelper.UploadFileToInbox(record, "master1.txt")
            ' ProcessInbox(False) files the uploaded record, and the master record window then
            ' lists the filed record.
            BBCoreWSHelper.ProcessInbox(False)
            Dim labels As New List(Of String)
            Dialogs.OnShown(Of frmDisplayMasterRecord)(Sub(form)
                                                           labels.AddRange(Items(form.lstFiles))
                                                           ' Selecting the first entry fills the labels, which
                                                           ' are read right after.
                                                           form.lstFiles.SelectedIndex = 0
                                                           labels.AddRange({form.lblDeviceName.Text, form.lblOperatorName.Text, form.lblStartDate.Text, form.lblEndDate.Text})
                                                           form.btnClose.PerformClick()
                                                       End Sub)
            Menu(main, "ToolsMenuDisplayMasterRecords_Click")

            ' The list entry is the file name, and the labels give the device and operator from
            ' the H record and the start and end times.
            Assert.Equal({"master1.txt", "Sprayer", "Tom", "2026-01-01 08:00", "2026-01-01 08:00:05"}, labels)
        Finally
            CloseMain(main)
        End Try
    End Sub

    <Fact>
    Public Sub ScoutRecordsOfTheChosenDeviceAreListedAndDrawn()
        Dim main = OpenMain()
        Try
            NewDevice("Sprayer")
            Dim guid = NewDevice("Scout 1")
            ' In the scout record, the H record holds the operator at index 4 and the start time
            ' at index 9; the end label is the time of the last P record.
            Upload(guid, "scout", "scout1.txt", "H|1|2|3|Tom|5|6|3.5|8|2026-01-02 09:00~P|2026-01-02 09:00:01|-1.0|52.0|5~P|2026-01-02 09:00:09|-1.0002|52.0002|5")
            Dim labels As New List(Of String)
            Dialogs.OnShown(Of frmDisplayScoutRecords)(Sub(form)
                                                           ' Drop-down entries are Device objects, so the
                                                           ' Device from the items is selected. A second device
                                                           ' exists, so the choice matters.
                                                           form.drpDevice.SelectedItem = form.drpDevice.Items.Cast(Of Device)().Single(Function(d) d.Name = "Scout 1")
                                                           labels.AddRange(Items(form.lstFiles))
                                                           form.lstFiles.SelectedIndex = 0
                                                           labels.AddRange({form.lblDeviceName.Text, form.lblOperatorName.Text, form.lblStartDate.Text, form.lblEndDate.Text})
                                                           form.btnClose.PerformClick()
                                                       End Sub)
            Menu(main, "ToolsMenuDisplayScoutRecords_Click")

            ' Only the chosen scout's file is listed, with its device, operator and both times.
            Assert.Equal({"scout1.txt", "Scout 1", "Tom", "2026-01-02 09:00", "2026-01-02 09:00:09"}, labels)
        Finally
            CloseMain(main)
        End Try
    End Sub

    <Fact>
    Public Sub PrepareCardWritesTheCardLayoutForTheChosenDevice()
        Dim main = OpenMain()
        Try
            NewDevice("Sprayer")
            Dim guid = NewDevice("Spreader")
            ' A folder stands in for the inserted card's drive.
            Dim card = TempFolder("dev") & Path.DirectorySeparatorChar
            Dim messages As New List(Of String)
            Dialogs.OnShown(Of frmPrepareCard)(Sub(form)
                                                   ' Items.Add returns the new entry's index, which is
                                                   ' selected in the same step, so the folder acts as
                                                   ' the card's drive.
                                                   form.drpDrive.SelectedIndex = form.drpDrive.Items.Add(card)
                                                   form.drpDevice.SelectedItem = form.drpDevice.Items.Cast(Of Device)().Single(Function(d) d.Name = "Spreader")
                                                   Dialogs.AnswerMessageBox(DialogResult.OK, messages)
                                                   form.btnPrepare.PerformClick()
                                               End Sub)
            ' This menu item is enabled, so PerformClick is used instead of the Menu helper.
            main.FileMenuPrepareBlackBoxCard.PerformClick()

            Assert.Equal("The card has been prepared for Spreader", messages.Single())
            ' Exactly one .id file, named after Spreader's guid, shows that the chosen device was
            ' written to the card, not the first one listed.
            Assert.Equal({guid & ".id"}, Directory.GetFiles(card, "*.id").Select(Function(f) Path.GetFileName(f)))
            ' The layout check also expects the BlackBox folder and the definitions file under
            ' pwxml, with Spraying as a job type.
            Assert.True(File.Exists(Path.Combine(card, "BlackBox", "pwlm.prc")))
            Assert.Contains("<JobType>Spraying</JobType>", File.ReadAllText(Path.Combine(card, "pwxml", "pwxmldefs.xml")))
        Finally
            CloseMain(main)
        End Try
    End Sub

    <Fact>
    Public Sub SyncWithoutACardOffersToPrepareOneAndCloses()
        Dim main = OpenMain()
        Try
            Dim messages As New List(Of String)
            ' No is registered before the menu runs and answers the question about preparing a
            ' card. The sync window is not left visible afterwards.
            Dialogs.AnswerMessageBox(DialogResult.No, messages)
            Menu(main, "FileMenuSyncBlackBox_Click")

            Assert.Contains("Prepare card now?", messages.Single())
            Assert.False(SolriNo.My.MyProject.Forms.frmSyncBB.Visible)
        Finally
            CloseMain(main)
        End Try
    End Sub

    <Fact>
    Public Sub BbaFilesAreImportedThroughTheInbox()
        Dim main = OpenMain()
        Try
            Dim guid = NewDevice("Sprayer")
            Dim bba = Path.Combine(TempFolder("dev"), "field1.bba")
            ' The file's text carries the device guid, and the checks expect the import to file it
            ' under that device's completed files.
            File.WriteAllText(bba, "BBA " & guid)
            Dim messages As New List(Of String)
            Dialogs.OnShown(Of frmUploadBBA)(Sub(form)
                                                 ' The path is added straight to the list instead of
                                                 ' being chosen in a picker.
                                                 form.lstFiles.Items.Add(bba)
                                                 Dialogs.AnswerMessageBox(DialogResult.OK, messages)
                                                 form.btnUpload.PerformClick()
                                             End Sub)
            main.FileImportAlririaBBAFile.PerformClick()

            Assert.Equal("1 file(s) imported", messages.Single())
            ' The file shows both in the general completed folder and in the device's own
            ' completed list.
            Assert.Contains("field1.bba", BBCoreWSHelper.GetListOfFilesFromFolder("completed"))
            Assert.Equal({"field1.bba"}, BBCoreWSHelper.GetListOfFilesCompleted(guid))
        Finally
            CloseMain(main)
        End Try
    End Sub

    <Fact>
    Public Sub LegacySettingsAddAUserAndChangeItsPassword()
        Dim main = OpenMain()
        Try
            ' The added user reuses the signed-in user's name, so the password change below
            ' applies to the account the service logs in with.
            Dim email = SolriNo.Settings.username
            Dim added As New List(Of String)
            Dialogs.OnShown(Of frmSettings)(Sub(settings)
                                                Dialogs.OnShown(Of frmAddUser)(Sub(add)
                                                                                   add.txtUsername.Text = email
                                                                                   add.txtPassword.Text = "secret"
                                                                                   add.txtFriendlyName.Text = "Office"
                                                                                   add.btnOK.PerformClick()
                                                                               End Sub)
                                                settings.btnAddUser.PerformClick()
                                                ' drpUsers holds User objects, and the index of the
                                                ' email among their usernames is the one selected
                                                ' for editing.
                                                added.AddRange(settings.drpUsers.Items.Cast(Of User)().Select(Function(u) u.Username))
                                                settings.drpUsers.SelectedIndex = added.IndexOf(email)
                                                Dialogs.OnShown(Of frmEditUser)(Sub(edit)
                                                                                    Dialogs.OnShown(Of frmChangePassword)(Sub(change)
                                                                                                                              change.txtNewPassword.Text = "newsecret"
                                                                                                                              change.txtRetypeNewPassword.Text = "newsecret"
                                                                                                                              Dialogs.AnswerMessageBox(DialogResult.OK)
                                                                                                                              change.btnSave.PerformClick()
                                                                                                                          End Sub)
                                                                                    ' The password change is saved in its own dialog
                                                                                    ' before the edit dialog's OK.
                                                                                    edit.btnChangePassword.PerformClick()
                                                                                    edit.OK_Button.PerformClick()
                                                                                End Sub)
                                                settings.btnEditUser.PerformClick()
                                                settings.btnOK.PerformClick()
                                            End Sub)
            main.SettingsToolStripMenuItem.PerformClick()

            Assert.Contains(email, added)
            ' The new password is checked on the service, in the local user list and in the stored
            ' settings, and the old one must fail.
            Assert.True(BBCoreWSHelper.Testlogin(email, "newsecret"))
            Assert.False(BBCoreWSHelper.Testlogin(email, "secret"))
            Assert.Equal("newsecret", Users.UserList(Users.FindUserIndexByUserName(email)).Password)
            Assert.Equal("newsecret", SolriNo.Settings.password)
        Finally
            CloseMain(main)
        End Try
    End Sub

    <Fact>
    Public Sub LegacySettingsRenameTheChosenUser()
        Dim main = OpenMain()
        Try
            ' A random eight-character piece keeps the username from matching one left by another
            ' run.
            Dim other = "yard" & Guid.NewGuid().ToString("N").Substring(0, 8) & "@farm.example"
            Dialogs.OnShown(Of frmSettings)(Sub(settings)
                                                Dialogs.OnShown(Of frmAddUser)(Sub(add)
                                                                                   add.txtUsername.Text = other
                                                                                   add.txtPassword.Text = "secret"
                                                                                   add.txtFriendlyName.Text = "Office"
                                                                                   add.btnOK.PerformClick()
                                                                               End Sub)
                                                settings.btnAddUser.PerformClick()
                                                settings.drpUsers.SelectedIndex = Users.FindUserIndexByUserName(other)
                                                Dialogs.OnShown(Of frmEditUser)(Sub(edit)
                                                                                    edit.txtFriendlyName.Text = "Yard"
                                                                                    edit.OK_Button.PerformClick()
                                                                                End Sub)
                                                settings.btnEditUser.PerformClick()
                                                ' Settings closes with Cancel, yet the rename must
                                                ' still be stored, because Users.Read reloads the
                                                ' list before the check.
                                                settings.btnCancel.PerformClick()
                                            End Sub)
            main.SettingsToolStripMenuItem.PerformClick()

            Users.Read()
            Assert.Equal("Yard", Users.UserList(Users.FindUserIndexByUserName(other)).Name)
        Finally
            CloseMain(main)
        End Try
    End Sub

    <Fact>
    Public Sub LimeProductIsAddedFromTheEditLimeProductsMenu()
        Dim main = OpenMain()
        Try
            Dim listed As New List(Of String)
            Dialogs.OnShown(Of frmLimeProducts)(Sub(products)
                                                    Dialogs.OnShown(Of frmEditProduct)(Sub(edit)
                                                                                           edit.txtProductName.Text = "Ground Limestone"
                                                                                           ' The amount typed here is stored as
                                                                                           ' AmountPerPointOne, as the check after the menu
                                                                                           ' shows.
                                                                                           edit.txtAmountPer1T.Text = "1500"
                                                                                           edit.txtTargetpH.Text = "6.5"
                                                                                           edit.btnAdd.PerformClick()
                                                                                       End Sub)
                                                    products.btnAdd.PerformClick()
                                                    ' Products are listed as LimeProduct objects and are
                                                    ' read while the dialog is still open.
                                                    listed.AddRange(products.lstProducts.Items.Cast(Of LimeProduct)().Select(Function(p) p.Name))
                                                    products.Close()
                                                End Sub)
            main.ToolsMenupHMappingEditLimeProducts.PerformClick()

            Assert.Contains("Ground Limestone", listed)
            ' A fresh read from the service shows the values were saved and not just shown in the
            ' dialog.
            BBCoreWSHelper.GetListOfLimeProducts()
            Dim product = LimeProducts.LimeProductList.Single(Function(p) p.Name = "Ground Limestone")
            Assert.Equal(1500.0, product.AmountPerPointOne, 3)
            Assert.Equal(6.5, product.TargetPh, 3)
        Finally
            CloseMain(main)
        End Try
    End Sub

    <Fact>
    Public Sub LimeProductManualRangesKeepTheLowerEnteredForEachRow()
        Dim main = OpenMain()
        Try
            Dialogs.OnShown(Of frmLimeProducts)(Sub(products)
                                                    Dialogs.OnShown(Of frmEditProduct)(Sub(edit)
                                                                                           edit.txtProductName.Text = "Banded Lime"
                                                                                           edit.txtTargetpH.Text = "6.5"
                                                                                           edit.radManualMethod.Checked = True
                                                                                           ' Four values with the manual method; Update Grid
                                                                                           ' then makes four rows to type into.
                                                                                           edit.txtNumberOfValues.Text = "4"
                                                                                           edit.btnUpdateGrid.PerformClick()
                                                                                           ' The user types the pH of the third row, then of the second.
                                                                                           For Each entry In {New With {.Row = 2, .pH = "6.0"}, New With {.Row = 1, .pH = "6.5"}}
                                                                                               ' Each value goes through the editing control and
                                                                                               ' EndEdit, as typing does, so the grid's end-of-edit
                                                                                               ' handling runs. Rows are zero-based, so rows 2 and
                                                                                               ' 1 are the third and the second.
                                                                                               edit.grdColorScheme.CurrentCell = edit.grdColorScheme(0, entry.Row)
                                                                                               edit.grdColorScheme.BeginEdit(True)
                                                                                               edit.grdColorScheme.EditingControl.Text = entry.pH
                                                                                               edit.grdColorScheme.EndEdit()
                                                                                           Next
                                                                                           edit.btnAdd.PerformClick()
                                                                                       End Sub)
                                                    products.btnAdd.PerformClick()
                                                    products.Close()
                                                End Sub)
            main.ToolsMenupHMappingEditLimeProducts.PerformClick()

            BBCoreWSHelper.GetListOfLimeProducts()
            ' Each typed pH ends up 0.05 above its row's lower value: 6.0 gives 5.95 and 6.5 gives
            ' 6.45, and the third row's higher is 6.45 - 0.01 = 6.44.
            Dim third = LimeProducts.LimeProductList.Single(Function(p) p.Name = "Banded Lime").RangeList(2)
            ' The third row runs from its own 5.95 up to just below the second row's 6.45.
            Assert.Equal(5.95, third.Lower, 3)
            Assert.Equal(6.44, third.Higher, 3)
        Finally
            CloseMain(main)
        End Try
    End Sub

    <Fact>
    Public Sub EditColoursChangesTheBandCountOfThePhRangeAndSavesIt()
        Dim main = OpenMain()
        ' The current directory is saved and restored in Finally, because colors.txt is written
        ' and read relative to it. Moving to a temporary folder keeps that file out of the working
        ' folder.
        Dim folder = Directory.GetCurrentDirectory()
        Try
            Directory.SetCurrentDirectory(TempFolder("dev"))
            ' Without a pH range (no pH map built yet) the editor says so and closes.
            ColorRanges.ColorRangeList.Clear()
            Dim messages As New List(Of String)
            Dialogs.AnswerMessageBox(DialogResult.OK, messages)
            main.ToolsMenupHMappingEditColours.PerformClick()
            ' The message text is compared exactly, case included.
            Assert.Equal("ph column Not found", messages.Single())

            ' The pH range a pH map build leaves: five bands from 5.0 up.
            Dim range As New ColorRangeType With {.Name = "pH", .NumDecimals = 1, .NumColors = 5}
            ' i from 0 to 4 gives bands starting at 5.0, 5.5, 6.0, 6.5 and 7.0, each 0.4 wide and
            ' all red.
            For i = 0 To 4
                range.IndicyValues.Add(New IndicyType(Color.Red, 5.0 + i * 0.5, 5.4 + i * 0.5, ""))
            Next
            ColorRanges.ColorRangeList.Add(range)
            Dialogs.OnShown(Of frmConfigColorRange)(Sub(form)
                                                        ' Six colours and Update resize the bands, and OK
                                                        ' saves them to colors.txt.
                                                        form.txtNumColors.Text = "6"
                                                        form.btnUpdate.PerformClick()
                                                        form.btnOK.PerformClick()
                                                    End Sub)
            main.ToolsMenupHMappingEditColours.PerformClick()

            ' Loading the saved file back must succeed and give six bands, with NumColors 6.
            Assert.True(ColorRanges.LoadColorRanges("colors.txt"))
            Assert.Equal(6, ColorRanges.ColorRangeList.Single().IndicyValues.Count)
            Assert.Equal(6, ColorRanges.ColorRangeList.Single().NumColors)
        Finally
            Directory.SetCurrentDirectory(folder)
            CloseMain(main)
        End Try
    End Sub

    ''' <summary>A boundary job file as the USB and local storage folders hold them.</summary>
    Private Shared Sub WriteBoundary(file As String, fieldId As String, optype As Long)
        ' The four points make a square 0.001 degree on a side.
        Dim pw As New PWXML
        pw.PWXMLHeader.FarmName = "Vale Farm"
        pw.PWXMLHeader.FieldName = "Top Field"
        pw.PWXMLHeader.FieldId = fieldId
        pw.PWXMLHeader.OptypeId = optype
        pw.PWXMLHeader.OpTypeName = "Boundary"
        pw.AddPointToJob(-1.0, 52.0)
        pw.AddPointToJob(-0.999, 52.0)
        pw.AddPointToJob(-0.999, 52.001)
        pw.AddPointToJob(-1.0, 52.001)
        ' The write is asserted, so a failed write stops the test here rather than in the
        ' conversion.
        Assert.True(pw.WriteXMLDataToDisk(file, "Core", True, "WT3"))
    End Sub

    <Fact>
    Public Sub UsbBoundariesAreConvertedToAirMarineText()
        Dim main = OpenMain()
        Try
            Dim source = TempFolder("dev"), output = TempFolder("dev")
            WriteBoundary(Path.Combine(source, "top.xml"), "F-1", 0)
            Dim messages As New List(Of String)
            Dialogs.OnShown(Of frmConvertUSBToAirMarine)(Sub(form)
                                                             ' Both folder choices use the same dialog, so each
                                                             ' answer is registered just before its own button.
                                                             Dialogs.AnswerPathDialog(form.FolderBrowserDialog1, source)
                                                             form.btnSelectSourceFolder.PerformClick()
                                                             Dialogs.AnswerPathDialog(form.FolderBrowserDialog1, output)
                                                             form.btnSelectOutputFolder.PerformClick()
                                                             Dialogs.AnswerMessageBox(DialogResult.OK, messages)
                                                             form.btnStart.PerformClick()
                                                         End Sub)
            main.FileMenuConvertUSBToAirMarine.PerformClick()

            Assert.Equal("Conversion is complete", messages.Single())
            ' The output takes the source's base name with .txt. The first three lines hold the
            ' farm and field names, each with a trailing comma, and then the file name. The entry
            ' at index 8 is 4, matching the four boundary points, and the total line count is
            ' checked as well.
            Dim lines = File.ReadAllLines(Path.Combine(output, "top.txt"))
            Assert.Equal({"Vale Farm,", "Top Field,", "top.txt"}, lines.Take(3))
            Assert.Equal("4", lines(8))
            Assert.Equal(17, lines.Length)
        Finally
            CloseMain(main)
        End Try
    End Sub

End Class
