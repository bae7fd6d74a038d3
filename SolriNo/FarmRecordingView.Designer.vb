<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FarmRecordingView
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
        Me.EditFarmButton = New System.Windows.Forms.Button()
        Me.AddFieldButton = New System.Windows.Forms.Button()
        Me.DuplicateFarmButton = New System.Windows.Forms.Button()
        Me.FieldsListView = New System.Windows.Forms.ListView()
        Me.SharesPanel = New System.Windows.Forms.Panel()
        Me.JobsLabel = New System.Windows.Forms.Label()
        Me.JobsListView = New System.Windows.Forms.ListView()
        Me.SharesPanel.SuspendLayout()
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
        'EditFarmButton
        '
        Me.EditFarmButton.Text = "Edit Farm"
        Me.EditFarmButton.Location = New System.Drawing.Point(12, 165)
        Me.EditFarmButton.Size = New System.Drawing.Size(130, 32)
        Me.EditFarmButton.UseVisualStyleBackColor = True
        Me.EditFarmButton.Name = "EditFarmButton"
        '
        'AddFieldButton
        '
        Me.AddFieldButton.Text = "Add Field"
        Me.AddFieldButton.Location = New System.Drawing.Point(152, 165)
        Me.AddFieldButton.Size = New System.Drawing.Size(130, 32)
        Me.AddFieldButton.UseVisualStyleBackColor = True
        Me.AddFieldButton.Name = "AddFieldButton"
        '
        'DuplicateFarmButton
        '
        Me.DuplicateFarmButton.Text = "Duplicate Farm"
        Me.DuplicateFarmButton.Location = New System.Drawing.Point(292, 165)
        Me.DuplicateFarmButton.Size = New System.Drawing.Size(130, 32)
        Me.DuplicateFarmButton.UseVisualStyleBackColor = True
        Me.DuplicateFarmButton.Name = "DuplicateFarmButton"
        '
        'FieldsListView
        '
        Me.FieldsListView.Location = New System.Drawing.Point(12, 210)
        Me.FieldsListView.Size = New System.Drawing.Size(560, 120)
        Me.FieldsListView.View = System.Windows.Forms.View.Details
        Me.FieldsListView.FullRowSelect = True
        Me.FieldsListView.Columns.Add("Field", 220)
        Me.FieldsListView.Columns.Add("Working area", 150)
        Me.FieldsListView.Columns.Add("Map reference", 150)
        Me.FieldsListView.Name = "FieldsListView"
        '
        'SharesPanel
        '
        Me.SharesPanel.Location = New System.Drawing.Point(12, 488)
        Me.SharesPanel.Size = New System.Drawing.Size(760, 110)
        Me.SharesPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SharesPanel.Name = "SharesPanel"
        '
        'JobsLabel
        '
        Me.JobsLabel.Location = New System.Drawing.Point(12, 338)
        Me.JobsLabel.Size = New System.Drawing.Size(560, 18)
        Me.JobsLabel.Name = "JobsLabel"
        '
        'JobsListView
        '
        Me.JobsListView.Location = New System.Drawing.Point(12, 358)
        Me.JobsListView.Size = New System.Drawing.Size(760, 120)
        Me.JobsListView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JobsListView.View = System.Windows.Forms.View.Details
        Me.JobsListView.FullRowSelect = True
        Me.JobsListView.Columns.Add("Field", 110)
        Me.JobsListView.Columns.Add("Job type", 100)
        Me.JobsListView.Columns.Add("Status", 70)
        Me.JobsListView.Columns.Add("Date", 80)
        Me.JobsListView.Columns.Add("Operator", 90)
        Me.JobsListView.Columns.Add("Product", 90)
        Me.JobsListView.Columns.Add("Rate", 70)
        Me.JobsListView.Columns.Add("Total", 70)
        Me.JobsListView.Columns.Add("Reason", 70)
        Me.JobsListView.Name = "JobsListView"
        '
        'FarmRecordingView
        '
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.DetailsLabel)
        Me.Controls.Add(Me.EditFarmButton)
        Me.Controls.Add(Me.AddFieldButton)
        Me.Controls.Add(Me.DuplicateFarmButton)
        Me.Controls.Add(Me.FieldsListView)
        Me.Controls.Add(Me.SharesPanel)
        Me.Controls.Add(Me.JobsLabel)
        Me.Controls.Add(Me.JobsListView)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Size = New System.Drawing.Size(800, 600)
        Me.Name = "FarmRecordingView"
        Me.SharesPanel.ResumeLayout(False)
        Me.SharesPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents DetailsLabel As System.Windows.Forms.Label
    Friend WithEvents EditFarmButton As System.Windows.Forms.Button
    Friend WithEvents AddFieldButton As System.Windows.Forms.Button
    Friend WithEvents DuplicateFarmButton As System.Windows.Forms.Button
    Friend WithEvents FieldsListView As System.Windows.Forms.ListView
    Friend WithEvents SharesPanel As System.Windows.Forms.Panel
    Friend WithEvents JobsLabel As System.Windows.Forms.Label
    Friend WithEvents JobsListView As System.Windows.Forms.ListView
End Class
