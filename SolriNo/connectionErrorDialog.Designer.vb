<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class connectionErrorDialog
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TryAgainButton = New System.Windows.Forms.Button()
        Me.TestButton = New System.Windows.Forms.Button()
        Me.ErrorMessageText = New System.Windows.Forms.RichTextBox()
        Me.TestResultLabel = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(124, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Something went wrong..."
        '
        'TryAgainButton
        '
        Me.TryAgainButton.Location = New System.Drawing.Point(446, 141)
        Me.TryAgainButton.Name = "TryAgainButton"
        Me.TryAgainButton.Size = New System.Drawing.Size(97, 38)
        Me.TryAgainButton.TabIndex = 1
        Me.TryAgainButton.Text = "Try again"
        Me.TryAgainButton.UseVisualStyleBackColor = True
        '
        'TestButton
        '
        Me.TestButton.Location = New System.Drawing.Point(240, 141)
        Me.TestButton.Name = "TestButton"
        Me.TestButton.Size = New System.Drawing.Size(97, 38)
        Me.TestButton.TabIndex = 2
        Me.TestButton.Text = "Test Connection"
        Me.TestButton.UseVisualStyleBackColor = True
        '
        'ErrorMessageText
        '
        Me.ErrorMessageText.Location = New System.Drawing.Point(15, 25)
        Me.ErrorMessageText.Name = "ErrorMessageText"
        Me.ErrorMessageText.Size = New System.Drawing.Size(528, 110)
        Me.ErrorMessageText.TabIndex = 3
        Me.ErrorMessageText.Text = ""
        '
        'TestResultLabel
        '
        Me.TestResultLabel.AutoSize = True
        Me.TestResultLabel.Location = New System.Drawing.Point(12, 154)
        Me.TestResultLabel.Name = "TestResultLabel"
        Me.TestResultLabel.Size = New System.Drawing.Size(0, 13)
        Me.TestResultLabel.TabIndex = 4
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(343, 141)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(97, 38)
        Me.CloseButton.TabIndex = 5
        Me.CloseButton.Text = "Close App"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'connectionErrorDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(550, 183)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.TestResultLabel)
        Me.Controls.Add(Me.ErrorMessageText)
        Me.Controls.Add(Me.TestButton)
        Me.Controls.Add(Me.TryAgainButton)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "connectionErrorDialog"
        Me.Text = "Connection Error"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents TryAgainButton As Button
    Friend WithEvents TestButton As Button
    Friend WithEvents ErrorMessageText As RichTextBox
    Friend WithEvents TestResultLabel As Label
    Friend WithEvents CloseButton As Button
End Class
