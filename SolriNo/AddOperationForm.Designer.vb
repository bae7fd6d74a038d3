<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddOperationForm
	Inherits System.Windows.Forms.UserControl

	'UserControl overrides dispose to clean up the component list.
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
		Me.MainLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
		Me.OperationNameGroupBox = New System.Windows.Forms.GroupBox()
		Me.OperationNameInput = New System.Windows.Forms.TextBox()
		Me.TaskTypeGroupBox = New System.Windows.Forms.GroupBox()
		Me.TaskTypeCombo = New System.Windows.Forms.ComboBox()
		Me.MainLayoutPanel.SuspendLayout()
		Me.OperationNameGroupBox.SuspendLayout()
		Me.TaskTypeGroupBox.SuspendLayout()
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
		Me.MainLayoutPanel.Controls.Add(Me.OperationNameGroupBox, 1, 0)
		Me.MainLayoutPanel.Controls.Add(Me.TaskTypeGroupBox, 0, 0)
		Me.MainLayoutPanel.Location = New System.Drawing.Point(3, 3)
		Me.MainLayoutPanel.Name = "MainLayoutPanel"
		Me.MainLayoutPanel.RowCount = 2
		Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
		Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
		Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
		Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
		Me.MainLayoutPanel.Size = New System.Drawing.Size(1501, 99)
		Me.MainLayoutPanel.TabIndex = 18
		'
		'OperationNameGroupBox
		'
		Me.OperationNameGroupBox.Controls.Add(Me.OperationNameInput)
		Me.OperationNameGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
		Me.OperationNameGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OperationNameGroupBox.Location = New System.Drawing.Point(505, 5)
		Me.OperationNameGroupBox.Margin = New System.Windows.Forms.Padding(5)
		Me.OperationNameGroupBox.Name = "OperationNameGroupBox"
		Me.OperationNameGroupBox.Size = New System.Drawing.Size(490, 55)
		Me.OperationNameGroupBox.TabIndex = 15
		Me.OperationNameGroupBox.TabStop = False
		Me.OperationNameGroupBox.Text = "Task Name*"
		'
		'OperationNameInput
		'
		Me.OperationNameInput.Dock = System.Windows.Forms.DockStyle.Fill
		Me.OperationNameInput.Location = New System.Drawing.Point(3, 22)
		Me.OperationNameInput.Name = "OperationNameInput"
		Me.OperationNameInput.Size = New System.Drawing.Size(484, 26)
		Me.OperationNameInput.TabIndex = 0
		'
		'TaskTypeGroupBox
		'
		Me.TaskTypeGroupBox.Controls.Add(Me.TaskTypeCombo)
		Me.TaskTypeGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TaskTypeGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TaskTypeGroupBox.Location = New System.Drawing.Point(5, 5)
		Me.TaskTypeGroupBox.Margin = New System.Windows.Forms.Padding(5)
		Me.TaskTypeGroupBox.Name = "TaskTypeGroupBox"
		Me.TaskTypeGroupBox.Size = New System.Drawing.Size(490, 55)
		Me.TaskTypeGroupBox.TabIndex = 14
		Me.TaskTypeGroupBox.TabStop = False
		Me.TaskTypeGroupBox.Text = "Task Type*"
		'
		'TaskTypeCombo
		'
		Me.TaskTypeCombo.BackColor = System.Drawing.SystemColors.Window
		Me.TaskTypeCombo.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TaskTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.TaskTypeCombo.FormattingEnabled = True
		Me.TaskTypeCombo.Location = New System.Drawing.Point(3, 22)
		Me.TaskTypeCombo.Name = "TaskTypeCombo"
		Me.TaskTypeCombo.Size = New System.Drawing.Size(484, 28)
		Me.TaskTypeCombo.TabIndex = 0
		'
		'AddOperationForm
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.MainLayoutPanel)
		Me.Name = "AddOperationForm"
		Me.Size = New System.Drawing.Size(1507, 313)
		Me.MainLayoutPanel.ResumeLayout(False)
		Me.OperationNameGroupBox.ResumeLayout(False)
		Me.OperationNameGroupBox.PerformLayout()
		Me.TaskTypeGroupBox.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents MainLayoutPanel As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents OperationNameGroupBox As System.Windows.Forms.GroupBox
	Friend WithEvents OperationNameInput As System.Windows.Forms.TextBox
	Friend WithEvents TaskTypeGroupBox As GroupBox
	Friend WithEvents TaskTypeCombo As ComboBox
End Class
