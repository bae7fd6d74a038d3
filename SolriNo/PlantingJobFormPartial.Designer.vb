<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PlantingJobFormPartial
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
        Me.mainLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.SeedRefGroupBox = New System.Windows.Forms.GroupBox()
        Me.SeedRefInput = New System.Windows.Forms.TextBox()
        Me.SeedVarietyGroupBox = New System.Windows.Forms.GroupBox()
        Me.SeedVarietyInput = New System.Windows.Forms.TextBox()
        Me.TargetRateGroupBox = New System.Windows.Forms.GroupBox()
        Me.TargetRateInput = New System.Windows.Forms.TextBox()
        Me.TotalAmountGroupBox = New System.Windows.Forms.GroupBox()
        Me.TotalAmountInput = New System.Windows.Forms.TextBox()
        Me.mainLayoutPanel.SuspendLayout()
        Me.SeedRefGroupBox.SuspendLayout()
        Me.SeedVarietyGroupBox.SuspendLayout()
        Me.TargetRateGroupBox.SuspendLayout()
        Me.TotalAmountGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'mainLayoutPanel
        '
        Me.mainLayoutPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mainLayoutPanel.ColumnCount = 3
        Me.mainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.mainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.mainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.mainLayoutPanel.Controls.Add(Me.SeedRefGroupBox, 0, 0)
        Me.mainLayoutPanel.Controls.Add(Me.SeedVarietyGroupBox, 1, 0)
        Me.mainLayoutPanel.Controls.Add(Me.TargetRateGroupBox, 2, 0)
        Me.mainLayoutPanel.Controls.Add(Me.TotalAmountGroupBox, 0, 2)
        Me.mainLayoutPanel.Location = New System.Drawing.Point(3, 3)
        Me.mainLayoutPanel.Name = "mainLayoutPanel"
        Me.mainLayoutPanel.RowCount = 4
        Me.mainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.mainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.mainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.mainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.mainLayoutPanel.Size = New System.Drawing.Size(1291, 161)
        Me.mainLayoutPanel.TabIndex = 1
        '
        'SeedRefGroupBox
        '
        Me.SeedRefGroupBox.Controls.Add(Me.SeedRefInput)
        Me.SeedRefGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SeedRefGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SeedRefGroupBox.Location = New System.Drawing.Point(3, 3)
        Me.SeedRefGroupBox.Name = "SeedRefGroupBox"
        Me.SeedRefGroupBox.Size = New System.Drawing.Size(424, 54)
        Me.SeedRefGroupBox.TabIndex = 0
        Me.SeedRefGroupBox.TabStop = False
        Me.SeedRefGroupBox.Text = "Seed Reference"
        '
        'SeedRefInput
        '
        Me.SeedRefInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SeedRefInput.Location = New System.Drawing.Point(3, 22)
        Me.SeedRefInput.Name = "SeedRefInput"
        Me.SeedRefInput.Size = New System.Drawing.Size(418, 26)
        Me.SeedRefInput.TabIndex = 1
        '
        'SeedVarietyGroupBox
        '
        Me.SeedVarietyGroupBox.Controls.Add(Me.SeedVarietyInput)
        Me.SeedVarietyGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SeedVarietyGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SeedVarietyGroupBox.Location = New System.Drawing.Point(433, 3)
        Me.SeedVarietyGroupBox.Name = "SeedVarietyGroupBox"
        Me.SeedVarietyGroupBox.Size = New System.Drawing.Size(424, 54)
        Me.SeedVarietyGroupBox.TabIndex = 1
        Me.SeedVarietyGroupBox.TabStop = False
        Me.SeedVarietyGroupBox.Text = "Seed Variety"
        '
        'SeedVarietyInput
        '
        Me.SeedVarietyInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SeedVarietyInput.Location = New System.Drawing.Point(3, 22)
        Me.SeedVarietyInput.Name = "SeedVarietyInput"
        Me.SeedVarietyInput.Size = New System.Drawing.Size(418, 26)
        Me.SeedVarietyInput.TabIndex = 0
        '
        'TargetRateGroupBox
        '
        Me.TargetRateGroupBox.Controls.Add(Me.TargetRateInput)
        Me.TargetRateGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TargetRateGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TargetRateGroupBox.Location = New System.Drawing.Point(863, 3)
        Me.TargetRateGroupBox.Name = "TargetRateGroupBox"
        Me.TargetRateGroupBox.Size = New System.Drawing.Size(425, 54)
        Me.TargetRateGroupBox.TabIndex = 2
        Me.TargetRateGroupBox.TabStop = False
        Me.TargetRateGroupBox.Text = "Target Rate*"
        '
        'TargetRateInput
        '
        Me.TargetRateInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TargetRateInput.Location = New System.Drawing.Point(3, 22)
        Me.TargetRateInput.Name = "TargetRateInput"
        Me.TargetRateInput.Size = New System.Drawing.Size(419, 26)
        Me.TargetRateInput.TabIndex = 0
        '
        'TotalAmountGroupBox
        '
        Me.TotalAmountGroupBox.Controls.Add(Me.TotalAmountInput)
        Me.TotalAmountGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TotalAmountGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalAmountGroupBox.Location = New System.Drawing.Point(3, 83)
        Me.TotalAmountGroupBox.Name = "TotalAmountGroupBox"
        Me.TotalAmountGroupBox.Size = New System.Drawing.Size(424, 54)
        Me.TotalAmountGroupBox.TabIndex = 3
        Me.TotalAmountGroupBox.TabStop = False
        Me.TotalAmountGroupBox.Text = "Total Amount of Product*"
        '
        'TotalAmountInput
        '
        Me.TotalAmountInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TotalAmountInput.Location = New System.Drawing.Point(3, 22)
        Me.TotalAmountInput.Name = "TotalAmountInput"
        Me.TotalAmountInput.Size = New System.Drawing.Size(418, 26)
        Me.TotalAmountInput.TabIndex = 0
        '
        'AddPlantingJob
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.Controls.Add(Me.mainLayoutPanel)
        Me.Name = "AddPlantingJob"
        Me.Size = New System.Drawing.Size(1297, 166)
        Me.mainLayoutPanel.ResumeLayout(False)
        Me.SeedRefGroupBox.ResumeLayout(False)
        Me.SeedRefGroupBox.PerformLayout()
        Me.SeedVarietyGroupBox.ResumeLayout(False)
        Me.SeedVarietyGroupBox.PerformLayout()
        Me.TargetRateGroupBox.ResumeLayout(False)
        Me.TargetRateGroupBox.PerformLayout()
        Me.TotalAmountGroupBox.ResumeLayout(False)
        Me.TotalAmountGroupBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents mainLayoutPanel As TableLayoutPanel
    Friend WithEvents SeedRefGroupBox As GroupBox
    Friend WithEvents SeedRefInput As TextBox
    Friend WithEvents SeedVarietyGroupBox As GroupBox
    Friend WithEvents SeedVarietyInput As TextBox
    Friend WithEvents TargetRateGroupBox As GroupBox
    Friend WithEvents TargetRateInput As TextBox
    Friend WithEvents TotalAmountGroupBox As GroupBox
    Friend WithEvents TotalAmountInput As TextBox
End Class
