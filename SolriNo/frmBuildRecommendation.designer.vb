<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBuildRecommendation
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
    Me.GroupBox1 = New System.Windows.Forms.GroupBox
    Me.chkYear1 = New System.Windows.Forms.CheckBox
    Me.txtRate1 = New System.Windows.Forms.TextBox
    Me.Label3 = New System.Windows.Forms.Label
    Me.Label4 = New System.Windows.Forms.Label
    Me.drpOrganic1 = New System.Windows.Forms.ComboBox
    Me.txtYield1 = New System.Windows.Forms.TextBox
    Me.Label2 = New System.Windows.Forms.Label
    Me.Label1 = New System.Windows.Forms.Label
    Me.drpCrop1 = New System.Windows.Forms.ComboBox
    Me.GroupBox2 = New System.Windows.Forms.GroupBox
    Me.chkYear2 = New System.Windows.Forms.CheckBox
    Me.txtRate2 = New System.Windows.Forms.TextBox
    Me.Label5 = New System.Windows.Forms.Label
    Me.Label6 = New System.Windows.Forms.Label
    Me.drpOrganic2 = New System.Windows.Forms.ComboBox
    Me.txtYield2 = New System.Windows.Forms.TextBox
    Me.Label7 = New System.Windows.Forms.Label
    Me.Label8 = New System.Windows.Forms.Label
    Me.drpCrop2 = New System.Windows.Forms.ComboBox
    Me.GroupBox3 = New System.Windows.Forms.GroupBox
    Me.chkYear3 = New System.Windows.Forms.CheckBox
    Me.txtRate3 = New System.Windows.Forms.TextBox
    Me.Label9 = New System.Windows.Forms.Label
    Me.Label10 = New System.Windows.Forms.Label
    Me.drpOrganic3 = New System.Windows.Forms.ComboBox
    Me.txtYield3 = New System.Windows.Forms.TextBox
    Me.Label11 = New System.Windows.Forms.Label
    Me.Label12 = New System.Windows.Forms.Label
    Me.drpCrop3 = New System.Windows.Forms.ComboBox
    Me.GroupBox4 = New System.Windows.Forms.GroupBox
    Me.chkYear4 = New System.Windows.Forms.CheckBox
    Me.txtRate4 = New System.Windows.Forms.TextBox
    Me.Label13 = New System.Windows.Forms.Label
    Me.Label14 = New System.Windows.Forms.Label
    Me.drpOrganic4 = New System.Windows.Forms.ComboBox
    Me.txtYield4 = New System.Windows.Forms.TextBox
    Me.Label15 = New System.Windows.Forms.Label
    Me.Label16 = New System.Windows.Forms.Label
    Me.drpCrop4 = New System.Windows.Forms.ComboBox
    Me.GroupBox5 = New System.Windows.Forms.GroupBox
    Me.Label19 = New System.Windows.Forms.Label
    Me.drpLimeProduct = New System.Windows.Forms.ComboBox
    Me.Label18 = New System.Windows.Forms.Label
    Me.drpMgProduct = New System.Windows.Forms.ComboBox
    Me.Label17 = New System.Windows.Forms.Label
    Me.drpKProduct = New System.Windows.Forms.ComboBox
    Me.Label20 = New System.Windows.Forms.Label
    Me.drpPProduct = New System.Windows.Forms.ComboBox
    Me.btnOK = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.GroupBox1.SuspendLayout()
    Me.GroupBox2.SuspendLayout()
    Me.GroupBox3.SuspendLayout()
    Me.GroupBox4.SuspendLayout()
    Me.GroupBox5.SuspendLayout()
    Me.SuspendLayout()
    '
    'GroupBox1
    '
    Me.GroupBox1.Controls.Add(Me.chkYear1)
    Me.GroupBox1.Controls.Add(Me.txtRate1)
    Me.GroupBox1.Controls.Add(Me.Label3)
    Me.GroupBox1.Controls.Add(Me.Label4)
    Me.GroupBox1.Controls.Add(Me.drpOrganic1)
    Me.GroupBox1.Controls.Add(Me.txtYield1)
    Me.GroupBox1.Controls.Add(Me.Label2)
    Me.GroupBox1.Controls.Add(Me.Label1)
    Me.GroupBox1.Controls.Add(Me.drpCrop1)
    Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(364, 178)
    Me.GroupBox1.TabIndex = 0
    Me.GroupBox1.TabStop = False
    Me.GroupBox1.Text = "Year 1"
    '
    'chkYear1
    '
    Me.chkYear1.AutoSize = True
    Me.chkYear1.Checked = True
    Me.chkYear1.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkYear1.Location = New System.Drawing.Point(11, 126)
    Me.chkYear1.Name = "chkYear1"
    Me.chkYear1.Size = New System.Drawing.Size(160, 17)
    Me.chkYear1.TabIndex = 8
    Me.chkYear1.Text = "Build application for this year"
    Me.chkYear1.UseVisualStyleBackColor = True
    '
    'txtRate1
    '
    Me.txtRate1.Location = New System.Drawing.Point(300, 89)
    Me.txtRate1.Name = "txtRate1"
    Me.txtRate1.Size = New System.Drawing.Size(56, 20)
    Me.txtRate1.TabIndex = 7
    Me.txtRate1.Text = "0"
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(297, 69)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(59, 13)
    Me.Label3.TabIndex = 6
    Me.Label3.Text = "Rate T/Ha"
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(11, 69)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(83, 13)
    Me.Label4.TabIndex = 5
    Me.Label4.Text = "Organic Manure"
    '
    'drpOrganic1
    '
    Me.drpOrganic1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.drpOrganic1.FormattingEnabled = True
    Me.drpOrganic1.Location = New System.Drawing.Point(11, 89)
    Me.drpOrganic1.Name = "drpOrganic1"
    Me.drpOrganic1.Size = New System.Drawing.Size(269, 21)
    Me.drpOrganic1.TabIndex = 4
    '
    'txtYield1
    '
    Me.txtYield1.Location = New System.Drawing.Point(300, 44)
    Me.txtYield1.Name = "txtYield1"
    Me.txtYield1.Size = New System.Drawing.Size(56, 20)
    Me.txtYield1.TabIndex = 3
    Me.txtYield1.Text = "0"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(297, 24)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(59, 13)
    Me.Label2.TabIndex = 2
    Me.Label2.Text = "Yield T/Ha"
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(11, 25)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(29, 13)
    Me.Label1.TabIndex = 1
    Me.Label1.Text = "Crop"
    '
    'drpCrop1
    '
    Me.drpCrop1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.drpCrop1.FormattingEnabled = True
    Me.drpCrop1.Location = New System.Drawing.Point(11, 44)
    Me.drpCrop1.Name = "drpCrop1"
    Me.drpCrop1.Size = New System.Drawing.Size(269, 21)
    Me.drpCrop1.TabIndex = 0
    '
    'GroupBox2
    '
    Me.GroupBox2.Controls.Add(Me.chkYear2)
    Me.GroupBox2.Controls.Add(Me.txtRate2)
    Me.GroupBox2.Controls.Add(Me.Label5)
    Me.GroupBox2.Controls.Add(Me.Label6)
    Me.GroupBox2.Controls.Add(Me.drpOrganic2)
    Me.GroupBox2.Controls.Add(Me.txtYield2)
    Me.GroupBox2.Controls.Add(Me.Label7)
    Me.GroupBox2.Controls.Add(Me.Label8)
    Me.GroupBox2.Controls.Add(Me.drpCrop2)
    Me.GroupBox2.Location = New System.Drawing.Point(382, 12)
    Me.GroupBox2.Name = "GroupBox2"
    Me.GroupBox2.Size = New System.Drawing.Size(364, 178)
    Me.GroupBox2.TabIndex = 9
    Me.GroupBox2.TabStop = False
    Me.GroupBox2.Text = "Year 2"
    '
    'chkYear2
    '
    Me.chkYear2.AutoSize = True
    Me.chkYear2.Checked = True
    Me.chkYear2.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkYear2.Location = New System.Drawing.Point(11, 126)
    Me.chkYear2.Name = "chkYear2"
    Me.chkYear2.Size = New System.Drawing.Size(160, 17)
    Me.chkYear2.TabIndex = 8
    Me.chkYear2.Text = "Build application for this year"
    Me.chkYear2.UseVisualStyleBackColor = True
    '
    'txtRate2
    '
    Me.txtRate2.Location = New System.Drawing.Point(300, 89)
    Me.txtRate2.Name = "txtRate2"
    Me.txtRate2.Size = New System.Drawing.Size(56, 20)
    Me.txtRate2.TabIndex = 7
    Me.txtRate2.Text = "0"
    '
    'Label5
    '
    Me.Label5.AutoSize = True
    Me.Label5.Location = New System.Drawing.Point(297, 69)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(59, 13)
    Me.Label5.TabIndex = 6
    Me.Label5.Text = "Rate T/Ha"
    '
    'Label6
    '
    Me.Label6.AutoSize = True
    Me.Label6.Location = New System.Drawing.Point(11, 69)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(83, 13)
    Me.Label6.TabIndex = 5
    Me.Label6.Text = "Organic Manure"
    '
    'drpOrganic2
    '
    Me.drpOrganic2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.drpOrganic2.FormattingEnabled = True
    Me.drpOrganic2.Location = New System.Drawing.Point(11, 89)
    Me.drpOrganic2.Name = "drpOrganic2"
    Me.drpOrganic2.Size = New System.Drawing.Size(269, 21)
    Me.drpOrganic2.TabIndex = 4
    '
    'txtYield2
    '
    Me.txtYield2.Location = New System.Drawing.Point(300, 44)
    Me.txtYield2.Name = "txtYield2"
    Me.txtYield2.Size = New System.Drawing.Size(56, 20)
    Me.txtYield2.TabIndex = 3
    Me.txtYield2.Text = "0"
    '
    'Label7
    '
    Me.Label7.AutoSize = True
    Me.Label7.Location = New System.Drawing.Point(297, 24)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(59, 13)
    Me.Label7.TabIndex = 2
    Me.Label7.Text = "Yield T/Ha"
    '
    'Label8
    '
    Me.Label8.AutoSize = True
    Me.Label8.Location = New System.Drawing.Point(11, 25)
    Me.Label8.Name = "Label8"
    Me.Label8.Size = New System.Drawing.Size(29, 13)
    Me.Label8.TabIndex = 1
    Me.Label8.Text = "Crop"
    '
    'drpCrop2
    '
    Me.drpCrop2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.drpCrop2.FormattingEnabled = True
    Me.drpCrop2.Location = New System.Drawing.Point(11, 44)
    Me.drpCrop2.Name = "drpCrop2"
    Me.drpCrop2.Size = New System.Drawing.Size(269, 21)
    Me.drpCrop2.TabIndex = 0
    '
    'GroupBox3
    '
    Me.GroupBox3.Controls.Add(Me.chkYear3)
    Me.GroupBox3.Controls.Add(Me.txtRate3)
    Me.GroupBox3.Controls.Add(Me.Label9)
    Me.GroupBox3.Controls.Add(Me.Label10)
    Me.GroupBox3.Controls.Add(Me.drpOrganic3)
    Me.GroupBox3.Controls.Add(Me.txtYield3)
    Me.GroupBox3.Controls.Add(Me.Label11)
    Me.GroupBox3.Controls.Add(Me.Label12)
    Me.GroupBox3.Controls.Add(Me.drpCrop3)
    Me.GroupBox3.Location = New System.Drawing.Point(12, 196)
    Me.GroupBox3.Name = "GroupBox3"
    Me.GroupBox3.Size = New System.Drawing.Size(364, 178)
    Me.GroupBox3.TabIndex = 9
    Me.GroupBox3.TabStop = False
    Me.GroupBox3.Text = "Year 3"
    '
    'chkYear3
    '
    Me.chkYear3.AutoSize = True
    Me.chkYear3.Location = New System.Drawing.Point(11, 126)
    Me.chkYear3.Name = "chkYear3"
    Me.chkYear3.Size = New System.Drawing.Size(160, 17)
    Me.chkYear3.TabIndex = 8
    Me.chkYear3.Text = "Build application for this year"
    Me.chkYear3.UseVisualStyleBackColor = True
    '
    'txtRate3
    '
    Me.txtRate3.Location = New System.Drawing.Point(300, 89)
    Me.txtRate3.Name = "txtRate3"
    Me.txtRate3.Size = New System.Drawing.Size(56, 20)
    Me.txtRate3.TabIndex = 7
    Me.txtRate3.Text = "0"
    '
    'Label9
    '
    Me.Label9.AutoSize = True
    Me.Label9.Location = New System.Drawing.Point(297, 69)
    Me.Label9.Name = "Label9"
    Me.Label9.Size = New System.Drawing.Size(59, 13)
    Me.Label9.TabIndex = 6
    Me.Label9.Text = "Rate T/Ha"
    '
    'Label10
    '
    Me.Label10.AutoSize = True
    Me.Label10.Location = New System.Drawing.Point(11, 69)
    Me.Label10.Name = "Label10"
    Me.Label10.Size = New System.Drawing.Size(83, 13)
    Me.Label10.TabIndex = 5
    Me.Label10.Text = "Organic Manure"
    '
    'drpOrganic3
    '
    Me.drpOrganic3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.drpOrganic3.FormattingEnabled = True
    Me.drpOrganic3.Location = New System.Drawing.Point(11, 89)
    Me.drpOrganic3.Name = "drpOrganic3"
    Me.drpOrganic3.Size = New System.Drawing.Size(269, 21)
    Me.drpOrganic3.TabIndex = 4
    '
    'txtYield3
    '
    Me.txtYield3.Location = New System.Drawing.Point(300, 44)
    Me.txtYield3.Name = "txtYield3"
    Me.txtYield3.Size = New System.Drawing.Size(56, 20)
    Me.txtYield3.TabIndex = 3
    Me.txtYield3.Text = "0"
    '
    'Label11
    '
    Me.Label11.AutoSize = True
    Me.Label11.Location = New System.Drawing.Point(297, 24)
    Me.Label11.Name = "Label11"
    Me.Label11.Size = New System.Drawing.Size(59, 13)
    Me.Label11.TabIndex = 2
    Me.Label11.Text = "Yield T/Ha"
    '
    'Label12
    '
    Me.Label12.AutoSize = True
    Me.Label12.Location = New System.Drawing.Point(11, 25)
    Me.Label12.Name = "Label12"
    Me.Label12.Size = New System.Drawing.Size(29, 13)
    Me.Label12.TabIndex = 1
    Me.Label12.Text = "Crop"
    '
    'drpCrop3
    '
    Me.drpCrop3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.drpCrop3.FormattingEnabled = True
    Me.drpCrop3.Location = New System.Drawing.Point(11, 44)
    Me.drpCrop3.Name = "drpCrop3"
    Me.drpCrop3.Size = New System.Drawing.Size(269, 21)
    Me.drpCrop3.TabIndex = 0
    '
    'GroupBox4
    '
    Me.GroupBox4.Controls.Add(Me.chkYear4)
    Me.GroupBox4.Controls.Add(Me.txtRate4)
    Me.GroupBox4.Controls.Add(Me.Label13)
    Me.GroupBox4.Controls.Add(Me.Label14)
    Me.GroupBox4.Controls.Add(Me.drpOrganic4)
    Me.GroupBox4.Controls.Add(Me.txtYield4)
    Me.GroupBox4.Controls.Add(Me.Label15)
    Me.GroupBox4.Controls.Add(Me.Label16)
    Me.GroupBox4.Controls.Add(Me.drpCrop4)
    Me.GroupBox4.Location = New System.Drawing.Point(382, 196)
    Me.GroupBox4.Name = "GroupBox4"
    Me.GroupBox4.Size = New System.Drawing.Size(364, 178)
    Me.GroupBox4.TabIndex = 9
    Me.GroupBox4.TabStop = False
    Me.GroupBox4.Text = "Year 4"
    '
    'chkYear4
    '
    Me.chkYear4.AutoSize = True
    Me.chkYear4.Location = New System.Drawing.Point(11, 126)
    Me.chkYear4.Name = "chkYear4"
    Me.chkYear4.Size = New System.Drawing.Size(160, 17)
    Me.chkYear4.TabIndex = 8
    Me.chkYear4.Text = "Build application for this year"
    Me.chkYear4.UseVisualStyleBackColor = True
    '
    'txtRate4
    '
    Me.txtRate4.Location = New System.Drawing.Point(300, 89)
    Me.txtRate4.Name = "txtRate4"
    Me.txtRate4.Size = New System.Drawing.Size(56, 20)
    Me.txtRate4.TabIndex = 7
    Me.txtRate4.Text = "0"
    '
    'Label13
    '
    Me.Label13.AutoSize = True
    Me.Label13.Location = New System.Drawing.Point(297, 69)
    Me.Label13.Name = "Label13"
    Me.Label13.Size = New System.Drawing.Size(59, 13)
    Me.Label13.TabIndex = 6
    Me.Label13.Text = "Rate T/Ha"
    '
    'Label14
    '
    Me.Label14.AutoSize = True
    Me.Label14.Location = New System.Drawing.Point(11, 69)
    Me.Label14.Name = "Label14"
    Me.Label14.Size = New System.Drawing.Size(83, 13)
    Me.Label14.TabIndex = 5
    Me.Label14.Text = "Organic Manure"
    '
    'drpOrganic4
    '
    Me.drpOrganic4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.drpOrganic4.FormattingEnabled = True
    Me.drpOrganic4.Location = New System.Drawing.Point(11, 89)
    Me.drpOrganic4.Name = "drpOrganic4"
    Me.drpOrganic4.Size = New System.Drawing.Size(269, 21)
    Me.drpOrganic4.TabIndex = 4
    '
    'txtYield4
    '
    Me.txtYield4.Location = New System.Drawing.Point(300, 44)
    Me.txtYield4.Name = "txtYield4"
    Me.txtYield4.Size = New System.Drawing.Size(56, 20)
    Me.txtYield4.TabIndex = 3
    Me.txtYield4.Text = "0"
    '
    'Label15
    '
    Me.Label15.AutoSize = True
    Me.Label15.Location = New System.Drawing.Point(297, 24)
    Me.Label15.Name = "Label15"
    Me.Label15.Size = New System.Drawing.Size(59, 13)
    Me.Label15.TabIndex = 2
    Me.Label15.Text = "Yield T/Ha"
    '
    'Label16
    '
    Me.Label16.AutoSize = True
    Me.Label16.Location = New System.Drawing.Point(11, 25)
    Me.Label16.Name = "Label16"
    Me.Label16.Size = New System.Drawing.Size(29, 13)
    Me.Label16.TabIndex = 1
    Me.Label16.Text = "Crop"
    '
    'drpCrop4
    '
    Me.drpCrop4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.drpCrop4.FormattingEnabled = True
    Me.drpCrop4.Location = New System.Drawing.Point(11, 44)
    Me.drpCrop4.Name = "drpCrop4"
    Me.drpCrop4.Size = New System.Drawing.Size(269, 21)
    Me.drpCrop4.TabIndex = 0
    '
    'GroupBox5
    '
    Me.GroupBox5.Controls.Add(Me.Label19)
    Me.GroupBox5.Controls.Add(Me.drpLimeProduct)
    Me.GroupBox5.Controls.Add(Me.Label18)
    Me.GroupBox5.Controls.Add(Me.drpMgProduct)
    Me.GroupBox5.Controls.Add(Me.Label17)
    Me.GroupBox5.Controls.Add(Me.drpKProduct)
    Me.GroupBox5.Controls.Add(Me.Label20)
    Me.GroupBox5.Controls.Add(Me.drpPProduct)
    Me.GroupBox5.Location = New System.Drawing.Point(12, 380)
    Me.GroupBox5.Name = "GroupBox5"
    Me.GroupBox5.Size = New System.Drawing.Size(734, 116)
    Me.GroupBox5.TabIndex = 9
    Me.GroupBox5.TabStop = False
    Me.GroupBox5.Text = "Product Options"
    '
    'Label19
    '
    Me.Label19.AutoSize = True
    Me.Label19.Location = New System.Drawing.Point(374, 64)
    Me.Label19.Name = "Label19"
    Me.Label19.Size = New System.Drawing.Size(69, 13)
    Me.Label19.TabIndex = 11
    Me.Label19.Text = "Lime Product"
    '
    'drpLimeProduct
    '
    Me.drpLimeProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.drpLimeProduct.FormattingEnabled = True
    Me.drpLimeProduct.Location = New System.Drawing.Point(445, 61)
    Me.drpLimeProduct.Name = "drpLimeProduct"
    Me.drpLimeProduct.Size = New System.Drawing.Size(254, 21)
    Me.drpLimeProduct.TabIndex = 10
    '
    'Label18
    '
    Me.Label18.AutoSize = True
    Me.Label18.Location = New System.Drawing.Point(11, 64)
    Me.Label18.Name = "Label18"
    Me.Label18.Size = New System.Drawing.Size(62, 13)
    Me.Label18.TabIndex = 9
    Me.Label18.Text = "Mg Product"
    '
    'drpMgProduct
    '
    Me.drpMgProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.drpMgProduct.FormattingEnabled = True
    Me.drpMgProduct.Location = New System.Drawing.Point(82, 61)
    Me.drpMgProduct.Name = "drpMgProduct"
    Me.drpMgProduct.Size = New System.Drawing.Size(254, 21)
    Me.drpMgProduct.TabIndex = 8
    '
    'Label17
    '
    Me.Label17.AutoSize = True
    Me.Label17.Location = New System.Drawing.Point(374, 25)
    Me.Label17.Name = "Label17"
    Me.Label17.Size = New System.Drawing.Size(54, 13)
    Me.Label17.TabIndex = 7
    Me.Label17.Text = "K Product"
    '
    'drpKProduct
    '
    Me.drpKProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.drpKProduct.FormattingEnabled = True
    Me.drpKProduct.Location = New System.Drawing.Point(445, 22)
    Me.drpKProduct.Name = "drpKProduct"
    Me.drpKProduct.Size = New System.Drawing.Size(254, 21)
    Me.drpKProduct.TabIndex = 6
    '
    'Label20
    '
    Me.Label20.AutoSize = True
    Me.Label20.Location = New System.Drawing.Point(11, 25)
    Me.Label20.Name = "Label20"
    Me.Label20.Size = New System.Drawing.Size(54, 13)
    Me.Label20.TabIndex = 1
    Me.Label20.Text = "P Product"
    '
    'drpPProduct
    '
    Me.drpPProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.drpPProduct.FormattingEnabled = True
    Me.drpPProduct.Location = New System.Drawing.Point(82, 22)
    Me.drpPProduct.Name = "drpPProduct"
    Me.drpPProduct.Size = New System.Drawing.Size(254, 21)
    Me.drpPProduct.TabIndex = 0
    '
    'btnOK
    '
    Me.btnOK.Location = New System.Drawing.Point(256, 512)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(116, 51)
    Me.btnOK.TabIndex = 10
    Me.btnOK.Text = "OK"
    Me.btnOK.UseVisualStyleBackColor = True
    '
    'btnCancel
    '
    Me.btnCancel.Location = New System.Drawing.Point(384, 512)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(116, 51)
    Me.btnCancel.TabIndex = 11
    Me.btnCancel.Text = "Cancel"
    Me.btnCancel.UseVisualStyleBackColor = True
    '
    'frmBuildRecommendation
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(757, 578)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnOK)
    Me.Controls.Add(Me.GroupBox5)
    Me.Controls.Add(Me.GroupBox4)
    Me.Controls.Add(Me.GroupBox3)
    Me.Controls.Add(Me.GroupBox2)
    Me.Controls.Add(Me.GroupBox1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmBuildRecommendation"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Cropping Details"
    Me.GroupBox1.ResumeLayout(False)
    Me.GroupBox1.PerformLayout()
    Me.GroupBox2.ResumeLayout(False)
    Me.GroupBox2.PerformLayout()
    Me.GroupBox3.ResumeLayout(False)
    Me.GroupBox3.PerformLayout()
    Me.GroupBox4.ResumeLayout(False)
    Me.GroupBox4.PerformLayout()
    Me.GroupBox5.ResumeLayout(False)
    Me.GroupBox5.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
  Friend WithEvents chkYear1 As System.Windows.Forms.CheckBox
  Friend WithEvents txtRate1 As System.Windows.Forms.TextBox
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents drpOrganic1 As System.Windows.Forms.ComboBox
  Friend WithEvents txtYield1 As System.Windows.Forms.TextBox
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents drpCrop1 As System.Windows.Forms.ComboBox
  Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
  Friend WithEvents chkYear2 As System.Windows.Forms.CheckBox
  Friend WithEvents txtRate2 As System.Windows.Forms.TextBox
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents drpOrganic2 As System.Windows.Forms.ComboBox
  Friend WithEvents txtYield2 As System.Windows.Forms.TextBox
  Friend WithEvents Label7 As System.Windows.Forms.Label
  Friend WithEvents Label8 As System.Windows.Forms.Label
  Friend WithEvents drpCrop2 As System.Windows.Forms.ComboBox
  Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
  Friend WithEvents chkYear3 As System.Windows.Forms.CheckBox
  Friend WithEvents txtRate3 As System.Windows.Forms.TextBox
  Friend WithEvents Label9 As System.Windows.Forms.Label
  Friend WithEvents Label10 As System.Windows.Forms.Label
  Friend WithEvents drpOrganic3 As System.Windows.Forms.ComboBox
  Friend WithEvents txtYield3 As System.Windows.Forms.TextBox
  Friend WithEvents Label11 As System.Windows.Forms.Label
  Friend WithEvents Label12 As System.Windows.Forms.Label
  Friend WithEvents drpCrop3 As System.Windows.Forms.ComboBox
  Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
  Friend WithEvents chkYear4 As System.Windows.Forms.CheckBox
  Friend WithEvents txtRate4 As System.Windows.Forms.TextBox
  Friend WithEvents Label13 As System.Windows.Forms.Label
  Friend WithEvents Label14 As System.Windows.Forms.Label
  Friend WithEvents drpOrganic4 As System.Windows.Forms.ComboBox
  Friend WithEvents txtYield4 As System.Windows.Forms.TextBox
  Friend WithEvents Label15 As System.Windows.Forms.Label
  Friend WithEvents Label16 As System.Windows.Forms.Label
  Friend WithEvents drpCrop4 As System.Windows.Forms.ComboBox
  Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
  Friend WithEvents Label19 As System.Windows.Forms.Label
  Friend WithEvents drpLimeProduct As System.Windows.Forms.ComboBox
  Friend WithEvents Label18 As System.Windows.Forms.Label
  Friend WithEvents drpMgProduct As System.Windows.Forms.ComboBox
  Friend WithEvents Label17 As System.Windows.Forms.Label
  Friend WithEvents drpKProduct As System.Windows.Forms.ComboBox
  Friend WithEvents Label20 As System.Windows.Forms.Label
  Friend WithEvents drpPProduct As System.Windows.Forms.ComboBox
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
