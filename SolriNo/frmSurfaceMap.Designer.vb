<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSurfaceMap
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSurfaceMap))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnBuildGrid = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblAltitude = New System.Windows.Forms.Label()
        Me.lblInBoundary = New System.Windows.Forms.Label()
        Me.lblCurrentPosY = New System.Windows.Forms.Label()
        Me.lblCurrentPosX = New System.Windows.Forms.Label()
        Me.lblThisCol = New System.Windows.Forms.Label()
        Me.lblThisRow = New System.Windows.Forms.Label()
        Me.lblNumCols = New System.Windows.Forms.Label()
        Me.lblNumRows = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnBuildMap = New System.Windows.Forms.Button()
        Me.drpColumns = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.drpJobs = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblIDWAltitude = New System.Windows.Forms.Label()
        Me.lblTL = New System.Windows.Forms.Label()
        Me.lblTR = New System.Windows.Forms.Label()
        Me.lblBL = New System.Windows.Forms.Label()
        Me.lblBR = New System.Windows.Forms.Label()
        Me.lblValue = New System.Windows.Forms.Label()
        Me.lblD2 = New System.Windows.Forms.Label()
        Me.lblD1 = New System.Windows.Forms.Label()
        Me.lblD4 = New System.Windows.Forms.Label()
        Me.lblD3 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Location = New System.Drawing.Point(237, 13)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(691, 812)
        Me.Panel1.TabIndex = 4
        '
        'btnBuildGrid
        '
        Me.btnBuildGrid.Location = New System.Drawing.Point(13, 13)
        Me.btnBuildGrid.Name = "btnBuildGrid"
        Me.btnBuildGrid.Size = New System.Drawing.Size(146, 38)
        Me.btnBuildGrid.TabIndex = 5
        Me.btnBuildGrid.Text = "Build Grid"
        Me.btnBuildGrid.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(12, 786)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(212, 39)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblIDWAltitude)
        Me.GroupBox1.Controls.Add(Me.lblAltitude)
        Me.GroupBox1.Controls.Add(Me.lblInBoundary)
        Me.GroupBox1.Controls.Add(Me.lblCurrentPosY)
        Me.GroupBox1.Controls.Add(Me.lblCurrentPosX)
        Me.GroupBox1.Controls.Add(Me.lblThisCol)
        Me.GroupBox1.Controls.Add(Me.lblThisRow)
        Me.GroupBox1.Controls.Add(Me.lblNumCols)
        Me.GroupBox1.Controls.Add(Me.lblNumRows)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 66)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 195)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Values"
        '
        'lblAltitude
        '
        Me.lblAltitude.AutoSize = True
        Me.lblAltitude.Location = New System.Drawing.Point(15, 141)
        Me.lblAltitude.Name = "lblAltitude"
        Me.lblAltitude.Size = New System.Drawing.Size(42, 13)
        Me.lblAltitude.TabIndex = 22
        Me.lblAltitude.Text = "Altitude"
        '
        'lblInBoundary
        '
        Me.lblInBoundary.AutoSize = True
        Me.lblInBoundary.Location = New System.Drawing.Point(15, 125)
        Me.lblInBoundary.Name = "lblInBoundary"
        Me.lblInBoundary.Size = New System.Drawing.Size(64, 13)
        Me.lblInBoundary.TabIndex = 21
        Me.lblInBoundary.Text = "In Boundary"
        '
        'lblCurrentPosY
        '
        Me.lblCurrentPosY.AutoSize = True
        Me.lblCurrentPosY.Location = New System.Drawing.Point(15, 109)
        Me.lblCurrentPosY.Name = "lblCurrentPosY"
        Me.lblCurrentPosY.Size = New System.Drawing.Size(45, 13)
        Me.lblCurrentPosY.TabIndex = 20
        Me.lblCurrentPosY.Text = "This Col"
        '
        'lblCurrentPosX
        '
        Me.lblCurrentPosX.AutoSize = True
        Me.lblCurrentPosX.Location = New System.Drawing.Point(15, 93)
        Me.lblCurrentPosX.Name = "lblCurrentPosX"
        Me.lblCurrentPosX.Size = New System.Drawing.Size(52, 13)
        Me.lblCurrentPosX.TabIndex = 19
        Me.lblCurrentPosX.Text = "This Row"
        '
        'lblThisCol
        '
        Me.lblThisCol.AutoSize = True
        Me.lblThisCol.Location = New System.Drawing.Point(15, 77)
        Me.lblThisCol.Name = "lblThisCol"
        Me.lblThisCol.Size = New System.Drawing.Size(45, 13)
        Me.lblThisCol.TabIndex = 18
        Me.lblThisCol.Text = "This Col"
        '
        'lblThisRow
        '
        Me.lblThisRow.AutoSize = True
        Me.lblThisRow.Location = New System.Drawing.Point(15, 61)
        Me.lblThisRow.Name = "lblThisRow"
        Me.lblThisRow.Size = New System.Drawing.Size(52, 13)
        Me.lblThisRow.TabIndex = 17
        Me.lblThisRow.Text = "This Row"
        '
        'lblNumCols
        '
        Me.lblNumCols.AutoSize = True
        Me.lblNumCols.Location = New System.Drawing.Point(15, 45)
        Me.lblNumCols.Name = "lblNumCols"
        Me.lblNumCols.Size = New System.Drawing.Size(55, 13)
        Me.lblNumCols.TabIndex = 16
        Me.lblNumCols.Text = "Num Cols:"
        '
        'lblNumRows
        '
        Me.lblNumRows.AutoSize = True
        Me.lblNumRows.Location = New System.Drawing.Point(15, 29)
        Me.lblNumRows.Name = "lblNumRows"
        Me.lblNumRows.Size = New System.Drawing.Size(62, 13)
        Me.lblNumRows.TabIndex = 15
        Me.lblNumRows.Text = "Num Rows:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnBuildMap)
        Me.GroupBox2.Controls.Add(Me.drpColumns)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.drpJobs)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 267)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(200, 184)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "GroupBox2"
        '
        'btnBuildMap
        '
        Me.btnBuildMap.Location = New System.Drawing.Point(17, 129)
        Me.btnBuildMap.Name = "btnBuildMap"
        Me.btnBuildMap.Size = New System.Drawing.Size(162, 23)
        Me.btnBuildMap.TabIndex = 8
        Me.btnBuildMap.Text = "Build Map"
        Me.btnBuildMap.UseVisualStyleBackColor = True
        '
        'drpColumns
        '
        Me.drpColumns.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpColumns.FormattingEnabled = True
        Me.drpColumns.Location = New System.Drawing.Point(17, 90)
        Me.drpColumns.Name = "drpColumns"
        Me.drpColumns.Size = New System.Drawing.Size(162, 21)
        Me.drpColumns.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Column"
        '
        'drpJobs
        '
        Me.drpJobs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpJobs.FormattingEnabled = True
        Me.drpJobs.Location = New System.Drawing.Point(17, 45)
        Me.drpJobs.Name = "drpJobs"
        Me.drpJobs.Size = New System.Drawing.Size(162, 21)
        Me.drpJobs.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Surface Map"
        '
        'lblIDWAltitude
        '
        Me.lblIDWAltitude.AutoSize = True
        Me.lblIDWAltitude.Location = New System.Drawing.Point(16, 156)
        Me.lblIDWAltitude.Name = "lblIDWAltitude"
        Me.lblIDWAltitude.Size = New System.Drawing.Size(67, 13)
        Me.lblIDWAltitude.TabIndex = 23
        Me.lblIDWAltitude.Text = "IDW Altitude"
        '
        'lblTL
        '
        Me.lblTL.AutoSize = True
        Me.lblTL.Location = New System.Drawing.Point(13, 471)
        Me.lblTL.Name = "lblTL"
        Me.lblTL.Size = New System.Drawing.Size(39, 13)
        Me.lblTL.TabIndex = 17
        Me.lblTL.Text = "Label3"
        '
        'lblTR
        '
        Me.lblTR.AutoSize = True
        Me.lblTR.Location = New System.Drawing.Point(153, 471)
        Me.lblTR.Name = "lblTR"
        Me.lblTR.Size = New System.Drawing.Size(39, 13)
        Me.lblTR.TabIndex = 18
        Me.lblTR.Text = "Label4"
        '
        'lblBL
        '
        Me.lblBL.AutoSize = True
        Me.lblBL.Location = New System.Drawing.Point(12, 532)
        Me.lblBL.Name = "lblBL"
        Me.lblBL.Size = New System.Drawing.Size(39, 13)
        Me.lblBL.TabIndex = 19
        Me.lblBL.Text = "Label5"
        '
        'lblBR
        '
        Me.lblBR.AutoSize = True
        Me.lblBR.Location = New System.Drawing.Point(156, 531)
        Me.lblBR.Name = "lblBR"
        Me.lblBR.Size = New System.Drawing.Size(39, 13)
        Me.lblBR.TabIndex = 20
        Me.lblBR.Text = "Label6"
        '
        'lblValue
        '
        Me.lblValue.AutoSize = True
        Me.lblValue.Location = New System.Drawing.Point(82, 501)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(39, 13)
        Me.lblValue.TabIndex = 21
        Me.lblValue.Text = "Label7"
        '
        'lblD2
        '
        Me.lblD2.AutoSize = True
        Me.lblD2.Location = New System.Drawing.Point(156, 615)
        Me.lblD2.Name = "lblD2"
        Me.lblD2.Size = New System.Drawing.Size(39, 13)
        Me.lblD2.TabIndex = 25
        Me.lblD2.Text = "Label6"
        '
        'lblD1
        '
        Me.lblD1.AutoSize = True
        Me.lblD1.Location = New System.Drawing.Point(12, 616)
        Me.lblD1.Name = "lblD1"
        Me.lblD1.Size = New System.Drawing.Size(39, 13)
        Me.lblD1.TabIndex = 24
        Me.lblD1.Text = "Label5"
        '
        'lblD4
        '
        Me.lblD4.AutoSize = True
        Me.lblD4.Location = New System.Drawing.Point(153, 564)
        Me.lblD4.Name = "lblD4"
        Me.lblD4.Size = New System.Drawing.Size(39, 13)
        Me.lblD4.TabIndex = 23
        Me.lblD4.Text = "Label4"
        '
        'lblD3
        '
        Me.lblD3.AutoSize = True
        Me.lblD3.Location = New System.Drawing.Point(13, 564)
        Me.lblD3.Name = "lblD3"
        Me.lblD3.Size = New System.Drawing.Size(39, 13)
        Me.lblD3.TabIndex = 22
        Me.lblD3.Text = "Label3"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 649)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(212, 23)
        Me.Button1.TabIndex = 26
        Me.Button1.Text = "Export"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(12, 678)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(212, 23)
        Me.Button2.TabIndex = 27
        Me.Button2.Text = "Save"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(12, 707)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(212, 23)
        Me.Button3.TabIndex = 28
        Me.Button3.Text = "Load"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'frmSurfaceMap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(940, 880)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lblD2)
        Me.Controls.Add(Me.lblD1)
        Me.Controls.Add(Me.lblD4)
        Me.Controls.Add(Me.lblD3)
        Me.Controls.Add(Me.lblValue)
        Me.Controls.Add(Me.lblBR)
        Me.Controls.Add(Me.lblBL)
        Me.Controls.Add(Me.lblTR)
        Me.Controls.Add(Me.lblTL)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnBuildGrid)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSurfaceMap"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Surface Map Builder"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnBuildGrid As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblAltitude As System.Windows.Forms.Label
    Friend WithEvents lblInBoundary As System.Windows.Forms.Label
    Friend WithEvents lblCurrentPosY As System.Windows.Forms.Label
    Friend WithEvents lblCurrentPosX As System.Windows.Forms.Label
    Friend WithEvents lblThisCol As System.Windows.Forms.Label
    Friend WithEvents lblThisRow As System.Windows.Forms.Label
    Friend WithEvents lblNumCols As System.Windows.Forms.Label
    Friend WithEvents lblNumRows As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnBuildMap As System.Windows.Forms.Button
    Friend WithEvents drpColumns As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents drpJobs As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblIDWAltitude As System.Windows.Forms.Label
    Friend WithEvents lblTL As System.Windows.Forms.Label
    Friend WithEvents lblTR As System.Windows.Forms.Label
    Friend WithEvents lblBL As System.Windows.Forms.Label
    Friend WithEvents lblBR As System.Windows.Forms.Label
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents lblD2 As System.Windows.Forms.Label
    Friend WithEvents lblD1 As System.Windows.Forms.Label
    Friend WithEvents lblD4 As System.Windows.Forms.Label
    Friend WithEvents lblD3 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
