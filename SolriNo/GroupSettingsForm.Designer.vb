<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GroupSettingsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GroupSettingsForm))
        Me.GroupSettingsTableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupSettingsDetailTableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.DefaultSyncStatusCheckBox = New System.Windows.Forms.CheckBox()
        Me.ShowCustRefCheckBox = New System.Windows.Forms.CheckBox()
        Me.HighlightFieldsCheckBox = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupSettingsLabel = New System.Windows.Forms.Label()
        Me.GroupSettingsTableLayoutPanel.SuspendLayout()
        Me.GroupSettingsDetailTableLayoutPanel.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupSettingsTableLayoutPanel
        '
        Me.GroupSettingsTableLayoutPanel.BackColor = System.Drawing.Color.AliceBlue
        Me.GroupSettingsTableLayoutPanel.ColumnCount = 1
        Me.GroupSettingsTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.GroupSettingsTableLayoutPanel.Controls.Add(Me.GroupSettingsDetailTableLayoutPanel, 0, 1)
        Me.GroupSettingsTableLayoutPanel.Controls.Add(Me.GroupSettingsLabel, 0, 0)
        Me.GroupSettingsTableLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupSettingsTableLayoutPanel.Location = New System.Drawing.Point(0, 0)
        Me.GroupSettingsTableLayoutPanel.Name = "GroupSettingsTableLayoutPanel"
        Me.GroupSettingsTableLayoutPanel.Padding = New System.Windows.Forms.Padding(20)
        Me.GroupSettingsTableLayoutPanel.RowCount = 3
        Me.GroupSettingsTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.GroupSettingsTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 400.0!))
        Me.GroupSettingsTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.GroupSettingsTableLayoutPanel.Size = New System.Drawing.Size(1127, 474)
        Me.GroupSettingsTableLayoutPanel.TabIndex = 2
        '
        'GroupSettingsDetailTableLayoutPanel
        '
        Me.GroupSettingsDetailTableLayoutPanel.ColumnCount = 2
        Me.GroupSettingsDetailTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.GroupSettingsDetailTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 1051.0!))
        Me.GroupSettingsDetailTableLayoutPanel.Controls.Add(Me.TableLayoutPanel3, 1, 2)
        Me.GroupSettingsDetailTableLayoutPanel.Controls.Add(Me.TableLayoutPanel2, 1, 1)
        Me.GroupSettingsDetailTableLayoutPanel.Controls.Add(Me.DefaultSyncStatusCheckBox, 0, 0)
        Me.GroupSettingsDetailTableLayoutPanel.Controls.Add(Me.ShowCustRefCheckBox, 0, 1)
        Me.GroupSettingsDetailTableLayoutPanel.Controls.Add(Me.HighlightFieldsCheckBox, 0, 2)
        Me.GroupSettingsDetailTableLayoutPanel.Controls.Add(Me.TableLayoutPanel1, 1, 0)
        Me.GroupSettingsDetailTableLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupSettingsDetailTableLayoutPanel.Location = New System.Drawing.Point(23, 73)
        Me.GroupSettingsDetailTableLayoutPanel.Name = "GroupSettingsDetailTableLayoutPanel"
        Me.GroupSettingsDetailTableLayoutPanel.RowCount = 3
        Me.GroupSettingsDetailTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 220.0!))
        Me.GroupSettingsDetailTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.GroupSettingsDetailTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.GroupSettingsDetailTableLayoutPanel.Size = New System.Drawing.Size(1081, 394)
        Me.GroupSettingsDetailTableLayoutPanel.TabIndex = 2
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label6, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(30, 320)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(1051, 100)
        Me.TableLayoutPanel3.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Label5.Location = New System.Drawing.Point(1, 5)
        Me.Label5.Margin = New System.Windows.Forms.Padding(1, 5, 3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(1047, 25)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Highlight fields with no working boundaries"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 35)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(1045, 65)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "When enabled, fields that do not have a working boundary are highlighted in red.  " &
    ""
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(30, 220)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1051, 100)
        Me.TableLayoutPanel2.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Label1.Location = New System.Drawing.Point(1, 5)
        Me.Label1.Margin = New System.Windows.Forms.Padding(1, 5, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1047, 25)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Display 'Customer Reference' in customer list"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 35)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(1045, 65)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "When enabled, the customer reference (if entered) will display next to the custom" &
    "er name in the list of customers. "
        '
        'DefaultSyncStatusCheckBox
        '
        Me.DefaultSyncStatusCheckBox.AutoSize = True
        Me.DefaultSyncStatusCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DefaultSyncStatusCheckBox.Location = New System.Drawing.Point(3, 5)
        Me.DefaultSyncStatusCheckBox.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.DefaultSyncStatusCheckBox.Name = "DefaultSyncStatusCheckBox"
        Me.DefaultSyncStatusCheckBox.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.DefaultSyncStatusCheckBox.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.DefaultSyncStatusCheckBox.Size = New System.Drawing.Size(15, 17)
        Me.DefaultSyncStatusCheckBox.TabIndex = 1
        Me.DefaultSyncStatusCheckBox.UseVisualStyleBackColor = True
        '
        'ShowCustRefCheckBox
        '
        Me.ShowCustRefCheckBox.AutoSize = True
        Me.ShowCustRefCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShowCustRefCheckBox.Location = New System.Drawing.Point(3, 225)
        Me.ShowCustRefCheckBox.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.ShowCustRefCheckBox.Name = "ShowCustRefCheckBox"
        Me.ShowCustRefCheckBox.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.ShowCustRefCheckBox.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ShowCustRefCheckBox.Size = New System.Drawing.Size(15, 17)
        Me.ShowCustRefCheckBox.TabIndex = 3
        Me.ShowCustRefCheckBox.UseVisualStyleBackColor = True
        '
        'HighlightFieldsCheckBox
        '
        Me.HighlightFieldsCheckBox.AutoSize = True
        Me.HighlightFieldsCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HighlightFieldsCheckBox.Location = New System.Drawing.Point(3, 325)
        Me.HighlightFieldsCheckBox.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.HighlightFieldsCheckBox.Name = "HighlightFieldsCheckBox"
        Me.HighlightFieldsCheckBox.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.HighlightFieldsCheckBox.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.HighlightFieldsCheckBox.Size = New System.Drawing.Size(15, 17)
        Me.HighlightFieldsCheckBox.TabIndex = 2
        Me.HighlightFieldsCheckBox.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(30, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1051, 220)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Label2.Location = New System.Drawing.Point(1, 5)
        Me.Label2.Margin = New System.Windows.Forms.Padding(1, 5, 3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(1047, 25)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Set default Sync Status to 'On' for new customers"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 35)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(1045, 164)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = resources.GetString("Label3.Text")
        '
        'GroupSettingsLabel
        '
        Me.GroupSettingsLabel.AutoSize = True
        Me.GroupSettingsLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupSettingsLabel.Location = New System.Drawing.Point(23, 20)
        Me.GroupSettingsLabel.Name = "GroupSettingsLabel"
        Me.GroupSettingsLabel.Size = New System.Drawing.Size(435, 25)
        Me.GroupSettingsLabel.TabIndex = 4
        Me.GroupSettingsLabel.Text = "Manage the settings for your group here"
        '
        'GroupSettingsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.GroupSettingsTableLayoutPanel)
        Me.Name = "GroupSettingsForm"
        Me.Size = New System.Drawing.Size(1127, 474)
        Me.GroupSettingsTableLayoutPanel.ResumeLayout(False)
        Me.GroupSettingsTableLayoutPanel.PerformLayout()
        Me.GroupSettingsDetailTableLayoutPanel.ResumeLayout(False)
        Me.GroupSettingsDetailTableLayoutPanel.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupSettingsTableLayoutPanel As TableLayoutPanel
    Friend WithEvents GroupSettingsDetailTableLayoutPanel As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents DefaultSyncStatusCheckBox As CheckBox
    Friend WithEvents ShowCustRefCheckBox As CheckBox
    Friend WithEvents HighlightFieldsCheckBox As CheckBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents GroupSettingsLabel As Label
End Class
