<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmViewDeviceFiles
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
        Me.lstFiles = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.PlannedRadioButton = New System.Windows.Forms.RadioButton()
        Me.CompletedRadioButton = New System.Windows.Forms.RadioButton()
        Me.ArchiveRadioButton = New System.Windows.Forms.RadioButton()
        Me.ArchiveButton = New System.Windows.Forms.Button()
        Me.UnArchiveButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lstFiles
        '
        Me.lstFiles.FormattingEnabled = True
        Me.lstFiles.Location = New System.Drawing.Point(13, 26)
        Me.lstFiles.Name = "lstFiles"
        Me.lstFiles.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstFiles.Size = New System.Drawing.Size(398, 433)
        Me.lstFiles.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "List of Files"
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(417, 55)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(75, 23)
        Me.btnRemove.TabIndex = 2
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(417, 26)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'PlannedRadioButton
        '
        Me.PlannedRadioButton.AutoSize = True
        Me.PlannedRadioButton.Checked = True
        Me.PlannedRadioButton.Location = New System.Drawing.Point(418, 102)
        Me.PlannedRadioButton.Name = "PlannedRadioButton"
        Me.PlannedRadioButton.Size = New System.Drawing.Size(64, 17)
        Me.PlannedRadioButton.TabIndex = 4
        Me.PlannedRadioButton.TabStop = True
        Me.PlannedRadioButton.Text = "Planned"
        Me.PlannedRadioButton.UseVisualStyleBackColor = True
        '
        'CompletedRadioButton
        '
        Me.CompletedRadioButton.AutoSize = True
        Me.CompletedRadioButton.Location = New System.Drawing.Point(418, 126)
        Me.CompletedRadioButton.Name = "CompletedRadioButton"
        Me.CompletedRadioButton.Size = New System.Drawing.Size(75, 17)
        Me.CompletedRadioButton.TabIndex = 5
        Me.CompletedRadioButton.Text = "Completed"
        Me.CompletedRadioButton.UseVisualStyleBackColor = True
        '
        'ArchiveRadioButton
        '
        Me.ArchiveRadioButton.AutoSize = True
        Me.ArchiveRadioButton.Location = New System.Drawing.Point(418, 149)
        Me.ArchiveRadioButton.Name = "ArchiveRadioButton"
        Me.ArchiveRadioButton.Size = New System.Drawing.Size(61, 17)
        Me.ArchiveRadioButton.TabIndex = 6
        Me.ArchiveRadioButton.Text = "Archive"
        Me.ArchiveRadioButton.UseVisualStyleBackColor = True
        '
        'ArchiveButton
        '
        Me.ArchiveButton.Location = New System.Drawing.Point(418, 182)
        Me.ArchiveButton.Name = "ArchiveButton"
        Me.ArchiveButton.Size = New System.Drawing.Size(75, 23)
        Me.ArchiveButton.TabIndex = 7
        Me.ArchiveButton.Text = "Archive"
        Me.ArchiveButton.UseVisualStyleBackColor = True
        '
        'UnArchiveButton
        '
        Me.UnArchiveButton.Location = New System.Drawing.Point(418, 211)
        Me.UnArchiveButton.Name = "UnArchiveButton"
        Me.UnArchiveButton.Size = New System.Drawing.Size(75, 23)
        Me.UnArchiveButton.TabIndex = 8
        Me.UnArchiveButton.Text = "UnArchive"
        Me.UnArchiveButton.UseVisualStyleBackColor = True
        '
        'frmViewDeviceFiles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(504, 472)
        Me.ControlBox = False
        Me.Controls.Add(Me.UnArchiveButton)
        Me.Controls.Add(Me.ArchiveButton)
        Me.Controls.Add(Me.ArchiveRadioButton)
        Me.Controls.Add(Me.CompletedRadioButton)
        Me.Controls.Add(Me.PlannedRadioButton)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstFiles)
        Me.Name = "frmViewDeviceFiles"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "View Sync Files For This Device"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstFiles As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents PlannedRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents CompletedRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ArchiveRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ArchiveButton As System.Windows.Forms.Button
    Friend WithEvents UnArchiveButton As System.Windows.Forms.Button
End Class
