<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FarmpHDetailReportDialog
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
        Me.SelectAllButton = New System.Windows.Forms.Button()
        Me.SelectNoneButton = New System.Windows.Forms.Button()
        Me.ErrorLabel = New System.Windows.Forms.Label()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.RunReportButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckedListBoxOfFields = New System.Windows.Forms.CheckedListBox()
        Me.MapPanel = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'SelectAllButton
        '
        Me.SelectAllButton.Location = New System.Drawing.Point(12, 627)
        Me.SelectAllButton.Name = "SelectAllButton"
        Me.SelectAllButton.Size = New System.Drawing.Size(75, 38)
        Me.SelectAllButton.TabIndex = 18
        Me.SelectAllButton.Text = "Select All"
        Me.SelectAllButton.UseVisualStyleBackColor = True
        '
        'SelectNoneButton
        '
        Me.SelectNoneButton.Location = New System.Drawing.Point(93, 627)
        Me.SelectNoneButton.Name = "SelectNoneButton"
        Me.SelectNoneButton.Size = New System.Drawing.Size(75, 38)
        Me.SelectNoneButton.TabIndex = 17
        Me.SelectNoneButton.Text = "Select None"
        Me.SelectNoneButton.UseVisualStyleBackColor = True
        '
        'ErrorLabel
        '
        Me.ErrorLabel.ForeColor = System.Drawing.Color.Red
        Me.ErrorLabel.Location = New System.Drawing.Point(15, 32)
        Me.ErrorLabel.Name = "ErrorLabel"
        Me.ErrorLabel.Size = New System.Drawing.Size(295, 63)
        Me.ErrorLabel.TabIndex = 15
        Me.ErrorLabel.Visible = False
        '
        'CancelButton
        '
        Me.CancelButton.Location = New System.Drawing.Point(849, 627)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(75, 38)
        Me.CancelButton.TabIndex = 14
        Me.CancelButton.Text = "Cancel"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'RunReportButton
        '
        Me.RunReportButton.Location = New System.Drawing.Point(768, 627)
        Me.RunReportButton.Name = "RunReportButton"
        Me.RunReportButton.Size = New System.Drawing.Size(75, 38)
        Me.RunReportButton.TabIndex = 13
        Me.RunReportButton.Text = "Run Report"
        Me.RunReportButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Fields with pH Results"
        '
        'CheckedListBoxOfFields
        '
        Me.CheckedListBoxOfFields.CheckOnClick = True
        Me.CheckedListBoxOfFields.FormattingEnabled = True
        Me.CheckedListBoxOfFields.Location = New System.Drawing.Point(12, 32)
        Me.CheckedListBoxOfFields.Name = "CheckedListBoxOfFields"
        Me.CheckedListBoxOfFields.Size = New System.Drawing.Size(299, 589)
        Me.CheckedListBoxOfFields.TabIndex = 11
        '
        'MapPanel
        '
        Me.MapPanel.Location = New System.Drawing.Point(324, 21)
        Me.MapPanel.Name = "MapPanel"
        Me.MapPanel.Size = New System.Drawing.Size(600, 600)
        Me.MapPanel.TabIndex = 16
        '
        'FarmpHDetailReportDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(936, 674)
        Me.Controls.Add(Me.SelectAllButton)
        Me.Controls.Add(Me.SelectNoneButton)
        Me.Controls.Add(Me.ErrorLabel)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.RunReportButton)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CheckedListBoxOfFields)
        Me.Controls.Add(Me.MapPanel)
        Me.Name = "FarmpHDetailReportDialog"
        Me.Text = "Select fields for the pH Detail Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SelectAllButton As System.Windows.Forms.Button
    Friend WithEvents SelectNoneButton As System.Windows.Forms.Button
    Friend WithEvents ErrorLabel As System.Windows.Forms.Label
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents RunReportButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckedListBoxOfFields As System.Windows.Forms.CheckedListBox
    Friend WithEvents MapPanel As System.Windows.Forms.Panel
End Class
