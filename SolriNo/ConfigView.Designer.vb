<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfigView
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.MachineryButton = New System.Windows.Forms.Button()
        Me.OperationTypesButton = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.FieldOperatorsButton = New System.Windows.Forms.Button()
        Me.ConfigPanel = New SolriNo.PanelNoScrollOnFocus()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TemplateButton = New System.Windows.Forms.Button()
        Me.InputsButton = New System.Windows.Forms.Button()
        Me.GroupSettingsButton = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ColourBandingsButton = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Microsoft PhagsPa", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1477, 60)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Account Settings"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CancelButton
        '
        Me.CancelButton.BackColor = System.Drawing.Color.Transparent
        Me.CancelButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CancelButton.FlatAppearance.BorderColor = System.Drawing.Color.BlueViolet
        Me.CancelButton.FlatAppearance.BorderSize = 0
        Me.CancelButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.CancelButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CancelButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelButton.Image = My.Resources.Resources.close_FILL0_wght400_GRAD0_opsz24
        Me.CancelButton.Location = New System.Drawing.Point(1486, 3)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(44, 54)
        Me.CancelButton.TabIndex = 8
        Me.CancelButton.UseVisualStyleBackColor = False
        '
        'MachineryButton
        '
        Me.MachineryButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.MachineryButton.FlatAppearance.BorderColor = System.Drawing.Color.LightSlateGray
        Me.MachineryButton.FlatAppearance.BorderSize = 2
        Me.MachineryButton.FlatAppearance.CheckedBackColor = System.Drawing.SystemColors.ControlDark
        Me.MachineryButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSlateGray
        Me.MachineryButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MachineryButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MachineryButton.Location = New System.Drawing.Point(3, 305)
        Me.MachineryButton.Name = "MachineryButton"
        Me.MachineryButton.Size = New System.Drawing.Size(249, 54)
        Me.MachineryButton.TabIndex = 2
        Me.MachineryButton.Text = "Machinery"
        Me.MachineryButton.UseVisualStyleBackColor = True
        '
        'OperationTypesButton
        '
        Me.OperationTypesButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.OperationTypesButton.FlatAppearance.BorderColor = System.Drawing.Color.LightSlateGray
        Me.OperationTypesButton.FlatAppearance.BorderSize = 2
        Me.OperationTypesButton.FlatAppearance.CheckedBackColor = System.Drawing.SystemColors.ControlDark
        Me.OperationTypesButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSlateGray
        Me.OperationTypesButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OperationTypesButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OperationTypesButton.Location = New System.Drawing.Point(3, 365)
        Me.OperationTypesButton.Name = "OperationTypesButton"
        Me.OperationTypesButton.Size = New System.Drawing.Size(249, 54)
        Me.OperationTypesButton.TabIndex = 4
        Me.OperationTypesButton.Text = "Tasks"
        Me.OperationTypesButton.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 83.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.FieldOperatorsButton, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ConfigPanel, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.MachineryButton, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.TemplateButton, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.InputsButton, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupSettingsButton, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.OperationTypesButton, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.ColourBandingsButton, 0, 8)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 10
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 2.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1533, 753)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'FieldOperatorsButton
        '
        Me.FieldOperatorsButton.BackColor = System.Drawing.Color.AliceBlue
        Me.FieldOperatorsButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.FieldOperatorsButton.FlatAppearance.BorderColor = System.Drawing.Color.LightSlateGray
        Me.FieldOperatorsButton.FlatAppearance.BorderSize = 2
        Me.FieldOperatorsButton.FlatAppearance.CheckedBackColor = System.Drawing.SystemColors.ControlDark
        Me.FieldOperatorsButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSlateGray
        Me.FieldOperatorsButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.FieldOperatorsButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FieldOperatorsButton.Location = New System.Drawing.Point(3, 65)
        Me.FieldOperatorsButton.Name = "FieldOperatorsButton"
        Me.FieldOperatorsButton.Size = New System.Drawing.Size(249, 54)
        Me.FieldOperatorsButton.TabIndex = 15
        Me.FieldOperatorsButton.Text = "Field Operators"
        Me.FieldOperatorsButton.UseVisualStyleBackColor = False
        '
        'ConfigPanel
        '
        Me.ConfigPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ConfigPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ConfigPanel.Location = New System.Drawing.Point(258, 65)
        Me.ConfigPanel.Name = "ConfigPanel"
        Me.TableLayoutPanel1.SetRowSpan(Me.ConfigPanel, 8)
        Me.ConfigPanel.Size = New System.Drawing.Size(1272, 685)
        Me.ConfigPanel.TabIndex = 10
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel1.SetColumnSpan(Me.TableLayoutPanel2, 2)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.CancelButton, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1533, 60)
        Me.TableLayoutPanel2.TabIndex = 8
        '
        'TemplateButton
        '
        Me.TemplateButton.BackColor = System.Drawing.Color.AliceBlue
        Me.TemplateButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TemplateButton.FlatAppearance.BorderColor = System.Drawing.Color.LightSlateGray
        Me.TemplateButton.FlatAppearance.BorderSize = 2
        Me.TemplateButton.FlatAppearance.CheckedBackColor = System.Drawing.SystemColors.ControlDark
        Me.TemplateButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSlateGray
        Me.TemplateButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TemplateButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TemplateButton.Location = New System.Drawing.Point(3, 245)
        Me.TemplateButton.Name = "TemplateButton"
        Me.TemplateButton.Size = New System.Drawing.Size(249, 54)
        Me.TemplateButton.TabIndex = 1
        Me.TemplateButton.Text = "Templates"
        Me.TemplateButton.UseVisualStyleBackColor = False
        '
        'InputsButton
        '
        Me.InputsButton.BackColor = System.Drawing.Color.AliceBlue
        Me.InputsButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.InputsButton.FlatAppearance.BorderColor = System.Drawing.Color.LightSlateGray
        Me.InputsButton.FlatAppearance.BorderSize = 2
        Me.InputsButton.FlatAppearance.CheckedBackColor = System.Drawing.SystemColors.ControlDark
        Me.InputsButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSlateGray
        Me.InputsButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.InputsButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputsButton.Location = New System.Drawing.Point(3, 185)
        Me.InputsButton.Name = "InputsButton"
        Me.InputsButton.Size = New System.Drawing.Size(249, 54)
        Me.InputsButton.TabIndex = 0
        Me.InputsButton.Text = "Inputs"
        Me.InputsButton.UseVisualStyleBackColor = False
        '
        'GroupSettingsButton
        '
        Me.GroupSettingsButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupSettingsButton.FlatAppearance.BorderColor = System.Drawing.Color.LightSlateGray
        Me.GroupSettingsButton.FlatAppearance.BorderSize = 2
        Me.GroupSettingsButton.FlatAppearance.CheckedBackColor = System.Drawing.SystemColors.ControlDark
        Me.GroupSettingsButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSlateGray
        Me.GroupSettingsButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupSettingsButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupSettingsButton.Location = New System.Drawing.Point(3, 125)
        Me.GroupSettingsButton.Name = "GroupSettingsButton"
        Me.GroupSettingsButton.Size = New System.Drawing.Size(249, 54)
        Me.GroupSettingsButton.TabIndex = 14
        Me.GroupSettingsButton.Text = "Group Settings"
        Me.GroupSettingsButton.UseVisualStyleBackColor = True
        Me.GroupSettingsButton.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 60)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(255, 2)
        Me.Panel1.TabIndex = 16
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(255, 60)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1278, 2)
        Me.Panel2.TabIndex = 17
        '
        'ColourBandingsButton
        '
        Me.ColourBandingsButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.ColourBandingsButton.FlatAppearance.BorderColor = System.Drawing.Color.LightSlateGray
        Me.ColourBandingsButton.FlatAppearance.BorderSize = 2
        Me.ColourBandingsButton.FlatAppearance.CheckedBackColor = System.Drawing.SystemColors.ControlDark
        Me.ColourBandingsButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSlateGray
        Me.ColourBandingsButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColourBandingsButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ColourBandingsButton.Location = New System.Drawing.Point(3, 425)
        Me.ColourBandingsButton.Name = "ColourBandingsButton"
        Me.ColourBandingsButton.Size = New System.Drawing.Size(249, 54)
        Me.ColourBandingsButton.TabIndex = 9
        Me.ColourBandingsButton.Text = "Colour Bandings"
        Me.ColourBandingsButton.UseVisualStyleBackColor = True
        Me.ColourBandingsButton.Visible = False
        '
        'ConfigView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ConfigView"
        Me.Size = New System.Drawing.Size(1533, 753)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents CancelButton As Button
    Friend WithEvents MachineryButton As Button
    Friend WithEvents OperationTypesButton As Button
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents InputsButton As Button
    Friend WithEvents ColourBandingsButton As Button
    Friend WithEvents TemplateButton As Button
    Friend WithEvents GroupSettingsButton As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents FieldOperatorsButton As Button
    Friend WithEvents ConfigPanel As PanelNoScrollOnFocus
End Class
