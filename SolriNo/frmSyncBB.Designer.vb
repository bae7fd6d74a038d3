<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSyncBB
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.drpDevices = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.progUpload = New System.Windows.Forms.ProgressBar()
        Me.lblUpload = New System.Windows.Forms.Label()
        Me.lblDownloadMaps = New System.Windows.Forms.Label()
        Me.progDownloadMaps = New System.Windows.Forms.ProgressBar()
        Me.lblDownloadPlans = New System.Windows.Forms.Label()
        Me.progDownloadPlans = New System.Windows.Forms.ProgressBar()
        Me.lblDownloadBBA = New System.Windows.Forms.Label()
        Me.progDownloadBBA = New System.Windows.Forms.ProgressBar()
        Me.lblDownloadShapeVRT = New System.Windows.Forms.Label()
        Me.progDownloadShapeVRT = New System.Windows.Forms.ProgressBar()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(162, 246)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Start Sync"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'drpDevices
        '
        Me.drpDevices.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.drpDevices.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpDevices.FormattingEnabled = True
        Me.drpDevices.Location = New System.Drawing.Point(12, 29)
        Me.drpDevices.Name = "drpDevices"
        Me.drpDevices.Size = New System.Drawing.Size(296, 21)
        Me.drpDevices.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Device to Sync"
        '
        'progUpload
        '
        Me.progUpload.Location = New System.Drawing.Point(165, 67)
        Me.progUpload.Name = "progUpload"
        Me.progUpload.Size = New System.Drawing.Size(143, 23)
        Me.progUpload.TabIndex = 3
        '
        'lblUpload
        '
        Me.lblUpload.AutoSize = True
        Me.lblUpload.Location = New System.Drawing.Point(13, 67)
        Me.lblUpload.Name = "lblUpload"
        Me.lblUpload.Size = New System.Drawing.Size(74, 13)
        Me.lblUpload.TabIndex = 4
        Me.lblUpload.Text = "Upload Status"
        '
        'lblDownloadMaps
        '
        Me.lblDownloadMaps.AutoSize = True
        Me.lblDownloadMaps.Location = New System.Drawing.Point(13, 109)
        Me.lblDownloadMaps.Name = "lblDownloadMaps"
        Me.lblDownloadMaps.Size = New System.Drawing.Size(84, 13)
        Me.lblDownloadMaps.TabIndex = 6
        Me.lblDownloadMaps.Text = "Download Maps"
        '
        'progDownloadMaps
        '
        Me.progDownloadMaps.Location = New System.Drawing.Point(165, 105)
        Me.progDownloadMaps.Name = "progDownloadMaps"
        Me.progDownloadMaps.Size = New System.Drawing.Size(143, 23)
        Me.progDownloadMaps.TabIndex = 5
        '
        'lblDownloadPlans
        '
        Me.lblDownloadPlans.AutoSize = True
        Me.lblDownloadPlans.Location = New System.Drawing.Point(13, 138)
        Me.lblDownloadPlans.Name = "lblDownloadPlans"
        Me.lblDownloadPlans.Size = New System.Drawing.Size(84, 13)
        Me.lblDownloadPlans.TabIndex = 8
        Me.lblDownloadPlans.Text = "Download Plans"
        '
        'progDownloadPlans
        '
        Me.progDownloadPlans.Location = New System.Drawing.Point(165, 134)
        Me.progDownloadPlans.Name = "progDownloadPlans"
        Me.progDownloadPlans.Size = New System.Drawing.Size(143, 23)
        Me.progDownloadPlans.TabIndex = 7
        '
        'lblDownloadBBA
        '
        Me.lblDownloadBBA.AutoSize = True
        Me.lblDownloadBBA.Location = New System.Drawing.Point(13, 167)
        Me.lblDownloadBBA.Name = "lblDownloadBBA"
        Me.lblDownloadBBA.Size = New System.Drawing.Size(79, 13)
        Me.lblDownloadBBA.TabIndex = 10
        Me.lblDownloadBBA.Text = "Download BBA"
        '
        'progDownloadBBA
        '
        Me.progDownloadBBA.Location = New System.Drawing.Point(165, 163)
        Me.progDownloadBBA.Name = "progDownloadBBA"
        Me.progDownloadBBA.Size = New System.Drawing.Size(143, 23)
        Me.progDownloadBBA.TabIndex = 9
        '
        'lblDownloadShapeVRT
        '
        Me.lblDownloadShapeVRT.AutoSize = True
        Me.lblDownloadShapeVRT.Location = New System.Drawing.Point(13, 196)
        Me.lblDownloadShapeVRT.Name = "lblDownloadShapeVRT"
        Me.lblDownloadShapeVRT.Size = New System.Drawing.Size(111, 13)
        Me.lblDownloadShapeVRT.TabIndex = 12
        Me.lblDownloadShapeVRT.Text = "Download ShapeVRT"
        '
        'progDownloadShapeVRT
        '
        Me.progDownloadShapeVRT.Location = New System.Drawing.Point(165, 192)
        Me.progDownloadShapeVRT.Name = "progDownloadShapeVRT"
        Me.progDownloadShapeVRT.Size = New System.Drawing.Size(143, 23)
        Me.progDownloadShapeVRT.TabIndex = 11
        '
        'frmSyncBB
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(320, 287)
        Me.Controls.Add(Me.lblDownloadShapeVRT)
        Me.Controls.Add(Me.progDownloadShapeVRT)
        Me.Controls.Add(Me.lblDownloadBBA)
        Me.Controls.Add(Me.progDownloadBBA)
        Me.Controls.Add(Me.lblDownloadPlans)
        Me.Controls.Add(Me.progDownloadPlans)
        Me.Controls.Add(Me.lblDownloadMaps)
        Me.Controls.Add(Me.progDownloadMaps)
        Me.Controls.Add(Me.lblUpload)
        Me.Controls.Add(Me.progUpload)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.drpDevices)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSyncBB"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sync BlackBox Device"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout

End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents drpDevices As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents progUpload As System.Windows.Forms.ProgressBar
    Friend WithEvents lblUpload As System.Windows.Forms.Label
    Friend WithEvents lblDownloadMaps As System.Windows.Forms.Label
    Friend WithEvents progDownloadMaps As System.Windows.Forms.ProgressBar
    Friend WithEvents lblDownloadPlans As System.Windows.Forms.Label
    Friend WithEvents progDownloadPlans As System.Windows.Forms.ProgressBar
    Friend WithEvents lblDownloadBBA As System.Windows.Forms.Label
    Friend WithEvents progDownloadBBA As System.Windows.Forms.ProgressBar
    Friend WithEvents lblDownloadShapeVRT As System.Windows.Forms.Label
    Friend WithEvents progDownloadShapeVRT As System.Windows.Forms.ProgressBar

End Class
