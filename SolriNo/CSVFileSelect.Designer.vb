<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CSVFileSelect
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
        Me.FieldLabel = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FilenameText = New System.Windows.Forms.TextBox()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DataTypeListBox = New System.Windows.Forms.ListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TemplateComboBox = New System.Windows.Forms.ComboBox()
        Me.FirstRowAsHeaderCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RowsToSkipNumeric = New System.Windows.Forms.NumericUpDown()
        Me.ErrorLabel = New System.Windows.Forms.Label()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'FieldLabel
        '
        Me.FieldLabel.AutoSize = True
        Me.FieldLabel.Location = New System.Drawing.Point(16, 16)
        Me.FieldLabel.Name = "FieldLabel"
        Me.FieldLabel.Size = New System.Drawing.Size(300, 13)
        Me.FieldLabel.TabIndex = 0
        Me.FieldLabel.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "CSV file"
        '
        'FilenameText
        '
        Me.FilenameText.ReadOnly = True
        Me.FilenameText.Location = New System.Drawing.Point(130, 42)
        Me.FilenameText.Name = "FilenameText"
        Me.FilenameText.Size = New System.Drawing.Size(300, 20)
        Me.FilenameText.TabIndex = 2
        '
        'BrowseButton
        '
        Me.BrowseButton.Location = New System.Drawing.Point(436, 40)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(75, 23)
        Me.BrowseButton.TabIndex = 3
        Me.BrowseButton.Text = "Browse..."
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "The file holds"
        '
        'DataTypeListBox
        '
        Me.DataTypeListBox.FormattingEnabled = True
        Me.DataTypeListBox.Location = New System.Drawing.Point(130, 74)
        Me.DataTypeListBox.Name = "DataTypeListBox"
        Me.DataTypeListBox.Size = New System.Drawing.Size(300, 95)
        Me.DataTypeListBox.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 181)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Column template"
        '
        'TemplateComboBox
        '
        Me.TemplateComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TemplateComboBox.FormattingEnabled = True
        Me.TemplateComboBox.Location = New System.Drawing.Point(130, 178)
        Me.TemplateComboBox.Name = "TemplateComboBox"
        Me.TemplateComboBox.Size = New System.Drawing.Size(300, 21)
        Me.TemplateComboBox.TabIndex = 7
        '
        'FirstRowAsHeaderCheckBox
        '
        Me.FirstRowAsHeaderCheckBox.AutoSize = True
        Me.FirstRowAsHeaderCheckBox.Location = New System.Drawing.Point(130, 208)
        Me.FirstRowAsHeaderCheckBox.Name = "FirstRowAsHeaderCheckBox"
        Me.FirstRowAsHeaderCheckBox.Size = New System.Drawing.Size(200, 17)
        Me.FirstRowAsHeaderCheckBox.TabIndex = 8
        Me.FirstRowAsHeaderCheckBox.Text = "The first row holds the headings"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 236)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Rows to skip"
        '
        'RowsToSkipNumeric
        '
        Me.RowsToSkipNumeric.Maximum = 1000
        Me.RowsToSkipNumeric.Location = New System.Drawing.Point(130, 234)
        Me.RowsToSkipNumeric.Name = "RowsToSkipNumeric"
        Me.RowsToSkipNumeric.Size = New System.Drawing.Size(60, 20)
        Me.RowsToSkipNumeric.TabIndex = 10
        '
        'ErrorLabel
        '
        Me.ErrorLabel.AutoSize = True
        Me.ErrorLabel.Location = New System.Drawing.Point(16, 266)
        Me.ErrorLabel.Name = "ErrorLabel"
        Me.ErrorLabel.Size = New System.Drawing.Size(400, 13)
        Me.ErrorLabel.TabIndex = 11
        Me.ErrorLabel.Text = ""
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.Filter = "CSV Files (*.csv)|*.csv|Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        '
        'CSVFileSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FieldLabel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.FilenameText)
        Me.Controls.Add(Me.BrowseButton)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DataTypeListBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TemplateComboBox)
        Me.Controls.Add(Me.FirstRowAsHeaderCheckBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.RowsToSkipNumeric)
        Me.Controls.Add(Me.ErrorLabel)
        Me.Name = "CSVFileSelect"
        Me.Size = New System.Drawing.Size(640, 400)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents FieldLabel As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FilenameText As System.Windows.Forms.TextBox
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DataTypeListBox As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TemplateComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents FirstRowAsHeaderCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents RowsToSkipNumeric As System.Windows.Forms.NumericUpDown
    Friend WithEvents ErrorLabel As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
End Class
