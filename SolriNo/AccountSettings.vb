''' <summary>
''' A clickable settings tile whose form, button and label act as one target: clicking any of them
''' calls HideLegend on the main view and then shows the configuration view, and hovering any of
''' them swaps the arrow cursor for a hand.
''' </summary>
Public Class AccountSettings

    Private Sub AccountSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        BackColor = BuildConfig.BannerColour
        ' Hover and press colours equal the banner colour, so the flat button never shows a
        ' highlight against the tile's background.
        AccountSettingsButton.FlatAppearance.MouseOverBackColor = BuildConfig.BannerColour
        AccountSettingsButton.FlatAppearance.MouseDownBackColor = BuildConfig.BannerColour
        ' The same tooltip goes on all three controls because each of them handles the click.
        AccountSettingsToolTip.SetToolTip(Me, "Configure your settings and manage your account data lists here")
        AccountSettingsToolTip.SetToolTip(AccountSettingsButton, "Configure your settings and manage your account data lists here")
        AccountSettingsToolTip.SetToolTip(AccountSettingsLabel, "Configure your settings and manage your account data lists here")

    End Sub

    Private Sub AccountSettings_Click(sender As Object, e As EventArgs) Handles MyBase.Click, AccountSettingsButton.Click, AccountSettingsLabel.Click
        frmMain.MainLayout1.mainView.HideLegend()
        frmMain.MainLayout1.showConfigView()

    End Sub

    Private Sub AccountSettings_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter, AccountSettingsButton.MouseEnter, AccountSettingsLabel.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub AccountSettings_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave, AccountSettingsButton.MouseLeave, AccountSettingsLabel.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub
End Class
