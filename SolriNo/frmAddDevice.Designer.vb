<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddDevice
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.chkTracking = New System.Windows.Forms.CheckBox()
        Me.comBlackBoxModel = New System.Windows.Forms.ComboBox()
        Me.lblBlackBoxModel = New System.Windows.Forms.Label()
        Me.comDeviceType = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDeviceName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(132, 162)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 14
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'chkTracking
        '
        Me.chkTracking.AutoSize = True
        Me.chkTracking.Location = New System.Drawing.Point(12, 133)
        Me.chkTracking.Name = "chkTracking"
        Me.chkTracking.Size = New System.Drawing.Size(68, 17)
        Me.chkTracking.TabIndex = 21
        Me.chkTracking.Text = "Tracking"
        Me.chkTracking.UseVisualStyleBackColor = True
        '
        'comBlackBoxModel
        '
        Me.comBlackBoxModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comBlackBoxModel.FormattingEnabled = True
        Me.comBlackBoxModel.Location = New System.Drawing.Point(12, 105)
        Me.comBlackBoxModel.Name = "comBlackBoxModel"
        Me.comBlackBoxModel.Size = New System.Drawing.Size(265, 21)
        Me.comBlackBoxModel.TabIndex = 20
        '
        'lblBlackBoxModel
        '
        Me.lblBlackBoxModel.AutoSize = True
        Me.lblBlackBoxModel.Location = New System.Drawing.Point(9, 89)
        Me.lblBlackBoxModel.Name = "lblBlackBoxModel"
        Me.lblBlackBoxModel.Size = New System.Drawing.Size(84, 13)
        Me.lblBlackBoxModel.TabIndex = 19
        Me.lblBlackBoxModel.Text = "BlackBox Model"
        '
        'comDeviceType
        '
        Me.comDeviceType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comDeviceType.FormattingEnabled = True
        Me.comDeviceType.Location = New System.Drawing.Point(12, 65)
        Me.comDeviceType.Name = "comDeviceType"
        Me.comDeviceType.Size = New System.Drawing.Size(265, 21)
        Me.comDeviceType.TabIndex = 18
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 13)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Device Type"
        '
        'txtDeviceName
        '
        Me.txtDeviceName.Location = New System.Drawing.Point(12, 25)
        Me.txtDeviceName.Name = "txtDeviceName"
        Me.txtDeviceName.Size = New System.Drawing.Size(267, 20)
        Me.txtDeviceName.TabIndex = 16
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Device Name"
        '
        'frmAddDevice
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(290, 203)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.chkTracking)
        Me.Controls.Add(Me.comBlackBoxModel)
        Me.Controls.Add(Me.lblBlackBoxModel)
        Me.Controls.Add(Me.comDeviceType)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtDeviceName)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddDevice"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add New Device"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents chkTracking As System.Windows.Forms.CheckBox
    Friend WithEvents comBlackBoxModel As System.Windows.Forms.ComboBox
    Friend WithEvents lblBlackBoxModel As System.Windows.Forms.Label
    Friend WithEvents comDeviceType As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDeviceName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
