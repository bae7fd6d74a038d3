<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FieldOpSettingsForm
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FieldOpSettingsForm))
        Me.FieldOpSettingsTableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.FieldOpSettingsDetailTableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SyncAssignedTasksOnlyCheckBox = New System.Windows.Forms.CheckBox()
        Me.UserCanAddCustFarmsCheckbox = New System.Windows.Forms.CheckBox()
        Me.UserCanAddFieldsCheckbox = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.FieldOpName = New System.Windows.Forms.Label()
        Me.FieldOpSettingsTableLayoutPanel.SuspendLayout()
        Me.FieldOpSettingsDetailTableLayoutPanel.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'FieldOpSettingsTableLayoutPanel
        '
        Me.FieldOpSettingsTableLayoutPanel.BackColor = System.Drawing.Color.AliceBlue
        Me.FieldOpSettingsTableLayoutPanel.ColumnCount = 1
        Me.FieldOpSettingsTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FieldOpSettingsTableLayoutPanel.Controls.Add(Me.FieldOpSettingsDetailTableLayoutPanel, 0, 1)
        Me.FieldOpSettingsTableLayoutPanel.Controls.Add(Me.FieldOpName, 0, 0)
        Me.FieldOpSettingsTableLayoutPanel.Location = New System.Drawing.Point(0, 0)
        Me.FieldOpSettingsTableLayoutPanel.Name = "FieldOpSettingsTableLayoutPanel"
        Me.FieldOpSettingsTableLayoutPanel.Padding = New System.Windows.Forms.Padding(20)
        Me.FieldOpSettingsTableLayoutPanel.RowCount = 3
        Me.FieldOpSettingsTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.FieldOpSettingsTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 300.0!))
        Me.FieldOpSettingsTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FieldOpSettingsTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FieldOpSettingsTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FieldOpSettingsTableLayoutPanel.Size = New System.Drawing.Size(1127, 558)
        Me.FieldOpSettingsTableLayoutPanel.TabIndex = 1
        '
        'FieldOpSettingsDetailTableLayoutPanel
        '
        Me.FieldOpSettingsDetailTableLayoutPanel.ColumnCount = 2
        Me.FieldOpSettingsDetailTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.FieldOpSettingsDetailTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 1051.0!))
        Me.FieldOpSettingsDetailTableLayoutPanel.Controls.Add(Me.TableLayoutPanel3, 1, 2)
        Me.FieldOpSettingsDetailTableLayoutPanel.Controls.Add(Me.TableLayoutPanel2, 1, 1)
        Me.FieldOpSettingsDetailTableLayoutPanel.Controls.Add(Me.SyncAssignedTasksOnlyCheckBox, 0, 0)
        Me.FieldOpSettingsDetailTableLayoutPanel.Controls.Add(Me.UserCanAddCustFarmsCheckbox, 0, 1)
        Me.FieldOpSettingsDetailTableLayoutPanel.Controls.Add(Me.UserCanAddFieldsCheckbox, 0, 2)
        Me.FieldOpSettingsDetailTableLayoutPanel.Controls.Add(Me.TableLayoutPanel1, 1, 0)
        Me.FieldOpSettingsDetailTableLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FieldOpSettingsDetailTableLayoutPanel.Location = New System.Drawing.Point(23, 73)
        Me.FieldOpSettingsDetailTableLayoutPanel.Name = "FieldOpSettingsDetailTableLayoutPanel"
        Me.FieldOpSettingsDetailTableLayoutPanel.RowCount = 3
        Me.FieldOpSettingsDetailTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.FieldOpSettingsDetailTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.FieldOpSettingsDetailTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.FieldOpSettingsDetailTableLayoutPanel.Size = New System.Drawing.Size(1081, 294)
        Me.FieldOpSettingsDetailTableLayoutPanel.TabIndex = 2
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label6, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(30, 200)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(1051, 100)
        Me.TableLayoutPanel3.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Label5.Location = New System.Drawing.Point(1, 5)
        Me.Label5.Margin = New System.Windows.Forms.Padding(1, 5, 3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(1047, 25)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "User can add new fields"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 35)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(1045, 65)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "When this option is enabled, this field operator can add new fields to existing fa" & _
    "rms on a BlackBox device."
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(30, 100)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1051, 100)
        Me.TableLayoutPanel2.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Label1.Location = New System.Drawing.Point(1, 5)
        Me.Label1.Margin = New System.Windows.Forms.Padding(1, 5, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1047, 25)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "User can add new customers/farms"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 35)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(1045, 65)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "When this option is enabled, this field operator can add new customers and farms " & _
    "on a BlackBox device."
        '
        'SyncAssignedTasksOnlyCheckBox
        '
        Me.SyncAssignedTasksOnlyCheckBox.AutoSize = True
        Me.SyncAssignedTasksOnlyCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SyncAssignedTasksOnlyCheckBox.Location = New System.Drawing.Point(3, 5)
        Me.SyncAssignedTasksOnlyCheckBox.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.SyncAssignedTasksOnlyCheckBox.Name = "SyncAssignedTasksOnlyCheckBox"
        Me.SyncAssignedTasksOnlyCheckBox.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.SyncAssignedTasksOnlyCheckBox.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.SyncAssignedTasksOnlyCheckBox.Size = New System.Drawing.Size(15, 17)
        Me.SyncAssignedTasksOnlyCheckBox.TabIndex = 1
        Me.SyncAssignedTasksOnlyCheckBox.UseVisualStyleBackColor = True
        '
        'UserCanAddCustFarmsCheckbox
        '
        Me.UserCanAddCustFarmsCheckbox.AutoSize = True
        Me.UserCanAddCustFarmsCheckbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserCanAddCustFarmsCheckbox.Location = New System.Drawing.Point(3, 105)
        Me.UserCanAddCustFarmsCheckbox.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.UserCanAddCustFarmsCheckbox.Name = "UserCanAddCustFarmsCheckbox"
        Me.UserCanAddCustFarmsCheckbox.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.UserCanAddCustFarmsCheckbox.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.UserCanAddCustFarmsCheckbox.Size = New System.Drawing.Size(15, 17)
        Me.UserCanAddCustFarmsCheckbox.TabIndex = 3
        Me.UserCanAddCustFarmsCheckbox.UseVisualStyleBackColor = True
        '
        'UserCanAddFieldsCheckbox
        '
        Me.UserCanAddFieldsCheckbox.AutoSize = True
        Me.UserCanAddFieldsCheckbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserCanAddFieldsCheckbox.Location = New System.Drawing.Point(3, 205)
        Me.UserCanAddFieldsCheckbox.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.UserCanAddFieldsCheckbox.Name = "UserCanAddFieldsCheckbox"
        Me.UserCanAddFieldsCheckbox.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.UserCanAddFieldsCheckbox.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.UserCanAddFieldsCheckbox.Size = New System.Drawing.Size(15, 17)
        Me.UserCanAddFieldsCheckbox.TabIndex = 2
        Me.UserCanAddFieldsCheckbox.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(30, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1051, 100)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Label2.Location = New System.Drawing.Point(1, 5)
        Me.Label2.Margin = New System.Windows.Forms.Padding(1, 5, 3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(1047, 25)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Restrict user to assigned tasks only"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 35)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(1045, 65)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = resources.GetString("Label3.Text")
        '
        'FieldOpName
        '
        Me.FieldOpName.AutoSize = True
        Me.FieldOpName.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FieldOpName.Location = New System.Drawing.Point(23, 20)
        Me.FieldOpName.Name = "FieldOpName"
        Me.FieldOpName.Size = New System.Drawing.Size(168, 25)
        Me.FieldOpName.TabIndex = 4
        Me.FieldOpName.Text = "Field Op Name"
        '
        'FieldOpSettingsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.FieldOpSettingsTableLayoutPanel)
        Me.Name = "FieldOpSettingsForm"
        Me.Size = New System.Drawing.Size(1127, 376)
        Me.FieldOpSettingsTableLayoutPanel.ResumeLayout(False)
        Me.FieldOpSettingsTableLayoutPanel.PerformLayout()
        Me.FieldOpSettingsDetailTableLayoutPanel.ResumeLayout(False)
        Me.FieldOpSettingsDetailTableLayoutPanel.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FieldOpSettingsTableLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FieldOpSettingsDetailTableLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SyncAssignedTasksOnlyCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents FieldOpName As System.Windows.Forms.Label
    Friend WithEvents UserCanAddCustFarmsCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents UserCanAddFieldsCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
