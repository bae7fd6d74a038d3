<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmEditBoundary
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
        Me.btnStartEditBoundaryLayer = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnStartEditBoundaryLayer
        '
        Me.btnStartEditBoundaryLayer.Location = New System.Drawing.Point(12, 12)
        Me.btnStartEditBoundaryLayer.Name = "btnStartEditBoundaryLayer"
        Me.btnStartEditBoundaryLayer.Size = New System.Drawing.Size(159, 28)
        Me.btnStartEditBoundaryLayer.TabIndex = 8
        Me.btnStartEditBoundaryLayer.Text = "Finished"
        Me.btnStartEditBoundaryLayer.UseVisualStyleBackColor = True
        '
        'frmEditBoundary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(184, 48)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnStartEditBoundaryLayer)
        Me.Name = "frmEditBoundary"
        Me.Text = "Edit Boundary"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnStartEditBoundaryLayer As System.Windows.Forms.Button
End Class
