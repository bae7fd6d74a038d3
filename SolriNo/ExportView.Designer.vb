<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ExportView
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExportView))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ShapeFileButton = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ISOXMLButton = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.FenviliaButton = New System.Windows.Forms.PictureBox()
        Me.FenviliaLabel = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.ShapeFileButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ISOXMLButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FenviliaButton, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.Controls.Add(Me.ShapeFileButton, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ISOXMLButton, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.FenviliaButton, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FenviliaLabel, 2, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 38.46154!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 38.46154!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 23.07692!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(851, 586)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'ShapeFileButton
        '
        Me.ShapeFileButton.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShapeFileButton.BackColor = System.Drawing.Color.White
        Me.ShapeFileButton.Image = CType(resources.GetObject("ShapeFileButton.Image"), System.Drawing.Image)
        Me.ShapeFileButton.Location = New System.Drawing.Point(20, 20)
        Me.ShapeFileButton.Margin = New System.Windows.Forms.Padding(20, 20, 20, 10)
        Me.ShapeFileButton.Name = "ShapeFileButton"
        Me.ShapeFileButton.Size = New System.Drawing.Size(243, 126)
        Me.ShapeFileButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.ShapeFileButton.TabIndex = 3
        Me.ShapeFileButton.TabStop = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(20, 156)
        Me.Label2.Margin = New System.Windows.Forms.Padding(20, 0, 20, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(243, 60)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Export boundaries, zone maps, sample plans and VRT plans to shape files"
        '
        'ISOXMLButton
        '
        Me.ISOXMLButton.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ISOXMLButton.BackColor = System.Drawing.Color.White
        Me.ISOXMLButton.Image = CType(resources.GetObject("ISOXMLButton.Image"), System.Drawing.Image)
        Me.ISOXMLButton.Location = New System.Drawing.Point(303, 20)
        Me.ISOXMLButton.Margin = New System.Windows.Forms.Padding(20, 20, 20, 10)
        Me.ISOXMLButton.Name = "ISOXMLButton"
        Me.ISOXMLButton.Size = New System.Drawing.Size(243, 126)
        Me.ISOXMLButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.ISOXMLButton.TabIndex = 5
        Me.ISOXMLButton.TabStop = False
        '
        'Label3
        '
        Me.Label3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(303, 156)
        Me.Label3.Margin = New System.Windows.Forms.Padding(20, 0, 20, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(243, 60)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Export VRT plans to ISO XML"
        '
        'FenviliaButton
        '
        Me.FenviliaButton.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FenviliaButton.BackColor = System.Drawing.Color.White
        Me.FenviliaButton.Image = CType(resources.GetObject("FenviliaButton.Image"), System.Drawing.Image)
        Me.FenviliaButton.Location = New System.Drawing.Point(586, 20)
        Me.FenviliaButton.Margin = New System.Windows.Forms.Padding(20, 20, 20, 10)
        Me.FenviliaButton.Name = "FenviliaButton"
        Me.FenviliaButton.Size = New System.Drawing.Size(245, 126)
        Me.FenviliaButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.FenviliaButton.TabIndex = 2
        Me.FenviliaButton.TabStop = False
        Me.FenviliaButton.Visible = False
        '
        'FenviliaLabel
        '
        Me.FenviliaLabel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FenviliaLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FenviliaLabel.Location = New System.Drawing.Point(586, 156)
        Me.FenviliaLabel.Margin = New System.Windows.Forms.Padding(20, 0, 20, 0)
        Me.FenviliaLabel.Name = "FenviliaLabel"
        Me.FenviliaLabel.Size = New System.Drawing.Size(245, 60)
        Me.FenviliaLabel.TabIndex = 1
        Me.FenviliaLabel.Text = "Export data to Fenvilia Digital"
        Me.FenviliaLabel.Visible = False
        '
        'ExportView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ExportView"
        Me.Size = New System.Drawing.Size(851, 586)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.ShapeFileButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ISOXMLButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FenviliaButton, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents FenviliaLabel As Label
    Friend WithEvents FenviliaButton As PictureBox
    Friend WithEvents ShapeFileButton As PictureBox
    Friend WithEvents Label2 As Label
    Friend WithEvents ISOXMLButton As PictureBox
    Friend WithEvents Label3 As Label
End Class
