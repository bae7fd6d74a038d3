' Hosts the main window: the constructor runs the startup sequence (update check in release
' builds, login or session continuation, then loading licensed modules, group settings and
' nutrient value ranges) before the form is shown. The Load handler then prepares program folders,
' syncs the cached logo, parses the command line and reads settings. Most menu handlers open modal
' dialogs. Those that change data then refresh the job grid, toolbar or main view through
' MainLayout1.mainView. UpdateMenus ties menu visibility to the logged-in user context, so it is
' re-run after the settings and one-time login dialogs close.
Imports System.ComponentModel
Imports SolriNo.Configurations
Imports SolriNo.GeneralUtility
Imports SolriNo.ArcGIS
Imports SolriNo.Components
Imports SolriNo.ExceptionHandling
Imports Helpers = SolriNo
Imports SolriNo.DialogHelper
Imports Alriria.BlackBoxAPI.Client
Imports Alriria.BlackBoxAPI.CoreApp

Public Class frmMain



#Region "Private Fields"
    ' Whether or not the calling process is Visual Studio (True in designer, False at runtime)
    Dim isDesignMode = System.Diagnostics.Process.GetCurrentProcess().ProcessName = "devenv"
    ' The map image last put on the clipboard.
    Dim clipboardBitmap As Bitmap
#End Region

