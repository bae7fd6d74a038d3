<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataExchangeView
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
        Me.ConfigPanel = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.SyncButton = New System.Windows.Forms.Button()
        Me.ImportButton = New System.Windows.Forms.Button()
        Me.ExportButton = New System.Windows.Forms.Button()
        Me.ConnectionButton = New System.Windows.Forms.Button()
        Me.DataExchangePanel = New System.Windows.Forms.Panel()
        Me.ConfigPanel.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ConfigPanel
        '
        Me.ConfigPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ConfigPanel.Controls.Add(Me.TableLayoutPanel1)
        Me.ConfigPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ConfigPanel.Location = New System.Drawing.Point(0, 0)
        Me.ConfigPanel.Name = "ConfigPanel"
        Me.ConfigPanel.Size = New System.Drawing.Size(1001, 624)
        Me.ConfigPanel.TabIndex = 7
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.AliceBlue
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 83.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.SyncButton, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ImportButton, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ExportButton, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ConnectionButton, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.DataExchangePanel, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(999, 622)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'SyncButton
        '
        Me.SyncButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SyncButton.FlatAppearance.BorderColor = System.Drawing.Color.LightSlateGray
        Me.SyncButton.FlatAppearance.BorderSize = 2
        Me.SyncButton.FlatAppearance.CheckedBackColor = System.Drawing.SystemColors.ControlDark
        Me.SyncButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSlateGray
        Me.SyncButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SyncButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SyncButton.Location = New System.Drawing.Point(3, 183)
        Me.SyncButton.Name = "SyncButton"
        Me.SyncButton.Size = New System.Drawing.Size(160, 54)
        Me.SyncButton.TabIndex = 7
        Me.SyncButton.Text = "Sync"
        Me.SyncButton.UseVisualStyleBackColor = True
        Me.SyncButton.Visible = False
        '
        'ImportButton
        '
        Me.ImportButton.BackColor = System.Drawing.Color.AliceBlue
        Me.ImportButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ImportButton.FlatAppearance.BorderColor = System.Drawing.Color.LightSlateGray
        Me.ImportButton.FlatAppearance.BorderSize = 2
        Me.ImportButton.FlatAppearance.CheckedBackColor = System.Drawing.SystemColors.ControlDark
        Me.ImportButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSlateGray
        Me.ImportButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ImportButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ImportButton.Location = New System.Drawing.Point(3, 3)
        Me.ImportButton.Name = "ImportButton"
        Me.ImportButton.Size = New System.Drawing.Size(160, 54)
        Me.ImportButton.TabIndex = 0
        Me.ImportButton.Text = "Import"
        Me.ImportButton.UseVisualStyleBackColor = False
        '
        'ExportButton
        '
        Me.ExportButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExportButton.FlatAppearance.BorderColor = System.Drawing.Color.LightSlateGray
        Me.ExportButton.FlatAppearance.BorderSize = 2
        Me.ExportButton.FlatAppearance.CheckedBackColor = System.Drawing.SystemColors.ControlDark
        Me.ExportButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSlateGray
        Me.ExportButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ExportButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExportButton.Location = New System.Drawing.Point(3, 63)
        Me.ExportButton.Name = "ExportButton"
        Me.ExportButton.Size = New System.Drawing.Size(160, 54)
        Me.ExportButton.TabIndex = 1
        Me.ExportButton.Text = "Export"
        Me.ExportButton.UseVisualStyleBackColor = True
        '
        'ConnectionButton
        '
        Me.ConnectionButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ConnectionButton.FlatAppearance.BorderColor = System.Drawing.Color.LightSlateGray
        Me.ConnectionButton.FlatAppearance.BorderSize = 2
        Me.ConnectionButton.FlatAppearance.CheckedBackColor = System.Drawing.SystemColors.ControlDark
        Me.ConnectionButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSlateGray
        Me.ConnectionButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ConnectionButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConnectionButton.Location = New System.Drawing.Point(3, 123)
        Me.ConnectionButton.Name = "ConnectionButton"
        Me.ConnectionButton.Size = New System.Drawing.Size(160, 54)
        Me.ConnectionButton.TabIndex = 2
        Me.ConnectionButton.Text = "Connections"
        Me.ConnectionButton.UseVisualStyleBackColor = True
        Me.ConnectionButton.Visible = False
        '
        'DataExchangePanel
        '
        Me.DataExchangePanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataExchangePanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataExchangePanel.Location = New System.Drawing.Point(169, 3)
        Me.DataExchangePanel.Name = "DataExchangePanel"
        Me.TableLayoutPanel1.SetRowSpan(Me.DataExchangePanel, 5)
        Me.DataExchangePanel.Size = New System.Drawing.Size(827, 616)
        Me.DataExchangePanel.TabIndex = 6
        '
        'DataExchangeView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ConfigPanel)
        Me.Name = "DataExchangeView"
        Me.Size = New System.Drawing.Size(1001, 624)
        Me.ConfigPanel.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ConfigPanel As Panel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ImportButton As Button
    Friend WithEvents ExportButton As Button
    Friend WithEvents ConnectionButton As Button
    Friend WithEvents DataExchangePanel As Panel
    Friend WithEvents SyncButton As Button
End Class
