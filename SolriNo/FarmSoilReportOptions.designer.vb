<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FarmSoilReportOptions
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
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SavedReports = New System.Windows.Forms.Label()
        Me.ReportOptions = New System.Windows.Forms.ComboBox()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.NutrientPanel = New System.Windows.Forms.Panel()
        Me.omCheckBox = New System.Windows.Forms.CheckBox()
        Me.mgCheckBox = New System.Windows.Forms.CheckBox()
        Me.kCheckBox = New System.Windows.Forms.CheckBox()
        Me.pCheckBox = New System.Windows.Forms.CheckBox()
        Me.phCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FarmApplicationMapsCheckBox = New System.Windows.Forms.CheckBox()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.SummartCheckBox = New System.Windows.Forms.CheckBox()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Year4CheckBox = New System.Windows.Forms.CheckBox()
        Me.Year3CheckBox = New System.Windows.Forms.CheckBox()
        Me.Year2CheckBox = New System.Windows.Forms.CheckBox()
        Me.Year1CheckBox = New System.Windows.Forms.CheckBox()
        Me.ShowApplicationRatesCheckBox = New System.Windows.Forms.CheckBox()
        Me.ApplicationMapsCheckBox = New System.Windows.Forms.CheckBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Indicies2Radio = New System.Windows.Forms.RadioButton()
        Me.PPM2Radio = New System.Windows.Forms.RadioButton()
        Me.FieldNutrientStatusCheckBox = New System.Windows.Forms.CheckBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.IndiciesRadio = New System.Windows.Forms.RadioButton()
        Me.PPMRadio = New System.Windows.Forms.RadioButton()
        Me.ShowSampleResultsCheckBox = New System.Windows.Forms.CheckBox()
        Me.ShowFieldNames2CheckBox = New System.Windows.Forms.CheckBox()
        Me.FarmNutrientStatusCheckBox = New System.Windows.Forms.CheckBox()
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
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.ShowFieldNamesCheckBox = New System.Windows.Forms.CheckBox()
        Me.FarmMapCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.ContentsPageCheckBox = New System.Windows.Forms.CheckBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.FormContent = New System.Windows.Forms.Panel()
        Me.FieldSelectionLabel = New System.Windows.Forms.Label()
        Me.FarmApplicationMapsYear1CheckBox = New System.Windows.Forms.CheckBox()
        Me.FarmApplicationMapsYear2CheckBox = New System.Windows.Forms.CheckBox()
        Me.NutrientPanel.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FormContent.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog"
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
        'NutrientPanel
        '
        Me.NutrientPanel.AutoSize = True
        Me.NutrientPanel.Controls.Add(Me.omCheckBox)
        Me.NutrientPanel.Controls.Add(Me.mgCheckBox)
        Me.NutrientPanel.Controls.Add(Me.kCheckBox)
        Me.NutrientPanel.Controls.Add(Me.pCheckBox)
        Me.NutrientPanel.Controls.Add(Me.phCheckBox)
        Me.NutrientPanel.Controls.Add(Me.Label9)
        Me.NutrientPanel.Location = New System.Drawing.Point(3, 3)
        Me.NutrientPanel.Name = "NutrientPanel"
        Me.NutrientPanel.Size = New System.Drawing.Size(313, 58)
        Me.NutrientPanel.TabIndex = 22
        Me.NutrientPanel.Visible = False
        '
        'omCheckBox
        '
        Me.omCheckBox.AutoSize = True
        Me.omCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.omCheckBox.Location = New System.Drawing.Point(187, 34)
        Me.omCheckBox.Name = "omCheckBox"
        Me.omCheckBox.Size = New System.Drawing.Size(49, 21)
        Me.omCheckBox.TabIndex = 24
        Me.omCheckBox.Text = "OM"
        Me.omCheckBox.UseVisualStyleBackColor = True
        '
        'mgCheckBox
        '
        Me.mgCheckBox.AutoSize = True
        Me.mgCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.mgCheckBox.Location = New System.Drawing.Point(142, 34)
        Me.mgCheckBox.Name = "mgCheckBox"
        Me.mgCheckBox.Size = New System.Drawing.Size(46, 21)
        Me.mgCheckBox.TabIndex = 23
        Me.mgCheckBox.Text = "Mg"
        Me.mgCheckBox.UseVisualStyleBackColor = True
        '
        'kCheckBox
        '
        Me.kCheckBox.AutoSize = True
        Me.kCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.kCheckBox.Location = New System.Drawing.Point(103, 34)
        Me.kCheckBox.Name = "kCheckBox"
        Me.kCheckBox.Size = New System.Drawing.Size(36, 21)
        Me.kCheckBox.TabIndex = 22
        Me.kCheckBox.Text = "K"
        Me.kCheckBox.UseVisualStyleBackColor = True
        '
        'pCheckBox
        '
        Me.pCheckBox.AutoSize = True
        Me.pCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.pCheckBox.Location = New System.Drawing.Point(64, 34)
        Me.pCheckBox.Name = "pCheckBox"
        Me.pCheckBox.Size = New System.Drawing.Size(36, 21)
        Me.pCheckBox.TabIndex = 21
        Me.pCheckBox.Text = "P"
        Me.pCheckBox.UseVisualStyleBackColor = True
        '
        'phCheckBox
        '
        Me.phCheckBox.AutoSize = True
        Me.phCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.phCheckBox.Location = New System.Drawing.Point(18, 34)
        Me.phCheckBox.Name = "phCheckBox"
        Me.phCheckBox.Size = New System.Drawing.Size(45, 21)
        Me.phCheckBox.TabIndex = 20
        Me.phCheckBox.Text = "pH"
        Me.phCheckBox.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Green
        Me.Label9.Location = New System.Drawing.Point(3, 8)
        Me.Label9.Margin = New System.Windows.Forms.Padding(30, 15, 10, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(300, 23)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Select Nutrients"
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.Panel1)
        Me.Panel10.Controls.Add(Me.Panel9)
        Me.Panel10.Controls.Add(Me.Panel8)
        Me.Panel10.Controls.Add(Me.Panel7)
        Me.Panel10.Controls.Add(Me.Panel6)
        Me.Panel10.Controls.Add(Me.Panel3)
        Me.Panel10.Controls.Add(Me.Panel5)
        Me.Panel10.Controls.Add(Me.Label10)
        Me.Panel10.Controls.Add(Me.Panel4)
        Me.Panel10.Location = New System.Drawing.Point(3, 67)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(999, 444)
        Me.Panel10.TabIndex = 23
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.FarmApplicationMapsYear2CheckBox)
        Me.Panel1.Controls.Add(Me.FarmApplicationMapsYear1CheckBox)
        Me.Panel1.Controls.Add(Me.FarmApplicationMapsCheckBox)
        Me.Panel1.Location = New System.Drawing.Point(493, 48)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(485, 80)
        Me.Panel1.TabIndex = 37
        '
        'FarmApplicationMapsCheckBox
        '
        Me.FarmApplicationMapsCheckBox.AutoSize = True
        Me.FarmApplicationMapsCheckBox.BackColor = System.Drawing.Color.White
        Me.FarmApplicationMapsCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FarmApplicationMapsCheckBox.Location = New System.Drawing.Point(15, 4)
        Me.FarmApplicationMapsCheckBox.Name = "FarmApplicationMapsCheckBox"
        Me.FarmApplicationMapsCheckBox.Size = New System.Drawing.Size(165, 20)
        Me.FarmApplicationMapsCheckBox.TabIndex = 24
        Me.FarmApplicationMapsCheckBox.Text = "Farm Application Maps"
        Me.FarmApplicationMapsCheckBox.UseVisualStyleBackColor = False
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.White
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Controls.Add(Me.SummartCheckBox)
        Me.Panel9.Location = New System.Drawing.Point(492, 384)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(485, 46)
        Me.Panel9.TabIndex = 33
        '
        'SummartCheckBox
        '
        Me.SummartCheckBox.AutoSize = True
        Me.SummartCheckBox.BackColor = System.Drawing.Color.White
        Me.SummartCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SummartCheckBox.Location = New System.Drawing.Point(16, 13)
        Me.SummartCheckBox.Name = "SummartCheckBox"
        Me.SummartCheckBox.Size = New System.Drawing.Size(120, 20)
        Me.SummartCheckBox.TabIndex = 24
        Me.SummartCheckBox.Text = "Summary Page"
        Me.SummartCheckBox.UseVisualStyleBackColor = False
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.White
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.Year4CheckBox)
        Me.Panel8.Controls.Add(Me.Year3CheckBox)
        Me.Panel8.Controls.Add(Me.Year2CheckBox)
        Me.Panel8.Controls.Add(Me.Year1CheckBox)
        Me.Panel8.Controls.Add(Me.ShowApplicationRatesCheckBox)
        Me.Panel8.Controls.Add(Me.ApplicationMapsCheckBox)
        Me.Panel8.Location = New System.Drawing.Point(492, 218)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(485, 160)
        Me.Panel8.TabIndex = 37
        '
        'Year4CheckBox
        '
        Me.Year4CheckBox.AutoSize = True
        Me.Year4CheckBox.BackColor = System.Drawing.Color.White
        Me.Year4CheckBox.Enabled = False
        Me.Year4CheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Year4CheckBox.Location = New System.Drawing.Point(32, 105)
        Me.Year4CheckBox.Name = "Year4CheckBox"
        Me.Year4CheckBox.Size = New System.Drawing.Size(135, 20)
        Me.Year4CheckBox.TabIndex = 30
        Me.Year4CheckBox.Text = "Year 4 application"
        Me.Year4CheckBox.UseVisualStyleBackColor = False
        '
        'Year3CheckBox
        '
        Me.Year3CheckBox.AutoSize = True
        Me.Year3CheckBox.BackColor = System.Drawing.Color.White
        Me.Year3CheckBox.Enabled = False
        Me.Year3CheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Year3CheckBox.Location = New System.Drawing.Point(32, 82)
        Me.Year3CheckBox.Name = "Year3CheckBox"
        Me.Year3CheckBox.Size = New System.Drawing.Size(135, 20)
        Me.Year3CheckBox.TabIndex = 29
        Me.Year3CheckBox.Text = "Year 3 application"
        Me.Year3CheckBox.UseVisualStyleBackColor = False
        '
        'Year2CheckBox
        '
        Me.Year2CheckBox.AutoSize = True
        Me.Year2CheckBox.BackColor = System.Drawing.Color.White
        Me.Year2CheckBox.Enabled = False
        Me.Year2CheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Year2CheckBox.Location = New System.Drawing.Point(32, 59)
        Me.Year2CheckBox.Name = "Year2CheckBox"
        Me.Year2CheckBox.Size = New System.Drawing.Size(135, 20)
        Me.Year2CheckBox.TabIndex = 28
        Me.Year2CheckBox.Text = "Year 2 application"
        Me.Year2CheckBox.UseVisualStyleBackColor = False
        '
        'Year1CheckBox
        '
        Me.Year1CheckBox.AutoSize = True
        Me.Year1CheckBox.BackColor = System.Drawing.Color.White
        Me.Year1CheckBox.Enabled = False
        Me.Year1CheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Year1CheckBox.Location = New System.Drawing.Point(32, 36)
        Me.Year1CheckBox.Name = "Year1CheckBox"
        Me.Year1CheckBox.Size = New System.Drawing.Size(135, 20)
        Me.Year1CheckBox.TabIndex = 27
        Me.Year1CheckBox.Text = "Year 1 application"
        Me.Year1CheckBox.UseVisualStyleBackColor = False
        '
        'ShowApplicationRatesCheckBox
        '
        Me.ShowApplicationRatesCheckBox.AutoSize = True
        Me.ShowApplicationRatesCheckBox.BackColor = System.Drawing.Color.White
        Me.ShowApplicationRatesCheckBox.Enabled = False
        Me.ShowApplicationRatesCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShowApplicationRatesCheckBox.Location = New System.Drawing.Point(32, 131)
        Me.ShowApplicationRatesCheckBox.Name = "ShowApplicationRatesCheckBox"
        Me.ShowApplicationRatesCheckBox.Size = New System.Drawing.Size(218, 20)
        Me.ShowApplicationRatesCheckBox.TabIndex = 26
        Me.ShowApplicationRatesCheckBox.Text = "Display sample results on maps"
        Me.ShowApplicationRatesCheckBox.UseVisualStyleBackColor = False
        '
        'ApplicationMapsCheckBox
        '
        Me.ApplicationMapsCheckBox.AutoSize = True
        Me.ApplicationMapsCheckBox.BackColor = System.Drawing.Color.White
        Me.ApplicationMapsCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ApplicationMapsCheckBox.Location = New System.Drawing.Point(16, 10)
        Me.ApplicationMapsCheckBox.Name = "ApplicationMapsCheckBox"
        Me.ApplicationMapsCheckBox.Size = New System.Drawing.Size(131, 20)
        Me.ApplicationMapsCheckBox.TabIndex = 24
        Me.ApplicationMapsCheckBox.Text = "Application Maps"
        Me.ApplicationMapsCheckBox.UseVisualStyleBackColor = False
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.White
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.Indicies2Radio)
        Me.Panel7.Controls.Add(Me.PPM2Radio)
        Me.Panel7.Controls.Add(Me.FieldNutrientStatusCheckBox)
        Me.Panel7.Location = New System.Drawing.Point(492, 134)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(485, 78)
        Me.Panel7.TabIndex = 36
        '
        'Indicies2Radio
        '
        Me.Indicies2Radio.AutoSize = True
        Me.Indicies2Radio.BackColor = System.Drawing.Color.White
        Me.Indicies2Radio.Enabled = False
        Me.Indicies2Radio.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Indicies2Radio.Location = New System.Drawing.Point(32, 53)
        Me.Indicies2Radio.Name = "Indicies2Radio"
        Me.Indicies2Radio.Size = New System.Drawing.Size(121, 20)
        Me.Indicies2Radio.TabIndex = 28
        Me.Indicies2Radio.TabStop = True
        Me.Indicies2Radio.Text = "Display Indicies"
        Me.Indicies2Radio.UseVisualStyleBackColor = False
        '
        'PPM2Radio
        '
        Me.PPM2Radio.AutoSize = True
        Me.PPM2Radio.BackColor = System.Drawing.Color.White
        Me.PPM2Radio.Enabled = False
        Me.PPM2Radio.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PPM2Radio.Location = New System.Drawing.Point(32, 30)
        Me.PPM2Radio.Name = "PPM2Radio"
        Me.PPM2Radio.Size = New System.Drawing.Size(104, 20)
        Me.PPM2Radio.TabIndex = 27
        Me.PPM2Radio.TabStop = True
        Me.PPM2Radio.Text = "Display PPM"
        Me.PPM2Radio.UseVisualStyleBackColor = False
        '
        'FieldNutrientStatusCheckBox
        '
        Me.FieldNutrientStatusCheckBox.AutoSize = True
        Me.FieldNutrientStatusCheckBox.BackColor = System.Drawing.Color.White
        Me.FieldNutrientStatusCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FieldNutrientStatusCheckBox.Location = New System.Drawing.Point(16, 7)
        Me.FieldNutrientStatusCheckBox.Name = "FieldNutrientStatusCheckBox"
        Me.FieldNutrientStatusCheckBox.Size = New System.Drawing.Size(148, 20)
        Me.FieldNutrientStatusCheckBox.TabIndex = 24
        Me.FieldNutrientStatusCheckBox.Text = "Field pH Status Map"
        Me.FieldNutrientStatusCheckBox.UseVisualStyleBackColor = False
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.White
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.IndiciesRadio)
        Me.Panel6.Controls.Add(Me.PPMRadio)
        Me.Panel6.Controls.Add(Me.ShowSampleResultsCheckBox)
        Me.Panel6.Controls.Add(Me.ShowFieldNames2CheckBox)
        Me.Panel6.Controls.Add(Me.FarmNutrientStatusCheckBox)
        Me.Panel6.Location = New System.Drawing.Point(2, 288)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(485, 142)
        Me.Panel6.TabIndex = 35
        '
        'IndiciesRadio
        '
        Me.IndiciesRadio.AutoSize = True
        Me.IndiciesRadio.Enabled = False
        Me.IndiciesRadio.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IndiciesRadio.Location = New System.Drawing.Point(46, 107)
        Me.IndiciesRadio.Name = "IndiciesRadio"
        Me.IndiciesRadio.Size = New System.Drawing.Size(121, 20)
        Me.IndiciesRadio.TabIndex = 28
        Me.IndiciesRadio.TabStop = True
        Me.IndiciesRadio.Text = "Display Indicies"
        Me.IndiciesRadio.UseVisualStyleBackColor = True
        '
        'PPMRadio
        '
        Me.PPMRadio.AutoSize = True
        Me.PPMRadio.Enabled = False
        Me.PPMRadio.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PPMRadio.Location = New System.Drawing.Point(46, 84)
        Me.PPMRadio.Name = "PPMRadio"
        Me.PPMRadio.Size = New System.Drawing.Size(104, 20)
        Me.PPMRadio.TabIndex = 27
        Me.PPMRadio.TabStop = True
        Me.PPMRadio.Text = "Display PPM"
        Me.PPMRadio.UseVisualStyleBackColor = True
        '
        'ShowSampleResultsCheckBox
        '
        Me.ShowSampleResultsCheckBox.AutoSize = True
        Me.ShowSampleResultsCheckBox.BackColor = System.Drawing.Color.White
        Me.ShowSampleResultsCheckBox.Enabled = False
        Me.ShowSampleResultsCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShowSampleResultsCheckBox.ForeColor = System.Drawing.Color.Black
        Me.ShowSampleResultsCheckBox.Location = New System.Drawing.Point(31, 61)
        Me.ShowSampleResultsCheckBox.Name = "ShowSampleResultsCheckBox"
        Me.ShowSampleResultsCheckBox.Size = New System.Drawing.Size(213, 20)
        Me.ShowSampleResultsCheckBox.TabIndex = 26
        Me.ShowSampleResultsCheckBox.Text = "Display Sample results on map"
        Me.ShowSampleResultsCheckBox.UseVisualStyleBackColor = False
        '
        'ShowFieldNames2CheckBox
        '
        Me.ShowFieldNames2CheckBox.AutoSize = True
        Me.ShowFieldNames2CheckBox.Enabled = False
        Me.ShowFieldNames2CheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShowFieldNames2CheckBox.Location = New System.Drawing.Point(31, 38)
        Me.ShowFieldNames2CheckBox.Name = "ShowFieldNames2CheckBox"
        Me.ShowFieldNames2CheckBox.Size = New System.Drawing.Size(193, 20)
        Me.ShowFieldNames2CheckBox.TabIndex = 25
        Me.ShowFieldNames2CheckBox.Text = "Display field names on map"
        Me.ShowFieldNames2CheckBox.UseVisualStyleBackColor = True
        '
        'FarmNutrientStatusCheckBox
        '
        Me.FarmNutrientStatusCheckBox.AutoSize = True
        Me.FarmNutrientStatusCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FarmNutrientStatusCheckBox.Location = New System.Drawing.Point(16, 15)
        Me.FarmNutrientStatusCheckBox.Name = "FarmNutrientStatusCheckBox"
        Me.FarmNutrientStatusCheckBox.Size = New System.Drawing.Size(149, 20)
        Me.FarmNutrientStatusCheckBox.TabIndex = 24
        Me.FarmNutrientStatusCheckBox.Text = "Farm pH Status Map"
        Me.FarmNutrientStatusCheckBox.UseVisualStyleBackColor = True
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
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.NutrientPanel)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel10)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(9, 59)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(1005, 514)
        Me.FlowLayoutPanel1.TabIndex = 24
        '
        'FormContent
        '
        Me.FormContent.AutoSize = True
        Me.FormContent.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FormContent.Controls.Add(Me.FlowLayoutPanel1)
        Me.FormContent.Controls.Add(Me.ReportOptions)
        Me.FormContent.Controls.Add(Me.SavedReports)
        Me.FormContent.Controls.Add(Me.DeleteButton)
        Me.FormContent.Location = New System.Drawing.Point(0, 36)
        Me.FormContent.Name = "FormContent"
        Me.FormContent.Size = New System.Drawing.Size(1017, 576)
        Me.FormContent.TabIndex = 23
        '
        'FieldSelectionLabel
        '
        Me.FieldSelectionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FieldSelectionLabel.Location = New System.Drawing.Point(5, 3)
        Me.FieldSelectionLabel.Margin = New System.Windows.Forms.Padding(0, 30, 30, 0)
        Me.FieldSelectionLabel.Name = "FieldSelectionLabel"
        Me.FieldSelectionLabel.Size = New System.Drawing.Size(399, 30)
        Me.FieldSelectionLabel.TabIndex = 26
        Me.FieldSelectionLabel.Text = "Please select a farm from the panel on the left"
        '
        'FarmApplicationMapsYear1CheckBox
        '
        Me.FarmApplicationMapsYear1CheckBox.AutoSize = True
        Me.FarmApplicationMapsYear1CheckBox.BackColor = System.Drawing.Color.White
        Me.FarmApplicationMapsYear1CheckBox.Enabled = False
        Me.FarmApplicationMapsYear1CheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FarmApplicationMapsYear1CheckBox.Location = New System.Drawing.Point(31, 30)
        Me.FarmApplicationMapsYear1CheckBox.Name = "FarmApplicationMapsYear1CheckBox"
        Me.FarmApplicationMapsYear1CheckBox.Size = New System.Drawing.Size(135, 20)
        Me.FarmApplicationMapsYear1CheckBox.TabIndex = 29
        Me.FarmApplicationMapsYear1CheckBox.Text = "Year 1 application"
        Me.FarmApplicationMapsYear1CheckBox.UseVisualStyleBackColor = False
        '
        'FarmApplicationMapsYear2CheckBox
        '
        Me.FarmApplicationMapsYear2CheckBox.AutoSize = True
        Me.FarmApplicationMapsYear2CheckBox.BackColor = System.Drawing.Color.White
        Me.FarmApplicationMapsYear2CheckBox.Enabled = False
        Me.FarmApplicationMapsYear2CheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FarmApplicationMapsYear2CheckBox.Location = New System.Drawing.Point(31, 57)
        Me.FarmApplicationMapsYear2CheckBox.Name = "FarmApplicationMapsYear2CheckBox"
        Me.FarmApplicationMapsYear2CheckBox.Size = New System.Drawing.Size(135, 20)
        Me.FarmApplicationMapsYear2CheckBox.TabIndex = 30
        Me.FarmApplicationMapsYear2CheckBox.Text = "Year 2 application"
        Me.FarmApplicationMapsYear2CheckBox.UseVisualStyleBackColor = False
        '
        'FarmSoilReportOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.FieldSelectionLabel)
        Me.Controls.Add(Me.FormContent)
        Me.Name = "FarmSoilReportOptions"
        Me.Size = New System.Drawing.Size(1020, 615)
        Me.NutrientPanel.ResumeLayout(False)
        Me.NutrientPanel.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.FormContent.ResumeLayout(False)
        Me.FormContent.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SaveFileDialog As SaveFileDialog
    Friend WithEvents OpenFileDialog As OpenFileDialog
    Friend WithEvents SavedReports As Label
    Friend WithEvents ReportOptions As ComboBox
    Friend WithEvents DeleteButton As Button
    Friend WithEvents NutrientPanel As Panel
    Friend WithEvents mgCheckBox As CheckBox
    Friend WithEvents kCheckBox As CheckBox
    Friend WithEvents pCheckBox As CheckBox
    Friend WithEvents phCheckBox As CheckBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Panel10 As Panel
    Friend WithEvents Panel9 As Panel
    Friend WithEvents SummartCheckBox As CheckBox
    Friend WithEvents Panel8 As Panel
    Friend WithEvents Year4CheckBox As CheckBox
    Friend WithEvents Year3CheckBox As CheckBox
    Friend WithEvents Year2CheckBox As CheckBox
    Friend WithEvents Year1CheckBox As CheckBox
    Friend WithEvents ShowApplicationRatesCheckBox As CheckBox
    Friend WithEvents ApplicationMapsCheckBox As CheckBox
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Indicies2Radio As RadioButton
    Friend WithEvents PPM2Radio As RadioButton
    Friend WithEvents FieldNutrientStatusCheckBox As CheckBox
    Friend WithEvents Panel6 As Panel
    Friend WithEvents IndiciesRadio As RadioButton
    Friend WithEvents PPMRadio As RadioButton
    Friend WithEvents ShowSampleResultsCheckBox As CheckBox
    Friend WithEvents ShowFieldNames2CheckBox As CheckBox
    Friend WithEvents FarmNutrientStatusCheckBox As CheckBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents pageFilePathBack As Label
    Friend WithEvents ChooseBackPage As Button
    Friend WithEvents Label13 As Label
    Friend WithEvents pageFilePathFront As Label
    Friend WithEvents ChooseFrontPage As Button
    Friend WithEvents Label11 As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents ShowFieldNamesCheckBox As CheckBox
    Friend WithEvents FarmMapCheckBox As CheckBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents ContentsPageCheckBox As CheckBox
    Friend WithEvents FlowLayoutPanel2 As FlowLayoutPanel
    Friend WithEvents FrontPageClearButton As Button
    Friend WithEvents FlowLayoutPanel3 As FlowLayoutPanel
    Friend WithEvents BackPageClearButton As Button
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents FormContent As Panel
    Friend WithEvents FieldSelectionLabel As Label
    Friend WithEvents omCheckBox As CheckBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents FarmApplicationMapsCheckBox As CheckBox
    Friend WithEvents FarmApplicationMapsYear2CheckBox As CheckBox
    Friend WithEvents FarmApplicationMapsYear1CheckBox As CheckBox
End Class
