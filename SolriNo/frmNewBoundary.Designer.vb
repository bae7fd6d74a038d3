<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewBoundary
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
        Me.lblNewBoundaryArea = New System.Windows.Forms.Label()
        Me.lblNewBoundaryLength = New System.Windows.Forms.Label()
        Me.btnNewBoundaryCancel = New System.Windows.Forms.Button()
        Me.btnNewBoundaryFinish = New System.Windows.Forms.Button()
        Me.btnNewBoundaryUndoPoint = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblNewBoundaryArea
        '
        Me.lblNewBoundaryArea.AutoSize = True
        Me.lblNewBoundaryArea.Location = New System.Drawing.Point(136, 9)
        Me.lblNewBoundaryArea.Name = "lblNewBoundaryArea"
        Me.lblNewBoundaryArea.Size = New System.Drawing.Size(32, 13)
        Me.lblNewBoundaryArea.TabIndex = 9
        Me.lblNewBoundaryArea.Text = "Area:"
        '
        'lblNewBoundaryLength
        '
        Me.lblNewBoundaryLength.AutoSize = True
        Me.lblNewBoundaryLength.Location = New System.Drawing.Point(12, 9)
        Me.lblNewBoundaryLength.Name = "lblNewBoundaryLength"
        Me.lblNewBoundaryLength.Size = New System.Drawing.Size(46, 13)
        Me.lblNewBoundaryLength.TabIndex = 8
        Me.lblNewBoundaryLength.Text = "Length: "
        '
        'btnNewBoundaryCancel
        '
        Me.btnNewBoundaryCancel.Location = New System.Drawing.Point(197, 38)
        Me.btnNewBoundaryCancel.Name = "btnNewBoundaryCancel"
        Me.btnNewBoundaryCancel.Size = New System.Drawing.Size(87, 23)
        Me.btnNewBoundaryCancel.TabIndex = 7
        Me.btnNewBoundaryCancel.Text = "Cancel"
        Me.btnNewBoundaryCancel.UseVisualStyleBackColor = True
        '
        'btnNewBoundaryFinish
        '
        Me.btnNewBoundaryFinish.Location = New System.Drawing.Point(108, 38)
        Me.btnNewBoundaryFinish.Name = "btnNewBoundaryFinish"
        Me.btnNewBoundaryFinish.Size = New System.Drawing.Size(83, 23)
        Me.btnNewBoundaryFinish.TabIndex = 6
        Me.btnNewBoundaryFinish.Text = "Finish"
        Me.btnNewBoundaryFinish.UseVisualStyleBackColor = True
        '
        'btnNewBoundaryUndoPoint
        '
        Me.btnNewBoundaryUndoPoint.Location = New System.Drawing.Point(8, 37)
        Me.btnNewBoundaryUndoPoint.Name = "btnNewBoundaryUndoPoint"
        Me.btnNewBoundaryUndoPoint.Size = New System.Drawing.Size(94, 24)
        Me.btnNewBoundaryUndoPoint.TabIndex = 5
        Me.btnNewBoundaryUndoPoint.Text = "Undo"
        Me.btnNewBoundaryUndoPoint.UseVisualStyleBackColor = True
        '
        'frmNewBoundary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(291, 72)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblNewBoundaryArea)
        Me.Controls.Add(Me.lblNewBoundaryLength)
        Me.Controls.Add(Me.btnNewBoundaryCancel)
        Me.Controls.Add(Me.btnNewBoundaryFinish)
        Me.Controls.Add(Me.btnNewBoundaryUndoPoint)
        Me.Name = "frmNewBoundary"
        Me.Text = "Create New Boundary"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNewBoundaryArea As System.Windows.Forms.Label
    Friend WithEvents lblNewBoundaryLength As System.Windows.Forms.Label
    Friend WithEvents btnNewBoundaryCancel As System.Windows.Forms.Button
    Friend WithEvents btnNewBoundaryFinish As System.Windows.Forms.Button
    Friend WithEvents btnNewBoundaryUndoPoint As System.Windows.Forms.Button
End Class
