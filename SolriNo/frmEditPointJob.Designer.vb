<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmEditPointJob
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LinkedZoneMapGroupBox = New System.Windows.Forms.GroupBox()
        Me.LinkedZoneMapComboBox = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LayerNameGroupBox = New System.Windows.Forms.GroupBox()
        Me.LayerNameInput = New System.Windows.Forms.TextBox()
        Me.ButtonTableLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.LinkedZoneMapGroupBox.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.LayerNameGroupBox.SuspendLayout()
        Me.ButtonTableLayout.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSave.Location = New System.Drawing.Point(149, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(140, 31)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCancel.Location = New System.Drawing.Point(3, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(140, 31)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(286, 74)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "• Click to add a new point" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "• Drag a point to move it" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "• Double-click to remove a point" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'LinkedZoneMapGroupBox
        '
        Me.LinkedZoneMapGroupBox.Controls.Add(Me.LinkedZoneMapComboBox)
        Me.LinkedZoneMapGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LinkedZoneMapGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkedZoneMapGroupBox.Location = New System.Drawing.Point(5, 82)
        Me.LinkedZoneMapGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.LinkedZoneMapGroupBox.Name = "LinkedZoneMapGroupBox"
        Me.LinkedZoneMapGroupBox.Size = New System.Drawing.Size(282, 59)
        Me.LinkedZoneMapGroupBox.TabIndex = 18
        Me.LinkedZoneMapGroupBox.TabStop = False
        Me.LinkedZoneMapGroupBox.Text = "Linked Zone Map"
        '
        'LinkedZoneMapComboBox
        '
        Me.LinkedZoneMapComboBox.BackColor = System.Drawing.SystemColors.Window
        Me.LinkedZoneMapComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LinkedZoneMapComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LinkedZoneMapComboBox.FormattingEnabled = True
        Me.LinkedZoneMapComboBox.Location = New System.Drawing.Point(3, 22)
        Me.LinkedZoneMapComboBox.Name = "LinkedZoneMapComboBox"
        Me.LinkedZoneMapComboBox.Size = New System.Drawing.Size(276, 28)
        Me.LinkedZoneMapComboBox.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.LayerNameGroupBox, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonTableLayout, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LinkedZoneMapGroupBox, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(292, 252)
        Me.TableLayoutPanel1.TabIndex = 19
        '
        'LayerNameGroupBox
        '
        Me.LayerNameGroupBox.Controls.Add(Me.LayerNameInput)
        Me.LayerNameGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayerNameGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayerNameGroupBox.Location = New System.Drawing.Point(5, 151)
        Me.LayerNameGroupBox.Margin = New System.Windows.Forms.Padding(5)
        Me.LayerNameGroupBox.Name = "LayerNameGroupBox"
        Me.LayerNameGroupBox.Size = New System.Drawing.Size(282, 59)
        Me.LayerNameGroupBox.TabIndex = 20
        Me.LayerNameGroupBox.TabStop = False
        Me.LayerNameGroupBox.Text = "Layer Name"
        '
        'LayerNameInput
        '
        Me.LayerNameInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayerNameInput.Location = New System.Drawing.Point(3, 22)
        Me.LayerNameInput.Name = "LayerNameInput"
        Me.LayerNameInput.Size = New System.Drawing.Size(276, 26)
        Me.LayerNameInput.TabIndex = 0
        '
        'ButtonTableLayout
        '
        Me.ButtonTableLayout.ColumnCount = 2
        Me.ButtonTableLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ButtonTableLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ButtonTableLayout.Controls.Add(Me.btnCancel, 0, 0)
        Me.ButtonTableLayout.Controls.Add(Me.btnSave, 1, 0)
        Me.ButtonTableLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonTableLayout.Location = New System.Drawing.Point(0, 215)
        Me.ButtonTableLayout.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonTableLayout.Name = "ButtonTableLayout"
        Me.ButtonTableLayout.RowCount = 1
        Me.ButtonTableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ButtonTableLayout.Size = New System.Drawing.Size(292, 37)
        Me.ButtonTableLayout.TabIndex = 19
        '
        'frmEditPointJob
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 252)
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmEditPointJob"
        Me.Text = "Sample Locations"
        Me.LinkedZoneMapGroupBox.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.LayerNameGroupBox.ResumeLayout(False)
        Me.LayerNameGroupBox.PerformLayout()
        Me.ButtonTableLayout.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSave As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents LinkedZoneMapGroupBox As GroupBox
    Friend WithEvents LinkedZoneMapComboBox As ComboBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ButtonTableLayout As TableLayoutPanel
    Friend WithEvents LayerNameGroupBox As GroupBox
    Friend WithEvents LayerNameInput As TextBox
End Class
