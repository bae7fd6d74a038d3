<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddMachineryForm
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
        Me.MainLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.CapacityGroupBox = New System.Windows.Forms.GroupBox()
        Me.RegNumberGroupBox = New System.Windows.Forms.GroupBox()
        Me.RegNumberInput = New System.Windows.Forms.TextBox()
        Me.MachineNameGroupBox = New System.Windows.Forms.GroupBox()
        Me.MachineNameInput = New System.Windows.Forms.TextBox()
        Me.MachineTypeGroupBox = New System.Windows.Forms.GroupBox()
        Me.MachineTypeCombo = New System.Windows.Forms.ComboBox()
        Me.CapacityNumericEntry = New System.Windows.Forms.NumericUpDown()
        Me.MainLayoutPanel.SuspendLayout()
        Me.CapacityGroupBox.SuspendLayout()
        Me.RegNumberGroupBox.SuspendLayout()
        Me.MachineNameGroupBox.SuspendLayout()
        Me.MachineTypeGroupBox.SuspendLayout()
        CType(Me.CapacityNumericEntry, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainLayoutPanel
        '
        Me.MainLayoutPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainLayoutPanel.ColumnCount = 3
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33332!))
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.MainLayoutPanel.Controls.Add(Me.CapacityGroupBox, 0, 2)
        Me.MainLayoutPanel.Controls.Add(Me.RegNumberGroupBox, 0, 2)
        Me.MainLayoutPanel.Controls.Add(Me.MachineNameGroupBox, 1, 0)
        Me.MainLayoutPanel.Controls.Add(Me.MachineTypeGroupBox, 0, 0)
        Me.MainLayoutPanel.Location = New System.Drawing.Point(3, 3)
        Me.MainLayoutPanel.Name = "MainLayoutPanel"
        Me.MainLayoutPanel.RowCount = 4
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.MainLayoutPanel.Size = New System.Drawing.Size(1501, 190)
        Me.MainLayoutPanel.TabIndex = 19
        '
        'CapacityGroupBox
        '
        Me.CapacityGroupBox.Controls.Add(Me.CapacityNumericEntry)
        Me.CapacityGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CapacityGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CapacityGroupBox.Location = New System.Drawing.Point(5, 100)
        Me.CapacityGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.CapacityGroupBox.Name = "CapacityGroupBox"
        Me.CapacityGroupBox.Size = New System.Drawing.Size(490, 55)
        Me.CapacityGroupBox.TabIndex = 17
        Me.CapacityGroupBox.TabStop = False
        Me.CapacityGroupBox.Text = "Capacity"
        '
        'RegNumberGroupBox
        '
        Me.RegNumberGroupBox.Controls.Add(Me.RegNumberInput)
        Me.RegNumberGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RegNumberGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RegNumberGroupBox.Location = New System.Drawing.Point(505, 100)
        Me.RegNumberGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.RegNumberGroupBox.Name = "RegNumberGroupBox"
        Me.RegNumberGroupBox.Size = New System.Drawing.Size(490, 55)
        Me.RegNumberGroupBox.TabIndex = 16
        Me.RegNumberGroupBox.TabStop = False
        Me.RegNumberGroupBox.Text = "Registration Number"
        '
        'RegNumberInput
        '
        Me.RegNumberInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RegNumberInput.Location = New System.Drawing.Point(3, 22)
        Me.RegNumberInput.Name = "RegNumberInput"
        Me.RegNumberInput.Size = New System.Drawing.Size(484, 26)
        Me.RegNumberInput.TabIndex = 0
        '
        'MachineNameGroupBox
        '
        Me.MachineNameGroupBox.Controls.Add(Me.MachineNameInput)
        Me.MachineNameGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MachineNameGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MachineNameGroupBox.Location = New System.Drawing.Point(505, 5)
        Me.MachineNameGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.MachineNameGroupBox.Name = "MachineNameGroupBox"
        Me.MachineNameGroupBox.Size = New System.Drawing.Size(490, 55)
        Me.MachineNameGroupBox.TabIndex = 15
        Me.MachineNameGroupBox.TabStop = False
        Me.MachineNameGroupBox.Text = "Machine Name*"
        '
        'MachineNameInput
        '
        Me.MachineNameInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MachineNameInput.Location = New System.Drawing.Point(3, 22)
        Me.MachineNameInput.Name = "MachineNameInput"
        Me.MachineNameInput.Size = New System.Drawing.Size(484, 26)
        Me.MachineNameInput.TabIndex = 0
        '
        'MachineTypeGroupBox
        '
        Me.MachineTypeGroupBox.Controls.Add(Me.MachineTypeCombo)
        Me.MachineTypeGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MachineTypeGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MachineTypeGroupBox.Location = New System.Drawing.Point(5, 5)
        Me.MachineTypeGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.MachineTypeGroupBox.Name = "MachineTypeGroupBox"
        Me.MachineTypeGroupBox.Size = New System.Drawing.Size(490, 55)
        Me.MachineTypeGroupBox.TabIndex = 14
        Me.MachineTypeGroupBox.TabStop = False
        Me.MachineTypeGroupBox.Text = "Machine Type*"
        '
        'MachineTypeCombo
        '
        Me.MachineTypeCombo.BackColor = System.Drawing.SystemColors.Window
        Me.MachineTypeCombo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MachineTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MachineTypeCombo.FormattingEnabled = True
        Me.MachineTypeCombo.Location = New System.Drawing.Point(3, 22)
        Me.MachineTypeCombo.Name = "MachineTypeCombo"
        Me.MachineTypeCombo.Size = New System.Drawing.Size(484, 28)
        Me.MachineTypeCombo.TabIndex = 0
        '
        'CapacityNumericEntry
        '
        Me.CapacityNumericEntry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CapacityNumericEntry.Location = New System.Drawing.Point(3, 22)
        Me.CapacityNumericEntry.Maximum = New Decimal(New Integer() {1316134911, 2328, 0, 0})
        Me.CapacityNumericEntry.Name = "CapacityNumericEntry"
        Me.CapacityNumericEntry.Size = New System.Drawing.Size(484, 26)
        Me.CapacityNumericEntry.TabIndex = 1
        '
        'AddMachineryForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.MainLayoutPanel)
        Me.Name = "AddMachineryForm"
        Me.Size = New System.Drawing.Size(1507, 313)
        Me.MainLayoutPanel.ResumeLayout(False)
        Me.CapacityGroupBox.ResumeLayout(False)
        Me.RegNumberGroupBox.ResumeLayout(False)
        Me.RegNumberGroupBox.PerformLayout()
        Me.MachineNameGroupBox.ResumeLayout(False)
        Me.MachineNameGroupBox.PerformLayout()
        Me.MachineTypeGroupBox.ResumeLayout(False)
        CType(Me.CapacityNumericEntry, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MainLayoutPanel As TableLayoutPanel
    Friend WithEvents MachineNameGroupBox As GroupBox
    Friend WithEvents MachineNameInput As TextBox
    Friend WithEvents MachineTypeGroupBox As GroupBox
    Friend WithEvents MachineTypeCombo As ComboBox
    Friend WithEvents CapacityGroupBox As GroupBox
    Friend WithEvents RegNumberGroupBox As GroupBox
    Friend WithEvents RegNumberInput As TextBox
    Friend WithEvents CapacityNumericEntry As NumericUpDown
End Class
