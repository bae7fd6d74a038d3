<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WizardView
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
        Me.FormPanel = New System.Windows.Forms.Panel()
        Me.TitlePanel = New System.Windows.Forms.Panel()
        Me.BreadCrumbLabel = New System.Windows.Forms.Label()
        Me.titleLabel = New System.Windows.Forms.Label()
        Me.BottomPanel = New System.Windows.Forms.Panel()
        Me.InfoText = New System.Windows.Forms.Label()
        Me.ButtonBox = New System.Windows.Forms.FlowLayoutPanel()
        Me.PreviousButton = New System.Windows.Forms.Button()
        Me.WizardCancelButton = New System.Windows.Forms.Button()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.TitlePanel.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        Me.ButtonBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'FormPanel
        '
        Me.FormPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FormPanel.Location = New System.Drawing.Point(0, 60)
        Me.FormPanel.Name = "FormPanel"
        Me.FormPanel.Size = New System.Drawing.Size(1124, 626)
        Me.FormPanel.TabIndex = 0
        '
        'TitlePanel
        '
        Me.TitlePanel.Controls.Add(Me.BreadCrumbLabel)
        Me.TitlePanel.Controls.Add(Me.titleLabel)
        Me.TitlePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TitlePanel.Location = New System.Drawing.Point(0, 0)
        Me.TitlePanel.Name = "TitlePanel"
        Me.TitlePanel.Size = New System.Drawing.Size(1124, 60)
        Me.TitlePanel.TabIndex = 1
        '
        'BreadCrumbLabel
        '
        Me.BreadCrumbLabel.AutoSize = True
        Me.BreadCrumbLabel.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.BreadCrumbLabel.ForeColor = System.Drawing.Color.DimGray
        Me.BreadCrumbLabel.Location = New System.Drawing.Point(12, 8)
        Me.BreadCrumbLabel.Name = "BreadCrumbLabel"
        Me.BreadCrumbLabel.Size = New System.Drawing.Size(0, 15)
        Me.BreadCrumbLabel.TabIndex = 1
        '
        'titleLabel
        '
        Me.titleLabel.AutoSize = True
        Me.titleLabel.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold)
        Me.titleLabel.Location = New System.Drawing.Point(10, 28)
        Me.titleLabel.Name = "titleLabel"
        Me.titleLabel.Size = New System.Drawing.Size(0, 22)
        Me.titleLabel.TabIndex = 0
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.InfoText)
        Me.BottomPanel.Controls.Add(Me.ButtonBox)
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomPanel.Location = New System.Drawing.Point(0, 686)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Size = New System.Drawing.Size(1124, 60)
        Me.BottomPanel.TabIndex = 2
        '
        'InfoText
        '
        Me.InfoText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InfoText.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.InfoText.Location = New System.Drawing.Point(0, 0)
        Me.InfoText.Name = "InfoText"
        Me.InfoText.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.InfoText.Size = New System.Drawing.Size(664, 60)
        Me.InfoText.TabIndex = 0
        Me.InfoText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ButtonBox
        '
        Me.ButtonBox.Controls.Add(Me.PreviousButton)
        Me.ButtonBox.Controls.Add(Me.WizardCancelButton)
        Me.ButtonBox.Controls.Add(Me.NextButton)
        Me.ButtonBox.Dock = System.Windows.Forms.DockStyle.Right
        Me.ButtonBox.Location = New System.Drawing.Point(664, 0)
        Me.ButtonBox.Name = "ButtonBox"
        Me.ButtonBox.Padding = New System.Windows.Forms.Padding(0, 12, 10, 0)
        Me.ButtonBox.Size = New System.Drawing.Size(460, 60)
        Me.ButtonBox.TabIndex = 1
        Me.ButtonBox.WrapContents = False
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(3, 15)
        Me.PreviousButton.Name = "PreviousButton"
        Me.PreviousButton.Size = New System.Drawing.Size(110, 32)
        Me.PreviousButton.TabIndex = 0
        Me.PreviousButton.Text = "Previous"
        Me.PreviousButton.UseVisualStyleBackColor = True
        '
        'WizardCancelButton
        '
        Me.WizardCancelButton.Location = New System.Drawing.Point(119, 15)
        Me.WizardCancelButton.Name = "WizardCancelButton"
        Me.WizardCancelButton.Size = New System.Drawing.Size(110, 32)
        Me.WizardCancelButton.TabIndex = 1
        Me.WizardCancelButton.Text = "Cancel"
        Me.WizardCancelButton.UseVisualStyleBackColor = True
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(235, 15)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(110, 32)
        Me.NextButton.TabIndex = 2
        Me.NextButton.Text = "Next"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'WizardView
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.Controls.Add(Me.FormPanel)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.TitlePanel)
        Me.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "WizardView"
        Me.Size = New System.Drawing.Size(1124, 746)
        Me.TitlePanel.ResumeLayout(False)
        Me.TitlePanel.PerformLayout()
        Me.BottomPanel.ResumeLayout(False)
        Me.ButtonBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents FormPanel As Panel
    Friend WithEvents TitlePanel As Panel
    Friend WithEvents BreadCrumbLabel As Label
    Friend WithEvents titleLabel As Label
    Friend WithEvents BottomPanel As Panel
    Friend WithEvents InfoText As Label
    Friend WithEvents ButtonBox As FlowLayoutPanel
    Friend WithEvents PreviousButton As Button
    Friend WithEvents WizardCancelButton As Button
    Friend WithEvents NextButton As Button
End Class
