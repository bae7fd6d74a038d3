<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PCNReportOptions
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
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pageFilePathFront = New System.Windows.Forms.Label()
        Me.FrontPageClearButton = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pageFilePathBack = New System.Windows.Forms.Label()
        Me.BackPageClearButton = New System.Windows.Forms.Button()
        Me.ChooseBackPage = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ChooseFrontPage = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.FormContent = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.PCNEggsCheckBox = New System.Windows.Forms.CheckBox()
        Me.PCNCystsCheckBox = New System.Windows.Forms.CheckBox()
        Me.FieldPCNMapsCheckBox = New System.Windows.Forms.CheckBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.ResultSummaryCheckBox = New System.Windows.Forms.CheckBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.ShowFieldNamesCheckBox = New System.Windows.Forms.CheckBox()
        Me.FarmMapCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.ContentsPageCheckBox = New System.Windows.Forms.CheckBox()
        Me.ReportOptions = New System.Windows.Forms.ComboBox()
        Me.SavedReports = New System.Windows.Forms.Label()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.FieldSelectionLabel = New System.Windows.Forms.Label()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SummaryFullCheckBox = New System.Windows.Forms.CheckBox()
        Me.SummaryDeadCheckBox = New System.Windows.Forms.CheckBox()
        Me.SummaryHalfFullCheckBox = New System.Windows.Forms.CheckBox()
        Me.Panel3.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.FormContent.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.FlowLayoutPanel2)
        Me.Panel3.Controls.Add(Me.FlowLayoutPanel3)
        Me.Panel3.Controls.Add(Me.ChooseBackPage)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.ChooseFrontPage)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Location = New System.Drawing.Point(2, 48)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(485, 87)
        Me.Panel3.TabIndex = 31
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.FlowLayoutPanel2.Controls.Add(Me.pageFilePathFront)
        Me.FlowLayoutPanel2.Controls.Add(Me.FrontPageClearButton)
        Me.FlowLayoutPanel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(167, 13)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(313, 26)
        Me.FlowLayoutPanel2.TabIndex = 9
        '
        'pageFilePathFront
        '
        Me.pageFilePathFront.AutoSize = True
        Me.pageFilePathFront.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pageFilePathFront.Location = New System.Drawing.Point(3, 5)
        Me.pageFilePathFront.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.pageFilePathFront.Name = "pageFilePathFront"
        Me.pageFilePathFront.Size = New System.Drawing.Size(19, 13)
        Me.pageFilePathFront.TabIndex = 5
        Me.pageFilePathFront.Text = "..."
        '
        'FrontPageClearButton
        '
        Me.FrontPageClearButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FrontPageClearButton.BackColor = System.Drawing.Color.White
        Me.FrontPageClearButton.FlatAppearance.BorderSize = 0
        Me.FrontPageClearButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.FrontPageClearButton.Image = My.Resources.Resources.cross
        Me.FrontPageClearButton.Location = New System.Drawing.Point(28, 3)
        Me.FrontPageClearButton.Name = "FrontPageClearButton"
        Me.FrontPageClearButton.Size = New System.Drawing.Size(22, 22)
        Me.FrontPageClearButton.TabIndex = 6
        Me.FrontPageClearButton.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.FrontPageClearButton.UseVisualStyleBackColor = False
        Me.FrontPageClearButton.Visible = False
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.FlowLayoutPanel3.Controls.Add(Me.pageFilePathBack)
        Me.FlowLayoutPanel3.Controls.Add(Me.BackPageClearButton)
        Me.FlowLayoutPanel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(167, 53)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(313, 26)
        Me.FlowLayoutPanel3.TabIndex = 10
        '
        'pageFilePathBack
        '
        Me.pageFilePathBack.AutoSize = True
        Me.pageFilePathBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pageFilePathBack.Location = New System.Drawing.Point(3, 5)
        Me.pageFilePathBack.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.pageFilePathBack.Name = "pageFilePathBack"
        Me.pageFilePathBack.Size = New System.Drawing.Size(19, 13)
        Me.pageFilePathBack.TabIndex = 8
        Me.pageFilePathBack.Text = "..."
        '
        'BackPageClearButton
        '
        Me.BackPageClearButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackPageClearButton.BackColor = System.Drawing.Color.White
        Me.BackPageClearButton.FlatAppearance.BorderSize = 0
        Me.BackPageClearButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BackPageClearButton.Image = My.Resources.Resources.cross
        Me.BackPageClearButton.Location = New System.Drawing.Point(28, 3)
        Me.BackPageClearButton.Name = "BackPageClearButton"
        Me.BackPageClearButton.Size = New System.Drawing.Size(22, 22)
        Me.BackPageClearButton.TabIndex = 6
        Me.BackPageClearButton.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BackPageClearButton.UseVisualStyleBackColor = False
        Me.BackPageClearButton.Visible = False
        '
        'ChooseBackPage
        '
        Me.ChooseBackPage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChooseBackPage.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.ChooseBackPage.Location = New System.Drawing.Point(94, 53)
        Me.ChooseBackPage.Name = "ChooseBackPage"
        Me.ChooseBackPage.Size = New System.Drawing.Size(67, 26)
        Me.ChooseBackPage.TabIndex = 7
        Me.ChooseBackPage.Text = "Choose"
        Me.ChooseBackPage.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label13.Location = New System.Drawing.Point(3, 58)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(85, 17)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "Back Page"
        '
        'ChooseFrontPage
        '
        Me.ChooseFrontPage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChooseFrontPage.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.ChooseFrontPage.Location = New System.Drawing.Point(94, 13)
        Me.ChooseFrontPage.Name = "ChooseFrontPage"
        Me.ChooseFrontPage.Size = New System.Drawing.Size(67, 26)
        Me.ChooseFrontPage.TabIndex = 4
        Me.ChooseFrontPage.Text = "Choose"
        Me.ChooseFrontPage.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label11.Location = New System.Drawing.Point(3, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 17)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "Front Page"
        '
        'FormContent
        '
        Me.FormContent.AutoSize = True
        Me.FormContent.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FormContent.Controls.Add(Me.FlowLayoutPanel1)
        Me.FormContent.Controls.Add(Me.ReportOptions)
        Me.FormContent.Controls.Add(Me.SavedReports)
        Me.FormContent.Controls.Add(Me.DeleteButton)
        Me.FormContent.Location = New System.Drawing.Point(2, 36)
        Me.FormContent.Name = "FormContent"
        Me.FormContent.Size = New System.Drawing.Size(1017, 512)
        Me.FormContent.TabIndex = 27
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel10)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(9, 59)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(1005, 450)
        Me.FlowLayoutPanel1.TabIndex = 24
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.Panel8)
        Me.Panel10.Controls.Add(Me.Panel7)
        Me.Panel10.Controls.Add(Me.Panel3)
        Me.Panel10.Controls.Add(Me.Panel5)
        Me.Panel10.Controls.Add(Me.Label10)
        Me.Panel10.Controls.Add(Me.Panel4)
        Me.Panel10.Location = New System.Drawing.Point(3, 3)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(999, 444)
        Me.Panel10.TabIndex = 23
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.White
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.PCNEggsCheckBox)
        Me.Panel8.Controls.Add(Me.PCNCystsCheckBox)
        Me.Panel8.Controls.Add(Me.FieldPCNMapsCheckBox)
        Me.Panel8.Location = New System.Drawing.Point(493, 175)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(485, 107)
        Me.Panel8.TabIndex = 37
        '
        'PCNEggsCheckBox
        '
        Me.PCNEggsCheckBox.AutoSize = True
        Me.PCNEggsCheckBox.BackColor = System.Drawing.Color.White
        Me.PCNEggsCheckBox.Enabled = False
        Me.PCNEggsCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PCNEggsCheckBox.Location = New System.Drawing.Point(32, 67)
        Me.PCNEggsCheckBox.Name = "PCNEggsCheckBox"
        Me.PCNEggsCheckBox.Size = New System.Drawing.Size(89, 20)
        Me.PCNEggsCheckBox.TabIndex = 28
        Me.PCNEggsCheckBox.Text = "PCN eggs"
        Me.PCNEggsCheckBox.UseVisualStyleBackColor = False
        '
        'PCNCystsCheckBox
        '
        Me.PCNCystsCheckBox.AutoSize = True
        Me.PCNCystsCheckBox.BackColor = System.Drawing.Color.White
        Me.PCNCystsCheckBox.Enabled = False
        Me.PCNCystsCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PCNCystsCheckBox.Location = New System.Drawing.Point(32, 44)
        Me.PCNCystsCheckBox.Name = "PCNCystsCheckBox"
        Me.PCNCystsCheckBox.Size = New System.Drawing.Size(89, 20)
        Me.PCNCystsCheckBox.TabIndex = 27
        Me.PCNCystsCheckBox.Text = "PCN cysts"
        Me.PCNCystsCheckBox.UseVisualStyleBackColor = False
        '
        'FieldPCNMapsCheckBox
        '
        Me.FieldPCNMapsCheckBox.AutoSize = True
        Me.FieldPCNMapsCheckBox.BackColor = System.Drawing.Color.White
        Me.FieldPCNMapsCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FieldPCNMapsCheckBox.Location = New System.Drawing.Point(16, 18)
        Me.FieldPCNMapsCheckBox.Name = "FieldPCNMapsCheckBox"
        Me.FieldPCNMapsCheckBox.Size = New System.Drawing.Size(165, 20)
        Me.FieldPCNMapsCheckBox.TabIndex = 24
        Me.FieldPCNMapsCheckBox.Text = "Field PCN Status Maps"
        Me.FieldPCNMapsCheckBox.UseVisualStyleBackColor = False
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.White
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.SummaryHalfFullCheckBox)
        Me.Panel7.Controls.Add(Me.SummaryFullCheckBox)
        Me.Panel7.Controls.Add(Me.SummaryDeadCheckBox)
        Me.Panel7.Controls.Add(Me.ResultSummaryCheckBox)
        Me.Panel7.Location = New System.Drawing.Point(493, 48)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(485, 121)
        Me.Panel7.TabIndex = 36
        '
        'ResultSummaryCheckBox
        '
        Me.ResultSummaryCheckBox.AutoSize = True
        Me.ResultSummaryCheckBox.BackColor = System.Drawing.Color.White
        Me.ResultSummaryCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResultSummaryCheckBox.Location = New System.Drawing.Point(16, 21)
        Me.ResultSummaryCheckBox.Name = "ResultSummaryCheckBox"
        Me.ResultSummaryCheckBox.Size = New System.Drawing.Size(125, 20)
        Me.ResultSummaryCheckBox.TabIndex = 24
        Me.ResultSummaryCheckBox.Text = "Result Summary"
        Me.ResultSummaryCheckBox.UseVisualStyleBackColor = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.ShowFieldNamesCheckBox)
        Me.Panel5.Controls.Add(Me.FarmMapCheckBox)
        Me.Panel5.Location = New System.Drawing.Point(2, 201)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(485, 81)
        Me.Panel5.TabIndex = 34
        '
        'ShowFieldNamesCheckBox
        '
        Me.ShowFieldNamesCheckBox.AutoSize = True
        Me.ShowFieldNamesCheckBox.BackColor = System.Drawing.Color.White
        Me.ShowFieldNamesCheckBox.Enabled = False
        Me.ShowFieldNamesCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShowFieldNamesCheckBox.Location = New System.Drawing.Point(31, 38)
        Me.ShowFieldNamesCheckBox.Name = "ShowFieldNamesCheckBox"
        Me.ShowFieldNamesCheckBox.Size = New System.Drawing.Size(193, 20)
        Me.ShowFieldNamesCheckBox.TabIndex = 25
        Me.ShowFieldNamesCheckBox.Text = "Display field names on map"
        Me.ShowFieldNamesCheckBox.UseVisualStyleBackColor = False
        '
        'FarmMapCheckBox
        '
        Me.FarmMapCheckBox.AutoSize = True
        Me.FarmMapCheckBox.BackColor = System.Drawing.Color.White
        Me.FarmMapCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FarmMapCheckBox.Location = New System.Drawing.Point(16, 15)
        Me.FarmMapCheckBox.Name = "FarmMapCheckBox"
        Me.FarmMapCheckBox.Size = New System.Drawing.Size(88, 20)
        Me.FarmMapCheckBox.TabIndex = 24
        Me.FarmMapCheckBox.Text = "Farm Map"
        Me.FarmMapCheckBox.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Green
        Me.Label10.Location = New System.Drawing.Point(5, 22)
        Me.Label10.Margin = New System.Windows.Forms.Padding(30, 15, 10, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(300, 23)
        Me.Label10.TabIndex = 30
        Me.Label10.Text = "Select Report Sections"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.ContentsPageCheckBox)
        Me.Panel4.Location = New System.Drawing.Point(2, 141)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(485, 54)
        Me.Panel4.TabIndex = 32
        '
        'ContentsPageCheckBox
        '
        Me.ContentsPageCheckBox.AutoSize = True
        Me.ContentsPageCheckBox.BackColor = System.Drawing.Color.White
        Me.ContentsPageCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContentsPageCheckBox.Location = New System.Drawing.Point(16, 15)
        Me.ContentsPageCheckBox.Name = "ContentsPageCheckBox"
        Me.ContentsPageCheckBox.Size = New System.Drawing.Size(80, 20)
        Me.ContentsPageCheckBox.TabIndex = 24
        Me.ContentsPageCheckBox.Text = "Field List"
        Me.ContentsPageCheckBox.UseVisualStyleBackColor = False
        '
        'ReportOptions
        '
        Me.ReportOptions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ReportOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReportOptions.FormattingEnabled = True
        Me.ReportOptions.Location = New System.Drawing.Point(9, 28)
        Me.ReportOptions.Name = "ReportOptions"
        Me.ReportOptions.Size = New System.Drawing.Size(304, 24)
        Me.ReportOptions.TabIndex = 8
        '
        'SavedReports
        '
        Me.SavedReports.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SavedReports.ForeColor = System.Drawing.Color.Green
        Me.SavedReports.Location = New System.Drawing.Point(5, 2)
        Me.SavedReports.Margin = New System.Windows.Forms.Padding(30, 15, 10, 0)
        Me.SavedReports.Name = "SavedReports"
        Me.SavedReports.Size = New System.Drawing.Size(300, 23)
        Me.SavedReports.TabIndex = 10
        Me.SavedReports.Text = "Saved Reports"
        '
        'DeleteButton
        '
        Me.DeleteButton.FlatAppearance.BorderColor = System.Drawing.Color.Maroon
        Me.DeleteButton.FlatAppearance.BorderSize = 2
        Me.DeleteButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DarkRed
        Me.DeleteButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Maroon
        Me.DeleteButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DeleteButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeleteButton.ForeColor = System.Drawing.Color.Maroon
        Me.DeleteButton.Location = New System.Drawing.Point(319, 28)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(3, 17, 3, 3)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(73, 24)
        Me.DeleteButton.TabIndex = 18
        Me.DeleteButton.Text = "Delete"
        Me.DeleteButton.UseVisualStyleBackColor = True
        '
        'FieldSelectionLabel
        '
        Me.FieldSelectionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FieldSelectionLabel.Location = New System.Drawing.Point(7, 3)
        Me.FieldSelectionLabel.Margin = New System.Windows.Forms.Padding(0, 30, 30, 0)
        Me.FieldSelectionLabel.Name = "FieldSelectionLabel"
        Me.FieldSelectionLabel.Size = New System.Drawing.Size(399, 30)
        Me.FieldSelectionLabel.TabIndex = 28
        Me.FieldSelectionLabel.Text = "Please select a farm from the panel on the left"
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog"
        '
        'SummaryFullCheckBox
        '
        Me.SummaryFullCheckBox.AutoSize = True
        Me.SummaryFullCheckBox.BackColor = System.Drawing.Color.White
        Me.SummaryFullCheckBox.Enabled = False
        Me.SummaryFullCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SummaryFullCheckBox.Location = New System.Drawing.Point(32, 88)
        Me.SummaryFullCheckBox.Name = "SummaryFullCheckBox"
        Me.SummaryFullCheckBox.Size = New System.Drawing.Size(108, 20)
        Me.SummaryFullCheckBox.TabIndex = 30
        Me.SummaryFullCheckBox.Text = "PCN full cysts"
        Me.SummaryFullCheckBox.UseVisualStyleBackColor = False
        '
        'SummaryDeadCheckBox
        '
        Me.SummaryDeadCheckBox.AutoSize = True
        Me.SummaryDeadCheckBox.BackColor = System.Drawing.Color.White
        Me.SummaryDeadCheckBox.Enabled = False
        Me.SummaryDeadCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SummaryDeadCheckBox.Location = New System.Drawing.Point(32, 43)
        Me.SummaryDeadCheckBox.Name = "SummaryDeadCheckBox"
        Me.SummaryDeadCheckBox.Size = New System.Drawing.Size(124, 20)
        Me.SummaryDeadCheckBox.TabIndex = 29
        Me.SummaryDeadCheckBox.Text = "PCN dead cysts"
        Me.SummaryDeadCheckBox.UseVisualStyleBackColor = False
        '
        'SummaryHalfFullCheckBox
        '
        Me.SummaryHalfFullCheckBox.AutoSize = True
        Me.SummaryHalfFullCheckBox.BackColor = System.Drawing.Color.White
        Me.SummaryHalfFullCheckBox.Enabled = False
        Me.SummaryHalfFullCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SummaryHalfFullCheckBox.Location = New System.Drawing.Point(32, 66)
        Me.SummaryHalfFullCheckBox.Name = "SummaryHalfFullCheckBox"
        Me.SummaryHalfFullCheckBox.Size = New System.Drawing.Size(132, 20)
        Me.SummaryHalfFullCheckBox.TabIndex = 31
        Me.SummaryHalfFullCheckBox.Text = "PCN half full cysts"
        Me.SummaryHalfFullCheckBox.UseVisualStyleBackColor = False
        '
        'PCNReportOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FormContent)
        Me.Controls.Add(Me.FieldSelectionLabel)
        Me.Name = "PCNReportOptions"
        Me.Size = New System.Drawing.Size(1020, 615)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        Me.FormContent.ResumeLayout(False)
        Me.FormContent.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel3 As Panel
    Friend WithEvents FlowLayoutPanel2 As FlowLayoutPanel
    Friend WithEvents pageFilePathFront As Label
    Friend WithEvents FrontPageClearButton As Button
    Friend WithEvents FlowLayoutPanel3 As FlowLayoutPanel
    Friend WithEvents pageFilePathBack As Label
    Friend WithEvents BackPageClearButton As Button
    Friend WithEvents ChooseBackPage As Button
    Friend WithEvents Label13 As Label
    Friend WithEvents ChooseFrontPage As Button
    Friend WithEvents Label11 As Label
    Friend WithEvents FormContent As Panel
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents Panel10 As Panel
    Friend WithEvents Panel8 As Panel
    Friend WithEvents PCNEggsCheckBox As CheckBox
    Friend WithEvents PCNCystsCheckBox As CheckBox
    Friend WithEvents FieldPCNMapsCheckBox As CheckBox
    Friend WithEvents Panel7 As Panel
    Friend WithEvents ResultSummaryCheckBox As CheckBox
    Friend WithEvents Panel5 As Panel
    Friend WithEvents ShowFieldNamesCheckBox As CheckBox
    Friend WithEvents FarmMapCheckBox As CheckBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents ContentsPageCheckBox As CheckBox
    Friend WithEvents ReportOptions As ComboBox
    Friend WithEvents SavedReports As Label
    Friend WithEvents DeleteButton As Button
    Friend WithEvents FieldSelectionLabel As Label
    Friend WithEvents SaveFileDialog As SaveFileDialog
    Friend WithEvents OpenFileDialog As OpenFileDialog
    Friend WithEvents SummaryHalfFullCheckBox As CheckBox
    Friend WithEvents SummaryFullCheckBox As CheckBox
    Friend WithEvents SummaryDeadCheckBox As CheckBox
End Class
