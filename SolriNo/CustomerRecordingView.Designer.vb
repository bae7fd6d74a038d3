<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomerRecordingView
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
        Me.EditCustomerButton = New System.Windows.Forms.Button()
        Me.AddFarmButton = New System.Windows.Forms.Button()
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
        'EditCustomerButton
        '
        Me.EditCustomerButton.Text = "Edit Customer"
        Me.EditCustomerButton.Location = New System.Drawing.Point(12, 165)
        Me.EditCustomerButton.Size = New System.Drawing.Size(130, 32)
        Me.EditCustomerButton.UseVisualStyleBackColor = True
        Me.EditCustomerButton.Name = "EditCustomerButton"
        '
        'AddFarmButton
        '
        Me.AddFarmButton.Text = "Add Farm"
        Me.AddFarmButton.Location = New System.Drawing.Point(152, 165)
        Me.AddFarmButton.Size = New System.Drawing.Size(130, 32)
        Me.AddFarmButton.UseVisualStyleBackColor = True
        Me.AddFarmButton.Name = "AddFarmButton"
        '
        'CustomerRecordingView
        '
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.DetailsLabel)
        Me.Controls.Add(Me.EditCustomerButton)
        Me.Controls.Add(Me.AddFarmButton)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Size = New System.Drawing.Size(800, 600)
        Me.Name = "CustomerRecordingView"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents DetailsLabel As System.Windows.Forms.Label
    Friend WithEvents EditCustomerButton As System.Windows.Forms.Button
    Friend WithEvents AddFarmButton As System.Windows.Forms.Button
End Class
