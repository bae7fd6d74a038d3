<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EnterResultsDialog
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
        Me.ResultsPanel = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'ResultsPanel
        '
        Me.ResultsPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResultsPanel.Location = New System.Drawing.Point(0, 0)
        Me.ResultsPanel.Name = "ResultsPanel"
        Me.ResultsPanel.Padding = New System.Windows.Forms.Padding(3)
        Me.ResultsPanel.Size = New System.Drawing.Size(564, 652)
        Me.ResultsPanel.TabIndex = 0
        '
        'EnterResultsDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(564, 652)
        Me.Controls.Add(Me.ResultsPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EnterResultsDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "View/Add Sample Results"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ResultsPanel As System.Windows.Forms.Panel
End Class
