<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FieldRecordingView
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
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.DetailsLabel = New System.Windows.Forms.Label()
        Me.EditFieldButton = New System.Windows.Forms.Button()
        Me.DrawBoundaryButton = New System.Windows.Forms.Button()
        Me.FieldInfoButton = New System.Windows.Forms.Button()
        Me.MoveFieldButton = New System.Windows.Forms.Button()
        Me.AddCroppingButton = New System.Windows.Forms.Button()
        Me.CroppingLabel = New System.Windows.Forms.Label()
        Me.CroppingGrid = New System.Windows.Forms.DataGridView()
        Me.JobRecordsLabel = New System.Windows.Forms.Label()
        Me.JobRecordsGrid = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        '
        'TitleLabel
        '
        Me.TitleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold)
        Me.TitleLabel.Location = New System.Drawing.Point(12, 10)
        Me.TitleLabel.Size = New System.Drawing.Size(700, 30)
        Me.TitleLabel.Name = "TitleLabel"
        '
        'DetailsLabel
        '
        Me.DetailsLabel.Location = New System.Drawing.Point(12, 48)
        Me.DetailsLabel.Size = New System.Drawing.Size(500, 110)
        Me.DetailsLabel.Name = "DetailsLabel"
        '
        'EditFieldButton
        '
        Me.EditFieldButton.Text = "Edit Field"
        Me.EditFieldButton.Location = New System.Drawing.Point(12, 165)
        Me.EditFieldButton.Size = New System.Drawing.Size(130, 32)
        Me.EditFieldButton.UseVisualStyleBackColor = True
        Me.EditFieldButton.Name = "EditFieldButton"
        '
        'DrawBoundaryButton
        '
        Me.DrawBoundaryButton.Text = "Draw Boundary"
        Me.DrawBoundaryButton.Location = New System.Drawing.Point(152, 165)
        Me.DrawBoundaryButton.Size = New System.Drawing.Size(130, 32)
        Me.DrawBoundaryButton.UseVisualStyleBackColor = True
        Me.DrawBoundaryButton.Name = "DrawBoundaryButton"
        '
        'FieldInfoButton
        '
        Me.FieldInfoButton.Text = "Field Info"
        Me.FieldInfoButton.Location = New System.Drawing.Point(292, 165)
        Me.FieldInfoButton.Size = New System.Drawing.Size(130, 32)
        Me.FieldInfoButton.UseVisualStyleBackColor = True
        Me.FieldInfoButton.Name = "FieldInfoButton"
        '
        'MoveFieldButton
        '
        Me.MoveFieldButton.Text = "Move Field"
        Me.MoveFieldButton.Location = New System.Drawing.Point(432, 165)
        Me.MoveFieldButton.Size = New System.Drawing.Size(130, 32)
        Me.MoveFieldButton.UseVisualStyleBackColor = True
        Me.MoveFieldButton.Name = "MoveFieldButton"
        '
        'AddCroppingButton
        '
        Me.AddCroppingButton.Text = "Add Cropping"
        Me.AddCroppingButton.Location = New System.Drawing.Point(572, 165)
        Me.AddCroppingButton.Size = New System.Drawing.Size(130, 32)
        Me.AddCroppingButton.UseVisualStyleBackColor = True
        Me.AddCroppingButton.Name = "AddCroppingButton"
        '
        'CroppingLabel
        '
        Me.CroppingLabel.Location = New System.Drawing.Point(12, 210)
        Me.CroppingLabel.Size = New System.Drawing.Size(560, 18)
        Me.CroppingLabel.Name = "CroppingLabel"
        '
        'CroppingGrid
        '
        Me.CroppingGrid.Location = New System.Drawing.Point(12, 232)
        Me.CroppingGrid.Size = New System.Drawing.Size(700, 150)
        Me.CroppingGrid.AllowUserToAddRows = False
        Me.CroppingGrid.AllowUserToDeleteRows = False
        Me.CroppingGrid.ReadOnly = True
        Me.CroppingGrid.RowHeadersVisible = False
        Me.CroppingGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.CroppingGrid.Columns.Add("CropColumn", "Crop")
        Me.CroppingGrid.Columns.Add("AreaColumn", "Area (ha)")
        Me.CroppingGrid.Columns.Add("PlannedColumn", "Planned")
        Me.CroppingGrid.Columns.Add("ActualColumn", "Actual")
        Me.CroppingGrid.Columns.Add(New System.Windows.Forms.DataGridViewLinkColumn() With {.Name = "JobColumn", .HeaderText = "Jobs"})
        Me.CroppingGrid.Name = "CroppingGrid"
        '
        'JobRecordsLabel
        '
        Me.JobRecordsLabel.Text = "Job records"
        Me.JobRecordsLabel.Location = New System.Drawing.Point(12, 392)
        Me.JobRecordsLabel.Size = New System.Drawing.Size(560, 18)
        Me.JobRecordsLabel.Name = "JobRecordsLabel"
        '
        'JobRecordsGrid
        '
        Me.JobRecordsGrid.Location = New System.Drawing.Point(12, 414)
        Me.JobRecordsGrid.Size = New System.Drawing.Size(700, 170)
        Me.JobRecordsGrid.AllowUserToAddRows = False
        Me.JobRecordsGrid.AllowUserToDeleteRows = False
        Me.JobRecordsGrid.ReadOnly = True
        Me.JobRecordsGrid.RowHeadersVisible = False
        Me.JobRecordsGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.JobRecordsGrid.Columns.Add("JobCropColumn", "Crop")
        Me.JobRecordsGrid.Columns.Add("JobTypeColumn", "Job type")
        Me.JobRecordsGrid.Columns.Add("StatusColumn", "Status")
        Me.JobRecordsGrid.Columns.Add("DateColumn", "Date")
        Me.JobRecordsGrid.Columns.Add("OperatorColumn", "Operator")
        Me.JobRecordsGrid.Columns.Add(New System.Windows.Forms.DataGridViewLinkColumn() With {.Name = "EditJobColumn", .HeaderText = ""})
        Me.JobRecordsGrid.Name = "JobRecordsGrid"
        '
        'FieldRecordingView
        '
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.DetailsLabel)
        Me.Controls.Add(Me.EditFieldButton)
        Me.Controls.Add(Me.DrawBoundaryButton)
        Me.Controls.Add(Me.FieldInfoButton)
        Me.Controls.Add(Me.MoveFieldButton)
        Me.Controls.Add(Me.AddCroppingButton)
        Me.Controls.Add(Me.CroppingLabel)
        Me.Controls.Add(Me.CroppingGrid)
        Me.Controls.Add(Me.JobRecordsLabel)
        Me.Controls.Add(Me.JobRecordsGrid)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Size = New System.Drawing.Size(800, 600)
        Me.Name = "FieldRecordingView"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents DetailsLabel As System.Windows.Forms.Label
    Friend WithEvents EditFieldButton As System.Windows.Forms.Button
    Friend WithEvents DrawBoundaryButton As System.Windows.Forms.Button
    Friend WithEvents FieldInfoButton As System.Windows.Forms.Button
    Friend WithEvents MoveFieldButton As System.Windows.Forms.Button
    Friend WithEvents AddCroppingButton As System.Windows.Forms.Button
    Friend WithEvents CroppingLabel As System.Windows.Forms.Label
    Friend WithEvents CroppingGrid As System.Windows.Forms.DataGridView
    Friend WithEvents JobRecordsLabel As System.Windows.Forms.Label
    Friend WithEvents JobRecordsGrid As System.Windows.Forms.DataGridView
End Class
