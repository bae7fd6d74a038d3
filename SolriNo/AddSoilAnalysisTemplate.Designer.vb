<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddSoilAnalysisTemplate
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
        Me.AvailableTestItemsBox = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RemoveTestItemButton = New System.Windows.Forms.Button()
        Me.AddTestItemButton = New System.Windows.Forms.Button()
        Me.SelectedTestItemsBox = New System.Windows.Forms.ListBox()
        Me.TemplateNameGroupBox = New System.Windows.Forms.GroupBox()
        Me.TemplateNameInput = New System.Windows.Forms.TextBox()
        Me.MainLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.AnalysisCategoryGroupBox = New System.Windows.Forms.GroupBox()
        Me.AnalysisCategoryComboBox = New System.Windows.Forms.ComboBox()
        Me.TemplateNameGroupBox.SuspendLayout()
        Me.MainLayoutPanel.SuspendLayout()
        Me.AnalysisCategoryGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'AvailableTestItemsBox
        '
        Me.AvailableTestItemsBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.AvailableTestItemsBox.FormattingEnabled = True
        Me.AvailableTestItemsBox.ItemHeight = 20
        Me.AvailableTestItemsBox.Location = New System.Drawing.Point(11, 134)
        Me.AvailableTestItemsBox.Name = "AvailableTestItemsBox"
        Me.AvailableTestItemsBox.Size = New System.Drawing.Size(352, 444)
        Me.AvailableTestItemsBox.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Label1.Location = New System.Drawing.Point(11, 114)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(151, 20)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Available Test Items"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Label3.Location = New System.Drawing.Point(508, 114)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(151, 20)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Selected Test Items"
        '
        'RemoveTestItemButton
        '
        Me.RemoveTestItemButton.BackColor = System.Drawing.Color.AliceBlue
        Me.RemoveTestItemButton.FlatAppearance.BorderColor = System.Drawing.Color.LightSlateGray
        Me.RemoveTestItemButton.FlatAppearance.BorderSize = 2
        Me.RemoveTestItemButton.FlatAppearance.CheckedBackColor = System.Drawing.SystemColors.ControlDark
        Me.RemoveTestItemButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSlateGray
        Me.RemoveTestItemButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RemoveTestItemButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RemoveTestItemButton.Location = New System.Drawing.Point(413, 367)
        Me.RemoveTestItemButton.Name = "RemoveTestItemButton"
        Me.RemoveTestItemButton.Size = New System.Drawing.Size(48, 50)
        Me.RemoveTestItemButton.TabIndex = 17
        Me.RemoveTestItemButton.Text = "<<"
        Me.RemoveTestItemButton.UseVisualStyleBackColor = False
        '
        'AddTestItemButton
        '
        Me.AddTestItemButton.BackColor = System.Drawing.Color.AliceBlue
        Me.AddTestItemButton.FlatAppearance.BorderColor = System.Drawing.Color.LightSlateGray
        Me.AddTestItemButton.FlatAppearance.BorderSize = 2
        Me.AddTestItemButton.FlatAppearance.CheckedBackColor = System.Drawing.SystemColors.ControlDark
        Me.AddTestItemButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSlateGray
        Me.AddTestItemButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AddTestItemButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddTestItemButton.Location = New System.Drawing.Point(413, 250)
        Me.AddTestItemButton.Name = "AddTestItemButton"
        Me.AddTestItemButton.Size = New System.Drawing.Size(48, 50)
        Me.AddTestItemButton.TabIndex = 18
        Me.AddTestItemButton.Text = ">>"
        Me.AddTestItemButton.UseVisualStyleBackColor = False
        '
        'SelectedTestItemsBox
        '
        Me.SelectedTestItemsBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.SelectedTestItemsBox.FormattingEnabled = True
        Me.SelectedTestItemsBox.ItemHeight = 20
        Me.SelectedTestItemsBox.Location = New System.Drawing.Point(511, 134)
        Me.SelectedTestItemsBox.Name = "SelectedTestItemsBox"
        Me.SelectedTestItemsBox.Size = New System.Drawing.Size(352, 444)
        Me.SelectedTestItemsBox.TabIndex = 19
        '
        'TemplateNameGroupBox
        '
        Me.TemplateNameGroupBox.Controls.Add(Me.TemplateNameInput)
        Me.TemplateNameGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TemplateNameGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TemplateNameGroupBox.Location = New System.Drawing.Point(5, 5)
        Me.TemplateNameGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.TemplateNameGroupBox.Name = "TemplateNameGroupBox"
        Me.TemplateNameGroupBox.Size = New System.Drawing.Size(405, 55)
        Me.TemplateNameGroupBox.TabIndex = 1
        Me.TemplateNameGroupBox.TabStop = False
        Me.TemplateNameGroupBox.Text = "Template Name*"
        '
        'TemplateNameInput
        '
        Me.TemplateNameInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TemplateNameInput.Location = New System.Drawing.Point(3, 22)
        Me.TemplateNameInput.Name = "TemplateNameInput"
        Me.TemplateNameInput.Size = New System.Drawing.Size(399, 26)
        Me.TemplateNameInput.TabIndex = 0
        '
        'MainLayoutPanel
        '
        Me.MainLayoutPanel.ColumnCount = 2
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.MainLayoutPanel.Controls.Add(Me.TemplateNameGroupBox, 0, 0)
        Me.MainLayoutPanel.Controls.Add(Me.AnalysisCategoryGroupBox, 1, 0)
        Me.MainLayoutPanel.Location = New System.Drawing.Point(3, 3)
        Me.MainLayoutPanel.Name = "MainLayoutPanel"
        Me.MainLayoutPanel.RowCount = 2
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.MainLayoutPanel.Size = New System.Drawing.Size(830, 100)
        Me.MainLayoutPanel.TabIndex = 3
        '
        'AnalysisCategoryGroupBox
        '
        Me.AnalysisCategoryGroupBox.Controls.Add(Me.AnalysisCategoryComboBox)
        Me.AnalysisCategoryGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AnalysisCategoryGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnalysisCategoryGroupBox.Location = New System.Drawing.Point(420, 5)
        Me.AnalysisCategoryGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.AnalysisCategoryGroupBox.Name = "AnalysisCategoryGroupBox"
        Me.AnalysisCategoryGroupBox.Size = New System.Drawing.Size(405, 55)
        Me.AnalysisCategoryGroupBox.TabIndex = 2
        Me.AnalysisCategoryGroupBox.TabStop = False
        Me.AnalysisCategoryGroupBox.Text = "Analysis Category*"
        '
        'AnalysisCategoryComboBox
        '
        Me.AnalysisCategoryComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AnalysisCategoryComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AnalysisCategoryComboBox.FormattingEnabled = True
        Me.AnalysisCategoryComboBox.Location = New System.Drawing.Point(3, 22)
        Me.AnalysisCategoryComboBox.Name = "AnalysisCategoryComboBox"
        Me.AnalysisCategoryComboBox.Size = New System.Drawing.Size(399, 28)
        Me.AnalysisCategoryComboBox.TabIndex = 0
        '
        'AddSoilAnalysisTemplate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SelectedTestItemsBox)
        Me.Controls.Add(Me.AddTestItemButton)
        Me.Controls.Add(Me.RemoveTestItemButton)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.AvailableTestItemsBox)
        Me.Controls.Add(Me.MainLayoutPanel)
        Me.Name = "AddSoilAnalysisTemplate"
        Me.Size = New System.Drawing.Size(907, 593)
        Me.TemplateNameGroupBox.ResumeLayout(False)
        Me.TemplateNameGroupBox.PerformLayout()
        Me.MainLayoutPanel.ResumeLayout(False)
        Me.AnalysisCategoryGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents AvailableTestItemsBox As ListBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents RemoveTestItemButton As Button
    Friend WithEvents AddTestItemButton As Button
    Friend WithEvents SelectedTestItemsBox As ListBox
    Friend WithEvents TemplateNameGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents TemplateNameInput As System.Windows.Forms.TextBox
    Friend WithEvents MainLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AnalysisCategoryGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents AnalysisCategoryComboBox As System.Windows.Forms.ComboBox
End Class
