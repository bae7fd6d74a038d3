<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLegend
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
        Me.grdLegend = New System.Windows.Forms.DataGridView()
        CType(Me.grdLegend, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdLegend
        '
        Me.grdLegend.AllowUserToAddRows = False
        Me.grdLegend.AllowUserToDeleteRows = False
        Me.grdLegend.AllowUserToResizeColumns = False
        Me.grdLegend.AllowUserToResizeRows = False
        Me.grdLegend.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdLegend.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdLegend.Enabled = False
        Me.grdLegend.Location = New System.Drawing.Point(0, 0)
        Me.grdLegend.MultiSelect = False
        Me.grdLegend.Name = "grdLegend"
        Me.grdLegend.ReadOnly = True
        Me.grdLegend.Size = New System.Drawing.Size(225, 450)
        Me.grdLegend.TabIndex = 0
        '
        'frmLegend
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(225, 450)
        Me.ControlBox = False
        Me.Controls.Add(Me.grdLegend)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmLegend"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Legend"
        CType(Me.grdLegend, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grdLegend As System.Windows.Forms.DataGridView
End Class
