<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditFarmForm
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
        Me.EditFarmLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.FarmNameGroupBox = New System.Windows.Forms.GroupBox()
        Me.FarmNameInput = New System.Windows.Forms.TextBox()
        Me.ErrorPanel = New System.Windows.Forms.Panel()
        Me.EditFarmLayoutPanel.SuspendLayout()
        Me.FarmNameGroupBox.SuspendLayout()
        Me.ErrorPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'EditFarmLayoutPanel
        '
        Me.EditFarmLayoutPanel.ColumnCount = 1
        Me.EditFarmLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.EditFarmLayoutPanel.RowCount = 2
        Me.EditFarmLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.EditFarmLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.EditFarmLayoutPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.EditFarmLayoutPanel.AutoSize = True
        Me.EditFarmLayoutPanel.Padding = New System.Windows.Forms.Padding(12)
        Me.EditFarmLayoutPanel.Name = "EditFarmLayoutPanel"
        '
        'FarmNameGroupBox
        '
        Me.EditFarmLayoutPanel.Controls.Add(Me.FarmNameGroupBox, 0, 0)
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
        'ErrorPanel
        '
        Me.EditFarmLayoutPanel.Controls.Add(Me.ErrorPanel, 0, 1)
        Me.ErrorPanel.Size = New System.Drawing.Size(480, 37)
        Me.ErrorPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrorPanel.Name = "ErrorPanel"
        '
        'EditFarmForm
        '
        Me.Controls.Add(Me.EditFarmLayoutPanel)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Size = New System.Drawing.Size(520, 400)
        Me.Name = "EditFarmForm"
        Me.EditFarmLayoutPanel.ResumeLayout(False)
        Me.EditFarmLayoutPanel.PerformLayout()
        Me.FarmNameGroupBox.ResumeLayout(False)
        Me.FarmNameGroupBox.PerformLayout()
        Me.ErrorPanel.ResumeLayout(False)
        Me.ErrorPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents EditFarmLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FarmNameGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents FarmNameInput As System.Windows.Forms.TextBox
    Friend WithEvents ErrorPanel As System.Windows.Forms.Panel
End Class
