<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreateSamplePlan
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
        Me.rbGrid = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.drpPattern = New System.Windows.Forms.ComboBox()
        Me.rbRotatedGrid = New System.Windows.Forms.RadioButton()
        Me.chkZoneGrid = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nudGridSize = New System.Windows.Forms.NumericUpDown()
        Me.rbZoneMap = New System.Windows.Forms.RadioButton()
        Me.drpZoneMap = New System.Windows.Forms.ComboBox()
        Me.chkCoreSamples = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nudMinimumCoreSample = New System.Windows.Forms.NumericUpDown()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'rbGrid
        '
        Me.rbGrid.AutoSize = True
        Me.rbGrid.Location = New System.Drawing.Point(12, 12)
        Me.rbGrid.Name = "rbGrid"
        Me.rbGrid.Size = New System.Drawing.Size(120, 17)
        Me.rbGrid.TabIndex = 0
        Me.rbGrid.Text = "Regular grid"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(32, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Pattern"
        '
        'drpPattern
        '
        Me.drpPattern.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpPattern.FormattingEnabled = True
        Me.drpPattern.Location = New System.Drawing.Point(130, 34)
        Me.drpPattern.Name = "drpPattern"
        Me.drpPattern.Size = New System.Drawing.Size(160, 21)
        Me.drpPattern.TabIndex = 2
        '
        'rbRotatedGrid
        '
        Me.rbRotatedGrid.AutoSize = True
        Me.rbRotatedGrid.Location = New System.Drawing.Point(12, 64)
        Me.rbRotatedGrid.Name = "rbRotatedGrid"
        Me.rbRotatedGrid.Size = New System.Drawing.Size(250, 17)
        Me.rbRotatedGrid.TabIndex = 3
        Me.rbRotatedGrid.Text = "Rotated grid (two clicks on the map)"
        '
        'chkZoneGrid
        '
        Me.chkZoneGrid.AutoSize = True
        Me.chkZoneGrid.Location = New System.Drawing.Point(32, 86)
        Me.chkZoneGrid.Name = "chkZoneGrid"
        Me.chkZoneGrid.Size = New System.Drawing.Size(200, 17)
        Me.chkZoneGrid.TabIndex = 4
        Me.chkZoneGrid.Text = "Also create a zone map of the grid"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(32, 113)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Grid size (m)"
        '
        'nudGridSize
        '
        Me.nudGridSize.Minimum = 10
        Me.nudGridSize.Maximum = 1000
        Me.nudGridSize.Increment = 10
        Me.nudGridSize.Value = 100
        Me.nudGridSize.Location = New System.Drawing.Point(130, 111)
        Me.nudGridSize.Name = "nudGridSize"
        Me.nudGridSize.Size = New System.Drawing.Size(80, 20)
        Me.nudGridSize.TabIndex = 6
        '
        'rbZoneMap
        '
        Me.rbZoneMap.AutoSize = True
        Me.rbZoneMap.Location = New System.Drawing.Point(12, 140)
        Me.rbZoneMap.Name = "rbZoneMap"
        Me.rbZoneMap.Size = New System.Drawing.Size(120, 17)
        Me.rbZoneMap.TabIndex = 7
        Me.rbZoneMap.Text = "From a zone map"
        '
        'drpZoneMap
        '
        Me.drpZoneMap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpZoneMap.FormattingEnabled = True
        Me.drpZoneMap.Location = New System.Drawing.Point(130, 138)
        Me.drpZoneMap.Name = "drpZoneMap"
        Me.drpZoneMap.Size = New System.Drawing.Size(160, 21)
        Me.drpZoneMap.TabIndex = 8
        '
        'chkCoreSamples
        '
        Me.chkCoreSamples.AutoSize = True
        Me.chkCoreSamples.Location = New System.Drawing.Point(32, 166)
        Me.chkCoreSamples.Name = "chkCoreSamples"
        Me.chkCoreSamples.Size = New System.Drawing.Size(200, 17)
        Me.chkCoreSamples.TabIndex = 9
        Me.chkCoreSamples.Text = "Include core samples"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(32, 191)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Minimum cores"
        '
        'nudMinimumCoreSample
        '
        Me.nudMinimumCoreSample.Minimum = 1
        Me.nudMinimumCoreSample.Maximum = 500
        Me.nudMinimumCoreSample.Value = 50
        Me.nudMinimumCoreSample.Location = New System.Drawing.Point(130, 189)
        Me.nudMinimumCoreSample.Name = "nudMinimumCoreSample"
        Me.nudMinimumCoreSample.Size = New System.Drawing.Size(80, 20)
        Me.nudMinimumCoreSample.TabIndex = 11
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(134, 222)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "Create"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(215, 222)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmCreateSamplePlan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(302, 257)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.rbGrid)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.drpPattern)
        Me.Controls.Add(Me.rbRotatedGrid)
        Me.Controls.Add(Me.chkZoneGrid)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.nudGridSize)
        Me.Controls.Add(Me.rbZoneMap)
        Me.Controls.Add(Me.drpZoneMap)
        Me.Controls.Add(Me.chkCoreSamples)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.nudMinimumCoreSample)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Name = "frmCreateSamplePlan"
        Me.Text = "Create Sample Plan"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents rbGrid As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents drpPattern As System.Windows.Forms.ComboBox
    Friend WithEvents rbRotatedGrid As System.Windows.Forms.RadioButton
    Friend WithEvents chkZoneGrid As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudGridSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents rbZoneMap As System.Windows.Forms.RadioButton
    Friend WithEvents drpZoneMap As System.Windows.Forms.ComboBox
    Friend WithEvents chkCoreSamples As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudMinimumCoreSample As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
