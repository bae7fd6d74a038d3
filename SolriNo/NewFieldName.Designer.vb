<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class NewFieldName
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

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.FieldNameTextBox = New System.Windows.Forms.TextBox()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.CancelButton1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = True
        Me.NameLabel.Location = New System.Drawing.Point(12, 15)
        Me.NameLabel.Name = "NameLabel"
        Me.NameLabel.TabIndex = 0
        Me.NameLabel.Text = "Field name:"
        '
        'FieldNameTextBox
        '
        Me.FieldNameTextBox.Location = New System.Drawing.Point(90, 12)
        Me.FieldNameTextBox.Name = "FieldNameTextBox"
        Me.FieldNameTextBox.Size = New System.Drawing.Size(220, 20)
        Me.FieldNameTextBox.TabIndex = 1
        '
        'OKButton
        '
        Me.OKButton.Location = New System.Drawing.Point(154, 45)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 25)
        Me.OKButton.TabIndex = 2
        Me.OKButton.Text = "OK"
        '
        'CancelButton1
        '
        Me.CancelButton1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton1.Location = New System.Drawing.Point(235, 45)
        Me.CancelButton1.Name = "CancelButton1"
        Me.CancelButton1.Size = New System.Drawing.Size(75, 25)
        Me.CancelButton1.TabIndex = 3
        Me.CancelButton1.Text = "Cancel"
        '
        'NewFieldName
        '
        Me.AcceptButton = Me.OKButton
        Me.CancelButton = Me.CancelButton1
        Me.ClientSize = New System.Drawing.Size(324, 82)
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.FieldNameTextBox)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.CancelButton1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NewFieldName"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "New Field"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents NameLabel As Label
    Friend WithEvents FieldNameTextBox As TextBox
    Friend WithEvents OKButton As Button
    Friend WithEvents CancelButton1 As Button
End Class
