<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HarvestJobFormPartial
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
        mainLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        CropGroupBox = New System.Windows.Forms.GroupBox()
        CropInput = New System.Windows.Forms.TextBox()
        YieldGroupBox = New System.Windows.Forms.GroupBox()
        YieldInput = New System.Windows.Forms.TextBox()
        TotalAmountGroupBox = New System.Windows.Forms.GroupBox()
        TotalAmountInput = New System.Windows.Forms.TextBox()
        mainLayoutPanel.SuspendLayout()
        CropGroupBox.SuspendLayout()
        YieldGroupBox.SuspendLayout()
        TotalAmountGroupBox.SuspendLayout()
        SuspendLayout()
        ' 
        ' mainLayoutPanel
        ' 
        mainLayoutPanel.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        mainLayoutPanel.ColumnCount = 3
        mainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334F))
        mainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F))
        mainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F))
        mainLayoutPanel.Controls.Add(CropGroupBox, 0, 0)
        mainLayoutPanel.Controls.Add(YieldGroupBox, 1, 0)
        mainLayoutPanel.Controls.Add(TotalAmountGroupBox, 2, 0)
        mainLayoutPanel.Location = New System.Drawing.Point(0, 0)
        mainLayoutPanel.Name = "mainLayoutPanel"
        mainLayoutPanel.RowCount = 2
        mainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60F))
        mainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F))
        mainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F))
        mainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F))
        mainLayoutPanel.Size = New System.Drawing.Size(1480, 87)
        mainLayoutPanel.TabIndex = 2
        ' 
        ' CropGroupBox
        ' 
        CropGroupBox.Controls.Add(CropInput)
        CropGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        CropGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        CropGroupBox.Location = New System.Drawing.Point(3, 3)
        CropGroupBox.Name = "CropGroupBox"
        CropGroupBox.Size = New System.Drawing.Size(487, 54)
        CropGroupBox.TabIndex = 0
        CropGroupBox.TabStop = False
        CropGroupBox.Text = "Crop"
        ' 
        ' CropInput
        ' 
        CropInput.Dock = System.Windows.Forms.DockStyle.Fill
        CropInput.Enabled = False
        CropInput.Location = New System.Drawing.Point(3, 22)
        CropInput.Name = "CropInput"
        CropInput.Size = New System.Drawing.Size(481, 26)
        CropInput.TabIndex = 1
        ' 
        ' YieldGroupBox
        ' 
        YieldGroupBox.Controls.Add(YieldInput)
        YieldGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        YieldGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        YieldGroupBox.Location = New System.Drawing.Point(496, 3)
        YieldGroupBox.Name = "YieldGroupBox"
        YieldGroupBox.Size = New System.Drawing.Size(487, 54)
        YieldGroupBox.TabIndex = 1
        YieldGroupBox.TabStop = False
        YieldGroupBox.Text = "Yield (T/HA)*"
        ' 
        ' YieldInput
        ' 
        YieldInput.Dock = System.Windows.Forms.DockStyle.Fill
        YieldInput.Location = New System.Drawing.Point(3, 22)
        YieldInput.Name = "YieldInput"
        YieldInput.Size = New System.Drawing.Size(481, 26)
        YieldInput.TabIndex = 0
        ' 
        ' TotalAmountGroupBox
        ' 
        TotalAmountGroupBox.Controls.Add(TotalAmountInput)
        TotalAmountGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        TotalAmountGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        TotalAmountGroupBox.Location = New System.Drawing.Point(989, 3)
        TotalAmountGroupBox.Name = "TotalAmountGroupBox"
        TotalAmountGroupBox.Size = New System.Drawing.Size(488, 54)
        TotalAmountGroupBox.TabIndex = 2
        TotalAmountGroupBox.TabStop = False
        TotalAmountGroupBox.Text = "Total Amount of Crop*"
        ' 
        ' TotalAmountInput
        ' 
        TotalAmountInput.Dock = System.Windows.Forms.DockStyle.Fill
        TotalAmountInput.Location = New System.Drawing.Point(3, 22)
        TotalAmountInput.Name = "TotalAmountInput"
        TotalAmountInput.Size = New System.Drawing.Size(482, 26)
        TotalAmountInput.TabIndex = 0
        ' 
        ' AddHarvestJob
        ' 
        AutoScaleDimensions = New System.Drawing.SizeF(6F, 13F)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        BackColor = System.Drawing.Color.AliceBlue
        Controls.Add(mainLayoutPanel)
        Name = "AddHarvestJob"
        Size = New System.Drawing.Size(1480, 87)
        mainLayoutPanel.ResumeLayout(False)
        CropGroupBox.ResumeLayout(False)
        CropGroupBox.PerformLayout()
        YieldGroupBox.ResumeLayout(False)
        YieldGroupBox.PerformLayout()
        TotalAmountGroupBox.ResumeLayout(False)
        TotalAmountGroupBox.PerformLayout()
        ResumeLayout(False)
    End Sub

    Friend WithEvents mainLayoutPanel As TableLayoutPanel
    Friend WithEvents CropGroupBox As GroupBox
    Friend WithEvents CropInput As TextBox
    Friend WithEvents YieldGroupBox As GroupBox
    Friend WithEvents YieldInput As TextBox
    Friend WithEvents TotalAmountGroupBox As GroupBox
    Friend WithEvents TotalAmountInput As TextBox
End Class
