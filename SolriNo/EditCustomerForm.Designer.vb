<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditCustomerForm
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.InfoToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.InfoPictureBox = New System.Windows.Forms.PictureBox()
        Me.ErrorPanel = New System.Windows.Forms.Panel()
        Me.TeamGroupBox = New System.Windows.Forms.GroupBox()
        Me.TeamCombo = New System.Windows.Forms.ComboBox()
        Me.ContactTelephoneInput = New System.Windows.Forms.TextBox()
        Me.ContactTelephoneGroupBox = New System.Windows.Forms.GroupBox()
        Me.EditCustomerLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.CompanyNameGroupBox = New System.Windows.Forms.GroupBox()
        Me.CompanyNameInput = New System.Windows.Forms.TextBox()
        Me.ExternalIdGroupBox = New System.Windows.Forms.GroupBox()
        Me.ExternalIdInput = New System.Windows.Forms.TextBox()
        Me.ContactNameGroupBox = New System.Windows.Forms.GroupBox()
        Me.ContactNameInput = New System.Windows.Forms.TextBox()
        Me.JobTitleGroupBox = New System.Windows.Forms.GroupBox()
        Me.JobTitleInput = New System.Windows.Forms.TextBox()
        Me.ContactEmailGroupBox = New System.Windows.Forms.GroupBox()
        Me.ContactEmailInput = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.InfoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TeamGroupBox.SuspendLayout()
        Me.ContactTelephoneGroupBox.SuspendLayout()
        Me.EditCustomerLayoutPanel.SuspendLayout()
        Me.CompanyNameGroupBox.SuspendLayout()
        Me.ExternalIdGroupBox.SuspendLayout()
        Me.ContactNameGroupBox.SuspendLayout()
        Me.JobTitleGroupBox.SuspendLayout()
        Me.ContactEmailGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'InfoToolTip
        '
        Me.InfoToolTip.AutoPopDelay = 10000
        Me.InfoToolTip.InitialDelay = 250
        Me.InfoToolTip.ReshowDelay = 100
        Me.InfoToolTip.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.InfoToolTip.ToolTipTitle = "Info"
        '
        'InfoPictureBox
        '
        Me.InfoPictureBox.Dock = System.Windows.Forms.DockStyle.Right
        Me.InfoPictureBox.Image = My.Resources.Resources.info
        Me.InfoPictureBox.Location = New System.Drawing.Point(437, 22)
        Me.InfoPictureBox.Name = "InfoPictureBox"
        Me.InfoPictureBox.Size = New System.Drawing.Size(34, 30)
        Me.InfoPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.InfoPictureBox.TabIndex = 2
        Me.InfoPictureBox.TabStop = False
        '
        'ErrorPanel
        '
        Me.ErrorPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrorPanel.Location = New System.Drawing.Point(3, 288)
        Me.ErrorPanel.Name = "ErrorPanel"
        Me.ErrorPanel.Size = New System.Drawing.Size(476, 37)
        Me.ErrorPanel.TabIndex = 8
        '
        'TeamGroupBox
        '
        Me.TeamGroupBox.Controls.Add(Me.InfoPictureBox)
        Me.TeamGroupBox.Controls.Add(Me.TeamCombo)
        Me.TeamGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TeamGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TeamGroupBox.Location = New System.Drawing.Point(970, 5)
        Me.TeamGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.TeamGroupBox.Name = "TeamGroupBox"
        Me.TeamGroupBox.Size = New System.Drawing.Size(474, 55)
        Me.TeamGroupBox.TabIndex = 2
        Me.TeamGroupBox.TabStop = False
        Me.TeamGroupBox.Text = "Team*"
        '
        'TeamCombo
        '
        Me.TeamCombo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TeamCombo.BackColor = System.Drawing.SystemColors.Window
        Me.TeamCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TeamCombo.FormattingEnabled = True
        Me.TeamCombo.Location = New System.Drawing.Point(3, 22)
        Me.TeamCombo.Name = "TeamCombo"
        Me.TeamCombo.Size = New System.Drawing.Size(425, 28)
        Me.TeamCombo.TabIndex = 0
        '
        'ContactTelephoneInput
        '
        Me.ContactTelephoneInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContactTelephoneInput.Location = New System.Drawing.Point(3, 22)
        Me.ContactTelephoneInput.Name = "ContactTelephoneInput"
        Me.ContactTelephoneInput.Size = New System.Drawing.Size(466, 26)
        Me.ContactTelephoneInput.TabIndex = 1
        '
        'ContactTelephoneGroupBox
        '
        Me.ContactTelephoneGroupBox.Controls.Add(Me.ContactTelephoneInput)
        Me.ContactTelephoneGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContactTelephoneGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContactTelephoneGroupBox.Location = New System.Drawing.Point(5, 195)
        Me.ContactTelephoneGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.ContactTelephoneGroupBox.Name = "ContactTelephoneGroupBox"
        Me.ContactTelephoneGroupBox.Size = New System.Drawing.Size(472, 55)
        Me.ContactTelephoneGroupBox.TabIndex = 6
        Me.ContactTelephoneGroupBox.TabStop = False
        Me.ContactTelephoneGroupBox.Text = "Telephone"
        '
        'EditCustomerLayoutPanel
        '
        Me.EditCustomerLayoutPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EditCustomerLayoutPanel.ColumnCount = 3
        Me.EditCustomerLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33332!))
        Me.EditCustomerLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.EditCustomerLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.EditCustomerLayoutPanel.Controls.Add(Me.CompanyNameGroupBox, 0, 0)
        Me.EditCustomerLayoutPanel.Controls.Add(Me.ExternalIdGroupBox, 1, 0)
        Me.EditCustomerLayoutPanel.Controls.Add(Me.ContactNameGroupBox, 0, 2)
        Me.EditCustomerLayoutPanel.Controls.Add(Me.ContactTelephoneGroupBox, 0, 4)
        Me.EditCustomerLayoutPanel.Controls.Add(Me.JobTitleGroupBox, 1, 2)
        Me.EditCustomerLayoutPanel.Controls.Add(Me.ContactEmailGroupBox, 2, 2)
        Me.EditCustomerLayoutPanel.Controls.Add(Me.TeamGroupBox, 2, 0)
        Me.EditCustomerLayoutPanel.Controls.Add(Me.ErrorPanel, 0, 6)
        Me.EditCustomerLayoutPanel.Location = New System.Drawing.Point(6, 39)
        Me.EditCustomerLayoutPanel.Name = "EditCustomerLayoutPanel"
        Me.EditCustomerLayoutPanel.RowCount = 7
        Me.EditCustomerLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.EditCustomerLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.EditCustomerLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.EditCustomerLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.EditCustomerLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.EditCustomerLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.EditCustomerLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.EditCustomerLayoutPanel.Size = New System.Drawing.Size(1449, 328)
        Me.EditCustomerLayoutPanel.TabIndex = 15
        '
        'CompanyNameGroupBox
        '
        Me.CompanyNameGroupBox.Controls.Add(Me.CompanyNameInput)
        Me.CompanyNameGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CompanyNameGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CompanyNameGroupBox.Location = New System.Drawing.Point(5, 5)
        Me.CompanyNameGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.CompanyNameGroupBox.Name = "CompanyNameGroupBox"
        Me.CompanyNameGroupBox.Size = New System.Drawing.Size(472, 55)
        Me.CompanyNameGroupBox.TabIndex = 0
        Me.CompanyNameGroupBox.TabStop = False
        Me.CompanyNameGroupBox.Text = "Company Name*"
        '
        'CompanyNameInput
        '
        Me.CompanyNameInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CompanyNameInput.Location = New System.Drawing.Point(3, 22)
        Me.CompanyNameInput.Name = "CompanyNameInput"
        Me.CompanyNameInput.Size = New System.Drawing.Size(466, 26)
        Me.CompanyNameInput.TabIndex = 0
        '
        'ExternalIdGroupBox
        '
        Me.ExternalIdGroupBox.Controls.Add(Me.ExternalIdInput)
        Me.ExternalIdGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExternalIdGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExternalIdGroupBox.Location = New System.Drawing.Point(487, 5)
        Me.ExternalIdGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.ExternalIdGroupBox.Name = "ExternalIdGroupBox"
        Me.ExternalIdGroupBox.Size = New System.Drawing.Size(473, 55)
        Me.ExternalIdGroupBox.TabIndex = 1
        Me.ExternalIdGroupBox.TabStop = False
        Me.ExternalIdGroupBox.Text = "Company Reference"
        '
        'ExternalIdInput
        '
        Me.ExternalIdInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExternalIdInput.Location = New System.Drawing.Point(3, 22)
        Me.ExternalIdInput.Name = "ExternalIdInput"
        Me.ExternalIdInput.Size = New System.Drawing.Size(467, 26)
        Me.ExternalIdInput.TabIndex = 1
        '
        'ContactNameGroupBox
        '
        Me.ContactNameGroupBox.Controls.Add(Me.ContactNameInput)
        Me.ContactNameGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContactNameGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContactNameGroupBox.Location = New System.Drawing.Point(5, 100)
        Me.ContactNameGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.ContactNameGroupBox.Name = "ContactNameGroupBox"
        Me.ContactNameGroupBox.Size = New System.Drawing.Size(472, 55)
        Me.ContactNameGroupBox.TabIndex = 3
        Me.ContactNameGroupBox.TabStop = False
        Me.ContactNameGroupBox.Text = "Contact Name"
        '
        'ContactNameInput
        '
        Me.ContactNameInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContactNameInput.Location = New System.Drawing.Point(3, 22)
        Me.ContactNameInput.Name = "ContactNameInput"
        Me.ContactNameInput.Size = New System.Drawing.Size(466, 26)
        Me.ContactNameInput.TabIndex = 1
        '
        'JobTitleGroupBox
        '
        Me.JobTitleGroupBox.Controls.Add(Me.JobTitleInput)
        Me.JobTitleGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JobTitleGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JobTitleGroupBox.Location = New System.Drawing.Point(487, 100)
        Me.JobTitleGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.JobTitleGroupBox.Name = "JobTitleGroupBox"
        Me.JobTitleGroupBox.Size = New System.Drawing.Size(473, 55)
        Me.JobTitleGroupBox.TabIndex = 4
        Me.JobTitleGroupBox.TabStop = False
        Me.JobTitleGroupBox.Text = "Job Title"
        '
        'JobTitleInput
        '
        Me.JobTitleInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JobTitleInput.Location = New System.Drawing.Point(3, 22)
        Me.JobTitleInput.Name = "JobTitleInput"
        Me.JobTitleInput.Size = New System.Drawing.Size(467, 26)
        Me.JobTitleInput.TabIndex = 1
        '
        'ContactEmailGroupBox
        '
        Me.ContactEmailGroupBox.Controls.Add(Me.ContactEmailInput)
        Me.ContactEmailGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContactEmailGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContactEmailGroupBox.Location = New System.Drawing.Point(970, 100)
        Me.ContactEmailGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.ContactEmailGroupBox.Name = "ContactEmailGroupBox"
        Me.ContactEmailGroupBox.Size = New System.Drawing.Size(474, 55)
        Me.ContactEmailGroupBox.TabIndex = 5
        Me.ContactEmailGroupBox.TabStop = False
        Me.ContactEmailGroupBox.Text = "Email"
        '
        'ContactEmailInput
        '
        Me.ContactEmailInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContactEmailInput.Location = New System.Drawing.Point(3, 22)
        Me.ContactEmailInput.Name = "ContactEmailInput"
        Me.ContactEmailInput.Size = New System.Drawing.Size(468, 26)
        Me.ContactEmailInput.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(156, 24)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Customer Details:"
        '
        'EditCustomerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.Controls.Add(Me.EditCustomerLayoutPanel)
        Me.Controls.Add(Me.Label1)
        Me.Name = "EditCustomerForm"
        Me.Size = New System.Drawing.Size(1458, 381)
        CType(Me.InfoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TeamGroupBox.ResumeLayout(False)
        Me.ContactTelephoneGroupBox.ResumeLayout(False)
        Me.ContactTelephoneGroupBox.PerformLayout()
        Me.EditCustomerLayoutPanel.ResumeLayout(False)
        Me.CompanyNameGroupBox.ResumeLayout(False)
        Me.CompanyNameGroupBox.PerformLayout()
        Me.ExternalIdGroupBox.ResumeLayout(False)
        Me.ExternalIdGroupBox.PerformLayout()
        Me.ContactNameGroupBox.ResumeLayout(False)
        Me.ContactNameGroupBox.PerformLayout()
        Me.JobTitleGroupBox.ResumeLayout(False)
        Me.JobTitleGroupBox.PerformLayout()
        Me.ContactEmailGroupBox.ResumeLayout(False)
        Me.ContactEmailGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents InfoToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents InfoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents ErrorPanel As System.Windows.Forms.Panel
    Friend WithEvents TeamGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents TeamCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ContactTelephoneInput As System.Windows.Forms.TextBox
    Friend WithEvents ContactTelephoneGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents EditCustomerLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CompanyNameGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents CompanyNameInput As System.Windows.Forms.TextBox
    Friend WithEvents ExternalIdGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ExternalIdInput As System.Windows.Forms.TextBox
    Friend WithEvents ContactNameGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ContactNameInput As System.Windows.Forms.TextBox
    Friend WithEvents JobTitleGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents JobTitleInput As System.Windows.Forms.TextBox
    Friend WithEvents ContactEmailGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ContactEmailInput As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
