<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ConfigCard
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.ContentLabel = New System.Windows.Forms.Label()
        Me.ReadOnlyLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoEllipsis = True
        Me.TitleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.TitleLabel.Location = New System.Drawing.Point(8, 8)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(204, 20)
        Me.TitleLabel.TabIndex = 0
        '
        'ContentLabel
        '
        Me.ContentLabel.AutoEllipsis = True
        Me.ContentLabel.Location = New System.Drawing.Point(8, 32)
        Me.ContentLabel.Name = "ContentLabel"
        Me.ContentLabel.Size = New System.Drawing.Size(204, 60)
        Me.ContentLabel.TabIndex = 1
        '
        'ReadOnlyLabel
        '
        Me.ReadOnlyLabel.ForeColor = System.Drawing.Color.DimGray
        Me.ReadOnlyLabel.Location = New System.Drawing.Point(8, 96)
        Me.ReadOnlyLabel.Name = "ReadOnlyLabel"
        Me.ReadOnlyLabel.Size = New System.Drawing.Size(204, 16)
        Me.ReadOnlyLabel.TabIndex = 2
        Me.ReadOnlyLabel.Text = "Read only"
        '
        'ConfigCard
        '
        Me.BackColor = System.Drawing.Color.White
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.ContentLabel)
        Me.Controls.Add(Me.ReadOnlyLabel)
        Me.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.Name = "ConfigCard"
        Me.Size = New System.Drawing.Size(220, 120)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TitleLabel As Label
    Friend WithEvents ContentLabel As Label
    Friend WithEvents ReadOnlyLabel As Label
End Class
