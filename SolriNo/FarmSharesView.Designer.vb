<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FarmSharesView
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
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.FarmShareButton = New System.Windows.Forms.Button()
        Me.ShareLabel = New System.Windows.Forms.Label()
        Me.LayoutContent = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Controls.Add(Me.FarmShareButton)
        Me.Panel2.Controls.Add(Me.ShareLabel)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(614, 44)
        Me.Panel2.TabIndex = 21
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.share_option_2
        Me.PictureBox1.Location = New System.Drawing.Point(5, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(34, 34)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 27
        Me.PictureBox1.TabStop = False
        '
        'FarmShareButton
        '
        Me.FarmShareButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FarmShareButton.BackColor = System.Drawing.Color.White
        Me.FarmShareButton.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.FarmShareButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FarmShareButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.FarmShareButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FarmShareButton.ForeColor = System.Drawing.Color.Black
        Me.FarmShareButton.Location = New System.Drawing.Point(520, 10)
        Me.FarmShareButton.Name = "FarmShareButton"
        Me.FarmShareButton.Size = New System.Drawing.Size(80, 23)
        Me.FarmShareButton.TabIndex = 26
        Me.FarmShareButton.Text = "Add Share"
        Me.FarmShareButton.UseVisualStyleBackColor = False
        '
        'ShareLabel
        '
        Me.ShareLabel.AutoSize = True
        Me.ShareLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShareLabel.Location = New System.Drawing.Point(45, 10)
        Me.ShareLabel.Name = "ShareLabel"
        Me.ShareLabel.Size = New System.Drawing.Size(80, 25)
        Me.ShareLabel.TabIndex = 20
        Me.ShareLabel.Text = "Shares"
        '
        'LayoutContent
        '
        Me.LayoutContent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayoutContent.AutoScroll = True
        Me.LayoutContent.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.LayoutContent.Location = New System.Drawing.Point(6, 61)
        Me.LayoutContent.Name = "LayoutContent"
        Me.LayoutContent.Size = New System.Drawing.Size(608, 621)
        Me.LayoutContent.TabIndex = 22
        Me.LayoutContent.WrapContents = False
        '
        'FarmSharesView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutContent)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "FarmSharesView"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.Size = New System.Drawing.Size(620, 690)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents FarmShareButton As System.Windows.Forms.Button
    Friend WithEvents ShareLabel As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LayoutContent As System.Windows.Forms.FlowLayoutPanel

End Class
