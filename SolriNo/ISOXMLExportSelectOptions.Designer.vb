<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ISOXMLExportSelectOptions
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
        Me.TemplateComboBox = New System.Windows.Forms.ComboBox()
        Me.DeleteTemplateButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TemplateNameText = New System.Windows.Forms.TextBox()
        Me.SaveTemplateButton = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ExportBoundaryCheckBox = New System.Windows.Forms.CheckBox()
        Me.ExportVRTCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LimeCheckBox = New System.Windows.Forms.CheckBox()
        Me.TSPCheckBox = New System.Windows.Forms.CheckBox()
        Me.MOPCheckBox = New System.Windows.Forms.CheckBox()
        Me.CalMagCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Year1CheckBox = New System.Windows.Forms.CheckBox()
        Me.Year2CheckBox = New System.Windows.Forms.CheckBox()
        Me.Year3CheckBox = New System.Windows.Forms.CheckBox()
        Me.Year4CheckBox = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Grid1RadioButton = New System.Windows.Forms.RadioButton()
        Me.Grid2RadioButton = New System.Windows.Forms.RadioButton()
        Me.ZipCheckBox = New System.Windows.Forms.CheckBox()
        Me.TaskFieldNameCheckBox = New System.Windows.Forms.CheckBox()
        Me.ErrorLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Template"
        '
        'TemplateComboBox
        '
        Me.TemplateComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TemplateComboBox.FormattingEnabled = True
        Me.TemplateComboBox.Location = New System.Drawing.Point(110, 13)
        Me.TemplateComboBox.Name = "TemplateComboBox"
        Me.TemplateComboBox.Size = New System.Drawing.Size(220, 21)
        Me.TemplateComboBox.TabIndex = 1
        '
        'DeleteTemplateButton
        '
        Me.DeleteTemplateButton.Location = New System.Drawing.Point(336, 12)
        Me.DeleteTemplateButton.Name = "DeleteTemplateButton"
        Me.DeleteTemplateButton.Size = New System.Drawing.Size(75, 23)
        Me.DeleteTemplateButton.TabIndex = 2
        Me.DeleteTemplateButton.Text = "Delete"
        Me.DeleteTemplateButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Template name"
        '
        'TemplateNameText
        '
        Me.TemplateNameText.Location = New System.Drawing.Point(110, 42)
        Me.TemplateNameText.Name = "TemplateNameText"
        Me.TemplateNameText.Size = New System.Drawing.Size(220, 20)
        Me.TemplateNameText.TabIndex = 4
        '
        'SaveTemplateButton
        '
        Me.SaveTemplateButton.Location = New System.Drawing.Point(336, 40)
        Me.SaveTemplateButton.Name = "SaveTemplateButton"
        Me.SaveTemplateButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveTemplateButton.TabIndex = 5
        Me.SaveTemplateButton.Text = "Save"
        Me.SaveTemplateButton.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(16, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Export"
        '
        'ExportBoundaryCheckBox
        '
        Me.ExportBoundaryCheckBox.AutoSize = True
        Me.ExportBoundaryCheckBox.Location = New System.Drawing.Point(110, 80)
        Me.ExportBoundaryCheckBox.Name = "ExportBoundaryCheckBox"
        Me.ExportBoundaryCheckBox.Size = New System.Drawing.Size(180, 17)
        Me.ExportBoundaryCheckBox.TabIndex = 7
        Me.ExportBoundaryCheckBox.Text = "Boundaries"
        '
        'ExportVRTCheckBox
        '
        Me.ExportVRTCheckBox.AutoSize = True
        Me.ExportVRTCheckBox.Location = New System.Drawing.Point(110, 103)
        Me.ExportVRTCheckBox.Name = "ExportVRTCheckBox"
        Me.ExportVRTCheckBox.Size = New System.Drawing.Size(180, 17)
        Me.ExportVRTCheckBox.TabIndex = 8
        Me.ExportVRTCheckBox.Text = "VRT plans"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(16, 130)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Products"
        '
        'LimeCheckBox
        '
        Me.LimeCheckBox.AutoSize = True
        Me.LimeCheckBox.Location = New System.Drawing.Point(110, 130)
        Me.LimeCheckBox.Name = "LimeCheckBox"
        Me.LimeCheckBox.Size = New System.Drawing.Size(180, 17)
        Me.LimeCheckBox.TabIndex = 10
        Me.LimeCheckBox.Text = "Lime"
        '
        'TSPCheckBox
        '
        Me.TSPCheckBox.AutoSize = True
        Me.TSPCheckBox.Location = New System.Drawing.Point(110, 153)
        Me.TSPCheckBox.Name = "TSPCheckBox"
        Me.TSPCheckBox.Size = New System.Drawing.Size(180, 17)
        Me.TSPCheckBox.TabIndex = 11
        Me.TSPCheckBox.Text = "TSP (P)"
        '
        'MOPCheckBox
        '
        Me.MOPCheckBox.AutoSize = True
        Me.MOPCheckBox.Location = New System.Drawing.Point(110, 176)
        Me.MOPCheckBox.Name = "MOPCheckBox"
        Me.MOPCheckBox.Size = New System.Drawing.Size(180, 17)
        Me.MOPCheckBox.TabIndex = 12
        Me.MOPCheckBox.Text = "MOP (K)"
        '
        'CalMagCheckBox
        '
        Me.CalMagCheckBox.AutoSize = True
        Me.CalMagCheckBox.Location = New System.Drawing.Point(110, 199)
        Me.CalMagCheckBox.Name = "CalMagCheckBox"
        Me.CalMagCheckBox.Size = New System.Drawing.Size(180, 17)
        Me.CalMagCheckBox.TabIndex = 13
        Me.CalMagCheckBox.Text = "CalMag (Mg)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label5.Location = New System.Drawing.Point(16, 226)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Years"
        '
        'Year1CheckBox
        '
        Me.Year1CheckBox.AutoSize = True
        Me.Year1CheckBox.Location = New System.Drawing.Point(110, 226)
        Me.Year1CheckBox.Name = "Year1CheckBox"
        Me.Year1CheckBox.Size = New System.Drawing.Size(60, 17)
        Me.Year1CheckBox.TabIndex = 15
        Me.Year1CheckBox.Text = "Year 1"
        '
        'Year2CheckBox
        '
        Me.Year2CheckBox.AutoSize = True
        Me.Year2CheckBox.Location = New System.Drawing.Point(180, 226)
        Me.Year2CheckBox.Name = "Year2CheckBox"
        Me.Year2CheckBox.Size = New System.Drawing.Size(60, 17)
        Me.Year2CheckBox.TabIndex = 16
        Me.Year2CheckBox.Text = "Year 2"
        '
        'Year3CheckBox
        '
        Me.Year3CheckBox.AutoSize = True
        Me.Year3CheckBox.Location = New System.Drawing.Point(250, 226)
        Me.Year3CheckBox.Name = "Year3CheckBox"
        Me.Year3CheckBox.Size = New System.Drawing.Size(60, 17)
        Me.Year3CheckBox.TabIndex = 17
        Me.Year3CheckBox.Text = "Year 3"
        '
        'Year4CheckBox
        '
        Me.Year4CheckBox.AutoSize = True
        Me.Year4CheckBox.Location = New System.Drawing.Point(320, 226)
        Me.Year4CheckBox.Name = "Year4CheckBox"
        Me.Year4CheckBox.Size = New System.Drawing.Size(60, 17)
        Me.Year4CheckBox.TabIndex = 18
        Me.Year4CheckBox.Text = "Year 4"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(16, 256)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 13)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Options"
        '
        'Grid1RadioButton
        '
        Me.Grid1RadioButton.AutoSize = True
        Me.Grid1RadioButton.Location = New System.Drawing.Point(110, 256)
        Me.Grid1RadioButton.Name = "Grid1RadioButton"
        Me.Grid1RadioButton.Size = New System.Drawing.Size(150, 17)
        Me.Grid1RadioButton.TabIndex = 20
        Me.Grid1RadioButton.Text = "Grid type 1"
        '
        'Grid2RadioButton
        '
        Me.Grid2RadioButton.AutoSize = True
        Me.Grid2RadioButton.Location = New System.Drawing.Point(250, 256)
        Me.Grid2RadioButton.Name = "Grid2RadioButton"
        Me.Grid2RadioButton.Size = New System.Drawing.Size(150, 17)
        Me.Grid2RadioButton.TabIndex = 21
        Me.Grid2RadioButton.Text = "Grid type 2"
        '
        'ZipCheckBox
        '
        Me.ZipCheckBox.AutoSize = True
        Me.ZipCheckBox.Location = New System.Drawing.Point(110, 279)
        Me.ZipCheckBox.Name = "ZipCheckBox"
        Me.ZipCheckBox.Size = New System.Drawing.Size(180, 17)
        Me.ZipCheckBox.TabIndex = 22
        Me.ZipCheckBox.Text = "Zip the TASKDATA folder"
        '
        'TaskFieldNameCheckBox
        '
        Me.TaskFieldNameCheckBox.AutoSize = True
        Me.TaskFieldNameCheckBox.Location = New System.Drawing.Point(110, 302)
        Me.TaskFieldNameCheckBox.Name = "TaskFieldNameCheckBox"
        Me.TaskFieldNameCheckBox.Size = New System.Drawing.Size(180, 17)
        Me.TaskFieldNameCheckBox.TabIndex = 23
        Me.TaskFieldNameCheckBox.Text = "Add the field name to task names"
        '
        'ErrorLabel
        '
        Me.ErrorLabel.AutoSize = True
        Me.ErrorLabel.Location = New System.Drawing.Point(16, 332)
        Me.ErrorLabel.Name = "ErrorLabel"
        Me.ErrorLabel.Size = New System.Drawing.Size(400, 13)
        Me.ErrorLabel.TabIndex = 24
        Me.ErrorLabel.Text = ""
        '
        'ISOXMLExportSelectOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TemplateComboBox)
        Me.Controls.Add(Me.DeleteTemplateButton)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TemplateNameText)
        Me.Controls.Add(Me.SaveTemplateButton)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ExportBoundaryCheckBox)
        Me.Controls.Add(Me.ExportVRTCheckBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LimeCheckBox)
        Me.Controls.Add(Me.TSPCheckBox)
        Me.Controls.Add(Me.MOPCheckBox)
        Me.Controls.Add(Me.CalMagCheckBox)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Year1CheckBox)
        Me.Controls.Add(Me.Year2CheckBox)
        Me.Controls.Add(Me.Year3CheckBox)
        Me.Controls.Add(Me.Year4CheckBox)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Grid1RadioButton)
        Me.Controls.Add(Me.Grid2RadioButton)
        Me.Controls.Add(Me.ZipCheckBox)
        Me.Controls.Add(Me.TaskFieldNameCheckBox)
        Me.Controls.Add(Me.ErrorLabel)
        Me.Name = "ISOXMLExportSelectOptions"
        Me.Size = New System.Drawing.Size(640, 400)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TemplateComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DeleteTemplateButton As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TemplateNameText As System.Windows.Forms.TextBox
    Friend WithEvents SaveTemplateButton As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ExportBoundaryCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ExportVRTCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LimeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TSPCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents MOPCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CalMagCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Year1CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Year2CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Year3CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Year4CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Grid1RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Grid2RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ZipCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TaskFieldNameCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ErrorLabel As System.Windows.Forms.Label
End Class
