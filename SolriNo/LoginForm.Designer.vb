<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LoginForm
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
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.EmailLabel = New System.Windows.Forms.Label()
        Me.EmailInput = New System.Windows.Forms.TextBox()
        Me.PasswordLabel = New System.Windows.Forms.Label()
        Me.PasswordInput = New System.Windows.Forms.TextBox()
        Me.ErrorLabel = New System.Windows.Forms.Label()
        Me.LoginButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TitleLabel
        '
        Me.TitleLabel.Text = "Sign in"
        Me.TitleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold)
        Me.TitleLabel.Location = New System.Drawing.Point(20, 15)
        Me.TitleLabel.Size = New System.Drawing.Size(420, 30)
        Me.TitleLabel.Name = "TitleLabel"
        '
        'EmailLabel
        '
        Me.EmailLabel.Text = "E-mail address"
        Me.EmailLabel.Location = New System.Drawing.Point(20, 60)
        Me.EmailLabel.Size = New System.Drawing.Size(200, 18)
        Me.EmailLabel.Name = "EmailLabel"
        '
        'EmailInput
        '
        Me.EmailInput.Location = New System.Drawing.Point(20, 80)
        Me.EmailInput.Size = New System.Drawing.Size(420, 20)
        Me.EmailInput.TabIndex = 0
        Me.EmailInput.Name = "EmailInput"
        '
        'PasswordLabel
        '
        Me.PasswordLabel.Text = "Password"
        Me.PasswordLabel.Location = New System.Drawing.Point(20, 110)
        Me.PasswordLabel.Size = New System.Drawing.Size(200, 18)
        Me.PasswordLabel.Name = "PasswordLabel"
        '
        'PasswordInput
        '
        Me.PasswordInput.Location = New System.Drawing.Point(20, 130)
        Me.PasswordInput.Size = New System.Drawing.Size(420, 20)
        Me.PasswordInput.UseSystemPasswordChar = True
        Me.PasswordInput.TabIndex = 1
        Me.PasswordInput.Name = "PasswordInput"
        '
        'ErrorLabel
        '
        Me.ErrorLabel.Location = New System.Drawing.Point(20, 160)
        Me.ErrorLabel.Size = New System.Drawing.Size(420, 50)
        Me.ErrorLabel.ForeColor = System.Drawing.Color.DarkRed
        Me.ErrorLabel.Visible = False
        Me.ErrorLabel.Name = "ErrorLabel"
        '
        'LoginButton
        '
        Me.LoginButton.Text = "Sign in"
        Me.LoginButton.Location = New System.Drawing.Point(214, 215)
        Me.LoginButton.Size = New System.Drawing.Size(110, 32)
        Me.LoginButton.UseVisualStyleBackColor = True
        Me.LoginButton.TabIndex = 2
        Me.LoginButton.Name = "LoginButton"
        '
        'CloseButton
        '
        Me.CloseButton.Text = "Close"
        Me.CloseButton.Location = New System.Drawing.Point(330, 215)
        Me.CloseButton.Size = New System.Drawing.Size(110, 32)
        Me.CloseButton.UseVisualStyleBackColor = True
        Me.CloseButton.TabIndex = 3
        Me.CloseButton.Name = "CloseButton"
        '
        'LoginForm
        '
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.EmailLabel)
        Me.Controls.Add(Me.EmailInput)
        Me.Controls.Add(Me.PasswordLabel)
        Me.Controls.Add(Me.PasswordInput)
        Me.Controls.Add(Me.ErrorLabel)
        Me.Controls.Add(Me.LoginButton)
        Me.Controls.Add(Me.CloseButton)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 265)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sign in"
        Me.KeyPreview = True
        Me.Name = "LoginForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents EmailLabel As System.Windows.Forms.Label
    Friend WithEvents EmailInput As System.Windows.Forms.TextBox
    Friend WithEvents PasswordLabel As System.Windows.Forms.Label
    Friend WithEvents PasswordInput As System.Windows.Forms.TextBox
    Friend WithEvents ErrorLabel As System.Windows.Forms.Label
    Friend WithEvents LoginButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
End Class
