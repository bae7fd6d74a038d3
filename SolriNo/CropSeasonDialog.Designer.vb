<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CropSeasonDialog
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
        Me.SeasonLabel = New System.Windows.Forms.Label()
        Me.SeasonCombo = New System.Windows.Forms.ComboBox()
        Me.SelectButton = New System.Windows.Forms.Button()
        Me.NewSeasonGroupBox = New System.Windows.Forms.GroupBox()
        Me.NameInput = New System.Windows.Forms.TextBox()
        Me.FromDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.ToDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.AddSeasonButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.NewSeasonGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'SeasonLabel
        '
        Me.SeasonLabel.Text = "Crop season"
        Me.SeasonLabel.Location = New System.Drawing.Point(20, 15)
        Me.SeasonLabel.Size = New System.Drawing.Size(300, 18)
        Me.SeasonLabel.Name = "SeasonLabel"
        '
        'SeasonCombo
        '
        Me.SeasonCombo.Location = New System.Drawing.Point(20, 35)
        Me.SeasonCombo.Size = New System.Drawing.Size(300, 21)
        Me.SeasonCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SeasonCombo.Name = "SeasonCombo"
        '
        'SelectButton
        '
        Me.SelectButton.Text = "Select"
        Me.SelectButton.Location = New System.Drawing.Point(330, 30)
        Me.SelectButton.Size = New System.Drawing.Size(110, 32)
        Me.SelectButton.UseVisualStyleBackColor = True
        Me.SelectButton.Name = "SelectButton"
        '
        'NewSeasonGroupBox
        '
        Me.NewSeasonGroupBox.Text = "New crop season"
        Me.NewSeasonGroupBox.Location = New System.Drawing.Point(20, 70)
        Me.NewSeasonGroupBox.Size = New System.Drawing.Size(420, 120)
        Me.NewSeasonGroupBox.Name = "NewSeasonGroupBox"
        '
        'NameInput
        '
        Me.NewSeasonGroupBox.Controls.Add(Me.NameInput)
        Me.NameInput.Location = New System.Drawing.Point(10, 25)
        Me.NameInput.Size = New System.Drawing.Size(280, 20)
        Me.NameInput.Name = "NameInput"
        '
        'FromDatePicker
        '
        Me.NewSeasonGroupBox.Controls.Add(Me.FromDatePicker)
        Me.FromDatePicker.Location = New System.Drawing.Point(10, 55)
        Me.FromDatePicker.Size = New System.Drawing.Size(135, 20)
        Me.FromDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.FromDatePicker.Name = "FromDatePicker"
        '
        'ToDatePicker
        '
        Me.NewSeasonGroupBox.Controls.Add(Me.ToDatePicker)
        Me.ToDatePicker.Location = New System.Drawing.Point(155, 55)
        Me.ToDatePicker.Size = New System.Drawing.Size(135, 20)
        Me.ToDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.ToDatePicker.Name = "ToDatePicker"
        '
        'AddSeasonButton
        '
        Me.NewSeasonGroupBox.Controls.Add(Me.AddSeasonButton)
        Me.AddSeasonButton.Text = "Add"
        Me.AddSeasonButton.Location = New System.Drawing.Point(300, 50)
        Me.AddSeasonButton.Size = New System.Drawing.Size(110, 32)
        Me.AddSeasonButton.UseVisualStyleBackColor = True
        Me.AddSeasonButton.Name = "AddSeasonButton"
        '
        'CloseButton
        '
        Me.CloseButton.Text = "Close"
        Me.CloseButton.Location = New System.Drawing.Point(330, 200)
        Me.CloseButton.Size = New System.Drawing.Size(110, 32)
        Me.CloseButton.UseVisualStyleBackColor = True
        Me.CloseButton.Name = "CloseButton"
        '
        'CropSeasonDialog
        '
        Me.Controls.Add(Me.SeasonLabel)
        Me.Controls.Add(Me.SeasonCombo)
        Me.Controls.Add(Me.SelectButton)
        Me.Controls.Add(Me.NewSeasonGroupBox)
        Me.Controls.Add(Me.CloseButton)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 250)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Crop Season"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "CropSeasonDialog"
        Me.NewSeasonGroupBox.ResumeLayout(False)
        Me.NewSeasonGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SeasonLabel As System.Windows.Forms.Label
    Friend WithEvents SeasonCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SelectButton As System.Windows.Forms.Button
    Friend WithEvents NewSeasonGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents NameInput As System.Windows.Forms.TextBox
    Friend WithEvents FromDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ToDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents AddSeasonButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
End Class
