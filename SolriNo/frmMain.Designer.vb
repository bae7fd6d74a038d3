<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuNewCustomer = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.FileMenuPrepareBlackBoxCard = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuSyncBlackBox = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.FileMenuMappingOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.FileMenuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsMenuDisplayJobSummary = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsMenuDisplayDeviceStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsMenuDisplayMasterRecords = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsMenuDisplayScoutRecords = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileImportAlririaBBAFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuConvertUSBToAirMarine = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsMenupHMapping = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsMenupHMappingEditColours = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsMenupHMappingEditLimeProducts = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsMenuCropSeason = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuCheckForUpdates = New System.Windows.Forms.ToolStripMenuItem()
        Me.OneTimeLoginToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VisitHelpCenterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.timTracking = New System.Windows.Forms.Timer(Me.components)
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.timStart = New System.Windows.Forms.Timer(Me.components)
        Me.openFile = New System.Windows.Forms.OpenFileDialog()
        Me.saveFile = New System.Windows.Forms.SaveFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.LoggedInUserMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.LoggedInUserMyProfile = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoggedInUserSignOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.miniToolStrip = New System.Windows.Forms.ToolStrip()
        Me.AccountSettings = New SolriNo.AccountSettings()
        Me.MainLayout1 = New SolriNo.MainLayout()
        Me.LoggedInUser = New SolriNo.LoggedInUser()
        Me.SupportLabel = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.LoggedInUserMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.EditMenu, Me.ToolsMenu, Me.HelpMenu})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(3, 1, 0, 1)
        Me.MenuStrip1.Size = New System.Drawing.Size(1424, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuNew, Me.ToolStripMenuItem2, Me.FileMenuPrepareBlackBoxCard, Me.FileMenuSyncBlackBox, Me.FileImportAlririaBBAFile, Me.FileMenuConvertUSBToAirMarine, Me.ToolStripMenuItem4, Me.FileMenuMappingOptions, Me.SettingsToolStripMenuItem, Me.ToolStripMenuItem1, Me.FileMenuExit})
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Size = New System.Drawing.Size(37, 22)
        Me.FileMenu.Text = "&File"
        '
        'FileMenuNew
        '
        Me.FileMenuNew.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuNewCustomer})
        Me.FileMenuNew.Name = "FileMenuNew"
        Me.FileMenuNew.Size = New System.Drawing.Size(192, 22)
        Me.FileMenuNew.Text = "New"
        '
        'FileMenuNewCustomer
        '
        Me.FileMenuNewCustomer.Name = "FileMenuNewCustomer"
        Me.FileMenuNewCustomer.Size = New System.Drawing.Size(126, 22)
        Me.FileMenuNewCustomer.Text = "Customer"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(189, 6)
        '
        'FileMenuPrepareBlackBoxCard
        '
        Me.FileMenuPrepareBlackBoxCard.Name = "FileMenuPrepareBlackBoxCard"
        Me.FileMenuPrepareBlackBoxCard.Size = New System.Drawing.Size(192, 22)
        Me.FileMenuPrepareBlackBoxCard.Text = "Prepare BlackBox Card"
        '
        'FileMenuSyncBlackBox
        '
        Me.FileMenuSyncBlackBox.Enabled = False
        Me.FileMenuSyncBlackBox.Name = "FileMenuSyncBlackBox"
        Me.FileMenuSyncBlackBox.Size = New System.Drawing.Size(192, 22)
        Me.FileMenuSyncBlackBox.Text = "Sync BlackBox"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(189, 6)
        '
        'FileMenuMappingOptions
        '
        Me.FileMenuMappingOptions.Name = "FileMenuMappingOptions"
        Me.FileMenuMappingOptions.Size = New System.Drawing.Size(192, 22)
        Me.FileMenuMappingOptions.Text = "Mapping Options"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(189, 6)
        '
        'FileMenuExit
        '
        Me.FileMenuExit.Name = "FileMenuExit"
        Me.FileMenuExit.Size = New System.Drawing.Size(192, 22)
        Me.FileMenuExit.Text = "E&xit"
        '
        'FileImportAlririaBBAFile
        '
        Me.FileImportAlririaBBAFile.Name = "FileImportAlririaBBAFile"
        Me.FileImportAlririaBBAFile.Size = New System.Drawing.Size(192, 22)
        Me.FileImportAlririaBBAFile.Text = "Import Alriria BBA File"
        '
        'FileMenuConvertUSBToAirMarine
        '
        Me.FileMenuConvertUSBToAirMarine.Name = "FileMenuConvertUSBToAirMarine"
        Me.FileMenuConvertUSBToAirMarine.Size = New System.Drawing.Size(192, 22)
        Me.FileMenuConvertUSBToAirMarine.Text = "Convert USB To Air Marine"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.SettingsToolStripMenuItem.Text = "Settings"
        '
        'EditMenu
        '
        Me.EditMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditMenuCopy})
        Me.EditMenu.Name = "EditMenu"
        Me.EditMenu.Size = New System.Drawing.Size(39, 22)
        Me.EditMenu.Text = "&Edit"
        '
        'EditMenuCopy
        '
        Me.EditMenuCopy.Name = "EditMenuCopy"
        Me.EditMenuCopy.Size = New System.Drawing.Size(198, 22)
        Me.EditMenuCopy.Text = "&Copy map to Clipboard"
        '
        'ToolsMenu
        '
        Me.ToolsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolsMenuDisplayJobSummary, Me.ToolsMenuDisplayDeviceStatus, Me.ToolsMenuDisplayMasterRecords, Me.ToolsMenuDisplayScoutRecords, Me.ToolsMenupHMapping, Me.ToolsMenuCropSeason})
        Me.ToolsMenu.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolsMenu.Name = "ToolsMenu"
        Me.ToolsMenu.Size = New System.Drawing.Size(47, 22)
        Me.ToolsMenu.Text = "Tools"
        '
        'ToolsMenuDisplayJobSummary
        '
        Me.ToolsMenuDisplayJobSummary.Enabled = False
        Me.ToolsMenuDisplayJobSummary.Name = "ToolsMenuDisplayJobSummary"
        Me.ToolsMenuDisplayJobSummary.Size = New System.Drawing.Size(196, 22)
        Me.ToolsMenuDisplayJobSummary.Text = "Display Job Summary"
        '
        'ToolsMenuDisplayDeviceStatus
        '
        Me.ToolsMenuDisplayDeviceStatus.Enabled = False
        Me.ToolsMenuDisplayDeviceStatus.Name = "ToolsMenuDisplayDeviceStatus"
        Me.ToolsMenuDisplayDeviceStatus.Size = New System.Drawing.Size(196, 22)
        Me.ToolsMenuDisplayDeviceStatus.Text = "Display Device Status"
        '
        'ToolsMenuDisplayMasterRecords
        '
        Me.ToolsMenuDisplayMasterRecords.Enabled = False
        Me.ToolsMenuDisplayMasterRecords.Name = "ToolsMenuDisplayMasterRecords"
        Me.ToolsMenuDisplayMasterRecords.Size = New System.Drawing.Size(196, 22)
        Me.ToolsMenuDisplayMasterRecords.Text = "Display Master Records"
        '
        'ToolsMenuDisplayScoutRecords
        '
        Me.ToolsMenuDisplayScoutRecords.Enabled = False
        Me.ToolsMenuDisplayScoutRecords.Name = "ToolsMenuDisplayScoutRecords"
        Me.ToolsMenuDisplayScoutRecords.Size = New System.Drawing.Size(196, 22)
        Me.ToolsMenuDisplayScoutRecords.Text = "Display Scout Records"
        '
        'ToolsMenupHMapping
        '
        Me.ToolsMenupHMapping.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolsMenupHMappingEditColours, Me.ToolsMenupHMappingEditLimeProducts})
        Me.ToolsMenupHMapping.Name = "ToolsMenupHMapping"
        Me.ToolsMenupHMapping.Size = New System.Drawing.Size(196, 22)
        Me.ToolsMenupHMapping.Text = "pH Mapping"
        '
        'ToolsMenupHMappingEditColours
        '
        Me.ToolsMenupHMappingEditColours.Name = "ToolsMenupHMappingEditColours"
        Me.ToolsMenupHMappingEditColours.Size = New System.Drawing.Size(175, 22)
        Me.ToolsMenupHMappingEditColours.Text = "Edit Colours"
        '
        'ToolsMenupHMappingEditLimeProducts
        '
        Me.ToolsMenupHMappingEditLimeProducts.Name = "ToolsMenupHMappingEditLimeProducts"
        Me.ToolsMenupHMappingEditLimeProducts.Size = New System.Drawing.Size(175, 22)
        Me.ToolsMenupHMappingEditLimeProducts.Text = "Edit Lime Products"
        '
        'ToolsMenuCropSeason
        '
        Me.ToolsMenuCropSeason.Name = "ToolsMenuCropSeason"
        Me.ToolsMenuCropSeason.Size = New System.Drawing.Size(196, 22)
        Me.ToolsMenuCropSeason.Text = "Crop Season"
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpMenuAbout, Me.HelpMenuCheckForUpdates, Me.OneTimeLoginToolStripMenuItem, Me.VisitHelpCenterToolStripMenuItem})
        Me.HelpMenu.Name = "HelpMenu"
        Me.HelpMenu.Size = New System.Drawing.Size(44, 22)
        Me.HelpMenu.Text = "Help"
        '
        'HelpMenuAbout
        '
        Me.HelpMenuAbout.Name = "HelpMenuAbout"
        Me.HelpMenuAbout.Size = New System.Drawing.Size(170, 22)
        Me.HelpMenuAbout.Text = "About"
        '
        'HelpMenuCheckForUpdates
        '
        Me.HelpMenuCheckForUpdates.Name = "HelpMenuCheckForUpdates"
        Me.HelpMenuCheckForUpdates.Size = New System.Drawing.Size(170, 22)
        Me.HelpMenuCheckForUpdates.Text = "Check for updates"
        '
        'OneTimeLoginToolStripMenuItem
        '
        Me.OneTimeLoginToolStripMenuItem.Name = "OneTimeLoginToolStripMenuItem"
        Me.OneTimeLoginToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.OneTimeLoginToolStripMenuItem.Text = "Support Login"
        '
        'VisitHelpCenterToolStripMenuItem
        '
        Me.VisitHelpCenterToolStripMenuItem.Name = "VisitHelpCenterToolStripMenuItem"
        Me.VisitHelpCenterToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.VisitHelpCenterToolStripMenuItem.Text = "Visit Help Center"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 530)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1424, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'timTracking
        '
        Me.timTracking.Interval = 5000
        '
        'openFile
        '
        Me.openFile.FileName = "OpenFileDialog1"
        '
        'LoggedInUserMenu
        '
        Me.LoggedInUserMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.LoggedInUserMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoggedInUserMyProfile, Me.LoggedInUserSignOut})
        Me.LoggedInUserMenu.Name = "LoggedInUserMenu"
        Me.LoggedInUserMenu.Size = New System.Drawing.Size(133, 56)
        '
        'LoggedInUserMyProfile
        '
        Me.LoggedInUserMyProfile.Image = My.Resources.Resources.profile
        Me.LoggedInUserMyProfile.Name = "LoggedInUserMyProfile"
        Me.LoggedInUserMyProfile.Size = New System.Drawing.Size(132, 26)
        Me.LoggedInUserMyProfile.Text = "My Profile"
        '
        'LoggedInUserSignOut
        '
        Me.LoggedInUserSignOut.Image = My.Resources.Resources.signout
        Me.LoggedInUserSignOut.Name = "LoggedInUserSignOut"
        Me.LoggedInUserSignOut.Size = New System.Drawing.Size(132, 26)
        Me.LoggedInUserSignOut.Text = "Sign Out"
        '
        'miniToolStrip
        '
        Me.miniToolStrip.AccessibleName = "New item selection"
        Me.miniToolStrip.AccessibleRole = System.Windows.Forms.AccessibleRole.ButtonDropDown
        Me.miniToolStrip.AutoSize = False
        Me.miniToolStrip.CanOverflow = False
        Me.miniToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.miniToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.miniToolStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.miniToolStrip.Location = New System.Drawing.Point(697, 4)
        Me.miniToolStrip.Name = "miniToolStrip"
        Me.miniToolStrip.Size = New System.Drawing.Size(828, 27)
        Me.miniToolStrip.TabIndex = 2
        '
        'AccountSettings
        '
        Me.AccountSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AccountSettings.BackColor = System.Drawing.Color.Purple
        Me.AccountSettings.Location = New System.Drawing.Point(1092, 0)
        Me.AccountSettings.Margin = New System.Windows.Forms.Padding(1)
        Me.AccountSettings.Name = "AccountSettings"
        Me.AccountSettings.Size = New System.Drawing.Size(150, 24)
        Me.AccountSettings.TabIndex = 5
        Me.AccountSettings.Visible = False
        '
        'MainLayout1
        '
        Me.MainLayout1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainLayout1.Location = New System.Drawing.Point(0, 24)
        Me.MainLayout1.Name = "MainLayout1"
        Me.MainLayout1.Size = New System.Drawing.Size(1424, 506)
        Me.MainLayout1.TabIndex = 4
        '
        'LoggedInUser
        '
        Me.LoggedInUser.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LoggedInUser.BackColor = System.Drawing.Color.Purple
        Me.LoggedInUser.Location = New System.Drawing.Point(1242, 0)
        Me.LoggedInUser.Margin = New System.Windows.Forms.Padding(6)
        Me.LoggedInUser.Name = "LoggedInUser"
        Me.LoggedInUser.Size = New System.Drawing.Size(182, 24)
        Me.LoggedInUser.TabIndex = 3
        Me.LoggedInUser.Visible = False
        '
        'SupportLabel
        '
        Me.SupportLabel.AutoSize = True
        Me.SupportLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SupportLabel.ForeColor = System.Drawing.Color.Maroon
        Me.SupportLabel.Location = New System.Drawing.Point(186, 1)
        Me.SupportLabel.Name = "SupportLabel"
        Me.SupportLabel.Size = New System.Drawing.Size(176, 20)
        Me.SupportLabel.TabIndex = 6
        Me.SupportLabel.Text = "SUPPORT SESSION"
        Me.SupportLabel.Visible = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1424, 552)
        Me.Controls.Add(Me.SupportLabel)
        Me.Controls.Add(Me.AccountSettings)
        Me.Controls.Add(Me.MainLayout1)
        Me.Controls.Add(Me.LoggedInUser)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CalraRix Pro"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.LoggedInUserMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileMenuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents timTracking As System.Windows.Forms.Timer
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FileMenuPrepareBlackBoxCard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileMenuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileMenuNewCustomer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents timStart As System.Windows.Forms.Timer
    Friend WithEvents HelpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenuCheckForUpdates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolsMenuDisplayJobSummary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsMenuDisplayDeviceStatus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsMenuDisplayMasterRecords As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsMenuDisplayScoutRecords As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileMenuMappingOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditMenu As ToolStripMenuItem
    Friend WithEvents LoggedInUser As LoggedInUser
    Friend WithEvents MainLayout1 As MainLayout
    Friend WithEvents openFile As OpenFileDialog
    Friend WithEvents saveFile As SaveFileDialog
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents LoggedInUserMyProfile As ToolStripMenuItem
    Friend WithEvents LoggedInUserSignOut As ToolStripMenuItem
    Friend WithEvents LoggedInUserMenu As ContextMenuStrip
    Friend WithEvents miniToolStrip As ToolStrip
    Friend WithEvents AccountSettings As AccountSettings
    Friend WithEvents OneTimeLoginToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SupportLabel As Label
    Friend WithEvents FileMenuSyncBlackBox As ToolStripMenuItem
    Friend WithEvents EditMenuCopy As ToolStripMenuItem
    Friend WithEvents VisitHelpCenterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FileImportAlririaBBAFile As ToolStripMenuItem
    Friend WithEvents FileMenuConvertUSBToAirMarine As ToolStripMenuItem
    Friend WithEvents SettingsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolsMenupHMapping As ToolStripMenuItem
    Friend WithEvents ToolsMenupHMappingEditColours As ToolStripMenuItem
    Friend WithEvents ToolsMenupHMappingEditLimeProducts As ToolStripMenuItem
    Friend WithEvents ToolsMenuCropSeason As ToolStripMenuItem
End Class
