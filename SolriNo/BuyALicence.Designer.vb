<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BuyALicence
    Inherits System.Windows.Forms.UserControl

    'UserControl1 overrides dispose to clean up the component list.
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
        Me.LicenceBlurbText = New System.Windows.Forms.Label()
        Me.LicenceBlurbTitleLabel = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SuspendLayout
        '
        'LicenceBlurbText
        '
        Me.LicenceBlurbText.AutoSize = true
        Me.LicenceBlurbText.Font = New System.Drawing.Font("Microsoft Sans Serif", 15!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LicenceBlurbText.Location = New System.Drawing.Point(23, 157)
        Me.LicenceBlurbText.Name = "LicenceBlurbText"
        Me.LicenceBlurbText.Size = New System.Drawing.Size(156, 25)
        Me.LicenceBlurbText.TabIndex = 10
        Me.LicenceBlurbText.Text = "Contact us here:"
        '
        'LicenceBlurbTitleLabel
        '
        Me.LicenceBlurbTitleLabel.AutoSize = true
        Me.LicenceBlurbTitleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 20!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LicenceBlurbTitleLabel.Location = New System.Drawing.Point(22, 114)
        Me.LicenceBlurbTitleLabel.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.LicenceBlurbTitleLabel.Name = "LicenceBlurbTitleLabel"
        Me.LicenceBlurbTitleLabel.Size = New System.Drawing.Size(450, 31)
        Me.LicenceBlurbTitleLabel.TabIndex = 9
        Me.LicenceBlurbTitleLabel.Text = "Please purchase a recording license"
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label1.Location = New System.Drawing.Point(23, 192)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(177, 25)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Tel: 01632 960000"
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label2.Location = New System.Drawing.Point(23, 217)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(297, 25)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Email: support@helpdesk.example"
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = My.Resources.Resources.Untitled
        Me.Panel1.Location = New System.Drawing.Point(0, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(386, 108)
        Me.Panel1.TabIndex = 13
        '
        'BuyALicence
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.LicenceBlurbTitleLabel)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LicenceBlurbText)
        Me.Name = "BuyALicence"
        Me.Size = New System.Drawing.Size(1172, 764)
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub

    Friend WithEvents LicenceBlurbText As Label
    Friend WithEvents LicenceBlurbTitleLabel As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel1 As Panel
End Class
