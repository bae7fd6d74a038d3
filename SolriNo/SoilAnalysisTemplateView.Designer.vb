<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SoilAnalysisTemplateView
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
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PaginationPanel = New System.Windows.Forms.Panel()
        Me.CardLayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.AddTemplateButton = New System.Windows.Forms.Button()
        Me.ClearButton = New System.Windows.Forms.Button()
        Me.TemplateSearchBox = New System.Windows.Forms.TextBox()
        Me.TemplateSearchButton = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1312, 750)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.PaginationPanel)
        Me.Panel3.Controls.Add(Me.CardLayoutPanel)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 43)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1306, 704)
        Me.Panel3.TabIndex = 37
        '
        'PaginationPanel
        '
        Me.PaginationPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PaginationPanel.Location = New System.Drawing.Point(0, 677)
        Me.PaginationPanel.Name = "PaginationPanel"
        Me.PaginationPanel.Size = New System.Drawing.Size(1306, 27)
        Me.PaginationPanel.TabIndex = 31
        '
        'CardLayoutPanel
        '
        Me.CardLayoutPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CardLayoutPanel.AutoScroll = True
        Me.CardLayoutPanel.Location = New System.Drawing.Point(2, 3)
        Me.CardLayoutPanel.Name = "CardLayoutPanel"
        Me.CardLayoutPanel.Size = New System.Drawing.Size(1304, 673)
        Me.CardLayoutPanel.TabIndex = 29
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.AddTemplateButton)
        Me.Panel2.Controls.Add(Me.ClearButton)
        Me.Panel2.Controls.Add(Me.TemplateSearchBox)
        Me.Panel2.Controls.Add(Me.TemplateSearchButton)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1306, 34)
        Me.Panel2.TabIndex = 36
        '
        'AddTemplateButton
        '
        Me.AddTemplateButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddTemplateButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(41, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.AddTemplateButton.FlatAppearance.BorderSize = 0
        Me.AddTemplateButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.AddTemplateButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AddTemplateButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddTemplateButton.ForeColor = System.Drawing.Color.White
        Me.AddTemplateButton.Location = New System.Drawing.Point(1139, 5)
        Me.AddTemplateButton.Name = "AddTemplateButton"
        Me.AddTemplateButton.Size = New System.Drawing.Size(158, 25)
        Me.AddTemplateButton.TabIndex = 35
        Me.AddTemplateButton.Text = "+ Add Soil Analysis Template"
        Me.AddTemplateButton.UseVisualStyleBackColor = False
        '
        'ClearButton
        '
        Me.ClearButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClearButton.BackColor = System.Drawing.Color.White
        Me.ClearButton.FlatAppearance.BorderSize = 0
        Me.ClearButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ClearButton.Image = Global.SolriNo.My.Resources.Resources.cross
        Me.ClearButton.Location = New System.Drawing.Point(173, 6)
        Me.ClearButton.Name = "ClearButton"
        Me.ClearButton.Size = New System.Drawing.Size(24, 22)
        Me.ClearButton.TabIndex = 3
        Me.ClearButton.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ClearButton.UseVisualStyleBackColor = False
        '
        'TemplateSearchBox
        '
        Me.TemplateSearchBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TemplateSearchBox.Location = New System.Drawing.Point(12, 5)
        Me.TemplateSearchBox.Name = "TemplateSearchBox"
        Me.TemplateSearchBox.Size = New System.Drawing.Size(187, 26)
        Me.TemplateSearchBox.TabIndex = 2
        '
        'TemplateSearchButton
        '
        Me.TemplateSearchButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TemplateSearchButton.Location = New System.Drawing.Point(203, 5)
        Me.TemplateSearchButton.Name = "TemplateSearchButton"
        Me.TemplateSearchButton.Size = New System.Drawing.Size(75, 26)
        Me.TemplateSearchButton.TabIndex = 0
        Me.TemplateSearchButton.Text = "Search"
        Me.TemplateSearchButton.UseVisualStyleBackColor = True
        '
        'SoilAnalysisTemplateView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "SoilAnalysisTemplateView"
        Me.Size = New System.Drawing.Size(1312, 750)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents PaginationPanel As Panel
    Friend WithEvents CardLayoutPanel As FlowLayoutPanel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents AddTemplateButton As Button
    Friend WithEvents ClearButton As Button
    Friend WithEvents TemplateSearchBox As TextBox
    Friend WithEvents TemplateSearchButton As Button
End Class
