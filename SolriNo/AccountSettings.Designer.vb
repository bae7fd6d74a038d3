<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AccountSettings
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.AccountSettingsButton = New System.Windows.Forms.Button()
        Me.AccountSettingsLabel = New System.Windows.Forms.Label()
        Me.AccountSettingsToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'AccountSettingsButton
        '
        Me.AccountSettingsButton.BackColor = System.Drawing.Color.Transparent
        Me.AccountSettingsButton.FlatAppearance.BorderSize = 0
        Me.AccountSettingsButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AccountSettingsButton.Image = My.Resources.Resources.settings_FILL1_wght400_GRAD0_opsz20
        Me.AccountSettingsButton.Location = New System.Drawing.Point(-1, -1)
        Me.AccountSettingsButton.Margin = New System.Windows.Forms.Padding(6)
        Me.AccountSettingsButton.Name = "AccountSettingsButton"
        Me.AccountSettingsButton.Size = New System.Drawing.Size(56, 46)
        Me.AccountSettingsButton.TabIndex = 6
        Me.AccountSettingsButton.UseVisualStyleBackColor = True
        '
        'AccountSettingsLabel
        '
        Me.AccountSettingsLabel.AutoSize = True
        Me.AccountSettingsLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AccountSettingsLabel.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AccountSettingsLabel.Location = New System.Drawing.Point(48, 4)
        Me.AccountSettingsLabel.Name = "AccountSettingsLabel"
        Me.AccountSettingsLabel.Size = New System.Drawing.Size(254, 39)
        Me.AccountSettingsLabel.TabIndex = 7
        Me.AccountSettingsLabel.Text = "Account Settings"
        '
        'AccountSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.AccountSettingsLabel)
        Me.Controls.Add(Me.AccountSettingsButton)
        Me.Name = "AccountSettings"
        Me.Size = New System.Drawing.Size(300, 46)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents AccountSettingsButton As Button
    Friend WithEvents AccountSettingsLabel As Label
    Friend WithEvents AccountSettingsToolTip As ToolTip
End Class
