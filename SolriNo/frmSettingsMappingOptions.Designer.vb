<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettingsMappingOptions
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
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.chkCacheMaps = New System.Windows.Forms.CheckBox()
        Me.MergeVRTCellsCheckBox = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(25, 99)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(107, 99)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'chkCacheMaps
        '
        Me.chkCacheMaps.AutoSize = True
        Me.chkCacheMaps.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCacheMaps.Location = New System.Drawing.Point(19, 63)
        Me.chkCacheMaps.Name = "chkCacheMaps"
        Me.chkCacheMaps.Size = New System.Drawing.Size(86, 17)
        Me.chkCacheMaps.TabIndex = 4
        Me.chkCacheMaps.Text = "Cache Maps"
        Me.chkCacheMaps.UseVisualStyleBackColor = True
        '
        'MergeVRTCellsCheckBox
        '
        Me.MergeVRTCellsCheckBox.AutoSize = True
        Me.MergeVRTCellsCheckBox.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.MergeVRTCellsCheckBox.Location = New System.Drawing.Point(19, 31)
        Me.MergeVRTCellsCheckBox.Name = "MergeVRTCellsCheckBox"
        Me.MergeVRTCellsCheckBox.Size = New System.Drawing.Size(106, 17)
        Me.MergeVRTCellsCheckBox.TabIndex = 5
        Me.MergeVRTCellsCheckBox.Text = "Merge VRT Cells"
        Me.MergeVRTCellsCheckBox.UseVisualStyleBackColor = True
        '
        'frmSettingsMappingOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(207, 146)
        Me.ControlBox = False
        Me.Controls.Add(Me.MergeVRTCellsCheckBox)
        Me.Controls.Add(Me.chkCacheMaps)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Name = "frmSettingsMappingOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mapping Options"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chkCacheMaps As System.Windows.Forms.CheckBox
    Friend WithEvents MergeVRTCellsCheckBox As System.Windows.Forms.CheckBox
End Class
