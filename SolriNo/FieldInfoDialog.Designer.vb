<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FieldInfoDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.InputLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SoilTextureCombo = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SoilTypeCombo = New System.Windows.Forms.ComboBox()
        Me.AreaInput = New System.Windows.Forms.TextBox()
        Me.ReferenceInput = New System.Windows.Forms.TextBox()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SearchButton = New System.Windows.Forms.Button()
        Me.AreaCombo = New System.Windows.Forms.ComboBox()
        Me.InputLayoutPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'InputLayoutPanel
        '
        Me.InputLayoutPanel.ColumnCount = 2
        Me.InputLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 113.0!))
        Me.InputLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 338.0!))
        Me.InputLayoutPanel.Controls.Add(Me.Label3, 0, 2)
        Me.InputLayoutPanel.Controls.Add(Me.Label4, 0, 4)
        Me.InputLayoutPanel.Controls.Add(Me.Label5, 0, 6)
        Me.InputLayoutPanel.Controls.Add(Me.SoilTextureCombo, 1, 6)
        Me.InputLayoutPanel.Controls.Add(Me.Label2, 0, 0)
        Me.InputLayoutPanel.Controls.Add(Me.SoilTypeCombo, 1, 4)
        Me.InputLayoutPanel.Controls.Add(Me.AreaInput, 1, 2)
        Me.InputLayoutPanel.Controls.Add(Me.ReferenceInput, 1, 0)
        Me.InputLayoutPanel.Location = New System.Drawing.Point(12, 41)
        Me.InputLayoutPanel.Name = "InputLayoutPanel"
        Me.InputLayoutPanel.RowCount = 8
        Me.InputLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.InputLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 21.0!))
        Me.InputLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.InputLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.InputLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.InputLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 19.0!))
        Me.InputLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.InputLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 71.0!))
        Me.InputLayoutPanel.Size = New System.Drawing.Size(391, 191)
        Me.InputLayoutPanel.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(21, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Field Area"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(23, 100)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Soil Type"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(17, 147)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Soil Texture"
        '
        'SoilTextureCombo
        '
        Me.SoilTextureCombo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.SoilTextureCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SoilTextureCombo.FormattingEnabled = True
        Me.SoilTextureCombo.Location = New System.Drawing.Point(116, 144)
        Me.SoilTextureCombo.Name = "SoilTextureCombo"
        Me.SoilTextureCombo.Size = New System.Drawing.Size(265, 21)
        Me.SoilTextureCombo.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Field Reference"
        '
        'SoilTypeCombo
        '
        Me.SoilTypeCombo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.SoilTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SoilTypeCombo.FormattingEnabled = True
        Me.SoilTypeCombo.Location = New System.Drawing.Point(116, 97)
        Me.SoilTypeCombo.Name = "SoilTypeCombo"
        Me.SoilTypeCombo.Size = New System.Drawing.Size(265, 21)
        Me.SoilTypeCombo.TabIndex = 6
        '
        'AreaInput
        '
        Me.AreaInput.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.AreaInput.Location = New System.Drawing.Point(116, 52)
        Me.AreaInput.Name = "AreaInput"
        Me.AreaInput.Size = New System.Drawing.Size(265, 20)
        Me.AreaInput.TabIndex = 7
        '
        'ReferenceInput
        '
        Me.ReferenceInput.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ReferenceInput.Location = New System.Drawing.Point(116, 4)
        Me.ReferenceInput.Name = "ReferenceInput"
        Me.ReferenceInput.ReadOnly = True
        Me.ReferenceInput.Size = New System.Drawing.Size(265, 20)
        Me.ReferenceInput.TabIndex = 1
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(307, 248)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 38)
        Me.SaveButton.TabIndex = 3
        Me.SaveButton.Text = "Save"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(388, 248)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 38)
        Me.CloseButton.TabIndex = 4
        Me.CloseButton.Text = "Cancel"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(180, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Field Information"
        '
        'SearchButton
        '
        Me.SearchButton.Location = New System.Drawing.Point(403, 43)
        Me.SearchButton.Name = "SearchButton"
        Me.SearchButton.Size = New System.Drawing.Size(69, 23)
        Me.SearchButton.TabIndex = 5
        Me.SearchButton.Text = "Search"
        Me.SearchButton.UseVisualStyleBackColor = True
        '
        'AreaCombo
        '
        Me.AreaCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AreaCombo.FormattingEnabled = True
        Me.AreaCombo.Location = New System.Drawing.Point(403, 94)
        Me.AreaCombo.Name = "AreaCombo"
        Me.AreaCombo.Size = New System.Drawing.Size(69, 21)
        Me.AreaCombo.TabIndex = 6
        '
        'FieldInfoDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 311)
        Me.Controls.Add(Me.AreaCombo)
        Me.Controls.Add(Me.SearchButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.InputLayoutPanel)
        Me.Controls.Add(Me.Label1)
        Me.MaximumSize = New System.Drawing.Size(500, 350)
        Me.MinimumSize = New System.Drawing.Size(500, 350)
        Me.Name = "FieldInfoDialog"
        Me.InputLayoutPanel.ResumeLayout(False)
        Me.InputLayoutPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents InputLayoutPanel As TableLayoutPanel
    Friend WithEvents ReferenceInput As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents SoilTextureCombo As ComboBox
    Friend WithEvents SoilTypeCombo As ComboBox
    Friend WithEvents AreaInput As TextBox
    Friend WithEvents SaveButton As Button
    Friend WithEvents CloseButton As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents SearchButton As Button
    Friend WithEvents AreaCombo As ComboBox
End Class
