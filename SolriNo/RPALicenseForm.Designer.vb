<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RPALicenseForm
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.LicenseLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.AgentRadio = New System.Windows.Forms.RadioButton()
        Me.BusinessRadio = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.AcceptTermsCheckBox = New System.Windows.Forms.CheckBox()
        Me.OrdnanceSurveyLink = New System.Windows.Forms.LinkLabel()
        Me.FarmSelectionLabel = New System.Windows.Forms.Label()
        Me.SBINumberLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckSBIButton = New System.Windows.Forms.Button()
        Me.SBINumber = New System.Windows.Forms.TextBox()
        Me.SBINumberLabel = New System.Windows.Forms.Label()
        Me.RPAFilterPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.AllFieldsAsRPAMapReferenceCheckBox = New System.Windows.Forms.CheckBox()
        Me.FilterLabel = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.LicenseLayoutPanel.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SBINumberLayoutPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.StatusLabel, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LicenseLayoutPanel, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.FarmSelectionLabel, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.SBINumberLayoutPanel, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.RPAFilterPanel, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.AllFieldsAsRPAMapReferenceCheckBox, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.FilterLabel, 0, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(30, 30, 30, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 184.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(939, 610)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'StatusLabel
        '
        Me.StatusLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.StatusLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.Red
        Me.StatusLabel.Location = New System.Drawing.Point(30, 135)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(30, 15, 10, 0)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(899, 23)
        Me.StatusLabel.TabIndex = 5
        Me.StatusLabel.Text = "Error"
        Me.StatusLabel.Visible = False
        '
        'LicenseLayoutPanel
        '
        Me.LicenseLayoutPanel.ColumnCount = 1
        Me.LicenseLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LicenseLayoutPanel.Controls.Add(Me.AgentRadio, 0, 1)
        Me.LicenseLayoutPanel.Controls.Add(Me.BusinessRadio, 0, 0)
        Me.LicenseLayoutPanel.Controls.Add(Me.TableLayoutPanel3, 0, 3)
        Me.LicenseLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LicenseLayoutPanel.Enabled = False
        Me.LicenseLayoutPanel.Location = New System.Drawing.Point(30, 170)
        Me.LicenseLayoutPanel.Margin = New System.Windows.Forms.Padding(30, 0, 30, 0)
        Me.LicenseLayoutPanel.Name = "LicenseLayoutPanel"
        Me.LicenseLayoutPanel.RowCount = 4
        Me.LicenseLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.LicenseLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.LicenseLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.LicenseLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.LicenseLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.LicenseLayoutPanel.Size = New System.Drawing.Size(879, 100)
        Me.LicenseLayoutPanel.TabIndex = 4
        '
        'AgentRadio
        '
        Me.AgentRadio.AutoSize = True
        Me.AgentRadio.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.AgentRadio.Location = New System.Drawing.Point(3, 28)
        Me.AgentRadio.Name = "AgentRadio"
        Me.AgentRadio.Size = New System.Drawing.Size(541, 19)
        Me.AgentRadio.TabIndex = 1
        Me.AgentRadio.Text = "I am the land manager or agent (e.g. Agronomist or Contractor) acting on behalf o" & _
    "f the business"
        Me.AgentRadio.UseVisualStyleBackColor = True
        '
        'BusinessRadio
        '
        Me.BusinessRadio.AutoSize = True
        Me.BusinessRadio.Checked = True
        Me.BusinessRadio.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.BusinessRadio.Location = New System.Drawing.Point(3, 3)
        Me.BusinessRadio.Name = "BusinessRadio"
        Me.BusinessRadio.Size = New System.Drawing.Size(334, 19)
        Me.BusinessRadio.TabIndex = 0
        Me.BusinessRadio.TabStop = True
        Me.BusinessRadio.Text = "I am the business owner, or an employee of the business"
        Me.BusinessRadio.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 240.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.AcceptTermsCheckBox, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.OrdnanceSurveyLink, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 63)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(873, 34)
        Me.TableLayoutPanel3.TabIndex = 3
        '
        'AcceptTermsCheckBox
        '
        Me.AcceptTermsCheckBox.AutoSize = True
        Me.AcceptTermsCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.AcceptTermsCheckBox.Location = New System.Drawing.Point(0, 0)
        Me.AcceptTermsCheckBox.Margin = New System.Windows.Forms.Padding(0)
        Me.AcceptTermsCheckBox.Name = "AcceptTermsCheckBox"
        Me.AcceptTermsCheckBox.Size = New System.Drawing.Size(240, 19)
        Me.AcceptTermsCheckBox.TabIndex = 0
        Me.AcceptTermsCheckBox.Text = "I accept the terms and conditions of the "
        Me.AcceptTermsCheckBox.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.AcceptTermsCheckBox.UseVisualStyleBackColor = True
        '
        'OrdnanceSurveyLink
        '
        Me.OrdnanceSurveyLink.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.OrdnanceSurveyLink.Location = New System.Drawing.Point(240, 1)
        Me.OrdnanceSurveyLink.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.OrdnanceSurveyLink.Name = "OrdnanceSurveyLink"
        Me.OrdnanceSurveyLink.Size = New System.Drawing.Size(617, 23)
        Me.OrdnanceSurveyLink.TabIndex = 1
        Me.OrdnanceSurveyLink.TabStop = True
        Me.OrdnanceSurveyLink.Text = "Ordnance Survey Public Sectior End User License"
        '
        'FarmSelectionLabel
        '
        Me.FarmSelectionLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FarmSelectionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FarmSelectionLabel.Location = New System.Drawing.Point(30, 30)
        Me.FarmSelectionLabel.Margin = New System.Windows.Forms.Padding(30, 30, 30, 0)
        Me.FarmSelectionLabel.Name = "FarmSelectionLabel"
        Me.FarmSelectionLabel.Size = New System.Drawing.Size(879, 30)
        Me.FarmSelectionLabel.TabIndex = 1
        Me.FarmSelectionLabel.Text = "Please select a farm from the panel on the left"
        '
        'SBINumberLayoutPanel
        '
        Me.SBINumberLayoutPanel.ColumnCount = 3
        Me.SBINumberLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.SBINumberLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.SBINumberLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 629.0!))
        Me.SBINumberLayoutPanel.Controls.Add(Me.CheckSBIButton, 2, 0)
        Me.SBINumberLayoutPanel.Controls.Add(Me.SBINumber, 1, 0)
        Me.SBINumberLayoutPanel.Controls.Add(Me.SBINumberLabel, 0, 0)
        Me.SBINumberLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SBINumberLayoutPanel.Enabled = False
        Me.SBINumberLayoutPanel.Location = New System.Drawing.Point(30, 90)
        Me.SBINumberLayoutPanel.Margin = New System.Windows.Forms.Padding(30, 30, 30, 0)
        Me.SBINumberLayoutPanel.Name = "SBINumberLayoutPanel"
        Me.SBINumberLayoutPanel.RowCount = 1
        Me.SBINumberLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.SBINumberLayoutPanel.Size = New System.Drawing.Size(879, 30)
        Me.SBINumberLayoutPanel.TabIndex = 2
        '
        'CheckSBIButton
        '
        Me.CheckSBIButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.CheckSBIButton.Location = New System.Drawing.Point(253, 3)
        Me.CheckSBIButton.Name = "CheckSBIButton"
        Me.CheckSBIButton.Size = New System.Drawing.Size(75, 23)
        Me.CheckSBIButton.TabIndex = 1
        Me.CheckSBIButton.Text = "Check"
        Me.CheckSBIButton.UseVisualStyleBackColor = True
        '
        'SBINumber
        '
        Me.SBINumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.SBINumber.Location = New System.Drawing.Point(103, 3)
        Me.SBINumber.Name = "SBINumber"
        Me.SBINumber.Size = New System.Drawing.Size(131, 21)
        Me.SBINumber.TabIndex = 1
        '
        'SBINumberLabel
        '
        Me.SBINumberLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.SBINumberLabel.Location = New System.Drawing.Point(3, 0)
        Me.SBINumberLabel.Name = "SBINumberLabel"
        Me.SBINumberLabel.Size = New System.Drawing.Size(94, 23)
        Me.SBINumberLabel.TabIndex = 0
        Me.SBINumberLabel.Text = "SBI Number"
        Me.SBINumberLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RPAFilterPanel
        '
        Me.RPAFilterPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RPAFilterPanel.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.RPAFilterPanel.Location = New System.Drawing.Point(3, 298)
        Me.RPAFilterPanel.Name = "RPAFilterPanel"
        Me.RPAFilterPanel.Padding = New System.Windows.Forms.Padding(30, 0, 0, 0)
        Me.RPAFilterPanel.Size = New System.Drawing.Size(933, 178)
        Me.RPAFilterPanel.TabIndex = 6
        '
        'AllFieldsAsRPAMapReferenceCheckBox
        '
        Me.AllFieldsAsRPAMapReferenceCheckBox.AutoSize = True
        Me.AllFieldsAsRPAMapReferenceCheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AllFieldsAsRPAMapReferenceCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.AllFieldsAsRPAMapReferenceCheckBox.Location = New System.Drawing.Point(3, 482)
        Me.AllFieldsAsRPAMapReferenceCheckBox.Name = "AllFieldsAsRPAMapReferenceCheckBox"
        Me.AllFieldsAsRPAMapReferenceCheckBox.Padding = New System.Windows.Forms.Padding(33, 10, 0, 0)
        Me.AllFieldsAsRPAMapReferenceCheckBox.Size = New System.Drawing.Size(933, 29)
        Me.AllFieldsAsRPAMapReferenceCheckBox.TabIndex = 7
        Me.AllFieldsAsRPAMapReferenceCheckBox.Text = "Add all boundaries as new fields (all fields will be named using the RPA map refe" & _
    "rence)"
        Me.AllFieldsAsRPAMapReferenceCheckBox.UseVisualStyleBackColor = True
        '
        'FilterLabel
        '
        Me.FilterLabel.AutoSize = True
        Me.FilterLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilterLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.FilterLabel.Location = New System.Drawing.Point(3, 270)
        Me.FilterLabel.Name = "FilterLabel"
        Me.FilterLabel.Padding = New System.Windows.Forms.Padding(30, 5, 0, 0)
        Me.FilterLabel.Size = New System.Drawing.Size(933, 25)
        Me.FilterLabel.TabIndex = 8
        Me.FilterLabel.Text = "Filter incoming boundaries by category"
        '
        'RPALicenseForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "RPALicenseForm"
        Me.Size = New System.Drawing.Size(939, 610)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.LicenseLayoutPanel.ResumeLayout(False)
        Me.LicenseLayoutPanel.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.SBINumberLayoutPanel.ResumeLayout(False)
        Me.SBINumberLayoutPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LicenseLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AgentRadio As System.Windows.Forms.RadioButton
    Friend WithEvents BusinessRadio As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AcceptTermsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents OrdnanceSurveyLink As System.Windows.Forms.LinkLabel
    Friend WithEvents FarmSelectionLabel As System.Windows.Forms.Label
    Friend WithEvents SBINumberLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CheckSBIButton As System.Windows.Forms.Button
    Friend WithEvents SBINumber As System.Windows.Forms.TextBox
    Friend WithEvents SBINumberLabel As System.Windows.Forms.Label
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents RPAFilterPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents AllFieldsAsRPAMapReferenceCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents FilterLabel As System.Windows.Forms.Label

End Class
