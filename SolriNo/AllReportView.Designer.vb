<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AllReportView
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.pHFarmReportTable = New System.Windows.Forms.TableLayoutPanel()
        Me.pHFarmReportDescriptionLabel = New System.Windows.Forms.Label()
        Me.pHFarmReportTitleLabel = New System.Windows.Forms.Label()
        Me.PKFarmReportTable = New System.Windows.Forms.TableLayoutPanel()
        Me.PKFarmReportDescriptionLabel = New System.Windows.Forms.Label()
        Me.PKFarmReportTitleLabel = New System.Windows.Forms.Label()
        Me.FarmBoundaryReportTable = New System.Windows.Forms.TableLayoutPanel()
        Me.FarmBoundaryReportDescriptionLabel = New System.Windows.Forms.Label()
        Me.FarmBoundaryReportTitleLabel = New System.Windows.Forms.Label()
        Me.pHFarmSummaryReportTable = New System.Windows.Forms.TableLayoutPanel()
        Me.pHFarmSummaryReportDescriptionLabel = New System.Windows.Forms.Label()
        Me.pHFarmSummaryReportTitleLabel = New System.Windows.Forms.Label()
        Me.PCNReportTable = New System.Windows.Forms.TableLayoutPanel()
        Me.PCNReportDescriptionLabel = New System.Windows.Forms.Label()
        Me.PCNReportTitleLabel = New System.Windows.Forms.Label()
        Me.PCNSpeciesReportTable = New System.Windows.Forms.TableLayoutPanel()
        Me.PCNSpeciesReportDescriptionLabel = New System.Windows.Forms.Label()
        Me.PCNSpeciesReportTitleLabel = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pHFarmReportTable.SuspendLayout()
        Me.PKFarmReportTable.SuspendLayout()
        Me.FarmBoundaryReportTable.SuspendLayout()
        Me.pHFarmSummaryReportTable.SuspendLayout()
        Me.PCNReportTable.SuspendLayout()
        Me.PCNSpeciesReportTable.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.pHFarmReportTable, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PKFarmReportTable, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.FarmBoundaryReportTable, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pHFarmSummaryReportTable, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PCNReportTable, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PCNSpeciesReportTable, 2, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(20, 20, 20, 20)
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 32.26954!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.86549!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.86497!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(851, 586)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'pHFarmReportTable
        '
        Me.pHFarmReportTable.BackColor = System.Drawing.Color.White
        Me.pHFarmReportTable.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.pHFarmReportTable.ColumnCount = 1
        Me.pHFarmReportTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pHFarmReportTable.Controls.Add(Me.pHFarmReportDescriptionLabel, 0, 1)
        Me.pHFarmReportTable.Controls.Add(Me.pHFarmReportTitleLabel, 0, 0)
        Me.pHFarmReportTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pHFarmReportTable.Location = New System.Drawing.Point(570, 30)
        Me.pHFarmReportTable.Margin = New System.Windows.Forms.Padding(10, 10, 10, 10)
        Me.pHFarmReportTable.Name = "pHFarmReportTable"
        Me.pHFarmReportTable.RowCount = 2
        Me.pHFarmReportTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.pHFarmReportTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 66.66666!))
        Me.pHFarmReportTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.pHFarmReportTable.Size = New System.Drawing.Size(251, 156)
        Me.pHFarmReportTable.TabIndex = 8
        '
        'pHFarmReportDescriptionLabel
        '
        Me.pHFarmReportDescriptionLabel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pHFarmReportDescriptionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.pHFarmReportDescriptionLabel.Location = New System.Drawing.Point(11, 63)
        Me.pHFarmReportDescriptionLabel.Margin = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.pHFarmReportDescriptionLabel.Name = "pHFarmReportDescriptionLabel"
        Me.pHFarmReportDescriptionLabel.Size = New System.Drawing.Size(229, 82)
        Me.pHFarmReportDescriptionLabel.TabIndex = 6
        Me.pHFarmReportDescriptionLabel.Text = "Define your own custom report displaying farm and field level pH results and VRT " &
    "lime maps"
        Me.pHFarmReportDescriptionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pHFarmReportTitleLabel
        '
        Me.pHFarmReportTitleLabel.BackColor = System.Drawing.Color.White
        Me.pHFarmReportTitleLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pHFarmReportTitleLabel.Font = New System.Drawing.Font("Calibri", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pHFarmReportTitleLabel.Location = New System.Drawing.Point(6, 6)
        Me.pHFarmReportTitleLabel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.pHFarmReportTitleLabel.Name = "pHFarmReportTitleLabel"
        Me.pHFarmReportTitleLabel.Padding = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.pHFarmReportTitleLabel.Size = New System.Drawing.Size(239, 43)
        Me.pHFarmReportTitleLabel.TabIndex = 5
        Me.pHFarmReportTitleLabel.Text = "Detailed pH Report"
        Me.pHFarmReportTitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PKFarmReportTable
        '
        Me.PKFarmReportTable.BackColor = System.Drawing.Color.White
        Me.PKFarmReportTable.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.PKFarmReportTable.ColumnCount = 1
        Me.PKFarmReportTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PKFarmReportTable.Controls.Add(Me.PKFarmReportDescriptionLabel, 0, 1)
        Me.PKFarmReportTable.Controls.Add(Me.PKFarmReportTitleLabel, 0, 0)
        Me.PKFarmReportTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PKFarmReportTable.Location = New System.Drawing.Point(30, 206)
        Me.PKFarmReportTable.Margin = New System.Windows.Forms.Padding(10, 10, 10, 10)
        Me.PKFarmReportTable.Name = "PKFarmReportTable"
        Me.PKFarmReportTable.RowCount = 2
        Me.PKFarmReportTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.63868!))
        Me.PKFarmReportTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 66.36132!))
        Me.PKFarmReportTable.Size = New System.Drawing.Size(250, 164)
        Me.PKFarmReportTable.TabIndex = 9
        '
        'PKFarmReportDescriptionLabel
        '
        Me.PKFarmReportDescriptionLabel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PKFarmReportDescriptionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.PKFarmReportDescriptionLabel.Location = New System.Drawing.Point(11, 58)
        Me.PKFarmReportDescriptionLabel.Margin = New System.Windows.Forms.Padding(8, 0, 8, 8)
        Me.PKFarmReportDescriptionLabel.Name = "PKFarmReportDescriptionLabel"
        Me.PKFarmReportDescriptionLabel.Size = New System.Drawing.Size(228, 95)
        Me.PKFarmReportDescriptionLabel.TabIndex = 6
        Me.PKFarmReportDescriptionLabel.Text = "Define your own custom report displaying farm and field level pH, P, K & Mg resul" &
    "ts and VRT lime maps"
        Me.PKFarmReportDescriptionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PKFarmReportTitleLabel
        '
        Me.PKFarmReportTitleLabel.AutoSize = True
        Me.PKFarmReportTitleLabel.BackColor = System.Drawing.Color.White
        Me.PKFarmReportTitleLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PKFarmReportTitleLabel.Font = New System.Drawing.Font("Calibri", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PKFarmReportTitleLabel.Location = New System.Drawing.Point(6, 6)
        Me.PKFarmReportTitleLabel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.PKFarmReportTitleLabel.Name = "PKFarmReportTitleLabel"
        Me.PKFarmReportTitleLabel.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.PKFarmReportTitleLabel.Size = New System.Drawing.Size(238, 46)
        Me.PKFarmReportTitleLabel.TabIndex = 5
        Me.PKFarmReportTitleLabel.Text = "Detailed Soil Report"
        Me.PKFarmReportTitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FarmBoundaryReportTable
        '
        Me.FarmBoundaryReportTable.BackColor = System.Drawing.Color.White
        Me.FarmBoundaryReportTable.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.FarmBoundaryReportTable.ColumnCount = 1
        Me.FarmBoundaryReportTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FarmBoundaryReportTable.Controls.Add(Me.FarmBoundaryReportDescriptionLabel, 0, 1)
        Me.FarmBoundaryReportTable.Controls.Add(Me.FarmBoundaryReportTitleLabel, 0, 0)
        Me.FarmBoundaryReportTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FarmBoundaryReportTable.Location = New System.Drawing.Point(30, 30)
        Me.FarmBoundaryReportTable.Margin = New System.Windows.Forms.Padding(10, 10, 10, 10)
        Me.FarmBoundaryReportTable.Name = "FarmBoundaryReportTable"
        Me.FarmBoundaryReportTable.RowCount = 2
        Me.FarmBoundaryReportTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.FarmBoundaryReportTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 66.66666!))
        Me.FarmBoundaryReportTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FarmBoundaryReportTable.Size = New System.Drawing.Size(250, 156)
        Me.FarmBoundaryReportTable.TabIndex = 7
        '
        'FarmBoundaryReportDescriptionLabel
        '
        Me.FarmBoundaryReportDescriptionLabel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FarmBoundaryReportDescriptionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.FarmBoundaryReportDescriptionLabel.Location = New System.Drawing.Point(11, 85)
        Me.FarmBoundaryReportDescriptionLabel.Margin = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.FarmBoundaryReportDescriptionLabel.Name = "FarmBoundaryReportDescriptionLabel"
        Me.FarmBoundaryReportDescriptionLabel.Size = New System.Drawing.Size(228, 60)
        Me.FarmBoundaryReportDescriptionLabel.TabIndex = 6
        Me.FarmBoundaryReportDescriptionLabel.Text = "A simple field or working boundary report for your farm"
        Me.FarmBoundaryReportDescriptionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FarmBoundaryReportTitleLabel
        '
        Me.FarmBoundaryReportTitleLabel.BackColor = System.Drawing.Color.White
        Me.FarmBoundaryReportTitleLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FarmBoundaryReportTitleLabel.Font = New System.Drawing.Font("Calibri", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FarmBoundaryReportTitleLabel.Location = New System.Drawing.Point(6, 6)
        Me.FarmBoundaryReportTitleLabel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.FarmBoundaryReportTitleLabel.Name = "FarmBoundaryReportTitleLabel"
        Me.FarmBoundaryReportTitleLabel.Padding = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.FarmBoundaryReportTitleLabel.Size = New System.Drawing.Size(238, 43)
        Me.FarmBoundaryReportTitleLabel.TabIndex = 5
        Me.FarmBoundaryReportTitleLabel.Text = "Field Boundary Report"
        Me.FarmBoundaryReportTitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pHFarmSummaryReportTable
        '
        Me.pHFarmSummaryReportTable.BackColor = System.Drawing.Color.White
        Me.pHFarmSummaryReportTable.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.pHFarmSummaryReportTable.ColumnCount = 1
        Me.pHFarmSummaryReportTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pHFarmSummaryReportTable.Controls.Add(Me.pHFarmSummaryReportDescriptionLabel, 0, 1)
        Me.pHFarmSummaryReportTable.Controls.Add(Me.pHFarmSummaryReportTitleLabel, 0, 0)
        Me.pHFarmSummaryReportTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pHFarmSummaryReportTable.Location = New System.Drawing.Point(300, 30)
        Me.pHFarmSummaryReportTable.Margin = New System.Windows.Forms.Padding(10, 10, 10, 10)
        Me.pHFarmSummaryReportTable.Name = "pHFarmSummaryReportTable"
        Me.pHFarmSummaryReportTable.RowCount = 2
        Me.pHFarmSummaryReportTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.pHFarmSummaryReportTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 66.66666!))
        Me.pHFarmSummaryReportTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.pHFarmSummaryReportTable.Size = New System.Drawing.Size(250, 156)
        Me.pHFarmSummaryReportTable.TabIndex = 10
        '
        'pHFarmSummaryReportDescriptionLabel
        '
        Me.pHFarmSummaryReportDescriptionLabel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pHFarmSummaryReportDescriptionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.pHFarmSummaryReportDescriptionLabel.Location = New System.Drawing.Point(11, 63)
        Me.pHFarmSummaryReportDescriptionLabel.Margin = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.pHFarmSummaryReportDescriptionLabel.Name = "pHFarmSummaryReportDescriptionLabel"
        Me.pHFarmSummaryReportDescriptionLabel.Size = New System.Drawing.Size(228, 82)
        Me.pHFarmSummaryReportDescriptionLabel.TabIndex = 6
        Me.pHFarmSummaryReportDescriptionLabel.Text = "A summary report displaying field level pH result maps and VRT lime maps"
        Me.pHFarmSummaryReportDescriptionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pHFarmSummaryReportTitleLabel
        '
        Me.pHFarmSummaryReportTitleLabel.BackColor = System.Drawing.Color.White
        Me.pHFarmSummaryReportTitleLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pHFarmSummaryReportTitleLabel.Font = New System.Drawing.Font("Calibri", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pHFarmSummaryReportTitleLabel.Location = New System.Drawing.Point(6, 6)
        Me.pHFarmSummaryReportTitleLabel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.pHFarmSummaryReportTitleLabel.Name = "pHFarmSummaryReportTitleLabel"
        Me.pHFarmSummaryReportTitleLabel.Padding = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.pHFarmSummaryReportTitleLabel.Size = New System.Drawing.Size(238, 43)
        Me.pHFarmSummaryReportTitleLabel.TabIndex = 5
        Me.pHFarmSummaryReportTitleLabel.Text = "Summary pH Report"
        Me.pHFarmSummaryReportTitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PCNReportTable
        '
        Me.PCNReportTable.BackColor = System.Drawing.Color.White
        Me.PCNReportTable.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.PCNReportTable.ColumnCount = 1
        Me.PCNReportTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PCNReportTable.Controls.Add(Me.PCNReportDescriptionLabel, 0, 1)
        Me.PCNReportTable.Controls.Add(Me.PCNReportTitleLabel, 0, 0)
        Me.PCNReportTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PCNReportTable.Location = New System.Drawing.Point(300, 206)
        Me.PCNReportTable.Margin = New System.Windows.Forms.Padding(10, 10, 10, 10)
        Me.PCNReportTable.Name = "PCNReportTable"
        Me.PCNReportTable.RowCount = 2
        Me.PCNReportTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.63868!))
        Me.PCNReportTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 66.36132!))
        Me.PCNReportTable.Size = New System.Drawing.Size(250, 164)
        Me.PCNReportTable.TabIndex = 11
        '
        'PCNReportDescriptionLabel
        '
        Me.PCNReportDescriptionLabel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PCNReportDescriptionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.PCNReportDescriptionLabel.Location = New System.Drawing.Point(11, 76)
        Me.PCNReportDescriptionLabel.Margin = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.PCNReportDescriptionLabel.Name = "PCNReportDescriptionLabel"
        Me.PCNReportDescriptionLabel.Size = New System.Drawing.Size(228, 77)
        Me.PCNReportDescriptionLabel.TabIndex = 6
        Me.PCNReportDescriptionLabel.Text = "A customisable PCN report focused on Cyst and Egg count results displayed as cont" &
    "our maps"
        Me.PCNReportDescriptionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PCNReportTitleLabel
        '
        Me.PCNReportTitleLabel.AutoSize = True
        Me.PCNReportTitleLabel.BackColor = System.Drawing.Color.White
        Me.PCNReportTitleLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PCNReportTitleLabel.Font = New System.Drawing.Font("Calibri", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PCNReportTitleLabel.Location = New System.Drawing.Point(6, 6)
        Me.PCNReportTitleLabel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.PCNReportTitleLabel.Name = "PCNReportTitleLabel"
        Me.PCNReportTitleLabel.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.PCNReportTitleLabel.Size = New System.Drawing.Size(238, 46)
        Me.PCNReportTitleLabel.TabIndex = 5
        Me.PCNReportTitleLabel.Text = "PCN Report"
        Me.PCNReportTitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PCNSpeciesReportTable
        '
        Me.PCNSpeciesReportTable.BackColor = System.Drawing.Color.White
        Me.PCNSpeciesReportTable.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.PCNSpeciesReportTable.ColumnCount = 1
        Me.PCNSpeciesReportTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PCNSpeciesReportTable.Controls.Add(Me.PCNSpeciesReportDescriptionLabel, 0, 1)
        Me.PCNSpeciesReportTable.Controls.Add(Me.PCNSpeciesReportTitleLabel, 0, 0)
        Me.PCNSpeciesReportTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PCNSpeciesReportTable.Location = New System.Drawing.Point(570, 206)
        Me.PCNSpeciesReportTable.Margin = New System.Windows.Forms.Padding(10, 10, 10, 10)
        Me.PCNSpeciesReportTable.Name = "PCNSpeciesReportTable"
        Me.PCNSpeciesReportTable.RowCount = 2
        Me.PCNSpeciesReportTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.63868!))
        Me.PCNSpeciesReportTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 66.36132!))
        Me.PCNSpeciesReportTable.Size = New System.Drawing.Size(251, 164)
        Me.PCNSpeciesReportTable.TabIndex = 12
        '
        'PCNSpeciesReportDescriptionLabel
        '
        Me.PCNSpeciesReportDescriptionLabel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PCNSpeciesReportDescriptionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.PCNSpeciesReportDescriptionLabel.Location = New System.Drawing.Point(11, 76)
        Me.PCNSpeciesReportDescriptionLabel.Margin = New System.Windows.Forms.Padding(8, 8, 8, 8)
        Me.PCNSpeciesReportDescriptionLabel.Name = "PCNSpeciesReportDescriptionLabel"
        Me.PCNSpeciesReportDescriptionLabel.Size = New System.Drawing.Size(229, 77)
        Me.PCNSpeciesReportDescriptionLabel.TabIndex = 6
        Me.PCNSpeciesReportDescriptionLabel.Text = "A summary PCN report displaying the results of combined PCN Species and Club Root " &
    "tests"
        Me.PCNSpeciesReportDescriptionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PCNSpeciesReportTitleLabel
        '
        Me.PCNSpeciesReportTitleLabel.AutoSize = True
        Me.PCNSpeciesReportTitleLabel.BackColor = System.Drawing.Color.White
        Me.PCNSpeciesReportTitleLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PCNSpeciesReportTitleLabel.Font = New System.Drawing.Font("Calibri", 13.0!)
        Me.PCNSpeciesReportTitleLabel.Location = New System.Drawing.Point(6, 6)
        Me.PCNSpeciesReportTitleLabel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.PCNSpeciesReportTitleLabel.Name = "PCNSpeciesReportTitleLabel"
        Me.PCNSpeciesReportTitleLabel.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.PCNSpeciesReportTitleLabel.Size = New System.Drawing.Size(239, 46)
        Me.PCNSpeciesReportTitleLabel.TabIndex = 5
        Me.PCNSpeciesReportTitleLabel.Text = "PCN Species/Club Root Report"
        Me.PCNSpeciesReportTitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AllReportView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "AllReportView"
        Me.Size = New System.Drawing.Size(851, 586)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pHFarmReportTable.ResumeLayout(False)
        Me.PKFarmReportTable.ResumeLayout(False)
        Me.PKFarmReportTable.PerformLayout()
        Me.FarmBoundaryReportTable.ResumeLayout(False)
        Me.pHFarmSummaryReportTable.ResumeLayout(False)
        Me.PCNReportTable.ResumeLayout(False)
        Me.PCNReportTable.PerformLayout()
        Me.PCNSpeciesReportTable.ResumeLayout(False)
        Me.PCNSpeciesReportTable.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents PKFarmReportTitleLabel As Label
    Friend WithEvents FarmBoundaryReportTitleLabel As Label
    Friend WithEvents FarmBoundaryReportTable As TableLayoutPanel
    Friend WithEvents pHFarmReportTable As TableLayoutPanel
    Friend WithEvents pHFarmReportDescriptionLabel As Label
    Friend WithEvents pHFarmReportTitleLabel As Label
    Friend WithEvents FarmBoundaryReportDescriptionLabel As Label
    Friend WithEvents PKFarmReportTable As TableLayoutPanel
    Friend WithEvents PKFarmReportDescriptionLabel As Label
    Friend WithEvents pHFarmSummaryReportTable As TableLayoutPanel
    Friend WithEvents pHFarmSummaryReportDescriptionLabel As Label
    Friend WithEvents pHFarmSummaryReportTitleLabel As Label
    Friend WithEvents PCNReportTable As TableLayoutPanel
    Friend WithEvents PCNReportDescriptionLabel As Label
    Friend WithEvents PCNReportTitleLabel As Label
    Friend WithEvents PCNSpeciesReportTable As TableLayoutPanel
    Friend WithEvents PCNSpeciesReportDescriptionLabel As Label
    Friend WithEvents PCNSpeciesReportTitleLabel As Label
End Class
