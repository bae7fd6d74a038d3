<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SupportSessionForm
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
        Me.SignOutButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.LogoPicture = New System.Windows.Forms.PictureBox()
        Me.ErrorLabel = New System.Windows.Forms.Label()
        Me.ContinueAsButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PrevUserButton = New System.Windows.Forms.Button()
        CType(Me.LogoPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SignOutButton
        '
        Me.SignOutButton.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.SignOutButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SignOutButton.Location = New System.Drawing.Point(321, 350)
        Me.SignOutButton.Name = "SignOutButton"
        Me.SignOutButton.Size = New System.Drawing.Size(118, 33)
        Me.SignOutButton.TabIndex = 27
        Me.SignOutButton.Text = "Sign Out"
        Me.SignOutButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(37, 123)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(183, 18)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Active Support Session"
        '
        'CloseButton
        '
        Me.CloseButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CloseButton.FlatAppearance.BorderSize = 0
        Me.CloseButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Silver
        Me.CloseButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CloseButton.Image = My.Resources.Resources.close_window_24
        Me.CloseButton.Location = New System.Drawing.Point(443, 15)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(25, 25)
        Me.CloseButton.TabIndex = 25
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'LogoPicture
        '
        Me.LogoPicture.Image = My.Resources.Resources.calrarix_pro_narrow_height_transparent
        Me.LogoPicture.Location = New System.Drawing.Point(12, 43)
        Me.LogoPicture.Name = "LogoPicture"
        Me.LogoPicture.Size = New System.Drawing.Size(454, 61)
        Me.LogoPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.LogoPicture.TabIndex = 24
        Me.LogoPicture.TabStop = False
        '
        'ErrorLabel
        '
        Me.ErrorLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ErrorLabel.ForeColor = System.Drawing.Color.Red
        Me.ErrorLabel.Location = New System.Drawing.Point(40, 297)
        Me.ErrorLabel.Name = "ErrorLabel"
        Me.ErrorLabel.Size = New System.Drawing.Size(399, 50)
        Me.ErrorLabel.TabIndex = 23
        Me.ErrorLabel.Text = "Error"
        Me.ErrorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ErrorLabel.Visible = False
        '
        'ContinueAsButton
        '
        Me.ContinueAsButton.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.ContinueAsButton.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ContinueAsButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ContinueAsButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContinueAsButton.Location = New System.Drawing.Point(40, 152)
        Me.ContinueAsButton.Name = "ContinueAsButton"
        Me.ContinueAsButton.Padding = New System.Windows.Forms.Padding(10, 3, 0, 0)
        Me.ContinueAsButton.Size = New System.Drawing.Size(399, 53)
        Me.ContinueAsButton.TabIndex = 22
        Me.ContinueAsButton.Text = "Jane Doe" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "jane.doe@mail.example"
        Me.ContinueAsButton.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ContinueAsButton.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(37, 212)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(164, 18)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Rollback to last user"
        '
        'PrevUserButton
        '
        Me.PrevUserButton.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PrevUserButton.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.PrevUserButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PrevUserButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PrevUserButton.Location = New System.Drawing.Point(40, 241)
        Me.PrevUserButton.Name = "PrevUserButton"
        Me.PrevUserButton.Padding = New System.Windows.Forms.Padding(10, 3, 0, 0)
        Me.PrevUserButton.Size = New System.Drawing.Size(399, 53)
        Me.PrevUserButton.TabIndex = 28
        Me.PrevUserButton.Text = "Jane Doe" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "jane.doe@mail.example"
        Me.PrevUserButton.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.PrevUserButton.UseVisualStyleBackColor = False
        '
        'SupportSessionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(480, 405)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PrevUserButton)
        Me.Controls.Add(Me.SignOutButton)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.LogoPicture)
        Me.Controls.Add(Me.ErrorLabel)
        Me.Controls.Add(Me.ContinueAsButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SupportSessionForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SupportSessionForm"
        CType(Me.LogoPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SignOutButton As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents CloseButton As Button
    Friend WithEvents LogoPicture As PictureBox
    Friend WithEvents ErrorLabel As Label
    Friend WithEvents ContinueAsButton As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents PrevUserButton As Button
End Class
