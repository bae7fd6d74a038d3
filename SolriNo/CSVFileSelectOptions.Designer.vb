<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CSVFileSelectOptions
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
        Me.ColumnsTable = New System.Windows.Forms.TableLayoutPanel()
        Me.LongitudeLabel = New System.Windows.Forms.Label()
        Me.LongitudeComboBox = New System.Windows.Forms.ComboBox()
        Me.LatitudeLabel = New System.Windows.Forms.Label()
        Me.LatitudeComboBox = New System.Windows.Forms.ComboBox()
        Me.SampleNumberLabel = New System.Windows.Forms.Label()
        Me.SampleNumberComboBox = New System.Windows.Forms.ComboBox()
        Me.PLabel = New System.Windows.Forms.Label()
        Me.PComboBox = New System.Windows.Forms.ComboBox()
        Me.KLabel = New System.Windows.Forms.Label()
        Me.KComboBox = New System.Windows.Forms.ComboBox()
        Me.MgLabel = New System.Windows.Forms.Label()
        Me.MgComboBox = New System.Windows.Forms.ComboBox()
        Me.pHLabel = New System.Windows.Forms.Label()
        Me.pHComboBox = New System.Windows.Forms.ComboBox()
        Me.ShallowLabel = New System.Windows.Forms.Label()
        Me.ShallowComboBox = New System.Windows.Forms.ComboBox()
        Me.DeepLabel = New System.Windows.Forms.Label()
        Me.DeepComboBox = New System.Windows.Forms.ComboBox()
        Me.AltitudeLabel = New System.Windows.Forms.Label()
        Me.AltitudeComboBox = New System.Windows.Forms.ComboBox()
        Me.WetYieldLabel = New System.Windows.Forms.Label()
        Me.WetYieldComboBox = New System.Windows.Forms.ComboBox()
        Me.DryYieldLabel = New System.Windows.Forms.Label()
        Me.DryYieldComboBox = New System.Windows.Forms.ComboBox()
        Me.MoistureLabel = New System.Windows.Forms.Label()
        Me.MoistureComboBox = New System.Windows.Forms.ComboBox()
        Me.WorkingBoundaryRadioButton = New System.Windows.Forms.RadioButton()
        Me.FieldBoundaryRadioButton = New System.Windows.Forms.RadioButton()
        Me.SaveTemplateCheckBox = New System.Windows.Forms.CheckBox()
        Me.TemplateNameText = New System.Windows.Forms.TextBox()
        Me.PreviewButton = New System.Windows.Forms.Button()
        Me.ErrorLabel = New System.Windows.Forms.Label()
        Me.MapPanel = New System.Windows.Forms.Panel()
        Me.ColumnsTable.SuspendLayout()
        Me.SuspendLayout()
        '
        'ColumnsTable
        '
        Me.ColumnsTable.Controls.Add(Me.LongitudeLabel)
        Me.ColumnsTable.Controls.Add(Me.LongitudeComboBox)
        Me.ColumnsTable.Controls.Add(Me.LatitudeLabel)
        Me.ColumnsTable.Controls.Add(Me.LatitudeComboBox)
        Me.ColumnsTable.Controls.Add(Me.SampleNumberLabel)
        Me.ColumnsTable.Controls.Add(Me.SampleNumberComboBox)
        Me.ColumnsTable.Controls.Add(Me.PLabel)
        Me.ColumnsTable.Controls.Add(Me.PComboBox)
        Me.ColumnsTable.Controls.Add(Me.KLabel)
        Me.ColumnsTable.Controls.Add(Me.KComboBox)
        Me.ColumnsTable.Controls.Add(Me.MgLabel)
        Me.ColumnsTable.Controls.Add(Me.MgComboBox)
        Me.ColumnsTable.Controls.Add(Me.pHLabel)
        Me.ColumnsTable.Controls.Add(Me.pHComboBox)
        Me.ColumnsTable.Controls.Add(Me.ShallowLabel)
        Me.ColumnsTable.Controls.Add(Me.ShallowComboBox)
        Me.ColumnsTable.Controls.Add(Me.DeepLabel)
        Me.ColumnsTable.Controls.Add(Me.DeepComboBox)
        Me.ColumnsTable.Controls.Add(Me.AltitudeLabel)
        Me.ColumnsTable.Controls.Add(Me.AltitudeComboBox)
        Me.ColumnsTable.Controls.Add(Me.WetYieldLabel)
        Me.ColumnsTable.Controls.Add(Me.WetYieldComboBox)
        Me.ColumnsTable.Controls.Add(Me.DryYieldLabel)
        Me.ColumnsTable.Controls.Add(Me.DryYieldComboBox)
        Me.ColumnsTable.Controls.Add(Me.MoistureLabel)
        Me.ColumnsTable.Controls.Add(Me.MoistureComboBox)
        Me.ColumnsTable.ColumnCount = 2
        Me.ColumnsTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.ColumnsTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ColumnsTable.RowCount = 13
        Me.ColumnsTable.Location = New System.Drawing.Point(16, 16)
        Me.ColumnsTable.Name = "ColumnsTable"
        Me.ColumnsTable.Size = New System.Drawing.Size(300, 338)
        Me.ColumnsTable.TabIndex = 0
        '
        'LongitudeLabel
        '
        Me.LongitudeLabel.AutoSize = True
        Me.LongitudeLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LongitudeLabel.Name = "LongitudeLabel"
        Me.LongitudeLabel.TabIndex = 1
        Me.LongitudeLabel.Text = "Longitude"
        '
        'LongitudeComboBox
        '
        Me.LongitudeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LongitudeComboBox.FormattingEnabled = True
        Me.LongitudeComboBox.Name = "LongitudeComboBox"
        Me.LongitudeComboBox.Size = New System.Drawing.Size(180, 21)
        Me.LongitudeComboBox.TabIndex = 2
        '
        'LatitudeLabel
        '
        Me.LatitudeLabel.AutoSize = True
        Me.LatitudeLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LatitudeLabel.Name = "LatitudeLabel"
        Me.LatitudeLabel.TabIndex = 3
        Me.LatitudeLabel.Text = "Latitude"
        '
        'LatitudeComboBox
        '
        Me.LatitudeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LatitudeComboBox.FormattingEnabled = True
        Me.LatitudeComboBox.Name = "LatitudeComboBox"
        Me.LatitudeComboBox.Size = New System.Drawing.Size(180, 21)
        Me.LatitudeComboBox.TabIndex = 4
        '
        'SampleNumberLabel
        '
        Me.SampleNumberLabel.AutoSize = True
        Me.SampleNumberLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.SampleNumberLabel.Name = "SampleNumberLabel"
        Me.SampleNumberLabel.TabIndex = 5
        Me.SampleNumberLabel.Text = "Sample number"
        '
        'SampleNumberComboBox
        '
        Me.SampleNumberComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SampleNumberComboBox.FormattingEnabled = True
        Me.SampleNumberComboBox.Name = "SampleNumberComboBox"
        Me.SampleNumberComboBox.Size = New System.Drawing.Size(180, 21)
        Me.SampleNumberComboBox.TabIndex = 6
        '
        'PLabel
        '
        Me.PLabel.AutoSize = True
        Me.PLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PLabel.Name = "PLabel"
        Me.PLabel.TabIndex = 7
        Me.PLabel.Text = "P"
        '
        'PComboBox
        '
        Me.PComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PComboBox.FormattingEnabled = True
        Me.PComboBox.Name = "PComboBox"
        Me.PComboBox.Size = New System.Drawing.Size(180, 21)
        Me.PComboBox.TabIndex = 8
        '
        'KLabel
        '
        Me.KLabel.AutoSize = True
        Me.KLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.KLabel.Name = "KLabel"
        Me.KLabel.TabIndex = 9
        Me.KLabel.Text = "K"
        '
        'KComboBox
        '
        Me.KComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KComboBox.FormattingEnabled = True
        Me.KComboBox.Name = "KComboBox"
        Me.KComboBox.Size = New System.Drawing.Size(180, 21)
        Me.KComboBox.TabIndex = 10
        '
        'MgLabel
        '
        Me.MgLabel.AutoSize = True
        Me.MgLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.MgLabel.Name = "MgLabel"
        Me.MgLabel.TabIndex = 11
        Me.MgLabel.Text = "Mg"
        '
        'MgComboBox
        '
        Me.MgComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MgComboBox.FormattingEnabled = True
        Me.MgComboBox.Name = "MgComboBox"
        Me.MgComboBox.Size = New System.Drawing.Size(180, 21)
        Me.MgComboBox.TabIndex = 12
        '
        'pHLabel
        '
        Me.pHLabel.AutoSize = True
        Me.pHLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.pHLabel.Name = "pHLabel"
        Me.pHLabel.TabIndex = 13
        Me.pHLabel.Text = "pH"
        '
        'pHComboBox
        '
        Me.pHComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.pHComboBox.FormattingEnabled = True
        Me.pHComboBox.Name = "pHComboBox"
        Me.pHComboBox.Size = New System.Drawing.Size(180, 21)
        Me.pHComboBox.TabIndex = 14
        '
        'ShallowLabel
        '
        Me.ShallowLabel.AutoSize = True
        Me.ShallowLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ShallowLabel.Name = "ShallowLabel"
        Me.ShallowLabel.TabIndex = 15
        Me.ShallowLabel.Text = "EC shallow"
        '
        'ShallowComboBox
        '
        Me.ShallowComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ShallowComboBox.FormattingEnabled = True
        Me.ShallowComboBox.Name = "ShallowComboBox"
        Me.ShallowComboBox.Size = New System.Drawing.Size(180, 21)
        Me.ShallowComboBox.TabIndex = 16
        '
        'DeepLabel
        '
        Me.DeepLabel.AutoSize = True
        Me.DeepLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DeepLabel.Name = "DeepLabel"
        Me.DeepLabel.TabIndex = 17
        Me.DeepLabel.Text = "EC deep"
        '
        'DeepComboBox
        '
        Me.DeepComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DeepComboBox.FormattingEnabled = True
        Me.DeepComboBox.Name = "DeepComboBox"
        Me.DeepComboBox.Size = New System.Drawing.Size(180, 21)
        Me.DeepComboBox.TabIndex = 18
        '
        'AltitudeLabel
        '
        Me.AltitudeLabel.AutoSize = True
        Me.AltitudeLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.AltitudeLabel.Name = "AltitudeLabel"
        Me.AltitudeLabel.TabIndex = 19
        Me.AltitudeLabel.Text = "Altitude"
        '
        'AltitudeComboBox
        '
        Me.AltitudeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AltitudeComboBox.FormattingEnabled = True
        Me.AltitudeComboBox.Name = "AltitudeComboBox"
        Me.AltitudeComboBox.Size = New System.Drawing.Size(180, 21)
        Me.AltitudeComboBox.TabIndex = 20
        '
        'WetYieldLabel
        '
        Me.WetYieldLabel.AutoSize = True
        Me.WetYieldLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.WetYieldLabel.Name = "WetYieldLabel"
        Me.WetYieldLabel.TabIndex = 21
        Me.WetYieldLabel.Text = "Wet yield"
        '
        'WetYieldComboBox
        '
        Me.WetYieldComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.WetYieldComboBox.FormattingEnabled = True
        Me.WetYieldComboBox.Name = "WetYieldComboBox"
        Me.WetYieldComboBox.Size = New System.Drawing.Size(180, 21)
        Me.WetYieldComboBox.TabIndex = 22
        '
        'DryYieldLabel
        '
        Me.DryYieldLabel.AutoSize = True
        Me.DryYieldLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DryYieldLabel.Name = "DryYieldLabel"
        Me.DryYieldLabel.TabIndex = 23
        Me.DryYieldLabel.Text = "Dry yield"
        '
        'DryYieldComboBox
        '
        Me.DryYieldComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DryYieldComboBox.FormattingEnabled = True
        Me.DryYieldComboBox.Name = "DryYieldComboBox"
        Me.DryYieldComboBox.Size = New System.Drawing.Size(180, 21)
        Me.DryYieldComboBox.TabIndex = 24
        '
        'MoistureLabel
        '
        Me.MoistureLabel.AutoSize = True
        Me.MoistureLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.MoistureLabel.Name = "MoistureLabel"
        Me.MoistureLabel.TabIndex = 25
        Me.MoistureLabel.Text = "Moisture"
        '
        'MoistureComboBox
        '
        Me.MoistureComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MoistureComboBox.FormattingEnabled = True
        Me.MoistureComboBox.Name = "MoistureComboBox"
        Me.MoistureComboBox.Size = New System.Drawing.Size(180, 21)
        Me.MoistureComboBox.TabIndex = 26
        '
        'WorkingBoundaryRadioButton
        '
        Me.WorkingBoundaryRadioButton.AutoSize = True
        Me.WorkingBoundaryRadioButton.Location = New System.Drawing.Point(16, 360)
        Me.WorkingBoundaryRadioButton.Name = "WorkingBoundaryRadioButton"
        Me.WorkingBoundaryRadioButton.Size = New System.Drawing.Size(200, 17)
        Me.WorkingBoundaryRadioButton.TabIndex = 27
        Me.WorkingBoundaryRadioButton.Text = "Import as working boundary"
        '
        'FieldBoundaryRadioButton
        '
        Me.FieldBoundaryRadioButton.AutoSize = True
        Me.FieldBoundaryRadioButton.Location = New System.Drawing.Point(16, 383)
        Me.FieldBoundaryRadioButton.Name = "FieldBoundaryRadioButton"
        Me.FieldBoundaryRadioButton.Size = New System.Drawing.Size(200, 17)
        Me.FieldBoundaryRadioButton.TabIndex = 28
        Me.FieldBoundaryRadioButton.Text = "Import as field boundary"
        '
        'SaveTemplateCheckBox
        '
        Me.SaveTemplateCheckBox.AutoSize = True
        Me.SaveTemplateCheckBox.Location = New System.Drawing.Point(16, 410)
        Me.SaveTemplateCheckBox.Name = "SaveTemplateCheckBox"
        Me.SaveTemplateCheckBox.Size = New System.Drawing.Size(200, 17)
        Me.SaveTemplateCheckBox.TabIndex = 29
        Me.SaveTemplateCheckBox.Text = "Save the columns as a template"
        '
        'TemplateNameText
        '
        Me.TemplateNameText.Location = New System.Drawing.Point(16, 432)
        Me.TemplateNameText.Name = "TemplateNameText"
        Me.TemplateNameText.Size = New System.Drawing.Size(200, 20)
        Me.TemplateNameText.TabIndex = 30
        '
        'PreviewButton
        '
        Me.PreviewButton.Location = New System.Drawing.Point(16, 462)
        Me.PreviewButton.Name = "PreviewButton"
        Me.PreviewButton.Size = New System.Drawing.Size(100, 23)
        Me.PreviewButton.TabIndex = 31
        Me.PreviewButton.Text = "Show on map"
        Me.PreviewButton.UseVisualStyleBackColor = True
        '
        'ErrorLabel
        '
        Me.ErrorLabel.AutoSize = True
        Me.ErrorLabel.Location = New System.Drawing.Point(16, 494)
        Me.ErrorLabel.Name = "ErrorLabel"
        Me.ErrorLabel.Size = New System.Drawing.Size(300, 13)
        Me.ErrorLabel.TabIndex = 32
        Me.ErrorLabel.Text = ""
        '
        'MapPanel
        '
        Me.MapPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MapPanel.Location = New System.Drawing.Point(330, 16)
        Me.MapPanel.Name = "MapPanel"
        Me.MapPanel.Size = New System.Drawing.Size(400, 480)
        Me.MapPanel.TabIndex = 33
        '
        'CSVFileSelectOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ColumnsTable)
        Me.Controls.Add(Me.WorkingBoundaryRadioButton)
        Me.Controls.Add(Me.FieldBoundaryRadioButton)
        Me.Controls.Add(Me.SaveTemplateCheckBox)
        Me.Controls.Add(Me.TemplateNameText)
        Me.Controls.Add(Me.PreviewButton)
        Me.Controls.Add(Me.ErrorLabel)
        Me.Controls.Add(Me.MapPanel)
        Me.Name = "CSVFileSelectOptions"
        Me.Size = New System.Drawing.Size(750, 520)
        Me.ColumnsTable.ResumeLayout(False)
        Me.ColumnsTable.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ColumnsTable As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LongitudeLabel As System.Windows.Forms.Label
    Friend WithEvents LongitudeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents LatitudeLabel As System.Windows.Forms.Label
    Friend WithEvents LatitudeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SampleNumberLabel As System.Windows.Forms.Label
    Friend WithEvents SampleNumberComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents PLabel As System.Windows.Forms.Label
    Friend WithEvents PComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents KLabel As System.Windows.Forms.Label
    Friend WithEvents KComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents MgLabel As System.Windows.Forms.Label
    Friend WithEvents MgComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents pHLabel As System.Windows.Forms.Label
    Friend WithEvents pHComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ShallowLabel As System.Windows.Forms.Label
    Friend WithEvents ShallowComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DeepLabel As System.Windows.Forms.Label
    Friend WithEvents DeepComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents AltitudeLabel As System.Windows.Forms.Label
    Friend WithEvents AltitudeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents WetYieldLabel As System.Windows.Forms.Label
    Friend WithEvents WetYieldComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DryYieldLabel As System.Windows.Forms.Label
    Friend WithEvents DryYieldComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents MoistureLabel As System.Windows.Forms.Label
    Friend WithEvents MoistureComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents WorkingBoundaryRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents FieldBoundaryRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents SaveTemplateCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TemplateNameText As System.Windows.Forms.TextBox
    Friend WithEvents PreviewButton As System.Windows.Forms.Button
    Friend WithEvents ErrorLabel As System.Windows.Forms.Label
    Friend WithEvents MapPanel As System.Windows.Forms.Panel
End Class
