<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditProduct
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
        Me.txtProductName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTargetpH = New System.Windows.Forms.TextBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpPointOneMethod = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAmountPer1T = New System.Windows.Forms.TextBox()
        Me.radMethodPerPointOne = New System.Windows.Forms.RadioButton()
        Me.radManualMethod = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.grpManual = New System.Windows.Forms.GroupBox()
        Me.CustomColoursCheckBox = New System.Windows.Forms.CheckBox()
        Me.chkShowRange = New System.Windows.Forms.CheckBox()
        Me.btnUpdateGrid = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNumberOfValues = New System.Windows.Forms.TextBox()
        Me.grdColorScheme = New System.Windows.Forms.DataGridView()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtHighestRate = New System.Windows.Forms.TextBox()
        Me.ColorDialog = New System.Windows.Forms.ColorDialog()
        Me.grpPointOneMethod.SuspendLayout()
        Me.grpManual.SuspendLayout()
        CType(Me.grdColorScheme, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtProductName
        '
        Me.txtProductName.Location = New System.Drawing.Point(145, 9)
        Me.txtProductName.Name = "txtProductName"
        Me.txtProductName.Size = New System.Drawing.Size(175, 20)
        Me.txtProductName.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Product Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(21, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Target pH"
        '
        'txtTargetpH
        '
        Me.txtTargetpH.Location = New System.Drawing.Point(145, 42)
        Me.txtTargetpH.Name = "txtTargetpH"
        Me.txtTargetpH.Size = New System.Drawing.Size(175, 20)
        Me.txtTargetpH.TabIndex = 2
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(91, 607)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnAdd.TabIndex = 6
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(185, 607)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'grpPointOneMethod
        '
        Me.grpPointOneMethod.Controls.Add(Me.Label3)
        Me.grpPointOneMethod.Controls.Add(Me.txtAmountPer1T)
        Me.grpPointOneMethod.Location = New System.Drawing.Point(24, 174)
        Me.grpPointOneMethod.Name = "grpPointOneMethod"
        Me.grpPointOneMethod.Size = New System.Drawing.Size(305, 71)
        Me.grpPointOneMethod.TabIndex = 8
        Me.grpPointOneMethod.TabStop = False
        Me.grpPointOneMethod.Text = "Per .1 Method"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(106, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Amount kg Per .1 pH"
        '
        'txtAmountPer1T
        '
        Me.txtAmountPer1T.Location = New System.Drawing.Point(121, 32)
        Me.txtAmountPer1T.Name = "txtAmountPer1T"
        Me.txtAmountPer1T.Size = New System.Drawing.Size(124, 20)
        Me.txtAmountPer1T.TabIndex = 6
        '
        'radMethodPerPointOne
        '
        Me.radMethodPerPointOne.AutoSize = True
        Me.radMethodPerPointOne.Checked = True
        Me.radMethodPerPointOne.Location = New System.Drawing.Point(145, 118)
        Me.radMethodPerPointOne.Name = "radMethodPerPointOne"
        Me.radMethodPerPointOne.Size = New System.Drawing.Size(92, 17)
        Me.radMethodPerPointOne.TabIndex = 9
        Me.radMethodPerPointOne.TabStop = True
        Me.radMethodPerPointOne.Text = "Per .1 Method"
        Me.radMethodPerPointOne.UseVisualStyleBackColor = True
        '
        'radManualMethod
        '
        Me.radManualMethod.AutoSize = True
        Me.radManualMethod.Location = New System.Drawing.Point(145, 142)
        Me.radManualMethod.Name = "radManualMethod"
        Me.radManualMethod.Size = New System.Drawing.Size(99, 17)
        Me.radManualMethod.TabIndex = 10
        Me.radManualMethod.Text = "Manual Method"
        Me.radManualMethod.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 118)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(94, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Application Range"
        '
        'grpManual
        '
        Me.grpManual.Controls.Add(Me.CustomColoursCheckBox)
        Me.grpManual.Controls.Add(Me.chkShowRange)
        Me.grpManual.Controls.Add(Me.btnUpdateGrid)
        Me.grpManual.Controls.Add(Me.Label5)
        Me.grpManual.Controls.Add(Me.txtNumberOfValues)
        Me.grpManual.Controls.Add(Me.grdColorScheme)
        Me.grpManual.Enabled = False
        Me.grpManual.Location = New System.Drawing.Point(24, 251)
        Me.grpManual.Name = "grpManual"
        Me.grpManual.Size = New System.Drawing.Size(305, 341)
        Me.grpManual.TabIndex = 9
        Me.grpManual.TabStop = False
        Me.grpManual.Text = "Manual Method"
        '
        'CustomColoursCheckBox
        '
        Me.CustomColoursCheckBox.AutoSize = True
        Me.CustomColoursCheckBox.Location = New System.Drawing.Point(189, 54)
        Me.CustomColoursCheckBox.Name = "CustomColoursCheckBox"
        Me.CustomColoursCheckBox.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CustomColoursCheckBox.Size = New System.Drawing.Size(99, 17)
        Me.CustomColoursCheckBox.TabIndex = 12
        Me.CustomColoursCheckBox.Text = "Custom Colours"
        Me.CustomColoursCheckBox.UseVisualStyleBackColor = True
        '
        'chkShowRange
        '
        Me.chkShowRange.AutoSize = True
        Me.chkShowRange.Location = New System.Drawing.Point(9, 54)
        Me.chkShowRange.Name = "chkShowRange"
        Me.chkShowRange.Size = New System.Drawing.Size(107, 17)
        Me.chkShowRange.TabIndex = 11
        Me.chkShowRange.Text = "Show Full Range"
        Me.chkShowRange.UseVisualStyleBackColor = True
        '
        'btnUpdateGrid
        '
        Me.btnUpdateGrid.Location = New System.Drawing.Point(226, 25)
        Me.btnUpdateGrid.Name = "btnUpdateGrid"
        Me.btnUpdateGrid.Size = New System.Drawing.Size(70, 19)
        Me.btnUpdateGrid.TabIndex = 10
        Me.btnUpdateGrid.Text = "Update"
        Me.btnUpdateGrid.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Number of values"
        '
        'txtNumberOfValues
        '
        Me.txtNumberOfValues.Location = New System.Drawing.Point(126, 24)
        Me.txtNumberOfValues.Name = "txtNumberOfValues"
        Me.txtNumberOfValues.Size = New System.Drawing.Size(87, 20)
        Me.txtNumberOfValues.TabIndex = 8
        '
        'grdColorScheme
        '
        Me.grdColorScheme.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdColorScheme.Location = New System.Drawing.Point(7, 77)
        Me.grdColorScheme.Name = "grdColorScheme"
        Me.grdColorScheme.Size = New System.Drawing.Size(289, 258)
        Me.grdColorScheme.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 75)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 26)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Highest Rate " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Before Extra Map"
        '
        'txtHighestRate
        '
        Me.txtHighestRate.Location = New System.Drawing.Point(145, 73)
        Me.txtHighestRate.Name = "txtHighestRate"
        Me.txtHighestRate.Size = New System.Drawing.Size(175, 20)
        Me.txtHighestRate.TabIndex = 12
        '
        'frmEditProduct
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(350, 644)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtHighestRate)
        Me.Controls.Add(Me.grpManual)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.radManualMethod)
        Me.Controls.Add(Me.radMethodPerPointOne)
        Me.Controls.Add(Me.grpPointOneMethod)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtTargetpH)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtProductName)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEditProduct"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit Product"
        Me.grpPointOneMethod.ResumeLayout(False)
        Me.grpPointOneMethod.PerformLayout()
        Me.grpManual.ResumeLayout(False)
        Me.grpManual.PerformLayout()
        CType(Me.grdColorScheme, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtProductName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTargetpH As System.Windows.Forms.TextBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents grpPointOneMethod As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAmountPer1T As System.Windows.Forms.TextBox
    Friend WithEvents radMethodPerPointOne As System.Windows.Forms.RadioButton
    Friend WithEvents radManualMethod As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents grpManual As System.Windows.Forms.GroupBox
    Friend WithEvents grdColorScheme As System.Windows.Forms.DataGridView
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNumberOfValues As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtHighestRate As System.Windows.Forms.TextBox
    Friend WithEvents btnUpdateGrid As System.Windows.Forms.Button
    Friend WithEvents chkShowRange As System.Windows.Forms.CheckBox
    Friend WithEvents CustomColoursCheckBox As CheckBox
    Friend WithEvents ColorDialog As ColorDialog
End Class
