<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDisplaySamplingSummaryRecords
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
        Me.grdSummaryRecords = New System.Windows.Forms.DataGridView
        Me.SampleDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FieldSize = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TotalLime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ProductName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.JobID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnDeleteRecord = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.grdSummaryRecords, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdSummaryRecords
        '
        Me.grdSummaryRecords.AllowUserToAddRows = false
        Me.grdSummaryRecords.AllowUserToDeleteRows = false
        Me.grdSummaryRecords.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSummaryRecords.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SampleDate, Me.FieldSize, Me.TotalLime, Me.ProductName, Me.JobID})
        Me.grdSummaryRecords.Location = New System.Drawing.Point(12, 30)
        Me.grdSummaryRecords.Name = "grdSummaryRecords"
        Me.grdSummaryRecords.ReadOnly = true
        Me.grdSummaryRecords.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSummaryRecords.Size = New System.Drawing.Size(493, 164)
        Me.grdSummaryRecords.TabIndex = 0
        '
        'SampleDate
        '
        Me.SampleDate.HeaderText = "Sample Date"
        Me.SampleDate.Name = "SampleDate"
        Me.SampleDate.ReadOnly = true
        Me.SampleDate.Width = 80
        '
        'FieldSize
        '
        Me.FieldSize.HeaderText = "Field Size"
        Me.FieldSize.Name = "FieldSize"
        Me.FieldSize.ReadOnly = true
        Me.FieldSize.Width = 80
        '
        'TotalLime
        '
        Me.TotalLime.HeaderText = "Total Lime"
        Me.TotalLime.Name = "TotalLime"
        Me.TotalLime.ReadOnly = true
        Me.TotalLime.Width = 80
        '
        'ProductName
        '
        Me.ProductName.HeaderText = "Product"
        Me.ProductName.Name = "ProductName"
        Me.ProductName.ReadOnly = true
        Me.ProductName.Width = 200
        '
        'JobID
        '
        Me.JobID.HeaderText = "GUID"
        Me.JobID.Name = "JobID"
        Me.JobID.ReadOnly = true
        Me.JobID.Visible = false
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Location = New System.Drawing.Point(12, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "pH Summary Records"
        '
        'btnDeleteRecord
        '
        Me.btnDeleteRecord.Location = New System.Drawing.Point(148, 212)
        Me.btnDeleteRecord.Name = "btnDeleteRecord"
        Me.btnDeleteRecord.Size = New System.Drawing.Size(107, 43)
        Me.btnDeleteRecord.TabIndex = 2
        Me.btnDeleteRecord.Text = "Delete Record"
        Me.btnDeleteRecord.UseVisualStyleBackColor = true
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(261, 212)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(107, 43)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = true
        '
        'frmDisplaySamplingSummaryRecords
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(517, 267)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDeleteRecord)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.grdSummaryRecords)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmDisplaySamplingSummaryRecords"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Display Summary Records"
        CType(Me.grdSummaryRecords, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents grdSummaryRecords As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnDeleteRecord As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents SampleDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FieldSize As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalLime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JobID As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
