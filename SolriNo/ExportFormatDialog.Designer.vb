<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExportFormatDialog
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.KMLButton = New System.Windows.Forms.Button()
        Me.ShapefileJohnDeereButton = New System.Windows.Forms.Button()
        Me.ShapefileButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.KMLButton)
        Me.GroupBox1.Controls.Add(Me.ShapefileJohnDeereButton)
        Me.GroupBox1.Controls.Add(Me.ShapefileButton)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(13, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(289, 272)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Choose export format"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Location = New System.Drawing.Point(12, 227)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(228, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "(Only Boundaries && Sample Plans are exported)"
        '
        'KMLButton
        '
        Me.KMLButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.KMLButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KMLButton.Image = My.Resources.Resources.export_32
        Me.KMLButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.KMLButton.Location = New System.Drawing.Point(15, 176)
        Me.KMLButton.Name = "KMLButton"
        Me.KMLButton.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.KMLButton.Size = New System.Drawing.Size(260, 48)
        Me.KMLButton.TabIndex = 3
        Me.KMLButton.Text = "KML"
        Me.KMLButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.KMLButton.UseVisualStyleBackColor = True
        '
        'ShapefileJohnDeereButton
        '
        Me.ShapefileJohnDeereButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ShapefileJohnDeereButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShapefileJohnDeereButton.Image = My.Resources.Resources.export_32
        Me.ShapefileJohnDeereButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ShapefileJohnDeereButton.Location = New System.Drawing.Point(15, 104)
        Me.ShapefileJohnDeereButton.Name = "ShapefileJohnDeereButton"
        Me.ShapefileJohnDeereButton.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.ShapefileJohnDeereButton.Size = New System.Drawing.Size(260, 48)
        Me.ShapefileJohnDeereButton.TabIndex = 2
        Me.ShapefileJohnDeereButton.Text = "John Deere Shapefile"
        Me.ShapefileJohnDeereButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ShapefileJohnDeereButton.UseVisualStyleBackColor = True
        '
        'ShapefileButton
        '
        Me.ShapefileButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ShapefileButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShapefileButton.Image = My.Resources.Resources.export_32
        Me.ShapefileButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ShapefileButton.Location = New System.Drawing.Point(15, 37)
        Me.ShapefileButton.Name = "ShapefileButton"
        Me.ShapefileButton.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.ShapefileButton.Size = New System.Drawing.Size(260, 48)
        Me.ShapefileButton.TabIndex = 1
        Me.ShapefileButton.Text = "Shapefile"
        Me.ShapefileButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ShapefileButton.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        Me.CancelButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CancelButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelButton.Location = New System.Drawing.Point(227, 291)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(75, 27)
        Me.CancelButton.TabIndex = 3
        Me.CancelButton.Text = "Cancel"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Gray
        Me.Label2.Location = New System.Drawing.Point(12, 155)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(215, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "(Only Boundaries && VRT Plans are exported)"
        '
        'ExportFormatDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(316, 327)
        Me.ControlBox = False
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "ExportFormatDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Export"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents KMLButton As System.Windows.Forms.Button
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents ShapefileJohnDeereButton As System.Windows.Forms.Button
    Friend WithEvents ShapefileButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
