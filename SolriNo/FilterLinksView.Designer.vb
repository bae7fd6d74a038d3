<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FilterLinksView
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.FilterOptionsPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.AllObjectsLink = New System.Windows.Forms.LinkLabel()
        Me.FilterOptionsPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'FilterOptionsPanel
        '
        Me.FilterOptionsPanel.Controls.Add(Me.AllObjectsLink)
        Me.FilterOptionsPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilterOptionsPanel.Location = New System.Drawing.Point(0, 0)
        Me.FilterOptionsPanel.Name = "FilterOptionsPanel"
        Me.FilterOptionsPanel.Size = New System.Drawing.Size(796, 82)
        Me.FilterOptionsPanel.TabIndex = 32
        '
        'AllObjectsLink
        '
        Me.AllObjectsLink.ActiveLinkColor = System.Drawing.Color.Blue
        Me.AllObjectsLink.AutoSize = True
        Me.AllObjectsLink.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AllObjectsLink.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AllObjectsLink.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.AllObjectsLink.Location = New System.Drawing.Point(8, 8)
        Me.AllObjectsLink.Margin = New System.Windows.Forms.Padding(8, 8, 10, 0)
        Me.AllObjectsLink.Name = "AllObjectsLink"
        Me.AllObjectsLink.Size = New System.Drawing.Size(0, 16)
        Me.AllObjectsLink.TabIndex = 0
        '
        'FilterLinksView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FilterOptionsPanel)
        Me.Name = "FilterLinksView"
        Me.Size = New System.Drawing.Size(796, 82)
        Me.FilterOptionsPanel.ResumeLayout(False)
        Me.FilterOptionsPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents FilterOptionsPanel As FlowLayoutPanel
    Friend WithEvents AllObjectsLink As LinkLabel
End Class
