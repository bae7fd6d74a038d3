<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditJob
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtWidth = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtEndDate = New System.Windows.Forms.TextBox()
        Me.label11 = New System.Windows.Forms.Label()
        Me.txtStartDate = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtArea = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtDistance = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.grdNotes = New System.Windows.Forms.DataGridView()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtFilename = New System.Windows.Forms.TextBox()
        Me.btnView = New System.Windows.Forms.Button()
        Me.comVehicleName = New System.Windows.Forms.ComboBox()
        Me.comOperatorName = New System.Windows.Forms.ComboBox()
        Me.comJobType = New System.Windows.Forms.ComboBox()
        Me.comImplement = New System.Windows.Forms.ComboBox()
        Me.btnFixFarmDetails = New System.Windows.Forms.Button()
        Me.txtLayerName = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.grpBoundary = New System.Windows.Forms.GroupBox()
        Me.lblFillTransparency = New System.Windows.Forms.Label()
        Me.trackTransparency = New System.Windows.Forms.TrackBar()
        Me.pnlFillColour = New System.Windows.Forms.Panel()
        Me.lblFillColour = New System.Windows.Forms.Label()
        Me.btnSetAsPrimaryBoundary = New System.Windows.Forms.Button()
        CType(Me.grdNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBoundary.SuspendLayout()
        CType(Me.trackTransparency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Operator Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 106)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Job Type"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 156)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Impletement"
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(98, 179)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(144, 20)
        Me.txtWidth.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 182)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Width (m)"
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(189, 327)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(75, 23)
        Me.btnUpdate.TabIndex = 8
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(270, 327)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Filename"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 54)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Vehicle Name"
        '
        'txtEndDate
        '
        Me.txtEndDate.Location = New System.Drawing.Point(98, 232)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.ReadOnly = True
        Me.txtEndDate.Size = New System.Drawing.Size(144, 20)
        Me.txtEndDate.TabIndex = 17
        '
        'label11
        '
        Me.label11.AutoSize = True
        Me.label11.Location = New System.Drawing.Point(13, 235)
        Me.label11.Name = "label11"
        Me.label11.Size = New System.Drawing.Size(52, 13)
        Me.label11.TabIndex = 16
        Me.label11.Text = "End Date"
        '
        'txtStartDate
        '
        Me.txtStartDate.Location = New System.Drawing.Point(98, 206)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.ReadOnly = True
        Me.txtStartDate.Size = New System.Drawing.Size(144, 20)
        Me.txtStartDate.TabIndex = 15
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(13, 209)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(55, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Start Date"
        '
        'txtArea
        '
        Me.txtArea.Location = New System.Drawing.Point(98, 284)
        Me.txtArea.Name = "txtArea"
        Me.txtArea.ReadOnly = True
        Me.txtArea.Size = New System.Drawing.Size(144, 20)
        Me.txtArea.TabIndex = 21
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(13, 287)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(70, 13)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "Job Area (ha)"
        '
        'txtDistance
        '
        Me.txtDistance.Location = New System.Drawing.Point(98, 258)
        Me.txtDistance.Name = "txtDistance"
        Me.txtDistance.ReadOnly = True
        Me.txtDistance.Size = New System.Drawing.Size(144, 20)
        Me.txtDistance.TabIndex = 19
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(13, 261)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(86, 13)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Job Distance (m)"
        '
        'grdNotes
        '
        Me.grdNotes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdNotes.Location = New System.Drawing.Point(270, 51)
        Me.grdNotes.Name = "grdNotes"
        Me.grdNotes.Size = New System.Drawing.Size(252, 123)
        Me.grdNotes.TabIndex = 22
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(267, 35)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(35, 13)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "Notes"
        '
        'txtFilename
        '
        Me.txtFilename.Location = New System.Drawing.Point(98, 6)
        Me.txtFilename.Name = "txtFilename"
        Me.txtFilename.ReadOnly = True
        Me.txtFilename.Size = New System.Drawing.Size(364, 20)
        Me.txtFilename.TabIndex = 24
        '
        'btnView
        '
        Me.btnView.Location = New System.Drawing.Point(468, 6)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(54, 20)
        Me.btnView.TabIndex = 25
        Me.btnView.Text = "View"
        Me.btnView.UseVisualStyleBackColor = True
        '
        'comVehicleName
        '
        Me.comVehicleName.FormattingEnabled = True
        Me.comVehicleName.Location = New System.Drawing.Point(98, 51)
        Me.comVehicleName.Margin = New System.Windows.Forms.Padding(2)
        Me.comVehicleName.Name = "comVehicleName"
        Me.comVehicleName.Size = New System.Drawing.Size(144, 21)
        Me.comVehicleName.TabIndex = 26
        '
        'comOperatorName
        '
        Me.comOperatorName.FormattingEnabled = True
        Me.comOperatorName.Location = New System.Drawing.Point(98, 77)
        Me.comOperatorName.Margin = New System.Windows.Forms.Padding(2)
        Me.comOperatorName.Name = "comOperatorName"
        Me.comOperatorName.Size = New System.Drawing.Size(144, 21)
        Me.comOperatorName.TabIndex = 27
        '
        'comJobType
        '
        Me.comJobType.FormattingEnabled = True
        Me.comJobType.Location = New System.Drawing.Point(98, 103)
        Me.comJobType.Margin = New System.Windows.Forms.Padding(2)
        Me.comJobType.Name = "comJobType"
        Me.comJobType.Size = New System.Drawing.Size(144, 21)
        Me.comJobType.TabIndex = 28
        '
        'comImplement
        '
        Me.comImplement.FormattingEnabled = True
        Me.comImplement.Location = New System.Drawing.Point(98, 153)
        Me.comImplement.Margin = New System.Windows.Forms.Padding(2)
        Me.comImplement.Name = "comImplement"
        Me.comImplement.Size = New System.Drawing.Size(144, 21)
        Me.comImplement.TabIndex = 29
        '
        'btnFixFarmDetails
        '
        Me.btnFixFarmDetails.Location = New System.Drawing.Point(412, 327)
        Me.btnFixFarmDetails.Name = "btnFixFarmDetails"
        Me.btnFixFarmDetails.Size = New System.Drawing.Size(110, 23)
        Me.btnFixFarmDetails.TabIndex = 30
        Me.btnFixFarmDetails.Text = "Fix Farm Details"
        Me.btnFixFarmDetails.UseVisualStyleBackColor = True
        '
        'txtLayerName
        '
        Me.txtLayerName.Location = New System.Drawing.Point(98, 128)
        Me.txtLayerName.Name = "txtLayerName"
        Me.txtLayerName.Size = New System.Drawing.Size(144, 20)
        Me.txtLayerName.TabIndex = 33
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(13, 132)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 13)
        Me.Label12.TabIndex = 32
        Me.Label12.Text = "Layer Name"
        '
        'ColorDialog1
        '
        '
        'grpBoundary
        '
        Me.grpBoundary.Controls.Add(Me.btnSetAsPrimaryBoundary)
        Me.grpBoundary.Controls.Add(Me.lblFillTransparency)
        Me.grpBoundary.Controls.Add(Me.trackTransparency)
        Me.grpBoundary.Controls.Add(Me.pnlFillColour)
        Me.grpBoundary.Controls.Add(Me.lblFillColour)
        Me.grpBoundary.Location = New System.Drawing.Point(270, 182)
        Me.grpBoundary.Name = "grpBoundary"
        Me.grpBoundary.Size = New System.Drawing.Size(252, 125)
        Me.grpBoundary.TabIndex = 39
        Me.grpBoundary.TabStop = False
        Me.grpBoundary.Text = "Field Boundary"
        '
        'lblFillTransparency
        '
        Me.lblFillTransparency.AutoSize = True
        Me.lblFillTransparency.Location = New System.Drawing.Point(19, 50)
        Me.lblFillTransparency.Name = "lblFillTransparency"
        Me.lblFillTransparency.Size = New System.Drawing.Size(72, 13)
        Me.lblFillTransparency.TabIndex = 42
        Me.lblFillTransparency.Text = "Transparency"
        '
        'trackTransparency
        '
        Me.trackTransparency.LargeChange = 10
        Me.trackTransparency.Location = New System.Drawing.Point(97, 50)
        Me.trackTransparency.Maximum = 255
        Me.trackTransparency.Name = "trackTransparency"
        Me.trackTransparency.Size = New System.Drawing.Size(104, 45)
        Me.trackTransparency.SmallChange = 10
        Me.trackTransparency.TabIndex = 41
        Me.trackTransparency.TickFrequency = 10
        '
        'pnlFillColour
        '
        Me.pnlFillColour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFillColour.Location = New System.Drawing.Point(105, 19)
        Me.pnlFillColour.Name = "pnlFillColour"
        Me.pnlFillColour.Size = New System.Drawing.Size(20, 20)
        Me.pnlFillColour.TabIndex = 40
        '
        'lblFillColour
        '
        Me.lblFillColour.AutoSize = True
        Me.lblFillColour.Location = New System.Drawing.Point(19, 23)
        Me.lblFillColour.Name = "lblFillColour"
        Me.lblFillColour.Size = New System.Drawing.Size(52, 13)
        Me.lblFillColour.TabIndex = 39
        Me.lblFillColour.Text = "Fill Colour"
        '
        'btnSetAsPrimaryBoundary
        '
        Me.btnSetAsPrimaryBoundary.Location = New System.Drawing.Point(12, 88)
        Me.btnSetAsPrimaryBoundary.Name = "btnSetAsPrimaryBoundary"
        Me.btnSetAsPrimaryBoundary.Size = New System.Drawing.Size(213, 23)
        Me.btnSetAsPrimaryBoundary.TabIndex = 43
        Me.btnSetAsPrimaryBoundary.Text = "Set as Primary Boundary"
        Me.btnSetAsPrimaryBoundary.UseVisualStyleBackColor = True
        '
        'frmEditJob
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(534, 363)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpBoundary)
        Me.Controls.Add(Me.txtLayerName)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.btnFixFarmDetails)
        Me.Controls.Add(Me.comImplement)
        Me.Controls.Add(Me.comJobType)
        Me.Controls.Add(Me.comOperatorName)
        Me.Controls.Add(Me.comVehicleName)
        Me.Controls.Add(Me.btnView)
        Me.Controls.Add(Me.txtFilename)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.grdNotes)
        Me.Controls.Add(Me.txtArea)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtDistance)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtEndDate)
        Me.Controls.Add(Me.label11)
        Me.Controls.Add(Me.txtStartDate)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.txtWidth)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmEditJob"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit Job Details"
        CType(Me.grdNotes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBoundary.ResumeLayout(False)
        Me.grpBoundary.PerformLayout()
        CType(Me.trackTransparency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txtWidth As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents btnUpdate As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents txtEndDate As TextBox
    Friend WithEvents label11 As Label
    Friend WithEvents txtStartDate As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txtArea As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtDistance As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents grdNotes As DataGridView
    Friend WithEvents Label10 As Label
    Friend WithEvents txtFilename As TextBox
    Friend WithEvents btnView As Button
    Friend WithEvents comVehicleName As ComboBox
    Friend WithEvents comOperatorName As ComboBox
    Friend WithEvents comJobType As ComboBox
    Friend WithEvents comImplement As ComboBox
    Friend WithEvents btnFixFarmDetails As Button
    Friend WithEvents txtLayerName As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents ColorDialog1 As ColorDialog
    Friend WithEvents grpBoundary As GroupBox
    Friend WithEvents btnSetAsPrimaryBoundary As Button
    Friend WithEvents lblFillTransparency As Label
    Friend WithEvents trackTransparency As TrackBar
    Friend WithEvents pnlFillColour As Panel
    Friend WithEvents lblFillColour As Label
End Class
