<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DuplicateFarm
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
        Me.components = New System.ComponentModel.Container()
        Me.NewFarmNameTextBox = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.SampleJobsCheckBox = New System.Windows.Forms.CheckBox()
        Me.WorkingBoundariesCheckBox = New System.Windows.Forms.CheckBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.InfoPictureBox = New System.Windows.Forms.PictureBox()
        Me.InfoToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.AllocatedUserList = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OperatorViews = New SolriNo.FilterLinksView()
        Me.ErrorLabel = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.InfoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'NewFarmNameTextBox
        '
        Me.NewFarmNameTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NewFarmNameTextBox.Location = New System.Drawing.Point(13, 32)
        Me.NewFarmNameTextBox.Name = "NewFarmNameTextBox"
        Me.NewFarmNameTextBox.Size = New System.Drawing.Size(400, 23)
        Me.NewFarmNameTextBox.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "New farm name"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.InfoPictureBox)
        Me.GroupBox1.Controls.Add(Me.SampleJobsCheckBox)
        Me.GroupBox1.Controls.Add(Me.WorkingBoundariesCheckBox)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 74)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(397, 76)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Duplicate items"
        '
        'SampleJobsCheckBox
        '
        Me.SampleJobsCheckBox.AutoSize = True
        Me.SampleJobsCheckBox.Checked = True
        Me.SampleJobsCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SampleJobsCheckBox.Location = New System.Drawing.Point(21, 50)
        Me.SampleJobsCheckBox.Name = "SampleJobsCheckBox"
        Me.SampleJobsCheckBox.Size = New System.Drawing.Size(86, 17)
        Me.SampleJobsCheckBox.TabIndex = 4
        Me.SampleJobsCheckBox.Text = "Sample Jobs"
        Me.SampleJobsCheckBox.UseVisualStyleBackColor = True
        '
        'WorkingBoundariesCheckBox
        '
        Me.WorkingBoundariesCheckBox.AutoSize = True
        Me.WorkingBoundariesCheckBox.Checked = True
        Me.WorkingBoundariesCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.WorkingBoundariesCheckBox.Location = New System.Drawing.Point(21, 26)
        Me.WorkingBoundariesCheckBox.Name = "WorkingBoundariesCheckBox"
        Me.WorkingBoundariesCheckBox.Size = New System.Drawing.Size(122, 17)
        Me.WorkingBoundariesCheckBox.TabIndex = 3
        Me.WorkingBoundariesCheckBox.Text = "Working Boundaries"
        Me.WorkingBoundariesCheckBox.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(337, 462)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 38)
        Me.CloseButton.TabIndex = 22
        Me.CloseButton.Text = "Cancel"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(256, 462)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 38)
        Me.SaveButton.TabIndex = 21
        Me.SaveButton.Text = "Save"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'InfoPictureBox
        '
        Me.InfoPictureBox.Image = My.Resources.Resources.info
        Me.InfoPictureBox.Location = New System.Drawing.Point(113, 46)
        Me.InfoPictureBox.Margin = New System.Windows.Forms.Padding(3, 25, 3, 3)
        Me.InfoPictureBox.Name = "InfoPictureBox"
        Me.InfoPictureBox.Size = New System.Drawing.Size(23, 21)
        Me.InfoPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.InfoPictureBox.TabIndex = 6
        Me.InfoPictureBox.TabStop = False
        '
        'InfoToolTip
        '
        Me.InfoToolTip.AutoPopDelay = 10000
        Me.InfoToolTip.InitialDelay = 250
        Me.InfoToolTip.ReshowDelay = 100
        Me.InfoToolTip.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.InfoToolTip.ToolTipTitle = "Info"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.OperatorViews)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.AllocatedUserList)
        Me.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel1.Location = New System.Drawing.Point(16, 159)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(397, 294)
        Me.Panel1.TabIndex = 25
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(275, 13)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Select the operator for allocation for all new sample plans"
        '
        'AllocatedUserList
        '
        Me.AllocatedUserList.AutoScroll = True
        Me.AllocatedUserList.BackColor = System.Drawing.SystemColors.Control
        Me.AllocatedUserList.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.AllocatedUserList.Location = New System.Drawing.Point(11, 84)
        Me.AllocatedUserList.Name = "AllocatedUserList"
        Me.AllocatedUserList.Size = New System.Drawing.Size(370, 197)
        Me.AllocatedUserList.TabIndex = 25
        Me.AllocatedUserList.WrapContents = False
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(131, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(108, 20)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Job Allocation"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(11, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(370, 28)
        Me.TableLayoutPanel1.TabIndex = 28
        '
        'OperatorViews
        '
        Me.OperatorViews.BackColor = System.Drawing.SystemColors.Control
        Me.OperatorViews.Location = New System.Drawing.Point(11, 56)
        Me.OperatorViews.Name = "OperatorViews"
        Me.OperatorViews.Size = New System.Drawing.Size(370, 26)
        Me.OperatorViews.TabIndex = 27
        '
        'ErrorLabel
        '
        Me.ErrorLabel.AutoSize = True
        Me.ErrorLabel.ForeColor = System.Drawing.Color.Red
        Me.ErrorLabel.Location = New System.Drawing.Point(18, 59)
        Me.ErrorLabel.Name = "ErrorLabel"
        Me.ErrorLabel.Size = New System.Drawing.Size(29, 13)
        Me.ErrorLabel.TabIndex = 26
        Me.ErrorLabel.Text = "Error"
        Me.ErrorLabel.Visible = False
        '
        'DuplicateFarm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(428, 512)
        Me.ControlBox = False
        Me.Controls.Add(Me.ErrorLabel)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NewFarmNameTextBox)
        Me.Name = "DuplicateFarm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Duplicate Farm"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.InfoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents NewFarmNameTextBox As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents SampleJobsCheckBox As CheckBox
    Friend WithEvents WorkingBoundariesCheckBox As CheckBox
    Friend WithEvents CloseButton As Button
    Friend WithEvents SaveButton As Button
    Friend WithEvents InfoPictureBox As PictureBox
    Friend WithEvents InfoToolTip As ToolTip
    Friend WithEvents Panel1 As Panel
    Friend WithEvents OperatorViews As FilterLinksView
    Friend WithEvents Label3 As Label
    Friend WithEvents AllocatedUserList As FlowLayoutPanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label2 As Label
    Friend WithEvents ErrorLabel As Label
End Class
