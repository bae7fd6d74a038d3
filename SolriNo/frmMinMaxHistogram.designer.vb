<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMinMaxHistogram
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
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title1 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title2 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title3 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMinMaxHistogram))
        Me.chartShallow = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BuildMapsButton = New System.Windows.Forms.Button()
        Me.chartDeep = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ShallowMapPanel = New System.Windows.Forms.Panel()
        Me.DeepMapPanel = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.radAutoAgressiveShallow = New System.Windows.Forms.RadioButton()
        Me.radManualShallow = New System.Windows.Forms.RadioButton()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.radAutoAgressiveDeep = New System.Windows.Forms.RadioButton()
        Me.radManualDeep = New System.Windows.Forms.RadioButton()
        Me.PreviewMapsButton = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.MinPolygonLabel = New System.Windows.Forms.Label()
        Me.chartAltitude = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.ShowAltitudeCheckBox = New System.Windows.Forms.CheckBox()
        Me.sliderAltitude = New SolriNo.DoubleSlider()
        Me.MinSizeSlider = New SolriNo.SingleSlider()
        Me.sliderDeep = New SolriNo.DoubleSlider()
        Me.sliderShallow = New SolriNo.DoubleSlider()
        CType(Me.chartShallow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chartDeep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.chartAltitude, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chartShallow
        '
        ChartArea1.Name = "ChartArea1"
        Me.chartShallow.ChartAreas.Add(ChartArea1)
        Me.chartShallow.Location = New System.Drawing.Point(12, 22)
        Me.chartShallow.Name = "chartShallow"
        Series1.ChartArea = "ChartArea1"
        Series1.Name = "Series1"
        Me.chartShallow.Series.Add(Series1)
        Me.chartShallow.Size = New System.Drawing.Size(433, 253)
        Me.chartShallow.TabIndex = 0
        Me.chartShallow.Text = "Chart1"
        Title1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Title1.Name = "Title1"
        Title1.Text = "Shallow"
        Me.chartShallow.Titles.Add(Title1)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(53, 309)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Min"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(403, 309)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(27, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Max"
        '
        'BuildMapsButton
        '
        Me.BuildMapsButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(41, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.BuildMapsButton.Enabled = False
        Me.BuildMapsButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.BuildMapsButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BuildMapsButton.ForeColor = System.Drawing.Color.White
        Me.BuildMapsButton.Location = New System.Drawing.Point(674, 694)
        Me.BuildMapsButton.Name = "BuildMapsButton"
        Me.BuildMapsButton.Size = New System.Drawing.Size(207, 28)
        Me.BuildMapsButton.TabIndex = 6
        Me.BuildMapsButton.Text = "Build Maps"
        Me.BuildMapsButton.UseVisualStyleBackColor = False
        '
        'chartDeep
        '
        ChartArea2.Name = "ChartArea1"
        Me.chartDeep.ChartAreas.Add(ChartArea2)
        Me.chartDeep.Location = New System.Drawing.Point(12, 351)
        Me.chartDeep.Name = "chartDeep"
        Series2.ChartArea = "ChartArea1"
        Series2.Name = "Series1"
        Me.chartDeep.Series.Add(Series2)
        Me.chartDeep.Size = New System.Drawing.Size(433, 253)
        Me.chartDeep.TabIndex = 9
        Me.chartDeep.Text = "Chart1"
        Title2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Title2.Name = "Title1"
        Title2.Text = "Deep"
        Me.chartDeep.Titles.Add(Title2)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(403, 647)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(27, 13)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Max"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(53, 647)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 13)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Min"
        '
        'ShallowMapPanel
        '
        Me.ShallowMapPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ShallowMapPanel.Location = New System.Drawing.Point(465, 7)
        Me.ShallowMapPanel.Name = "ShallowMapPanel"
        Me.ShallowMapPanel.Size = New System.Drawing.Size(425, 340)
        Me.ShallowMapPanel.TabIndex = 36
        '
        'DeepMapPanel
        '
        Me.DeepMapPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DeepMapPanel.Location = New System.Drawing.Point(465, 348)
        Me.DeepMapPanel.Name = "DeepMapPanel"
        Me.DeepMapPanel.Size = New System.Drawing.Size(425, 340)
        Me.DeepMapPanel.TabIndex = 39
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.radAutoAgressiveShallow)
        Me.Panel3.Controls.Add(Me.radManualShallow)
        Me.Panel3.Location = New System.Drawing.Point(108, 268)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(256, 31)
        Me.Panel3.TabIndex = 42
        '
        'radAutoAgressiveShallow
        '
        Me.radAutoAgressiveShallow.AutoSize = True
        Me.radAutoAgressiveShallow.Location = New System.Drawing.Point(149, 6)
        Me.radAutoAgressiveShallow.Name = "radAutoAgressiveShallow"
        Me.radAutoAgressiveShallow.Size = New System.Drawing.Size(72, 17)
        Me.radAutoAgressiveShallow.TabIndex = 40
        Me.radAutoAgressiveShallow.Text = "Automatic"
        Me.radAutoAgressiveShallow.UseVisualStyleBackColor = True
        '
        'radManualShallow
        '
        Me.radManualShallow.AutoSize = True
        Me.radManualShallow.Checked = True
        Me.radManualShallow.Location = New System.Drawing.Point(36, 6)
        Me.radManualShallow.Name = "radManualShallow"
        Me.radManualShallow.Size = New System.Drawing.Size(60, 17)
        Me.radManualShallow.TabIndex = 39
        Me.radManualShallow.TabStop = True
        Me.radManualShallow.Text = "Manual"
        Me.radManualShallow.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.radAutoAgressiveDeep)
        Me.Panel4.Controls.Add(Me.radManualDeep)
        Me.Panel4.Location = New System.Drawing.Point(108, 597)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(256, 31)
        Me.Panel4.TabIndex = 43
        '
        'radAutoAgressiveDeep
        '
        Me.radAutoAgressiveDeep.AutoSize = True
        Me.radAutoAgressiveDeep.Location = New System.Drawing.Point(149, 7)
        Me.radAutoAgressiveDeep.Name = "radAutoAgressiveDeep"
        Me.radAutoAgressiveDeep.Size = New System.Drawing.Size(72, 17)
        Me.radAutoAgressiveDeep.TabIndex = 43
        Me.radAutoAgressiveDeep.Text = "Automatic"
        Me.radAutoAgressiveDeep.UseVisualStyleBackColor = True
        '
        'radManualDeep
        '
        Me.radManualDeep.AutoSize = True
        Me.radManualDeep.Checked = True
        Me.radManualDeep.Location = New System.Drawing.Point(36, 7)
        Me.radManualDeep.Name = "radManualDeep"
        Me.radManualDeep.Size = New System.Drawing.Size(60, 17)
        Me.radManualDeep.TabIndex = 42
        Me.radManualDeep.TabStop = True
        Me.radManualDeep.Text = "Manual"
        Me.radManualDeep.UseVisualStyleBackColor = True
        '
        'PreviewMapsButton
        '
        Me.PreviewMapsButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(41, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.PreviewMapsButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.PreviewMapsButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PreviewMapsButton.ForeColor = System.Drawing.Color.White
        Me.PreviewMapsButton.Location = New System.Drawing.Point(465, 694)
        Me.PreviewMapsButton.Name = "PreviewMapsButton"
        Me.PreviewMapsButton.Size = New System.Drawing.Size(207, 28)
        Me.PreviewMapsButton.TabIndex = 58
        Me.PreviewMapsButton.Text = "Preview Maps"
        Me.PreviewMapsButton.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(674, 728)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(207, 28)
        Me.btnCancel.TabIndex = 59
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(59, 689)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 13)
        Me.Label5.TabIndex = 56
        Me.Label5.Text = "Min polygon size:"
        '
        'MinPolygonLabel
        '
        Me.MinPolygonLabel.AutoSize = True
        Me.MinPolygonLabel.Location = New System.Drawing.Point(294, 689)
        Me.MinPolygonLabel.Name = "MinPolygonLabel"
        Me.MinPolygonLabel.Size = New System.Drawing.Size(44, 13)
        Me.MinPolygonLabel.TabIndex = 59
        Me.MinPolygonLabel.Text = "20 sq m"
        '
        'chartAltitude
        '
        ChartArea3.Name = "ChartArea1"
        Me.chartAltitude.ChartAreas.Add(ChartArea3)
        Me.chartAltitude.Location = New System.Drawing.Point(896, 12)
        Me.chartAltitude.Name = "chartAltitude"
        Series3.ChartArea = "ChartArea1"
        Series3.Name = "Series1"
        Me.chartAltitude.Series.Add(Series3)
        Me.chartAltitude.Size = New System.Drawing.Size(433, 253)
        Me.chartAltitude.TabIndex = 60
        Me.chartAltitude.Text = "Chart1"
        Title3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Title3.Name = "Title1"
        Title3.Text = "Altitude"
        Me.chartAltitude.Titles.Add(Title3)
        '
        'ShowAltitudeCheckBox
        '
        Me.ShowAltitudeCheckBox.AutoSize = True
        Me.ShowAltitudeCheckBox.Location = New System.Drawing.Point(349, 688)
        Me.ShowAltitudeCheckBox.Name = "ShowAltitudeCheckBox"
        Me.ShowAltitudeCheckBox.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ShowAltitudeCheckBox.Size = New System.Drawing.Size(91, 17)
        Me.ShowAltitudeCheckBox.TabIndex = 62
        Me.ShowAltitudeCheckBox.Text = "Show Altitude"
        Me.ShowAltitudeCheckBox.UseVisualStyleBackColor = True
        '
        'sliderAltitude
        '
        Me.sliderAltitude.Location = New System.Drawing.Point(963, 268)
        Me.sliderAltitude.Maximum = 100.0R
        Me.sliderAltitude.Minimum = -10.0R
        Me.sliderAltitude.Name = "sliderAltitude"
        Me.sliderAltitude.SelectedMaximum = 90.0R
        Me.sliderAltitude.SelectedMinimum = 10.0R
        Me.sliderAltitude.Size = New System.Drawing.Size(314, 22)
        Me.sliderAltitude.TabIndex = 61
        '
        'MinSizeSlider
        '
        Me.MinSizeSlider.Location = New System.Drawing.Point(153, 684)
        Me.MinSizeSlider.Maximum = 100.0R
        Me.MinSizeSlider.Minimum = 0.0R
        Me.MinSizeSlider.Name = "MinSizeSlider"
        Me.MinSizeSlider.Size = New System.Drawing.Size(140, 22)
        Me.MinSizeSlider.TabIndex = 54
        Me.MinSizeSlider.Value = 100.0R
        Me.MinSizeSlider.ValueSteps = 25.0R
        '
        'sliderDeep
        '
        Me.sliderDeep.Location = New System.Drawing.Point(83, 643)
        Me.sliderDeep.Maximum = 100.0R
        Me.sliderDeep.Minimum = -10.0R
        Me.sliderDeep.Name = "sliderDeep"
        Me.sliderDeep.SelectedMaximum = 90.0R
        Me.sliderDeep.SelectedMinimum = 10.0R
        Me.sliderDeep.Size = New System.Drawing.Size(314, 22)
        Me.sliderDeep.TabIndex = 29
        '
        'sliderShallow
        '
        Me.sliderShallow.Location = New System.Drawing.Point(83, 305)
        Me.sliderShallow.Maximum = 100.0R
        Me.sliderShallow.Minimum = -10.0R
        Me.sliderShallow.Name = "sliderShallow"
        Me.sliderShallow.SelectedMaximum = 90.0R
        Me.sliderShallow.SelectedMinimum = 10.0R
        Me.sliderShallow.Size = New System.Drawing.Size(314, 22)
        Me.sliderShallow.TabIndex = 28
        '
        'frmMinMaxHistogram
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(899, 764)
        Me.Controls.Add(Me.ShowAltitudeCheckBox)
        Me.Controls.Add(Me.sliderAltitude)
        Me.Controls.Add(Me.chartAltitude)
        Me.Controls.Add(Me.MinPolygonLabel)
        Me.Controls.Add(Me.PreviewMapsButton)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.MinSizeSlider)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.DeepMapPanel)
        Me.Controls.Add(Me.ShallowMapPanel)
        Me.Controls.Add(Me.sliderDeep)
        Me.Controls.Add(Me.sliderShallow)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.chartDeep)
        Me.Controls.Add(Me.BuildMapsButton)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chartShallow)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMinMaxHistogram"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Min and Max Values"
        CType(Me.chartShallow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chartDeep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.chartAltitude, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chartShallow As DataVisualization.Charting.Chart
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents BuildMapsButton As Button
    Friend WithEvents chartDeep As DataVisualization.Charting.Chart
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents sliderShallow As DoubleSlider
    Friend WithEvents sliderDeep As DoubleSlider
    Friend WithEvents ShallowMapPanel As Panel
    Friend WithEvents DeepMapPanel As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents radAutoAgressiveShallow As RadioButton
    Friend WithEvents radManualShallow As RadioButton
    Friend WithEvents Panel4 As Panel
    Friend WithEvents radAutoAgressiveDeep As RadioButton
    Friend WithEvents radManualDeep As RadioButton
    Friend WithEvents PreviewMapsButton As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents MinSizeSlider As SingleSlider
    Friend WithEvents MinPolygonLabel As Label
    Friend WithEvents chartAltitude As DataVisualization.Charting.Chart
    Friend WithEvents sliderAltitude As DoubleSlider
    Friend WithEvents ShowAltitudeCheckBox As CheckBox
End Class
