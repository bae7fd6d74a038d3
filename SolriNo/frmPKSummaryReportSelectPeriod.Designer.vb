<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPKSummaryReportSelectPeriod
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
    Me.drpSamplePlan = New System.Windows.Forms.ComboBox()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.btnCancel = New System.Windows.Forms.Button()
    Me.btnShowReport = New System.Windows.Forms.Button()
    Me.SuspendLayout()
    '
    'drpSamplePlan
    '
    Me.drpSamplePlan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.drpSamplePlan.FormattingEnabled = True
    Me.drpSamplePlan.Items.AddRange(New Object() {"Last Day", "Last Week", "Last Month", "Last Year", "Last 4 Years", "All Records"})
    Me.drpSamplePlan.Location = New System.Drawing.Point(15, 25)
    Me.drpSamplePlan.Name = "drpSamplePlan"
    Me.drpSamplePlan.Size = New System.Drawing.Size(270, 21)
    Me.drpSamplePlan.TabIndex = 35
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(12, 9)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(75, 13)
    Me.Label4.TabIndex = 34
    Me.Label4.Text = "Sample Preiod"
    '
    'btnCancel
    '
    Me.btnCancel.Location = New System.Drawing.Point(155, 70)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(105, 28)
    Me.btnCancel.TabIndex = 33
    Me.btnCancel.Text = "Cancel"
    Me.btnCancel.UseVisualStyleBackColor = True
    '
    'btnShowReport
    '
    Me.btnShowReport.Location = New System.Drawing.Point(44, 70)
    Me.btnShowReport.Name = "btnShowReport"
    Me.btnShowReport.Size = New System.Drawing.Size(105, 28)
    Me.btnShowReport.TabIndex = 32
    Me.btnShowReport.Text = "Show Report"
    Me.btnShowReport.UseVisualStyleBackColor = True
    '
    'frmPKSummaryReportSelectPeriod
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(300, 120)
    Me.ControlBox = False
    Me.Controls.Add(Me.drpSamplePlan)
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnShowReport)
    Me.Name = "frmPKSummaryReportSelectPeriod"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Build Summary Report"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents drpSamplePlan As System.Windows.Forms.ComboBox
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnShowReport As System.Windows.Forms.Button
End Class
