<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStatus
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
        Me.proStatus = New System.Windows.Forms.ProgressBar()
        Me.lblProgressText = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'proStatus
        '
        Me.proStatus.Location = New System.Drawing.Point(26, 49)
        Me.proStatus.Name = "proStatus"
        Me.proStatus.Size = New System.Drawing.Size(228, 23)
        Me.proStatus.TabIndex = 0
        '
        'lblProgressText
        '
        Me.lblProgressText.Location = New System.Drawing.Point(26, 18)
        Me.lblProgressText.Name = "lblProgressText"
        Me.lblProgressText.Size = New System.Drawing.Size(228, 20)
        Me.lblProgressText.TabIndex = 2
        Me.lblProgressText.Text = "Uploading Nutrient Map"
        Me.lblProgressText.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmPKStatus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 92)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblProgressText)
        Me.Controls.Add(Me.proStatus)
        Me.Name = "frmPKStatus"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Progress"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents proStatus As System.Windows.Forms.ProgressBar
    Friend WithEvents lblProgressText As System.Windows.Forms.Label
End Class
