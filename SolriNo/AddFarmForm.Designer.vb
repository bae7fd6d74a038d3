<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddFarmForm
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
        Me.AddFarmLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.FarmNameGroupBox = New System.Windows.Forms.GroupBox()
        Me.FarmNameInput = New System.Windows.Forms.TextBox()
        Me.PostCodeGroupBox = New System.Windows.Forms.GroupBox()
        Me.PostCodeInput = New System.Windows.Forms.TextBox()
        Me.AreaUnitGroupBox = New System.Windows.Forms.GroupBox()
        Me.AreaUnitCombo = New System.Windows.Forms.ComboBox()
        Me.ErrorPanel = New System.Windows.Forms.Panel()
        Me.AddFarmLayoutPanel.SuspendLayout()
        Me.FarmNameGroupBox.SuspendLayout()
        Me.PostCodeGroupBox.SuspendLayout()
        Me.AreaUnitGroupBox.SuspendLayout()
        Me.ErrorPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'AddFarmLayoutPanel
        '
        Me.AddFarmLayoutPanel.ColumnCount = 1
        Me.AddFarmLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.AddFarmLayoutPanel.RowCount = 4
        Me.AddFarmLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.AddFarmLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.AddFarmLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.AddFarmLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.AddFarmLayoutPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.AddFarmLayoutPanel.AutoSize = True
        Me.AddFarmLayoutPanel.Padding = New System.Windows.Forms.Padding(12)
        Me.AddFarmLayoutPanel.Name = "AddFarmLayoutPanel"
        '
        'FarmNameGroupBox
        '
        Me.AddFarmLayoutPanel.Controls.Add(Me.FarmNameGroupBox, 0, 0)
        Me.FarmNameGroupBox.Text = "Farm Name"
        Me.FarmNameGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.FarmNameGroupBox.Size = New System.Drawing.Size(480, 60)
        Me.FarmNameGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FarmNameGroupBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 9)
        Me.FarmNameGroupBox.Name = "FarmNameGroupBox"
        '
        'FarmNameInput
        '
        Me.FarmNameGroupBox.Controls.Add(Me.FarmNameInput)
        Me.FarmNameInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FarmNameInput.Name = "FarmNameInput"
        '
        'PostCodeGroupBox
        '
        Me.AddFarmLayoutPanel.Controls.Add(Me.PostCodeGroupBox, 0, 1)
        Me.PostCodeGroupBox.Text = "Postcode"
        Me.PostCodeGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.PostCodeGroupBox.Size = New System.Drawing.Size(480, 60)
        Me.PostCodeGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PostCodeGroupBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 9)
        Me.PostCodeGroupBox.Name = "PostCodeGroupBox"
        '
        'PostCodeInput
        '
        Me.PostCodeGroupBox.Controls.Add(Me.PostCodeInput)
        Me.PostCodeInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PostCodeInput.Name = "PostCodeInput"
        '
        'AreaUnitGroupBox
        '
        Me.AddFarmLayoutPanel.Controls.Add(Me.AreaUnitGroupBox, 0, 2)
        Me.AreaUnitGroupBox.Text = "Area Unit"
        Me.AreaUnitGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.AreaUnitGroupBox.Size = New System.Drawing.Size(480, 60)
        Me.AreaUnitGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AreaUnitGroupBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 9)
        Me.AreaUnitGroupBox.Name = "AreaUnitGroupBox"
        '
        'AreaUnitCombo
        '
        Me.AreaUnitGroupBox.Controls.Add(Me.AreaUnitCombo)
        Me.AreaUnitCombo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AreaUnitCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AreaUnitCombo.Name = "AreaUnitCombo"
        '
        'ErrorPanel
        '
        Me.AddFarmLayoutPanel.Controls.Add(Me.ErrorPanel, 0, 3)
        Me.ErrorPanel.Size = New System.Drawing.Size(480, 37)
        Me.ErrorPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrorPanel.Name = "ErrorPanel"
        '
        'AddFarmForm
        '
        Me.Controls.Add(Me.AddFarmLayoutPanel)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Size = New System.Drawing.Size(520, 400)
        Me.Name = "AddFarmForm"
        Me.AddFarmLayoutPanel.ResumeLayout(False)
        Me.AddFarmLayoutPanel.PerformLayout()
        Me.FarmNameGroupBox.ResumeLayout(False)
        Me.FarmNameGroupBox.PerformLayout()
        Me.PostCodeGroupBox.ResumeLayout(False)
        Me.PostCodeGroupBox.PerformLayout()
        Me.AreaUnitGroupBox.ResumeLayout(False)
        Me.AreaUnitGroupBox.PerformLayout()
        Me.ErrorPanel.ResumeLayout(False)
        Me.ErrorPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents AddFarmLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FarmNameGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents FarmNameInput As System.Windows.Forms.TextBox
    Friend WithEvents PostCodeGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents PostCodeInput As System.Windows.Forms.TextBox
    Friend WithEvents AreaUnitGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents AreaUnitCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ErrorPanel As System.Windows.Forms.Panel
End Class
