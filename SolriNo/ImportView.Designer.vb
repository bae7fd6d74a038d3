<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImportView))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RPAButton = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ShapeFileButton = New System.Windows.Forms.PictureBox()
        Me.CSVFileButton = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.RPAButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ShapeFileButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CSVFileButton, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.RPAButton, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ShapeFileButton, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CSVFileButton, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 2, 1)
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
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(20, 156)
        Me.Label1.Margin = New System.Windows.Forms.Padding(20, 0, 20, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(243, 60)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Import field boundaries from the RPA"
        '
        'RPAButton
        '
        Me.RPAButton.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RPAButton.BackColor = System.Drawing.Color.White
        Me.RPAButton.Image = CType(resources.GetObject("RPAButton.Image"), System.Drawing.Image)
        Me.RPAButton.Location = New System.Drawing.Point(20, 20)
        Me.RPAButton.Margin = New System.Windows.Forms.Padding(20, 20, 20, 10)
        Me.RPAButton.Name = "RPAButton"
        Me.RPAButton.Size = New System.Drawing.Size(243, 126)
        Me.RPAButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.RPAButton.TabIndex = 2
        Me.RPAButton.TabStop = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(303, 156)
        Me.Label2.Margin = New System.Windows.Forms.Padding(20, 0, 20, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(243, 60)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Import Shape Files"
        '
        'ShapeFileButton
        '
        Me.ShapeFileButton.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShapeFileButton.BackColor = System.Drawing.Color.White
        Me.ShapeFileButton.Image = CType(resources.GetObject("ShapeFileButton.Image"), System.Drawing.Image)
        Me.ShapeFileButton.Location = New System.Drawing.Point(303, 20)
        Me.ShapeFileButton.Margin = New System.Windows.Forms.Padding(20, 20, 20, 10)
        Me.ShapeFileButton.Name = "ShapeFileButton"
        Me.ShapeFileButton.Size = New System.Drawing.Size(243, 126)
        Me.ShapeFileButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.ShapeFileButton.TabIndex = 4
        Me.ShapeFileButton.TabStop = False
        '
        'CSVFileButton
        '
        Me.CSVFileButton.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CSVFileButton.BackColor = System.Drawing.Color.White
        Me.CSVFileButton.Image = CType(resources.GetObject("CSVFileButton.Image"), System.Drawing.Image)
        Me.CSVFileButton.Location = New System.Drawing.Point(586, 20)
        Me.CSVFileButton.Margin = New System.Windows.Forms.Padding(20, 20, 20, 10)
        Me.CSVFileButton.Name = "CSVFileButton"
        Me.CSVFileButton.Size = New System.Drawing.Size(245, 126)
        Me.CSVFileButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.CSVFileButton.TabIndex = 6
        Me.CSVFileButton.TabStop = False
        '
        'Label3
        '
        Me.Label3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(586, 156)
        Me.Label3.Margin = New System.Windows.Forms.Padding(20, 0, 20, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(245, 60)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Import CSV Text Files"
        '
        'ImportView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ImportView"
        Me.Size = New System.Drawing.Size(851, 586)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.RPAButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ShapeFileButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CSVFileButton, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents RPAButton As PictureBox
    Friend WithEvents ShapeFileButton As PictureBox
    Friend WithEvents Label2 As Label
    Friend WithEvents CSVFileButton As PictureBox
    Friend WithEvents Label3 As Label
End Class
