<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class JobsByFieldOpDialog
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.AllocatedUserList = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.JobFieldList = New System.Windows.Forms.FlowLayoutPanel()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.UnallocateButton = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(658, 28)
        Me.TableLayoutPanel1.TabIndex = 21
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(244, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(170, 20)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Jobs By Field Operator"
        '
        'AllocatedUserList
        '
        Me.AllocatedUserList.AutoScroll = True
        Me.AllocatedUserList.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.AllocatedUserList.Location = New System.Drawing.Point(15, 108)
        Me.AllocatedUserList.Name = "AllocatedUserList"
        Me.AllocatedUserList.Size = New System.Drawing.Size(251, 289)
        Me.AllocatedUserList.TabIndex = 23
        Me.AllocatedUserList.WrapContents = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(176, 13)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Select an Operator to see their jobs."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(337, 13)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "To remove a job from an operator, select the job and click 'Unallocate'"
        '
        'JobFieldList
        '
        Me.JobFieldList.AutoScroll = True
        Me.JobFieldList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.JobFieldList.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.JobFieldList.Location = New System.Drawing.Point(290, 108)
        Me.JobFieldList.Name = "JobFieldList"
        Me.JobFieldList.Size = New System.Drawing.Size(378, 289)
        Me.JobFieldList.TabIndex = 24
        Me.JobFieldList.WrapContents = False
        '
        'CancelButton
        '
        Me.CancelButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CancelButton.Location = New System.Drawing.Point(558, 411)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(110, 34)
        Me.CancelButton.TabIndex = 26
        Me.CancelButton.Text = "Cancel"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'UnallocateButton
        '
        Me.UnallocateButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(41, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.UnallocateButton.Enabled = False
        Me.UnallocateButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(41, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.UnallocateButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.UnallocateButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.UnallocateButton.ForeColor = System.Drawing.Color.White
        Me.UnallocateButton.Location = New System.Drawing.Point(440, 411)
        Me.UnallocateButton.Margin = New System.Windows.Forms.Padding(5, 20, 5, 15)
        Me.UnallocateButton.Name = "UnallocateButton"
        Me.UnallocateButton.Size = New System.Drawing.Size(110, 34)
        Me.UnallocateButton.TabIndex = 25
        Me.UnallocateButton.Text = "Unallocate"
        Me.UnallocateButton.UseVisualStyleBackColor = False
        '
        'JobsByFieldOpDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(686, 459)
        Me.ControlBox = False
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.UnallocateButton)
        Me.Controls.Add(Me.JobFieldList)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.AllocatedUserList)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "JobsByFieldOpDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Jobs By Field Operator"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents AllocatedUserList As FlowLayoutPanel
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents JobFieldList As FlowLayoutPanel
    Friend WithEvents CancelButton As Button
    Friend WithEvents UnallocateButton As Button
End Class