''' <summary>
''' The API configuration is built from the base URL before any login or data call. Inside Visual
''' Studio, isDesignMode skips the whole startup sequence so the designer can host the form.
''' </summary>
Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        BlackBoxAPI.buildConfiguration(CoreSecurity.getBaseURLPath)

        ' This code snippet should be below the Initialize() call
        If Not isDesignMode Then

            ' The update check dialog appears only when the active configuration is Release.
            If ActiveConfiguration.CurrentConfiguration = CoreConfigurations.Release Then
                CheckForUpdatesForm.ShowDialog()
            End If

            ' Show Login Form
            If CoreSecurity.AmIAlreadyLoggedIn() Then
                ' An existing session with the Otl flag goes to the support-session prompt, and
                ' any other existing session gets a continue-as-user prompt. With no session, the
                ' modal login dialog blocks until it is closed.
                If CoreSecurity.LoggedInUserContext.Otl Then
                    CoreSecurity.ShowSupportSession()
                Else
                    CoreSecurity.ShowContinueAsUser()
                End If
            Else
                LoginForm.ShowDialog()
            End If
            ' These three loads run only after one of the three login paths has returned, in this
            ' order: licensed modules, group settings, then nutrient value ranges.
            CoreSecurity.GetLicensedModules()
            CoreSecurity.FetchGroupSettings()
            ProductHandler.ReadAllNutrientValueRanges()
        End If
    End Sub

    ''' <summary>
    ''' The logo is cached as logo.png under the application data path. With no cached file, the
    ''' request sends Nothing for the hash. Otherwise it sends the cached file's MD5, and a
    ''' successful reply is written over the cache.
    ''' </summary>
    Private Sub GetLogo()
        Dim logoPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + BuildConfig.DataFolder + "logo.png"

        If Not IO.File.Exists(logoPath) Then
            Dim resp As APIResponsePayload(Of String) = HandleRequest(Of String)(Function() BlackBoxAPI.appUserControllerApi.GetLogo(Nothing), Nothing, True, False)
            If resp.isSuccessful() Then
                APIFileIO.DownloadLogo(resp.getData, logoPath)
            End If
        Else
            Dim logoExistingMD5 As String = Client.FileUtils.getMD5ForFile(logoPath)
            Dim resp As APIResponsePayload(Of String) = HandleRequest(Of String)(Function() BlackBoxAPI.appUserControllerApi.GetLogo(logoExistingMD5), Nothing, True, False)
            If resp.isSuccessful() Then
                APIFileIO.DownloadLogo(resp.getData, logoPath)
            Else
                ' A failure whose throwable is LogoNotFoundException removes the cached logo; any
                ' other failure leaves the existing file in place.
                If resp.getThrowable() = "LogoNotFoundException" Then
                    IO.File.Delete(logoPath)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Temporary files are also cleared at load, so files left by a run that ended without this
    ''' handler are removed on the next start.
    ''' </summary>
    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Helpers.FileHelper.CleanUpTemporaryFiles()
    End Sub

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' This design-time check uses LicenseManager rather than the process-name test in
        ' isDesignMode; both guard the runtime-only work.
        If LicenseManager.UsageMode <> LicenseUsageMode.Designtime Then
            MenuStrip1.BackColor = BuildConfig.BannerColour
            ' Setup Program Directories
            Helpers.FileHelper.SetupProgramDirectories()
            FileHelper.CleanUpTemporaryFiles()

            ' Logo sync is ordered after the program directories are set up and old temporary
            ' files are cleared.
            GetLogo()

            CommandLineStore.Parse()

            ' Menu visibility is set from the user context established by the constructor's login
            ' sequence.
            UpdateMenus()

            Settings.ReadSettings()

            LoggedInUser.Visible = True
            AccountSettings.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The one-time login item is visible only to users that IsAlririaAdmin accepts, and the
    ''' support label only during an Otl session. Callers re-run this after any dialog that can
    ''' change the user context.
    ''' </summary>
    Private Sub UpdateMenus()
        OneTimeLoginToolStripMenuItem.Visible = CoreSecurity.IsAlririaAdmin(CoreSecurity.LoggedInUserContext)
        SupportLabel.Visible = CoreSecurity.LoggedInUserContext.Otl
    End Sub

    Private Sub FileMenuNewCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileMenuNewCustomer.Click
        ' Switch to field records tab
        MainLayout1.mainView.tabMain.SelectedTab = MainLayout1.mainView.tabFieldRecords

        Dim paramNames() As String = {"Add New Customer"}
        ' The single-element paramNames array carries the same title that is passed as the view
        ' caption.
        MainLayout1.mainView.RecordingLayout.showFormView(New AddCustomerForm, "Add New Customer", paramNames, True, True)
    End Sub

    Private Sub FileMenuPrepareBlackBoxCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileMenuPrepareBlackBoxCard.Click
        frmPrepareCard.ShowDialog()
    End Sub

    Private Sub FileMenuSyncBlackBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileMenuSyncBlackBox.Click
        ' Sync with BlackBox Card
        frmSyncBB.ShowDialog()

        ' After the sync dialog closes, jobs, map dialogs and the toolbar are reloaded, whatever
        ' the dialog result.
        ResetMapAndJobs()
    End Sub

    ''' <summary>
    ''' Reloads the job grid first, then closes open map dialogs, then rebuilds the job toolbar. It
    ''' is public so other forms can trigger the same reset.
    ''' </summary>
    Public Sub ResetMapAndJobs()
        ' Reload the job list
        MainLayout1.mainView.UpdateJobGrid()

        ' Clean the map
        CloseDialogs()

        ' Reload the toolbar
        MainLayout1.mainView.UpdateJobToolBar()
    End Sub


    Private Sub SettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SettingsToolStripMenuItem.Click


        ' After the settings dialog closes, the lime product list is re-fetched and menus and the
        ' main form are refreshed, whatever the dialog result.
        frmSettings.ShowDialog()
        BBCoreWSHelper.GetListOfLimeProducts()
        UpdateMenus()
        MainLayout1.mainView.UpdateMainForm()
    End Sub

    Private Sub FileMenuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileMenuExit.Click
        Me.Close()
    End Sub

    Private Sub FileMenuImportShapeVRT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmUploadShape.ShowDialog()
    End Sub

    Private Sub HelpMenuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpMenuAbout.Click
        AboutForm.ShowDialog()
    End Sub

    Private Sub HelpMenuCheckForUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpMenuCheckForUpdates.Click

        ' Open Installer
        Dim P As Process = New Process
        ' The installer starts only if it exists in the program folder. Once it starts, the main
        ' window closes; if starting throws, the window stays open.
        If IO.File.Exists(FileHelper.ProgramFolder + "solrinoupgrade.exe") Then
            Try
                Diagnostics.Process.Start(FileHelper.ProgramFolder + "solrinoupgrade.exe", "")
                Me.Close()
            Catch ex As Exception
            End Try
        End If

    End Sub

    Private Sub ToolsMenuDisplayJobSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolsMenuDisplayJobSummary.Click
        frmDisplayJobSummary.ShowDialog()
    End Sub

    Private Sub ToolsMenuDisplayDeviceStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolsMenuDisplayDeviceStatus.Click
        frmDisplayDeviceStatus.ShowDialog()
    End Sub

    Private Sub ToolsMenuDisplayMasterRecords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolsMenuDisplayMasterRecords.Click
        frmDisplayMasterRecord.ShowDialog()
    End Sub

    Private Sub ToolsMenuDisplayScoutRecords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolsMenuDisplayScoutRecords.Click
        frmDisplayScoutRecords.ShowDialog()
    End Sub

    Private Sub ToolsMenupHMappingOldpHSystem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CustomerData.ExportCustomerListForAddIn()

        Dim smcProcess As New Process()
        smcProcess.StartInfo.UseShellExecute = False
        smcProcess.StartInfo.RedirectStandardOutput = True
        smcProcess.StartInfo.FileName = FileHelper.ProgramFolder + "BlackBox_Core_pHMapping.exe"
        smcProcess.Start()
        smcProcess.WaitForExit()

        If CustomerStore.GetState().selectedField.Guid <> "" Then
            BBCoreWSHelper.GetListOfJobs(CustomerStore.GetState().selectedField.Guid)
            MainLayout1.mainView.UpdateJobGrid()
        End If
    End Sub

    Private Sub ToolsMenupHMappingEditColours_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolsMenupHMappingEditColours.Click
        frmConfigColorRange.ShowDialog()
    End Sub

    Private Sub ToolsMenupHMappingEditLimeProducts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolsMenupHMappingEditLimeProducts.Click
        frmLimeProducts.ShowDialog()
    End Sub

    Private Sub FileMenuMappingOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileMenuMappingOptions.Click
        frmSettingsMappingOptions.ShowDialog()
    End Sub

    Private Sub FileMenuConvertUSBToAirMarine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileMenuConvertUSBToAirMarine.Click
        frmConvertUSBToAirMarine.ShowDialog()
    End Sub

    Private Sub ToolsMenuRestoreLocalData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmRestoreData.ShowDialog()
    End Sub

    Private Sub EditMenuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditMenuCopy.Click
        ' The map control is rendered at its current width and height into a new bitmap covering
        ' its full client area.
        Dim gMap As GMap.NET.WindowsForms.GMapControl = MainLayout1.mainView.MainMapDisplay.Map
        Dim gMapBMP As New Bitmap(gMap.Width, gMap.Height)
        Dim gMapRec As New Rectangle(0, 0, gMap.Width, gMap.Height)

        gMap.DrawToBitmap(gMapBMP, gMapRec)

        Clipboard.SetImage(gMapBMP)
        ' Under Mono the clipboard reads the bitmap when another program pastes, so it is kept
        ' until the next copy replaces it.
        If clipboardBitmap IsNot Nothing Then clipboardBitmap.Dispose()
        clipboardBitmap = gMapBMP

        MsgBox("The map has been copied to the clipboard", MsgBoxStyle.OkOnly, "Done")
    End Sub

    Private Sub FileImportAlririaBBAFile_Click(sender As Object, e As EventArgs) Handles FileImportAlririaBBAFile.Click
        frmUploadBBA.ShowDialog()
    End Sub

    Private Sub ToolsMenuCropSeason_Click(sender As Object, e As EventArgs) Handles ToolsMenuCropSeason.Click
        CropSeasonDialog.dialog.Open()
    End Sub

    Private Sub LoggedInUser_MouseDown(sender As Object, e As MouseEventArgs) Handles LoggedInUser.MouseDown
        ' The menu opens at x 0 and y equal to the label height, so it drops down directly under
        ' the label.
        LoggedInUserMenu.Show(LoggedInUser, 0, LoggedInUser.Height)
    End Sub

    Private Sub LoggedInUserMyProfile_Click(sender As Object, e As EventArgs) Handles LoggedInUserMyProfile.Click
        Dim Uid As Long = CoreSecurity.LoggedInUserContext.Id
        ' Opens the admin panel's profile page for the current user's Id in the default browser.
        Process.Start(BuildConfig.AdminPanelBasePath + "/?userId=" + Uid.ToString())
    End Sub

    Private Sub LoggedInUserSignOut_Click(sender As Object, e As EventArgs) Handles LoggedInUserSignOut.Click
        ' Restarting after logout runs the constructor again, so the login sequence starts over.
        CoreSecurity.AttemptLogout()
        Application.Restart()
    End Sub

    ''' <summary>
    ''' DoEvents pumps pending messages so the cursor change is drawn before long work blocks the UI
    ''' thread.
    ''' </summary>
    Sub ShowWaitCursor()
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()
    End Sub


    ''' <summary>
    ''' Pair with ShowWaitCursor; DoEvents repaints the default cursor immediately.
    ''' </summary>
    Sub HideWaitCursor()
        Me.Cursor = Cursors.Default
        Application.DoEvents()
    End Sub

    Private Sub OneTimeLoginToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OneTimeLoginToolStripMenuItem.Click
        ' Menus are refreshed only when the one-time login dialog returns OK.
        If OTLDialog.ShowDialog(Me) = DialogResult.OK Then UpdateMenus()
    End Sub

    Private Sub VisitHelpCenterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VisitHelpCenterToolStripMenuItem.Click
        ' Opens the help center in the default browser through the shell.
        Process.Start("https://helpdesk.example/support/home")
    End Sub
End Class
