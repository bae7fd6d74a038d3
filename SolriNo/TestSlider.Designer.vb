<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TestSlider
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
        Me.DoubleSlider1 = New SolriNo.DoubleSlider()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSelectedMax = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSelectedMin = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSliderMax = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSliderMin = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'DoubleSlider1
        '
        Me.DoubleSlider1.Location = New System.Drawing.Point(67, 89)
        Me.DoubleSlider1.Maximum = 100.0R
        Me.DoubleSlider1.Minimum = -10.0R
        Me.DoubleSlider1.Name = "DoubleSlider1"
        Me.DoubleSlider1.SelectedMaximum = 90.0R
        Me.DoubleSlider1.SelectedMinimum = 10.0R
        Me.DoubleSlider1.Size = New System.Drawing.Size(336, 22)
        Me.DoubleSlider1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(251, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(27, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Max"
        '
        'txtSelectedMax
        '
        Me.txtSelectedMax.Location = New System.Drawing.Point(295, 41)
        Me.txtSelectedMax.Name = "txtSelectedMax"
        Me.txtSelectedMax.Size = New System.Drawing.Size(56, 20)
        Me.txtSelectedMax.TabIndex = 7
        Me.txtSelectedMax.Text = "150"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(251, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Min"
        '
        'txtSelectedMin
        '
        Me.txtSelectedMin.Location = New System.Drawing.Point(295, 15)
        Me.txtSelectedMin.Name = "txtSelectedMin"
        Me.txtSelectedMin.Size = New System.Drawing.Size(56, 20)
        Me.txtSelectedMin.TabIndex = 5
        Me.txtSelectedMin.Text = "10"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(88, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(27, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Max"
        '
        'txtSliderMax
        '
        Me.txtSliderMax.Location = New System.Drawing.Point(132, 41)
        Me.txtSliderMax.Name = "txtSliderMax"
        Me.txtSliderMax.Size = New System.Drawing.Size(56, 20)
        Me.txtSliderMax.TabIndex = 11
        Me.txtSliderMax.Text = "200"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(88, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Min"
        '
        'txtSliderMin
        '
        Me.txtSliderMin.Location = New System.Drawing.Point(132, 15)
        Me.txtSliderMin.Name = "txtSliderMin"
        Me.txtSliderMin.Size = New System.Drawing.Size(56, 20)
        Me.txtSliderMin.TabIndex = 9
        Me.txtSliderMin.Text = "-10"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(67, 123)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TestSlider
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(465, 158)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtSliderMax)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtSliderMin)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtSelectedMax)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtSelectedMin)
        Me.Controls.Add(Me.DoubleSlider1)
        Me.Name = "TestSlider"
        Me.Text = "TestSlider"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DoubleSlider1 As DoubleSlider
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSelectedMax As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSelectedMin As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSliderMax As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSliderMin As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
