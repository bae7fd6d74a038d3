<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmBuildPlanFromField
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.drpFieldBoundary = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.drpSamplePlan = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.drpSampleResults = New System.Windows.Forms.ComboBox()
        Me.btnProcess = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.drpZoneMap = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Field Boundary"
        '
        'drpFieldBoundary
        '
        Me.drpFieldBoundary.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpFieldBoundary.FormattingEnabled = True
        Me.drpFieldBoundary.Location = New System.Drawing.Point(12, 28)
        Me.drpFieldBoundary.Name = "drpFieldBoundary"
        Me.drpFieldBoundary.Size = New System.Drawing.Size(270, 21)
        Me.drpFieldBoundary.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Sample Plan"
        '
        'drpSamplePlan
        '
        Me.drpSamplePlan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpSamplePlan.FormattingEnabled = True
        Me.drpSamplePlan.Location = New System.Drawing.Point(12, 68)
        Me.drpSamplePlan.Name = "drpSamplePlan"
        Me.drpSamplePlan.Size = New System.Drawing.Size(270, 21)
        Me.drpSamplePlan.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Sample Results"
        '
        'drpSampleResults
        '
        Me.drpSampleResults.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpSampleResults.FormattingEnabled = True
        Me.drpSampleResults.Location = New System.Drawing.Point(12, 108)
        Me.drpSampleResults.Name = "drpSampleResults"
        Me.drpSampleResults.Size = New System.Drawing.Size(270, 21)
        Me.drpSampleResults.TabIndex = 5
        '
        'btnProcess
        '
        Me.btnProcess.Location = New System.Drawing.Point(64, 186)
        Me.btnProcess.Name = "btnProcess"
        Me.btnProcess.Size = New System.Drawing.Size(75, 23)
        Me.btnProcess.TabIndex = 6
        Me.btnProcess.Text = "Process"
        Me.btnProcess.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(156, 186)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'drpZoneMap
        '
        Me.drpZoneMap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpZoneMap.FormattingEnabled = True
        Me.drpZoneMap.Location = New System.Drawing.Point(13, 149)
        Me.drpZoneMap.Name = "drpZoneMap"
        Me.drpZoneMap.Size = New System.Drawing.Size(270, 21)
        Me.drpZoneMap.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 133)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Zone Map"
        '
        'frmBuildPlanFromField
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(295, 228)
        Me.ControlBox = False
        Me.Controls.Add(Me.drpZoneMap)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnProcess)
        Me.Controls.Add(Me.drpSampleResults)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.drpSamplePlan)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.drpFieldBoundary)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmBuildPlanFromField"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Build Sample Plan From Field Data"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents drpFieldBoundary As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents drpSamplePlan As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents drpSampleResults As ComboBox
    Friend WithEvents btnProcess As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents drpZoneMap As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
