<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OperationTypesView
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
        Me.CardLayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.TopPanel = New System.Windows.Forms.Panel()
        Me.AddOperationButton = New System.Windows.Forms.Button()
        Me.SearchBox = New System.Windows.Forms.TextBox()
        Me.SearchButton = New System.Windows.Forms.Button()
        Me.CardLayoutPanel.SuspendLayout()
        Me.TopPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'CardLayoutPanel
        '
        Me.CardLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CardLayoutPanel.AutoScroll = True
        Me.CardLayoutPanel.Size = New System.Drawing.Size(800, 552)
        Me.CardLayoutPanel.Name = "CardLayoutPanel"
        '
        'TopPanel
        '
        Me.TopPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopPanel.Size = New System.Drawing.Size(800, 48)
        Me.TopPanel.Name = "TopPanel"
        '
        'AddOperationButton
        '
        Me.TopPanel.Controls.Add(Me.AddOperationButton)
        Me.AddOperationButton.Text = "Add Operation"
        Me.AddOperationButton.Location = New System.Drawing.Point(12, 8)
        Me.AddOperationButton.Size = New System.Drawing.Size(130, 32)
        Me.AddOperationButton.UseVisualStyleBackColor = True
        Me.AddOperationButton.Name = "AddOperationButton"
        '
        'SearchBox
        '
        Me.TopPanel.Controls.Add(Me.SearchBox)
        Me.SearchBox.Location = New System.Drawing.Point(160, 14)
        Me.SearchBox.Size = New System.Drawing.Size(200, 20)
        Me.SearchBox.Name = "SearchBox"
        '
        'SearchButton
        '
        Me.TopPanel.Controls.Add(Me.SearchButton)
        Me.SearchButton.Text = "Search"
        Me.SearchButton.Location = New System.Drawing.Point(370, 8)
        Me.SearchButton.Size = New System.Drawing.Size(110, 32)
        Me.SearchButton.UseVisualStyleBackColor = True
        Me.SearchButton.Name = "SearchButton"
        '
        'OperationTypesView
        '
        Me.Controls.Add(Me.CardLayoutPanel)
        Me.Controls.Add(Me.TopPanel)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Size = New System.Drawing.Size(800, 600)
        Me.Name = "OperationTypesView"
        Me.CardLayoutPanel.ResumeLayout(False)
        Me.CardLayoutPanel.PerformLayout()
        Me.TopPanel.ResumeLayout(False)
        Me.TopPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CardLayoutPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TopPanel As System.Windows.Forms.Panel
    Friend WithEvents AddOperationButton As System.Windows.Forms.Button
    Friend WithEvents SearchBox As System.Windows.Forms.TextBox
    Friend WithEvents SearchButton As System.Windows.Forms.Button
End Class
