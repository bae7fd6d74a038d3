<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CropFieldDialog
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
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.InputLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PartFieldOption = New System.Windows.Forms.RadioButton()
        Me.WholeFieldOption = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CroppingAreaInput = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PlantedCheckbox = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PlantedDateLabel = New System.Windows.Forms.Label()
        Me.CroppingDate = New System.Windows.Forms.DateTimePicker()
        Me.CropCombo = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.InputLayoutPanel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(396, 339)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 38)
        Me.CloseButton.TabIndex = 10
        Me.CloseButton.Text = "Cancel"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(315, 339)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 38)
        Me.SaveButton.TabIndex = 9
        Me.SaveButton.Text = "Save"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'InputLayoutPanel
        '
        Me.InputLayoutPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InputLayoutPanel.BackColor = System.Drawing.SystemColors.Control
        Me.InputLayoutPanel.ColumnCount = 2
        Me.InputLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 143.0!))
        Me.InputLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 313.0!))
        Me.InputLayoutPanel.Controls.Add(Me.Label3, 0, 2)
        Me.InputLayoutPanel.Controls.Add(Me.Label4, 0, 4)
        Me.InputLayoutPanel.Controls.Add(Me.Label5, 0, 6)
        Me.InputLayoutPanel.Controls.Add(Me.Label2, 0, 0)
        Me.InputLayoutPanel.Controls.Add(Me.Panel1, 1, 0)
        Me.InputLayoutPanel.Controls.Add(Me.CroppingAreaInput, 1, 4)
        Me.InputLayoutPanel.Controls.Add(Me.Panel2, 1, 6)
        Me.InputLayoutPanel.Controls.Add(Me.PlantedDateLabel, 0, 8)
        Me.InputLayoutPanel.Controls.Add(Me.CroppingDate, 1, 8)
        Me.InputLayoutPanel.Controls.Add(Me.CropCombo, 1, 2)
        Me.InputLayoutPanel.Location = New System.Drawing.Point(12, 43)
        Me.InputLayoutPanel.Name = "InputLayoutPanel"
        Me.InputLayoutPanel.RowCount = 10
        Me.InputLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 52.0!))
        Me.InputLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.InputLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.InputLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.InputLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.InputLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.InputLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.InputLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.InputLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.InputLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.InputLayoutPanel.Size = New System.Drawing.Size(459, 290)
        Me.InputLayoutPanel.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(53, 83)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Crop"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(24, 136)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Cropping Area"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(31, 189)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Planted Y/N"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(131, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Cropping Field Type"
        '
        'Panel1
        '
        Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.PartFieldOption)
        Me.Panel1.Controls.Add(Me.WholeFieldOption)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Location = New System.Drawing.Point(148, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(305, 46)
        Me.Panel1.TabIndex = 8
        '
        'PartFieldOption
        '
        Me.PartFieldOption.AutoSize = True
        Me.PartFieldOption.BackColor = System.Drawing.Color.White
        Me.PartFieldOption.Location = New System.Drawing.Point(221, 26)
        Me.PartFieldOption.Name = "PartFieldOption"
        Me.PartFieldOption.Size = New System.Drawing.Size(69, 17)
        Me.PartFieldOption.TabIndex = 2
        Me.PartFieldOption.TabStop = True
        Me.PartFieldOption.Text = "Part Field"
        Me.PartFieldOption.UseVisualStyleBackColor = False
        '
        'WholeFieldOption
        '
        Me.WholeFieldOption.AutoSize = True
        Me.WholeFieldOption.BackColor = System.Drawing.Color.White
        Me.WholeFieldOption.Location = New System.Drawing.Point(221, 3)
        Me.WholeFieldOption.Name = "WholeFieldOption"
        Me.WholeFieldOption.Size = New System.Drawing.Size(81, 17)
        Me.WholeFieldOption.TabIndex = 1
        Me.WholeFieldOption.TabStop = True
        Me.WholeFieldOption.Text = "Whole Field"
        Me.WholeFieldOption.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(3, 17)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(193, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Is this for a whole field or part of a field?"
        '
        'CroppingAreaInput
        '
        Me.CroppingAreaInput.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CroppingAreaInput.Location = New System.Drawing.Point(148, 134)
        Me.CroppingAreaInput.Name = "CroppingAreaInput"
        Me.CroppingAreaInput.Size = New System.Drawing.Size(305, 20)
        Me.CroppingAreaInput.TabIndex = 10
        '
        'Panel2
        '
        Me.Panel2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.PlantedCheckbox)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Location = New System.Drawing.Point(148, 186)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(305, 22)
        Me.Panel2.TabIndex = 11
        '
        'PlantedCheckbox
        '
        Me.PlantedCheckbox.AutoSize = True
        Me.PlantedCheckbox.Location = New System.Drawing.Point(287, 5)
        Me.PlantedCheckbox.Name = "PlantedCheckbox"
        Me.PlantedCheckbox.Size = New System.Drawing.Size(15, 14)
        Me.PlantedCheckbox.TabIndex = 1
        Me.PlantedCheckbox.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(3, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(177, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Has this crop already been planted?"
        '
        'PlantedDateLabel
        '
        Me.PlantedDateLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PlantedDateLabel.AutoSize = True
        Me.PlantedDateLabel.BackColor = System.Drawing.Color.White
        Me.PlantedDateLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PlantedDateLabel.Location = New System.Drawing.Point(26, 242)
        Me.PlantedDateLabel.Name = "PlantedDateLabel"
        Me.PlantedDateLabel.Size = New System.Drawing.Size(90, 16)
        Me.PlantedDateLabel.TabIndex = 12
        Me.PlantedDateLabel.Text = "Planned Date"
        '
        'CroppingDate
        '
        Me.CroppingDate.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CroppingDate.Location = New System.Drawing.Point(148, 240)
        Me.CroppingDate.Name = "CroppingDate"
        Me.CroppingDate.Size = New System.Drawing.Size(305, 20)
        Me.CroppingDate.TabIndex = 13
        '
        'CropCombo
        '
        Me.CropCombo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CropCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CropCombo.FormattingEnabled = True
        Me.CropCombo.Location = New System.Drawing.Point(148, 81)
        Me.CropCombo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.CropCombo.Name = "CropCombo"
        Me.CropCombo.Size = New System.Drawing.Size(305, 21)
        Me.CropCombo.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(173, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 20)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Cropping Field"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(13, 9)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(458, 28)
        Me.TableLayoutPanel1.TabIndex = 11
        '
        'CropFieldDialog
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(483, 386)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.InputLayoutPanel)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "CropFieldDialog"
        Me.Text = "Cropping Field"
        Me.InputLayoutPanel.ResumeLayout(False)
        Me.InputLayoutPanel.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CloseButton As Button
    Friend WithEvents SaveButton As Button
    Friend WithEvents InputLayoutPanel As TableLayoutPanel
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents PartFieldOption As RadioButton
    Friend WithEvents WholeFieldOption As RadioButton
    Friend WithEvents Label6 As Label
    Friend WithEvents CropCombo As ComboBox
    Friend WithEvents CroppingAreaInput As TextBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents PlantedCheckbox As CheckBox
    Friend WithEvents Label7 As Label
    Friend WithEvents PlantedDateLabel As Label
    Friend WithEvents CroppingDate As DateTimePicker
    Friend WithEvents Label1 As Label
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
End Class
