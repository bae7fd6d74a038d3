<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PKCroppingDialog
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
        Me.YearTabs = New System.Windows.Forms.TabControl()
        Me.Year1Page = New System.Windows.Forms.TabPage()
        Me.Year1CropView = New PKCropView()
        Me.Year2Page = New System.Windows.Forms.TabPage()
        Me.Year2CropView = New PKCropView()
        Me.Year3Page = New System.Windows.Forms.TabPage()
        Me.Year3CropView = New PKCropView()
        Me.Year4Page = New System.Windows.Forms.TabPage()
        Me.Year4CropView = New PKCropView()
        Me.PProductGroupBox = New System.Windows.Forms.GroupBox()
        Me.PProductCombo = New System.Windows.Forms.ComboBox()
        Me.KProductGroupBox = New System.Windows.Forms.GroupBox()
        Me.KProductCombo = New System.Windows.Forms.ComboBox()
        Me.MgProductGroupBox = New System.Windows.Forms.GroupBox()
        Me.MgProductCombo = New System.Windows.Forms.ComboBox()
        Me.LimeTemplateGroupBox = New System.Windows.Forms.GroupBox()
        Me.LimeTemplateCombo = New System.Windows.Forms.ComboBox()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.CancelDialogButton = New System.Windows.Forms.Button()
        Me.YearTabs.SuspendLayout()
        Me.Year1Page.SuspendLayout()
        Me.Year2Page.SuspendLayout()
        Me.Year3Page.SuspendLayout()
        Me.Year4Page.SuspendLayout()
        Me.PProductGroupBox.SuspendLayout()
        Me.KProductGroupBox.SuspendLayout()
        Me.MgProductGroupBox.SuspendLayout()
        Me.LimeTemplateGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'YearTabs
        '
        Me.YearTabs.Location = New System.Drawing.Point(12, 12)
        Me.YearTabs.Size = New System.Drawing.Size(760, 330)
        Me.YearTabs.Name = "YearTabs"
        '
        'Year1Page
        '
        Me.YearTabs.Controls.Add(Me.Year1Page)
        Me.Year1Page.Text = "Year 1"
        Me.Year1Page.UseVisualStyleBackColor = True
        Me.Year1Page.Name = "Year1Page"
        '
        'Year1CropView
        '
        Me.Year1Page.Controls.Add(Me.Year1CropView)
        Me.Year1CropView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Year1CropView.Name = "Year1CropView"
        '
        'Year2Page
        '
        Me.YearTabs.Controls.Add(Me.Year2Page)
        Me.Year2Page.Text = "Year 2"
        Me.Year2Page.UseVisualStyleBackColor = True
        Me.Year2Page.Name = "Year2Page"
        '
        'Year2CropView
        '
        Me.Year2Page.Controls.Add(Me.Year2CropView)
        Me.Year2CropView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Year2CropView.Name = "Year2CropView"
        '
        'Year3Page
        '
        Me.YearTabs.Controls.Add(Me.Year3Page)
        Me.Year3Page.Text = "Year 3"
        Me.Year3Page.UseVisualStyleBackColor = True
        Me.Year3Page.Name = "Year3Page"
        '
        'Year3CropView
        '
        Me.Year3Page.Controls.Add(Me.Year3CropView)
        Me.Year3CropView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Year3CropView.Name = "Year3CropView"
        '
        'Year4Page
        '
        Me.YearTabs.Controls.Add(Me.Year4Page)
        Me.Year4Page.Text = "Year 4"
        Me.Year4Page.UseVisualStyleBackColor = True
        Me.Year4Page.Name = "Year4Page"
        '
        'Year4CropView
        '
        Me.Year4Page.Controls.Add(Me.Year4CropView)
        Me.Year4CropView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Year4CropView.Name = "Year4CropView"
        '
        'PProductGroupBox
        '
        Me.PProductGroupBox.Text = "Phosphorus product"
        Me.PProductGroupBox.Location = New System.Drawing.Point(12, 350)
        Me.PProductGroupBox.Size = New System.Drawing.Size(370, 50)
        Me.PProductGroupBox.Name = "PProductGroupBox"
        '
        'PProductCombo
        '
        Me.PProductGroupBox.Controls.Add(Me.PProductCombo)
        Me.PProductCombo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PProductCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PProductCombo.Name = "PProductCombo"
        '
        'KProductGroupBox
        '
        Me.KProductGroupBox.Text = "Potassium product"
        Me.KProductGroupBox.Location = New System.Drawing.Point(12, 405)
        Me.KProductGroupBox.Size = New System.Drawing.Size(370, 50)
        Me.KProductGroupBox.Name = "KProductGroupBox"
        '
        'KProductCombo
        '
        Me.KProductGroupBox.Controls.Add(Me.KProductCombo)
        Me.KProductCombo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KProductCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KProductCombo.Name = "KProductCombo"
        '
        'MgProductGroupBox
        '
        Me.MgProductGroupBox.Text = "Magnesium product"
        Me.MgProductGroupBox.Location = New System.Drawing.Point(12, 460)
        Me.MgProductGroupBox.Size = New System.Drawing.Size(370, 50)
        Me.MgProductGroupBox.Name = "MgProductGroupBox"
        '
        'MgProductCombo
        '
        Me.MgProductGroupBox.Controls.Add(Me.MgProductCombo)
        Me.MgProductCombo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MgProductCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MgProductCombo.Name = "MgProductCombo"
        '
        'LimeTemplateGroupBox
        '
        Me.LimeTemplateGroupBox.Text = "VR lime template"
        Me.LimeTemplateGroupBox.Location = New System.Drawing.Point(12, 515)
        Me.LimeTemplateGroupBox.Size = New System.Drawing.Size(370, 50)
        Me.LimeTemplateGroupBox.Name = "LimeTemplateGroupBox"
        '
        'LimeTemplateCombo
        '
        Me.LimeTemplateGroupBox.Controls.Add(Me.LimeTemplateCombo)
        Me.LimeTemplateCombo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LimeTemplateCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LimeTemplateCombo.Name = "LimeTemplateCombo"
        '
        'OKButton
        '
        Me.OKButton.Text = "OK"
        Me.OKButton.Location = New System.Drawing.Point(546, 570)
        Me.OKButton.Size = New System.Drawing.Size(110, 32)
        Me.OKButton.UseVisualStyleBackColor = True
        Me.OKButton.Name = "OKButton"
        '
        'CancelDialogButton
        '
        Me.CancelDialogButton.Text = "Cancel"
        Me.CancelDialogButton.Location = New System.Drawing.Point(662, 570)
        Me.CancelDialogButton.Size = New System.Drawing.Size(110, 32)
        Me.CancelDialogButton.UseVisualStyleBackColor = True
        Me.CancelDialogButton.Name = "CancelDialogButton"
        '
        'PKCroppingDialog
        '
        Me.Controls.Add(Me.YearTabs)
        Me.Controls.Add(Me.PProductGroupBox)
        Me.Controls.Add(Me.KProductGroupBox)
        Me.Controls.Add(Me.MgProductGroupBox)
        Me.Controls.Add(Me.LimeTemplateGroupBox)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.CancelDialogButton)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(785, 615)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Crop Recommendations"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "PKCroppingDialog"
        Me.YearTabs.ResumeLayout(False)
        Me.Year1Page.ResumeLayout(False)
        Me.Year1Page.PerformLayout()
        Me.Year2Page.ResumeLayout(False)
        Me.Year2Page.PerformLayout()
        Me.Year3Page.ResumeLayout(False)
        Me.Year3Page.PerformLayout()
        Me.Year4Page.ResumeLayout(False)
        Me.Year4Page.PerformLayout()
        Me.PProductGroupBox.ResumeLayout(False)
        Me.PProductGroupBox.PerformLayout()
        Me.KProductGroupBox.ResumeLayout(False)
        Me.KProductGroupBox.PerformLayout()
        Me.MgProductGroupBox.ResumeLayout(False)
        Me.MgProductGroupBox.PerformLayout()
        Me.LimeTemplateGroupBox.ResumeLayout(False)
        Me.LimeTemplateGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents YearTabs As System.Windows.Forms.TabControl
    Friend WithEvents Year1Page As System.Windows.Forms.TabPage
    Friend WithEvents Year1CropView As PKCropView
    Friend WithEvents Year2Page As System.Windows.Forms.TabPage
    Friend WithEvents Year2CropView As PKCropView
    Friend WithEvents Year3Page As System.Windows.Forms.TabPage
    Friend WithEvents Year3CropView As PKCropView
    Friend WithEvents Year4Page As System.Windows.Forms.TabPage
    Friend WithEvents Year4CropView As PKCropView
    Friend WithEvents PProductGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents PProductCombo As System.Windows.Forms.ComboBox
    Friend WithEvents KProductGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents KProductCombo As System.Windows.Forms.ComboBox
    Friend WithEvents MgProductGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents MgProductCombo As System.Windows.Forms.ComboBox
    Friend WithEvents LimeTemplateGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents LimeTemplateCombo As System.Windows.Forms.ComboBox
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents CancelDialogButton As System.Windows.Forms.Button
End Class
