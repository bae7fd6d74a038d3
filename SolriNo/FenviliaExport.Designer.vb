<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FenviliaExport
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
        Me.FieldSelectionLabel = New System.Windows.Forms.Label()
        Me.FileListPanel = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.ListOfFiles = New System.Windows.Forms.ListView()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FileListPanel.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.FieldSelectionLabel, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FileListPanel, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(30, 30, 30, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(5)
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 461.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(732, 578)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'FieldSelectionLabel
        '
        Me.FieldSelectionLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FieldSelectionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FieldSelectionLabel.Location = New System.Drawing.Point(35, 35)
        Me.FieldSelectionLabel.Margin = New System.Windows.Forms.Padding(30, 30, 30, 0)
        Me.FieldSelectionLabel.Name = "FieldSelectionLabel"
        Me.FieldSelectionLabel.Size = New System.Drawing.Size(662, 30)
        Me.FieldSelectionLabel.TabIndex = 1
        Me.FieldSelectionLabel.Text = "Please select a field from the panel on the left"
        '
        'FileListPanel
        '
        Me.FileListPanel.Controls.Add(Me.TableLayoutPanel2)
        Me.FileListPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FileListPanel.Location = New System.Drawing.Point(8, 68)
        Me.FileListPanel.Name = "FileListPanel"
        Me.FileListPanel.Size = New System.Drawing.Size(716, 502)
        Me.FileListPanel.TabIndex = 2
        Me.FileListPanel.Visible = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.StatusLabel, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ListOfFiles, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(716, 502)
        Me.TableLayoutPanel2.TabIndex = 8
        Me.TableLayoutPanel2.Visible = False
        '
        'StatusLabel
        '
        Me.StatusLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.StatusLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.Green
        Me.StatusLabel.Location = New System.Drawing.Point(30, 15)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(30, 15, 10, 0)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(676, 23)
        Me.StatusLabel.TabIndex = 7
        Me.StatusLabel.Text = "The following files have been found. Click Export to send these files to Contour"
        '
        'ListOfFiles
        '
        Me.ListOfFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListOfFiles.HideSelection = False
        Me.ListOfFiles.Location = New System.Drawing.Point(30, 40)
        Me.ListOfFiles.Margin = New System.Windows.Forms.Padding(30, 0, 30, 0)
        Me.ListOfFiles.Name = "ListOfFiles"
        Me.ListOfFiles.Size = New System.Drawing.Size(656, 462)
        Me.ListOfFiles.TabIndex = 8
        Me.ListOfFiles.UseCompatibleStateImageBehavior = False
        Me.ListOfFiles.View = System.Windows.Forms.View.Details
        '
        'FenviliaExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "FenviliaExport"
        Me.Size = New System.Drawing.Size(732, 578)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.FileListPanel.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents FieldSelectionLabel As Label
    Friend WithEvents FileListPanel As Panel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents StatusLabel As Label
    Friend WithEvents ListOfFiles As ListView
End Class
