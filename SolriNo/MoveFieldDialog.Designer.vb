<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MoveFieldDialog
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.ConfirmButton = New System.Windows.Forms.Button()
        Me.CustomerGroupBox = New System.Windows.Forms.GroupBox()
        Me.CustomerCombo = New System.Windows.Forms.ComboBox()
        Me.FarmGroupBox = New System.Windows.Forms.GroupBox()
        Me.FarmCombo = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.CustomerGroupBox.SuspendLayout()
        Me.FarmGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CancelButton)
        Me.Panel1.Controls.Add(Me.ConfirmButton)
        Me.Panel1.Controls.Add(Me.CustomerGroupBox)
        Me.Panel1.Controls.Add(Me.FarmGroupBox)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(306, 354)
        Me.Panel1.TabIndex = 0
        '
        'CancelButton
        '
        Me.CancelButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CancelButton.Location = New System.Drawing.Point(41, 305)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(110, 34)
        Me.CancelButton.TabIndex = 22
        Me.CancelButton.Text = "Cancel"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'ConfirmButton
        '
        Me.ConfirmButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(41, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.ConfirmButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.ConfirmButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ConfirmButton.ForeColor = System.Drawing.Color.White
        Me.ConfirmButton.Location = New System.Drawing.Point(159, 305)
        Me.ConfirmButton.Margin = New System.Windows.Forms.Padding(5, 20, 5, 15)
        Me.ConfirmButton.Name = "ConfirmButton"
        Me.ConfirmButton.Size = New System.Drawing.Size(110, 34)
        Me.ConfirmButton.TabIndex = 21
        Me.ConfirmButton.Text = "Confirm"
        Me.ConfirmButton.UseVisualStyleBackColor = False
        '
        'CustomerGroupBox
        '
        Me.CustomerGroupBox.Controls.Add(Me.CustomerCombo)
        Me.CustomerGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CustomerGroupBox.Location = New System.Drawing.Point(5, 108)
        Me.CustomerGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.CustomerGroupBox.Name = "CustomerGroupBox"
        Me.CustomerGroupBox.Size = New System.Drawing.Size(296, 55)
        Me.CustomerGroupBox.TabIndex = 19
        Me.CustomerGroupBox.TabStop = False
        Me.CustomerGroupBox.Text = "Destination Customer*"
        '
        'CustomerCombo
        '
        Me.CustomerCombo.BackColor = System.Drawing.SystemColors.Window
        Me.CustomerCombo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CustomerCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CustomerCombo.FormattingEnabled = True
        Me.CustomerCombo.Location = New System.Drawing.Point(3, 22)
        Me.CustomerCombo.Name = "CustomerCombo"
        Me.CustomerCombo.Size = New System.Drawing.Size(290, 28)
        Me.CustomerCombo.TabIndex = 0
        '
        'FarmGroupBox
        '
        Me.FarmGroupBox.Controls.Add(Me.FarmCombo)
        Me.FarmGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FarmGroupBox.Location = New System.Drawing.Point(5, 183)
        Me.FarmGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.FarmGroupBox.Name = "FarmGroupBox"
        Me.FarmGroupBox.Size = New System.Drawing.Size(296, 55)
        Me.FarmGroupBox.TabIndex = 20
        Me.FarmGroupBox.TabStop = False
        Me.FarmGroupBox.Text = "Destination Farm*"
        '
        'FarmCombo
        '
        Me.FarmCombo.BackColor = System.Drawing.SystemColors.Window
        Me.FarmCombo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FarmCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FarmCombo.FormattingEnabled = True
        Me.FarmCombo.Location = New System.Drawing.Point(3, 22)
        Me.FarmCombo.Name = "FarmCombo"
        Me.FarmCombo.Size = New System.Drawing.Size(290, 28)
        Me.FarmCombo.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.5!)
        Me.Label1.Location = New System.Drawing.Point(5, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(298, 68)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select the customer and farm that you want to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "transfer the field to." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "All histori" & _
    "c data will also be transferred." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'MoveFieldDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(306, 354)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MoveFieldDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Move Field"
        Me.Panel1.ResumeLayout(False)
        Me.CustomerGroupBox.ResumeLayout(False)
        Me.FarmGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents CustomerGroupBox As GroupBox
    Friend WithEvents CustomerCombo As ComboBox
    Friend WithEvents FarmGroupBox As GroupBox
    Friend WithEvents FarmCombo As ComboBox
    Friend WithEvents CancelButton As Button
    Friend WithEvents ConfirmButton As Button
End Class
