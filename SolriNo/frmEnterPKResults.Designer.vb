<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterPKResults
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
        Me.txtField = New System.Windows.Forms.TextBox()
        Me.txtFarm = New System.Windows.Forms.TextBox()
        Me.txtCustomer = New System.Windows.Forms.TextBox()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnBuildMapsOnly = New System.Windows.Forms.Button()
        Me.gridResults = New System.Windows.Forms.DataGridView()
        Me.colSampleNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPResult = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colKResult = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMgValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colpHResult = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.drpSamplePlan = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnBuildMapsAndRecs = New System.Windows.Forms.Button()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.openFile = New System.Windows.Forms.OpenFileDialog()
        CType(Me.gridResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtField
        '
        Me.txtField.Location = New System.Drawing.Point(15, 107)
        Me.txtField.Name = "txtField"
        Me.txtField.Size = New System.Drawing.Size(318, 20)
        Me.txtField.TabIndex = 31
        '
        'txtFarm
        '
        Me.txtFarm.Location = New System.Drawing.Point(15, 68)
        Me.txtFarm.Name = "txtFarm"
        Me.txtFarm.Size = New System.Drawing.Size(318, 20)
        Me.txtFarm.TabIndex = 30
        '
        'txtCustomer
        '
        Me.txtCustomer.Location = New System.Drawing.Point(15, 27)
        Me.txtCustomer.Name = "txtCustomer"
        Me.txtCustomer.Size = New System.Drawing.Size(318, 20)
        Me.txtCustomer.TabIndex = 29
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(215, 152)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(56, 23)
        Me.btnNew.TabIndex = 28
        Me.btnNew.Text = "New"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(15, 547)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(318, 33)
        Me.btnCancel.TabIndex = 25
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnBuildMapsOnly
        '
        Me.btnBuildMapsOnly.Location = New System.Drawing.Point(15, 481)
        Me.btnBuildMapsOnly.Name = "btnBuildMapsOnly"
        Me.btnBuildMapsOnly.Size = New System.Drawing.Size(153, 49)
        Me.btnBuildMapsOnly.TabIndex = 24
        Me.btnBuildMapsOnly.Text = "Build Maps Only"
        Me.btnBuildMapsOnly.UseVisualStyleBackColor = True
        '
        'gridResults
        '
        Me.gridResults.AllowUserToAddRows = False
        Me.gridResults.AllowUserToDeleteRows = False
        Me.gridResults.AllowUserToResizeColumns = False
        Me.gridResults.AllowUserToResizeRows = False
        Me.gridResults.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.gridResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridResults.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSampleNumber, Me.colPResult, Me.colKResult, Me.colMgValue, Me.colpHResult})
        Me.gridResults.Location = New System.Drawing.Point(15, 192)
        Me.gridResults.MultiSelect = False
        Me.gridResults.Name = "gridResults"
        Me.gridResults.RowHeadersVisible = False
        Me.gridResults.Size = New System.Drawing.Size(318, 279)
        Me.gridResults.TabIndex = 23
        '
        'colSampleNumber
        '
        Me.colSampleNumber.HeaderText = "Sample No."
        Me.colSampleNumber.Name = "colSampleNumber"
        '
        'colPResult
        '
        Me.colPResult.HeaderText = "P"
        Me.colPResult.Name = "colPResult"
        '
        'colKResult
        '
        Me.colKResult.HeaderText = "K"
        Me.colKResult.Name = "colKResult"
        '
        'colMgValue
        '
        Me.colMgValue.HeaderText = "Mg"
        Me.colMgValue.Name = "colMgValue"
        '
        'colpHResult
        '
        Me.colpHResult.HeaderText = "pH"
        Me.colpHResult.Name = "colpHResult"
        '
        'drpSamplePlan
        '
        Me.drpSamplePlan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpSamplePlan.FormattingEnabled = True
        Me.drpSamplePlan.Location = New System.Drawing.Point(15, 154)
        Me.drpSamplePlan.Name = "drpSamplePlan"
        Me.drpSamplePlan.Size = New System.Drawing.Size(194, 21)
        Me.drpSamplePlan.TabIndex = 22
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 137)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 13)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Sample Plan"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 13)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Field"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Farm"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Customer"
        '
        'btnBuildMapsAndRecs
        '
        Me.btnBuildMapsAndRecs.Location = New System.Drawing.Point(174, 481)
        Me.btnBuildMapsAndRecs.Name = "btnBuildMapsAndRecs"
        Me.btnBuildMapsAndRecs.Size = New System.Drawing.Size(159, 49)
        Me.btnBuildMapsAndRecs.TabIndex = 32
        Me.btnBuildMapsAndRecs.Text = "Build Maps And Recommendations"
        Me.btnBuildMapsAndRecs.UseVisualStyleBackColor = True
        '
        'btnImport
        '
        Me.btnImport.Enabled = False
        Me.btnImport.Location = New System.Drawing.Point(277, 152)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(56, 23)
        Me.btnImport.TabIndex = 33
        Me.btnImport.Text = "Import"
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'openFile
        '
        Me.openFile.FileName = "OpenFileDialog1"
        '
        'frmEnterPKResults
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(351, 600)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.btnBuildMapsAndRecs)
        Me.Controls.Add(Me.txtField)
        Me.Controls.Add(Me.txtFarm)
        Me.Controls.Add(Me.txtCustomer)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnBuildMapsOnly)
        Me.Controls.Add(Me.gridResults)
        Me.Controls.Add(Me.drpSamplePlan)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEnterPKResults"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Enter Results"
        CType(Me.gridResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtField As TextBox
    Friend WithEvents txtFarm As TextBox
    Friend WithEvents txtCustomer As TextBox
    Friend WithEvents btnNew As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnBuildMapsOnly As Button
    Friend WithEvents gridResults As DataGridView
    Friend WithEvents drpSamplePlan As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents colSampleNumber As DataGridViewTextBoxColumn
    Friend WithEvents colPResult As DataGridViewTextBoxColumn
    Friend WithEvents colKResult As DataGridViewTextBoxColumn
    Friend WithEvents colMgValue As DataGridViewTextBoxColumn
    Friend WithEvents colpHResult As DataGridViewTextBoxColumn
    Friend WithEvents btnBuildMapsAndRecs As System.Windows.Forms.Button
    Friend WithEvents btnImport As System.Windows.Forms.Button

    Friend WithEvents openFile As System.Windows.Forms.OpenFileDialog
End Class
