<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MapSearchForm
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
        Me.MapPanel = New System.Windows.Forms.Panel()
        Me.OSLookupOption = New System.Windows.Forms.RadioButton()
        Me.MapSearchOption = New System.Windows.Forms.RadioButton()
        Me.SearchButton = New System.Windows.Forms.Button()
        Me.SearchText = New System.Windows.Forms.TextBox()
        Me.InputLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LatitudeOutput = New System.Windows.Forms.TextBox()
        Me.LongitudeOutput = New System.Windows.Forms.TextBox()
        Me.OSMapReferenceOutput = New System.Windows.Forms.TextBox()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.InputLayoutPanel.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MapPanel
        '
        Me.MapPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MapPanel.Location = New System.Drawing.Point(28, 69)
        Me.MapPanel.Name = "MapPanel"
        Me.MapPanel.Size = New System.Drawing.Size(617, 387)
        Me.MapPanel.TabIndex = 1
        '
        'OSLookupOption
        '
        Me.OSLookupOption.AutoSize = True
        Me.OSLookupOption.Location = New System.Drawing.Point(311, 38)
        Me.OSLookupOption.Name = "OSLookupOption"
        Me.OSLookupOption.Size = New System.Drawing.Size(132, 17)
        Me.OSLookupOption.TabIndex = 8
        Me.OSLookupOption.Text = "OS Reference Lookup"
        Me.OSLookupOption.UseVisualStyleBackColor = True
        '
        'MapSearchOption
        '
        Me.MapSearchOption.AutoSize = True
        Me.MapSearchOption.Checked = True
        Me.MapSearchOption.Location = New System.Drawing.Point(311, 15)
        Me.MapSearchOption.Name = "MapSearchOption"
        Me.MapSearchOption.Size = New System.Drawing.Size(83, 17)
        Me.MapSearchOption.TabIndex = 7
        Me.MapSearchOption.TabStop = True
        Me.MapSearchOption.Text = "Map Search"
        Me.MapSearchOption.UseVisualStyleBackColor = True
        '
        'SearchButton
        '
        Me.SearchButton.Location = New System.Drawing.Point(230, 15)
        Me.SearchButton.Name = "SearchButton"
        Me.SearchButton.Size = New System.Drawing.Size(75, 23)
        Me.SearchButton.TabIndex = 9
        Me.SearchButton.Text = "Search"
        Me.SearchButton.UseVisualStyleBackColor = True
        '
        'SearchText
        '
        Me.SearchText.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchText.Location = New System.Drawing.Point(3, 3)
        Me.SearchText.Name = "SearchText"
        Me.SearchText.Size = New System.Drawing.Size(194, 20)
        Me.SearchText.TabIndex = 1
        '
        'InputLayoutPanel
        '
        Me.InputLayoutPanel.ColumnCount = 1
        Me.InputLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.InputLayoutPanel.Controls.Add(Me.SearchText, 0, 0)
        Me.InputLayoutPanel.Controls.Add(Me.Label1, 0, 1)
        Me.InputLayoutPanel.Location = New System.Drawing.Point(28, 12)
        Me.InputLayoutPanel.Name = "InputLayoutPanel"
        Me.InputLayoutPanel.RowCount = 2
        Me.InputLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.InputLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 73.0!))
        Me.InputLayoutPanel.Size = New System.Drawing.Size(200, 43)
        Me.InputLayoutPanel.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(194, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Label1"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LatitudeOutput, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LongitudeOutput, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.OSMapReferenceOutput, 2, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(28, 471)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 14.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(618, 44)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Laitude"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(209, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Longitude"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(415, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(99, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "OS Map Reference"
        '
        'LatitudeOutput
        '
        Me.LatitudeOutput.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LatitudeOutput.Location = New System.Drawing.Point(3, 17)
        Me.LatitudeOutput.Name = "LatitudeOutput"
        Me.LatitudeOutput.ReadOnly = True
        Me.LatitudeOutput.Size = New System.Drawing.Size(200, 20)
        Me.LatitudeOutput.TabIndex = 3
        '
        'LongitudeOutput
        '
        Me.LongitudeOutput.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LongitudeOutput.Location = New System.Drawing.Point(209, 17)
        Me.LongitudeOutput.Name = "LongitudeOutput"
        Me.LongitudeOutput.ReadOnly = True
        Me.LongitudeOutput.Size = New System.Drawing.Size(200, 20)
        Me.LongitudeOutput.TabIndex = 4
        '
        'OSMapReferenceOutput
        '
        Me.OSMapReferenceOutput.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OSMapReferenceOutput.Location = New System.Drawing.Point(415, 17)
        Me.OSMapReferenceOutput.Name = "OSMapReferenceOutput"
        Me.OSMapReferenceOutput.ReadOnly = True
        Me.OSMapReferenceOutput.Size = New System.Drawing.Size(200, 20)
        Me.OSMapReferenceOutput.TabIndex = 5
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(489, 534)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 10
        Me.SaveButton.Text = "Save"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        Me.CancelButton.Location = New System.Drawing.Point(571, 534)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(75, 23)
        Me.CancelButton.TabIndex = 11
        Me.CancelButton.Text = "Cancel"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'MapSearchForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(672, 576)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.InputLayoutPanel)
        Me.Controls.Add(Me.SearchButton)
        Me.Controls.Add(Me.OSLookupOption)
        Me.Controls.Add(Me.MapSearchOption)
        Me.Controls.Add(Me.MapPanel)
        Me.Name = "MapSearchForm"
        Me.Text = "MapSearchForm"
        Me.InputLayoutPanel.ResumeLayout(False)
        Me.InputLayoutPanel.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MapPanel As System.Windows.Forms.Panel
    Friend WithEvents OSLookupOption As System.Windows.Forms.RadioButton
    Friend WithEvents MapSearchOption As System.Windows.Forms.RadioButton
    Friend WithEvents SearchButton As System.Windows.Forms.Button
    Friend WithEvents SearchText As System.Windows.Forms.TextBox
    Friend WithEvents InputLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LatitudeOutput As System.Windows.Forms.TextBox
    Friend WithEvents LongitudeOutput As System.Windows.Forms.TextBox
    Friend WithEvents OSMapReferenceOutput As System.Windows.Forms.TextBox
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents CancelButton As System.Windows.Forms.Button
End Class
