<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PKCropView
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
        Me.CroppingTableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.Option1Label = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CropComboBox = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.RateTextBox = New System.Windows.Forms.TextBox()
        Me.OrganicMaterialComboBox = New System.Windows.Forms.ComboBox()
        Me.ProjectedYieldTextBox = New System.Windows.Forms.TextBox()
        Me.Option1ComboBox = New System.Windows.Forms.ComboBox()
        Me.Option2ComboBox = New System.Windows.Forms.ComboBox()
        Me.Option2Label = New System.Windows.Forms.Label()
        Me.CroppingTableLayoutPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'CroppingTableLayoutPanel
        '
        Me.CroppingTableLayoutPanel.ColumnCount = 3
        Me.CroppingTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.18518!))
        Me.CroppingTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.59259!))
        Me.CroppingTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 37.22223!))
        Me.CroppingTableLayoutPanel.Controls.Add(Me.Option1Label, 2, 0)
        Me.CroppingTableLayoutPanel.Controls.Add(Me.Label2, 1, 0)
        Me.CroppingTableLayoutPanel.Controls.Add(Me.CropComboBox, 0, 1)
        Me.CroppingTableLayoutPanel.Controls.Add(Me.Label1, 0, 0)
        Me.CroppingTableLayoutPanel.Controls.Add(Me.Label4, 0, 3)
        Me.CroppingTableLayoutPanel.Controls.Add(Me.Label5, 1, 3)
        Me.CroppingTableLayoutPanel.Controls.Add(Me.RateTextBox, 1, 4)
        Me.CroppingTableLayoutPanel.Controls.Add(Me.OrganicMaterialComboBox, 0, 4)
        Me.CroppingTableLayoutPanel.Controls.Add(Me.ProjectedYieldTextBox, 1, 1)
        Me.CroppingTableLayoutPanel.Controls.Add(Me.Option1ComboBox, 2, 1)
        Me.CroppingTableLayoutPanel.Controls.Add(Me.Option2ComboBox, 2, 4)
        Me.CroppingTableLayoutPanel.Controls.Add(Me.Option2Label, 2, 3)
        Me.CroppingTableLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CroppingTableLayoutPanel.Location = New System.Drawing.Point(0, 0)
        Me.CroppingTableLayoutPanel.Name = "CroppingTableLayoutPanel"
        Me.CroppingTableLayoutPanel.Padding = New System.Windows.Forms.Padding(6)
        Me.CroppingTableLayoutPanel.RowCount = 7
        Me.CroppingTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.CroppingTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.CroppingTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.CroppingTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.CroppingTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.CroppingTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.CroppingTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CroppingTableLayoutPanel.Size = New System.Drawing.Size(549, 134)
        Me.CroppingTableLayoutPanel.TabIndex = 0
        '
        'Option1Label
        '
        Me.Option1Label.AutoSize = True
        Me.Option1Label.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Option1Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Option1Label.Location = New System.Drawing.Point(345, 6)
        Me.Option1Label.Name = "Option1Label"
        Me.Option1Label.Size = New System.Drawing.Size(195, 15)
        Me.Option1Label.TabIndex = 3
        Me.Option1Label.Text = "Label3"
        Me.Option1Label.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(224, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(115, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Projected Yield t/ha"
        '
        'CropComboBox
        '
        Me.CropComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CropComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CropComboBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CropComboBox.FormattingEnabled = True
        Me.CropComboBox.Location = New System.Drawing.Point(9, 24)
        Me.CropComboBox.Name = "CropComboBox"
        Me.CropComboBox.Size = New System.Drawing.Size(209, 21)
        Me.CropComboBox.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(209, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Crop"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 61)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(209, 15)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Organic Input"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(224, 61)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(115, 15)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Rate t or m3/ha"
        '
        'RateTextBox
        '
        Me.RateTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RateTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RateTextBox.Location = New System.Drawing.Point(224, 79)
        Me.RateTextBox.Name = "RateTextBox"
        Me.RateTextBox.Size = New System.Drawing.Size(115, 20)
        Me.RateTextBox.TabIndex = 7
        '
        'OrganicMaterialComboBox
        '
        Me.OrganicMaterialComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OrganicMaterialComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.OrganicMaterialComboBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OrganicMaterialComboBox.FormattingEnabled = True
        Me.OrganicMaterialComboBox.Location = New System.Drawing.Point(9, 79)
        Me.OrganicMaterialComboBox.Name = "OrganicMaterialComboBox"
        Me.OrganicMaterialComboBox.Size = New System.Drawing.Size(209, 21)
        Me.OrganicMaterialComboBox.TabIndex = 8
        '
        'ProjectedYieldTextBox
        '
        Me.ProjectedYieldTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProjectedYieldTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProjectedYieldTextBox.Location = New System.Drawing.Point(224, 24)
        Me.ProjectedYieldTextBox.Name = "ProjectedYieldTextBox"
        Me.ProjectedYieldTextBox.Size = New System.Drawing.Size(115, 20)
        Me.ProjectedYieldTextBox.TabIndex = 9
        '
        'Option1ComboBox
        '
        Me.Option1ComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Option1ComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Option1ComboBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Option1ComboBox.FormattingEnabled = True
        Me.Option1ComboBox.Location = New System.Drawing.Point(345, 24)
        Me.Option1ComboBox.Name = "Option1ComboBox"
        Me.Option1ComboBox.Size = New System.Drawing.Size(195, 21)
        Me.Option1ComboBox.TabIndex = 10
        Me.Option1ComboBox.Visible = False
        '
        'Option2ComboBox
        '
        Me.Option2ComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Option2ComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Option2ComboBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Option2ComboBox.FormattingEnabled = True
        Me.Option2ComboBox.Location = New System.Drawing.Point(345, 79)
        Me.Option2ComboBox.Name = "Option2ComboBox"
        Me.Option2ComboBox.Size = New System.Drawing.Size(195, 21)
        Me.Option2ComboBox.TabIndex = 11
        Me.Option2ComboBox.Visible = False
        '
        'Option2Label
        '
        Me.Option2Label.AutoSize = True
        Me.Option2Label.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Option2Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Option2Label.Location = New System.Drawing.Point(345, 61)
        Me.Option2Label.Name = "Option2Label"
        Me.Option2Label.Size = New System.Drawing.Size(195, 15)
        Me.Option2Label.TabIndex = 12
        Me.Option2Label.Text = "Label6"
        Me.Option2Label.Visible = False
        '
        'PKCropView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.CroppingTableLayoutPanel)
        Me.Name = "PKCropView"
        Me.Size = New System.Drawing.Size(549, 134)
        Me.CroppingTableLayoutPanel.ResumeLayout(False)
        Me.CroppingTableLayoutPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CroppingTableLayoutPanel As TableLayoutPanel
    Friend WithEvents Option1Label As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents CropComboBox As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents RateTextBox As TextBox
    Friend WithEvents OrganicMaterialComboBox As ComboBox
    Friend WithEvents ProjectedYieldTextBox As TextBox
    Friend WithEvents Option1ComboBox As ComboBox
    Friend WithEvents Option2ComboBox As ComboBox
    Friend WithEvents Option2Label As Label
End Class
