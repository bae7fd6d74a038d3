<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrepareCard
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
        Me.drpDrive = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.drpDevice = New System.Windows.Forms.ComboBox()
        Me.btnPrepare = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Card drive"
        '
        'drpDrive
        '
        Me.drpDrive.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpDrive.FormattingEnabled = True
        Me.drpDrive.Location = New System.Drawing.Point(100, 12)
        Me.drpDrive.Name = "drpDrive"
        Me.drpDrive.Size = New System.Drawing.Size(200, 21)
        Me.drpDrive.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Device"
        '
        'drpDevice
        '
        Me.drpDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpDevice.FormattingEnabled = True
        Me.drpDevice.Location = New System.Drawing.Point(100, 39)
        Me.drpDevice.Name = "drpDevice"
        Me.drpDevice.Size = New System.Drawing.Size(200, 21)
        Me.drpDevice.TabIndex = 3
        '
        'btnPrepare
        '
        Me.btnPrepare.Location = New System.Drawing.Point(144, 72)
        Me.btnPrepare.Name = "btnPrepare"
        Me.btnPrepare.Size = New System.Drawing.Size(75, 23)
        Me.btnPrepare.TabIndex = 4
        Me.btnPrepare.Text = "Prepare"
        Me.btnPrepare.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(225, 72)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmPrepareCard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(316, 107)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.CancelButton = Me.btnCancel
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.drpDrive)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.drpDevice)
        Me.Controls.Add(Me.btnPrepare)
        Me.Controls.Add(Me.btnCancel)
        Me.Name = "frmPrepareCard"
        Me.Text = "Prepare BlackBox Card"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents drpDrive As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents drpDevice As System.Windows.Forms.ComboBox
    Friend WithEvents btnPrepare As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
