<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditFieldForm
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
        Me.EditFieldLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.FieldNameGroupBox = New System.Windows.Forms.GroupBox()
        Me.FieldNameInput = New System.Windows.Forms.TextBox()
        Me.FieldAreaGroupBox = New System.Windows.Forms.GroupBox()
        Me.FieldAreaInput = New System.Windows.Forms.TextBox()
        Me.MapReferenceGroupBox = New System.Windows.Forms.GroupBox()
        Me.MapReferenceInput = New System.Windows.Forms.TextBox()
        Me.ErrorPanel = New System.Windows.Forms.Panel()
        Me.EditFieldLayoutPanel.SuspendLayout()
        Me.FieldNameGroupBox.SuspendLayout()
        Me.FieldAreaGroupBox.SuspendLayout()
        Me.MapReferenceGroupBox.SuspendLayout()
        Me.ErrorPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'EditFieldLayoutPanel
        '
        Me.EditFieldLayoutPanel.ColumnCount = 1
        Me.EditFieldLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.EditFieldLayoutPanel.RowCount = 4
        Me.EditFieldLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.EditFieldLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.EditFieldLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.EditFieldLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.EditFieldLayoutPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.EditFieldLayoutPanel.AutoSize = True
        Me.EditFieldLayoutPanel.Padding = New System.Windows.Forms.Padding(12)
        Me.EditFieldLayoutPanel.Name = "EditFieldLayoutPanel"
        '
        'FieldNameGroupBox
        '
        Me.EditFieldLayoutPanel.Controls.Add(Me.FieldNameGroupBox, 0, 0)
        Me.FieldNameGroupBox.Text = "Field Name"
        Me.FieldNameGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.FieldNameGroupBox.Size = New System.Drawing.Size(480, 60)
        Me.FieldNameGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FieldNameGroupBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 9)
        Me.FieldNameGroupBox.Name = "FieldNameGroupBox"
        '
        'FieldNameInput
        '
        Me.FieldNameGroupBox.Controls.Add(Me.FieldNameInput)
        Me.FieldNameInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FieldNameInput.Name = "FieldNameInput"
        '
        'FieldAreaGroupBox
        '
        Me.EditFieldLayoutPanel.Controls.Add(Me.FieldAreaGroupBox, 0, 1)
        Me.FieldAreaGroupBox.Text = "Field Area (ha)"
        Me.FieldAreaGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.FieldAreaGroupBox.Size = New System.Drawing.Size(480, 60)
        Me.FieldAreaGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FieldAreaGroupBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 9)
        Me.FieldAreaGroupBox.Name = "FieldAreaGroupBox"
        '
        'FieldAreaInput
        '
        Me.FieldAreaGroupBox.Controls.Add(Me.FieldAreaInput)
        Me.FieldAreaInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FieldAreaInput.Name = "FieldAreaInput"
        '
        'MapReferenceGroupBox
        '
        Me.EditFieldLayoutPanel.Controls.Add(Me.MapReferenceGroupBox, 0, 2)
        Me.MapReferenceGroupBox.Text = "Map Reference"
        Me.MapReferenceGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.MapReferenceGroupBox.Size = New System.Drawing.Size(480, 60)
        Me.MapReferenceGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MapReferenceGroupBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 9)
        Me.MapReferenceGroupBox.Name = "MapReferenceGroupBox"
        '
        'MapReferenceInput
        '
        Me.MapReferenceGroupBox.Controls.Add(Me.MapReferenceInput)
        Me.MapReferenceInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MapReferenceInput.Name = "MapReferenceInput"
        '
        'ErrorPanel
        '
        Me.EditFieldLayoutPanel.Controls.Add(Me.ErrorPanel, 0, 3)
        Me.ErrorPanel.Size = New System.Drawing.Size(480, 37)
        Me.ErrorPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrorPanel.Name = "ErrorPanel"
        '
        'EditFieldForm
        '
        Me.Controls.Add(Me.EditFieldLayoutPanel)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Size = New System.Drawing.Size(520, 400)
        Me.Name = "EditFieldForm"
        Me.EditFieldLayoutPanel.ResumeLayout(False)
        Me.EditFieldLayoutPanel.PerformLayout()
        Me.FieldNameGroupBox.ResumeLayout(False)
        Me.FieldNameGroupBox.PerformLayout()
        Me.FieldAreaGroupBox.ResumeLayout(False)
        Me.FieldAreaGroupBox.PerformLayout()
        Me.MapReferenceGroupBox.ResumeLayout(False)
        Me.MapReferenceGroupBox.PerformLayout()
        Me.ErrorPanel.ResumeLayout(False)
        Me.ErrorPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents EditFieldLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FieldNameGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents FieldNameInput As System.Windows.Forms.TextBox
    Friend WithEvents FieldAreaGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents FieldAreaInput As System.Windows.Forms.TextBox
    Friend WithEvents MapReferenceGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents MapReferenceInput As System.Windows.Forms.TextBox
    Friend WithEvents ErrorPanel As System.Windows.Forms.Panel
End Class
