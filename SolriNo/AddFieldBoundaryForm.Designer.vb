<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddFieldBoundaryForm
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
        Me.MapEditContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ShowFieldNamesMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowWorkingBoundariesMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowFieldBoundariesMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MapPanel = New System.Windows.Forms.Panel()
        Me.ButtonPanel = New System.Windows.Forms.Panel()
        Me.DrawButton = New System.Windows.Forms.Button()
        Me.ClearButton = New System.Windows.Forms.Button()
        Me.AreaLabel = New System.Windows.Forms.Label()
        Me.SaveBoundaryButton = New System.Windows.Forms.Button()
        Me.CancelBoundaryButton = New System.Windows.Forms.Button()
        Me.MapEditContextMenu.SuspendLayout()
        Me.MapPanel.SuspendLayout()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'MapEditContextMenu
        '
        Me.MapEditContextMenu.Name = "MapEditContextMenu"
        '
        'ShowFieldNamesMenuItem
        '
        Me.MapEditContextMenu.Items.Add(Me.ShowFieldNamesMenuItem)
        Me.ShowFieldNamesMenuItem.Text = "Show field names"
        Me.ShowFieldNamesMenuItem.CheckOnClick = True
        Me.ShowFieldNamesMenuItem.Name = "ShowFieldNamesMenuItem"
        '
        'ShowWorkingBoundariesMenuItem
        '
        Me.MapEditContextMenu.Items.Add(Me.ShowWorkingBoundariesMenuItem)
        Me.ShowWorkingBoundariesMenuItem.Text = "Show working boundaries"
        Me.ShowWorkingBoundariesMenuItem.CheckOnClick = True
        Me.ShowWorkingBoundariesMenuItem.Name = "ShowWorkingBoundariesMenuItem"
        '
        'ShowFieldBoundariesMenuItem
        '
        Me.MapEditContextMenu.Items.Add(Me.ShowFieldBoundariesMenuItem)
        Me.ShowFieldBoundariesMenuItem.Text = "Show field boundaries"
        Me.ShowFieldBoundariesMenuItem.CheckOnClick = True
        Me.ShowFieldBoundariesMenuItem.Name = "ShowFieldBoundariesMenuItem"
        '
        'MapPanel
        '
        Me.MapPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MapPanel.Size = New System.Drawing.Size(800, 500)
        Me.MapPanel.Name = "MapPanel"
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Size = New System.Drawing.Size(800, 48)
        Me.ButtonPanel.Name = "ButtonPanel"
        '
        'DrawButton
        '
        Me.ButtonPanel.Controls.Add(Me.DrawButton)
        Me.DrawButton.Text = "Draw"
        Me.DrawButton.Location = New System.Drawing.Point(8, 8)
        Me.DrawButton.Size = New System.Drawing.Size(110, 32)
        Me.DrawButton.UseVisualStyleBackColor = True
        Me.DrawButton.Name = "DrawButton"
        '
        'ClearButton
        '
        Me.ButtonPanel.Controls.Add(Me.ClearButton)
        Me.ClearButton.Text = "Clear"
        Me.ClearButton.Location = New System.Drawing.Point(124, 8)
        Me.ClearButton.Size = New System.Drawing.Size(110, 32)
        Me.ClearButton.UseVisualStyleBackColor = True
        Me.ClearButton.Name = "ClearButton"
        '
        'AreaLabel
        '
        Me.ButtonPanel.Controls.Add(Me.AreaLabel)
        Me.AreaLabel.Location = New System.Drawing.Point(245, 16)
        Me.AreaLabel.Size = New System.Drawing.Size(250, 18)
        Me.AreaLabel.Name = "AreaLabel"
        '
        'SaveBoundaryButton
        '
        Me.ButtonPanel.Controls.Add(Me.SaveBoundaryButton)
        Me.SaveBoundaryButton.Text = "Save"
        Me.SaveBoundaryButton.Location = New System.Drawing.Point(560, 8)
        Me.SaveBoundaryButton.Size = New System.Drawing.Size(110, 32)
        Me.SaveBoundaryButton.UseVisualStyleBackColor = True
        Me.SaveBoundaryButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveBoundaryButton.Name = "SaveBoundaryButton"
        '
        'CancelBoundaryButton
        '
        Me.ButtonPanel.Controls.Add(Me.CancelBoundaryButton)
        Me.CancelBoundaryButton.Text = "Cancel"
        Me.CancelBoundaryButton.Location = New System.Drawing.Point(676, 8)
        Me.CancelBoundaryButton.Size = New System.Drawing.Size(110, 32)
        Me.CancelBoundaryButton.UseVisualStyleBackColor = True
        Me.CancelBoundaryButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBoundaryButton.Name = "CancelBoundaryButton"
        '
        'AddFieldBoundaryForm
        '
        Me.Controls.Add(Me.MapPanel)
        Me.Controls.Add(Me.ButtonPanel)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Size = New System.Drawing.Size(800, 548)
        Me.Name = "AddFieldBoundaryForm"
        Me.MapEditContextMenu.ResumeLayout(False)
        Me.MapPanel.ResumeLayout(False)
        Me.MapPanel.PerformLayout()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MapEditContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ShowFieldNamesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowWorkingBoundariesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowFieldBoundariesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MapPanel As System.Windows.Forms.Panel
    Friend WithEvents ButtonPanel As System.Windows.Forms.Panel
    Friend WithEvents DrawButton As System.Windows.Forms.Button
    Friend WithEvents ClearButton As System.Windows.Forms.Button
    Friend WithEvents AreaLabel As System.Windows.Forms.Label
    Friend WithEvents SaveBoundaryButton As System.Windows.Forms.Button
    Friend WithEvents CancelBoundaryButton As System.Windows.Forms.Button
End Class
