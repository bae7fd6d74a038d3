<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddCustomerForm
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
        Me.AddCustomerLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.CompanyNameGroupBox = New System.Windows.Forms.GroupBox()
        Me.CompanyNameInput = New System.Windows.Forms.TextBox()
        Me.TeamGroupBox = New System.Windows.Forms.GroupBox()
        Me.TeamCombo = New System.Windows.Forms.ComboBox()
        Me.ErrorPanel = New System.Windows.Forms.Panel()
        Me.AddCustomerLayoutPanel.SuspendLayout()
        Me.CompanyNameGroupBox.SuspendLayout()
        Me.TeamGroupBox.SuspendLayout()
        Me.ErrorPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'AddCustomerLayoutPanel
        '
        Me.AddCustomerLayoutPanel.ColumnCount = 1
        Me.AddCustomerLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.AddCustomerLayoutPanel.RowCount = 3
        Me.AddCustomerLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.AddCustomerLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.AddCustomerLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.AddCustomerLayoutPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.AddCustomerLayoutPanel.AutoSize = True
        Me.AddCustomerLayoutPanel.Padding = New System.Windows.Forms.Padding(12)
        Me.AddCustomerLayoutPanel.Name = "AddCustomerLayoutPanel"
        '
        'CompanyNameGroupBox
        '
        Me.AddCustomerLayoutPanel.Controls.Add(Me.CompanyNameGroupBox, 0, 0)
        Me.CompanyNameGroupBox.Text = "Company Name"
        Me.CompanyNameGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.CompanyNameGroupBox.Size = New System.Drawing.Size(480, 60)
        Me.CompanyNameGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CompanyNameGroupBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 9)
        Me.CompanyNameGroupBox.Name = "CompanyNameGroupBox"
        '
        'CompanyNameInput
        '
        Me.CompanyNameGroupBox.Controls.Add(Me.CompanyNameInput)
        Me.CompanyNameInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CompanyNameInput.Name = "CompanyNameInput"
        '
        'TeamGroupBox
        '
        Me.AddCustomerLayoutPanel.Controls.Add(Me.TeamGroupBox, 0, 1)
        Me.TeamGroupBox.Text = "Team"
        Me.TeamGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.TeamGroupBox.Size = New System.Drawing.Size(480, 60)
        Me.TeamGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TeamGroupBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 9)
        Me.TeamGroupBox.Name = "TeamGroupBox"
        '
        'TeamCombo
        '
        Me.TeamGroupBox.Controls.Add(Me.TeamCombo)
        Me.TeamCombo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TeamCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TeamCombo.Name = "TeamCombo"
        '
        'ErrorPanel
        '
        Me.AddCustomerLayoutPanel.Controls.Add(Me.ErrorPanel, 0, 2)
        Me.ErrorPanel.Size = New System.Drawing.Size(480, 37)
        Me.ErrorPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrorPanel.Name = "ErrorPanel"
        '
        'AddCustomerForm
        '
        Me.Controls.Add(Me.AddCustomerLayoutPanel)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Size = New System.Drawing.Size(520, 400)
        Me.Name = "AddCustomerForm"
        Me.AddCustomerLayoutPanel.ResumeLayout(False)
        Me.AddCustomerLayoutPanel.PerformLayout()
        Me.CompanyNameGroupBox.ResumeLayout(False)
        Me.CompanyNameGroupBox.PerformLayout()
        Me.TeamGroupBox.ResumeLayout(False)
        Me.TeamGroupBox.PerformLayout()
        Me.ErrorPanel.ResumeLayout(False)
        Me.ErrorPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents AddCustomerLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CompanyNameGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents CompanyNameInput As System.Windows.Forms.TextBox
    Friend WithEvents TeamGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents TeamCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ErrorPanel As System.Windows.Forms.Panel
End Class
