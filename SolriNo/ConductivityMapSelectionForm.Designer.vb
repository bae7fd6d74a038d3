<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ConductivityMapSelectionForm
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.ShallowCheckBox = New System.Windows.Forms.CheckBox()
        Me.Shallow3CheckBox = New System.Windows.Forms.CheckBox()
        Me.DeepCheckBox = New System.Windows.Forms.CheckBox()
        Me.AltitudeCheckBox = New System.Windows.Forms.CheckBox()
        Me.ConfirmButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ShallowCheckBox
        '
        Me.ShallowCheckBox.AutoSize = True
        Me.ShallowCheckBox.Checked = True
        Me.ShallowCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ShallowCheckBox.Location = New System.Drawing.Point(26, 26)
        Me.ShallowCheckBox.Name = "ShallowCheckBox"
        Me.ShallowCheckBox.Size = New System.Drawing.Size(63, 17)
        Me.ShallowCheckBox.TabIndex = 0
        Me.ShallowCheckBox.Text = "Shallow"
        Me.ShallowCheckBox.UseVisualStyleBackColor = True
        '
        'Shallow3CheckBox
        '
        Me.Shallow3CheckBox.AutoSize = True
        Me.Shallow3CheckBox.Checked = True
        Me.Shallow3CheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Shallow3CheckBox.Location = New System.Drawing.Point(26, 59)
        Me.Shallow3CheckBox.Name = "Shallow3CheckBox"
        Me.Shallow3CheckBox.Size = New System.Drawing.Size(110, 17)
        Me.Shallow3CheckBox.TabIndex = 1
        Me.Shallow3CheckBox.Text = "Shallow (3 colour)"
        Me.Shallow3CheckBox.UseVisualStyleBackColor = True
        '
        'DeepCheckBox
        '
        Me.DeepCheckBox.AutoSize = True
        Me.DeepCheckBox.Checked = True
        Me.DeepCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DeepCheckBox.Location = New System.Drawing.Point(26, 92)
        Me.DeepCheckBox.Name = "DeepCheckBox"
        Me.DeepCheckBox.Size = New System.Drawing.Size(52, 17)
        Me.DeepCheckBox.TabIndex = 2
        Me.DeepCheckBox.Text = "Deep"
        Me.DeepCheckBox.UseVisualStyleBackColor = True
        '
        'AltitudeCheckBox
        '
        Me.AltitudeCheckBox.AutoSize = True
        Me.AltitudeCheckBox.Checked = True
        Me.AltitudeCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AltitudeCheckBox.Location = New System.Drawing.Point(26, 125)
        Me.AltitudeCheckBox.Name = "AltitudeCheckBox"
        Me.AltitudeCheckBox.Size = New System.Drawing.Size(61, 17)
        Me.AltitudeCheckBox.TabIndex = 3
        Me.AltitudeCheckBox.Text = "Altitude"
        Me.AltitudeCheckBox.UseVisualStyleBackColor = True
        '
        'ConfirmButton
        '
        Me.ConfirmButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ConfirmButton.Location = New System.Drawing.Point(26, 160)
        Me.ConfirmButton.Name = "ConfirmButton"
        Me.ConfirmButton.Size = New System.Drawing.Size(132, 37)
        Me.ConfirmButton.TabIndex = 4
        Me.ConfirmButton.Text = "Confirm"
        Me.ConfirmButton.UseVisualStyleBackColor = True
        '
        'ConductivityMapSelectionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(180, 210)
        Me.Controls.Add(Me.ConfirmButton)
        Me.Controls.Add(Me.AltitudeCheckBox)
        Me.Controls.Add(Me.DeepCheckBox)
        Me.Controls.Add(Me.Shallow3CheckBox)
        Me.Controls.Add(Me.ShallowCheckBox)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConductivityMapSelectionForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Build Selected Maps"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ShallowCheckBox As CheckBox
    Friend WithEvents Shallow3CheckBox As CheckBox
    Friend WithEvents DeepCheckBox As CheckBox
    Friend WithEvents AltitudeCheckBox As CheckBox
    Friend WithEvents ConfirmButton As Button
End Class
