<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMoveListOfJobs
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
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnMove = New System.Windows.Forms.Button()
        Me.drpField = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.drpFarm = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.drpCustomer = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(153, 151)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 22
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnMove
        '
        Me.btnMove.Location = New System.Drawing.Point(72, 151)
        Me.btnMove.Name = "btnMove"
        Me.btnMove.Size = New System.Drawing.Size(75, 23)
        Me.btnMove.TabIndex = 21
        Me.btnMove.Text = "Move Jobs"
        Me.btnMove.UseVisualStyleBackColor = True
        '
        'drpField
        '
        Me.drpField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpField.FormattingEnabled = True
        Me.drpField.Location = New System.Drawing.Point(15, 108)
        Me.drpField.Name = "drpField"
        Me.drpField.Size = New System.Drawing.Size(270, 21)
        Me.drpField.TabIndex = 20
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 13)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Field"
        '
        'drpFarm
        '
        Me.drpFarm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpFarm.FormattingEnabled = True
        Me.drpFarm.Location = New System.Drawing.Point(15, 67)
        Me.drpFarm.Name = "drpFarm"
        Me.drpFarm.Size = New System.Drawing.Size(270, 21)
        Me.drpFarm.TabIndex = 18
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Farm"
        '
        'drpCustomer
        '
        Me.drpCustomer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpCustomer.FormattingEnabled = True
        Me.drpCustomer.Location = New System.Drawing.Point(15, 26)
        Me.drpCustomer.Name = "drpCustomer"
        Me.drpCustomer.Size = New System.Drawing.Size(270, 21)
        Me.drpCustomer.TabIndex = 16
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Customer"
        '
        'MoveSingleJob
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(302, 188)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnMove)
        Me.Controls.Add(Me.drpField)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.drpFarm)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.drpCustomer)
        Me.Controls.Add(Me.Label1)
        Me.Name = "MoveSingleJob"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "MoveSingleJob"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnMove As Button
    Friend WithEvents drpField As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents drpFarm As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents drpCustomer As ComboBox
    Friend WithEvents Label1 As Label
End Class
