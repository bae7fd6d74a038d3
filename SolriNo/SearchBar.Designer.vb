<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchBar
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
        Me.searchLabel = New System.Windows.Forms.Label()
        Me.searchTextBox = New System.Windows.Forms.TextBox()
        Me.searchTable = New System.Windows.Forms.TableLayoutPanel()
        Me.searchTable.SuspendLayout()
        Me.SuspendLayout()
        '
        'searchLabel
        '
        Me.searchLabel.AutoSize = True
        Me.searchLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
        Me.searchLabel.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.searchLabel.Location = New System.Drawing.Point(0, 3)
        Me.searchLabel.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.searchLabel.Name = "searchLabel"
        Me.searchLabel.Size = New System.Drawing.Size(49, 31)
        Me.searchLabel.TabIndex = 8
        Me.searchLabel.Text = "Search:"
        Me.searchLabel.Visible = False
        '
        'searchTextBox
        '
        Me.searchTextBox.BackColor = System.Drawing.Color.White
        Me.searchTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.searchTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.searchTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.5!)
        Me.searchTextBox.Location = New System.Drawing.Point(58, 3)
        Me.searchTextBox.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.searchTextBox.Multiline = True
        Me.searchTextBox.Name = "searchTextBox"
        Me.searchTextBox.Size = New System.Drawing.Size(353, 31)
        Me.searchTextBox.TabIndex = 7
        Me.searchTextBox.Visible = False
        '
        'searchTable
        '
        Me.searchTable.BackColor = System.Drawing.Color.White
        Me.searchTable.ColumnCount = 2
        Me.searchTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 58.0!))
        Me.searchTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.searchTable.Controls.Add(Me.searchTextBox, 1, 0)
        Me.searchTable.Controls.Add(Me.searchLabel, 0, 0)
        Me.searchTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.searchTable.Location = New System.Drawing.Point(0, 0)
        Me.searchTable.Name = "searchTable"
        Me.searchTable.RowCount = 1
        Me.searchTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.searchTable.Size = New System.Drawing.Size(411, 34)
        Me.searchTable.TabIndex = 0
        Me.searchTable.Visible = False
        '
        'SearchBar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.searchTable)
        Me.Name = "SearchBar"
        Me.Size = New System.Drawing.Size(411, 34)
        Me.searchTable.ResumeLayout(False)
        Me.searchTable.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents searchLabel As System.Windows.Forms.Label
    Friend WithEvents searchTextBox As System.Windows.Forms.TextBox
    Friend WithEvents searchTable As System.Windows.Forms.TableLayoutPanel

End Class
