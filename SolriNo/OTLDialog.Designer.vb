<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OTLDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.EmailLabel = New System.Windows.Forms.Label()
        Me.EmailInput = New System.Windows.Forms.TextBox()
        Me.SearchButton = New System.Windows.Forms.Button()
        Me.UserLabel = New System.Windows.Forms.Label()
        Me.ErrorLabel = New System.Windows.Forms.Label()
        Me.LoginAsButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'EmailLabel
        '
        Me.EmailLabel.Text = "User e-mail address"
        Me.EmailLabel.Location = New System.Drawing.Point(20, 15)
        Me.EmailLabel.Size = New System.Drawing.Size(300, 18)
        Me.EmailLabel.Name = "EmailLabel"
        '
        'EmailInput
        '
        Me.EmailInput.Location = New System.Drawing.Point(20, 35)
        Me.EmailInput.Size = New System.Drawing.Size(300, 20)
        Me.EmailInput.Name = "EmailInput"
        '
        'SearchButton
        '
        Me.SearchButton.Text = "Find user"
        Me.SearchButton.Location = New System.Drawing.Point(330, 30)
        Me.SearchButton.Size = New System.Drawing.Size(110, 32)
        Me.SearchButton.UseVisualStyleBackColor = True
        Me.SearchButton.Name = "SearchButton"
        '
        'UserLabel
        '
        Me.UserLabel.Location = New System.Drawing.Point(20, 70)
        Me.UserLabel.Size = New System.Drawing.Size(420, 40)
        Me.UserLabel.Name = "UserLabel"
        '
        'ErrorLabel
        '
        Me.ErrorLabel.Location = New System.Drawing.Point(20, 115)
        Me.ErrorLabel.Size = New System.Drawing.Size(420, 40)
        Me.ErrorLabel.ForeColor = System.Drawing.Color.DarkRed
        Me.ErrorLabel.Visible = False
        Me.ErrorLabel.Name = "ErrorLabel"
        '
        'LoginAsButton
        '
        Me.LoginAsButton.Text = "Sign in as user"
        Me.LoginAsButton.Location = New System.Drawing.Point(214, 165)
        Me.LoginAsButton.Size = New System.Drawing.Size(110, 32)
        Me.LoginAsButton.UseVisualStyleBackColor = True
        Me.LoginAsButton.Name = "LoginAsButton"
        '
        'CloseButton
        '
        Me.CloseButton.Text = "Close"
        Me.CloseButton.Location = New System.Drawing.Point(330, 165)
        Me.CloseButton.Size = New System.Drawing.Size(110, 32)
        Me.CloseButton.UseVisualStyleBackColor = True
        Me.CloseButton.Name = "CloseButton"
        '
        'OTLDialog
        '
        Me.Controls.Add(Me.EmailLabel)
        Me.Controls.Add(Me.EmailInput)
        Me.Controls.Add(Me.SearchButton)
        Me.Controls.Add(Me.UserLabel)
        Me.Controls.Add(Me.ErrorLabel)
        Me.Controls.Add(Me.LoginAsButton)
        Me.Controls.Add(Me.CloseButton)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 215)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Support Login"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "OTLDialog"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents EmailLabel As System.Windows.Forms.Label
    Friend WithEvents EmailInput As System.Windows.Forms.TextBox
    Friend WithEvents SearchButton As System.Windows.Forms.Button
    Friend WithEvents UserLabel As System.Windows.Forms.Label
    Friend WithEvents ErrorLabel As System.Windows.Forms.Label
    Friend WithEvents LoginAsButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
End Class
