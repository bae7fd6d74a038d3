<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ViewSoilAnalysisTemplate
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
        Me.AnalysisCategoryGroupBox = New System.Windows.Forms.GroupBox()
        Me.AnalysisCategoryComboBox = New System.Windows.Forms.ComboBox()
        Me.TemplateNameGroupBox = New System.Windows.Forms.GroupBox()
        Me.TemplateNameInput = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SelectedTestItemsBox = New System.Windows.Forms.ListBox()
        Me.MainLayoutPanel.SuspendLayout()
        Me.AnalysisCategoryGroupBox.SuspendLayout()
        Me.TemplateNameGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainLayoutPanel
        '
        Me.MainLayoutPanel.ColumnCount = 2
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.MainLayoutPanel.Controls.Add(Me.AnalysisCategoryGroupBox, 1, 0)
        Me.MainLayoutPanel.Controls.Add(Me.TemplateNameGroupBox, 0, 0)
        Me.MainLayoutPanel.Location = New System.Drawing.Point(3, 3)
        Me.MainLayoutPanel.Name = "MainLayoutPanel"
        Me.MainLayoutPanel.RowCount = 2
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.MainLayoutPanel.Size = New System.Drawing.Size(830, 100)
        Me.MainLayoutPanel.TabIndex = 28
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
        Me.AnalysisCategoryGroupBox.TabIndex = 3
        Me.AnalysisCategoryGroupBox.TabStop = False
        Me.AnalysisCategoryGroupBox.Text = "Analysis Category*"
        '
        'AnalysisCategoryComboBox
        '
        Me.AnalysisCategoryComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AnalysisCategoryComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AnalysisCategoryComboBox.Enabled = False
        Me.AnalysisCategoryComboBox.FormattingEnabled = True
        Me.AnalysisCategoryComboBox.Location = New System.Drawing.Point(3, 22)
        Me.AnalysisCategoryComboBox.Name = "AnalysisCategoryComboBox"
        Me.AnalysisCategoryComboBox.Size = New System.Drawing.Size(399, 28)
        Me.AnalysisCategoryComboBox.TabIndex = 0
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
        Me.TemplateNameInput.Enabled = False
        Me.TemplateNameInput.Location = New System.Drawing.Point(3, 22)
        Me.TemplateNameInput.Name = "TemplateNameInput"
        Me.TemplateNameInput.Size = New System.Drawing.Size(399, 26)
        Me.TemplateNameInput.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Label1.Location = New System.Drawing.Point(11, 113)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(151, 20)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "Selected Test Items"
        '
        'SelectedTestItemsBox
        '
        Me.SelectedTestItemsBox.Enabled = False
        Me.SelectedTestItemsBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.SelectedTestItemsBox.FormattingEnabled = True
        Me.SelectedTestItemsBox.ItemHeight = 20
        Me.SelectedTestItemsBox.Location = New System.Drawing.Point(11, 135)
        Me.SelectedTestItemsBox.Name = "SelectedTestItemsBox"
        Me.SelectedTestItemsBox.Size = New System.Drawing.Size(352, 444)
        Me.SelectedTestItemsBox.TabIndex = 30
        '
        'ViewSoilAnalysisTemplate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SelectedTestItemsBox)
        Me.Controls.Add(Me.MainLayoutPanel)
        Me.Name = "ViewSoilAnalysisTemplate"
        Me.Size = New System.Drawing.Size(1009, 598)
        Me.MainLayoutPanel.ResumeLayout(False)
        Me.AnalysisCategoryGroupBox.ResumeLayout(False)
        Me.TemplateNameGroupBox.ResumeLayout(False)
        Me.TemplateNameGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MainLayoutPanel As TableLayoutPanel
    Friend WithEvents TemplateNameGroupBox As GroupBox
    Friend WithEvents TemplateNameInput As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents SelectedTestItemsBox As ListBox
    Friend WithEvents AnalysisCategoryGroupBox As GroupBox
    Friend WithEvents AnalysisCategoryComboBox As ComboBox
End Class
