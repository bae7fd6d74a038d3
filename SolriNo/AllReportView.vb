''' <summary>
''' A panel of six report tiles, each made of a table control plus a title label and a description
''' label. The field hoveredControl is shared by all the tiles. Entering or leaving any part of a
''' tile sets or clears it, then redraws that tile's border, dark when hovered and light otherwise.
''' Each tile's Paint handler draws the same border again, so the outline survives repaints.
''' Clicking any part of a tile builds a fresh list of wizard step controls that always ends with a
''' ReportViewer, calls UpdateTabs(False), and passes the list and a report title to the report
''' layout's showWizardView.
''' </summary>
Public Class AllReportView


    ''' <summary>
    ''' One colour field is shared by all six tiles. DrawBorder sets it just before drawing,
    ''' from whether the tile being drawn is the one under the pointer.
    ''' </summary>
    Dim borderColour As Color = Color.LightSlateGray
    ''' <summary>
    ''' Holds the tile table under the pointer, or Nothing. Label events are routed to their table,
    ''' so only tables are stored here. DrawBorder compares against it by reference.
    ''' </summary>
    Dim hoveredControl As Control

    ''' <summary>
    ''' Stores the hover before drawing so that DrawBorder picks DarkSlateGray. It draws at once
    ''' instead of waiting for a Paint event. The next Paint of the tile produces the same result,
    ''' because it reads the same field.
    ''' </summary>
    Private Sub MouseIn(ByVal control As Control)
        hoveredControl = control
        ' CreateGraphics gives a Graphics that the caller must dispose, which the Using block
        ' does. Anything drawn with it is replaced at the next repaint.
        Using gr As Graphics = control.CreateGraphics
            DrawBorder(control, gr)
        End Using
    End Sub

    ''' <summary>
    ''' Clears the hover first, so the redraw that follows compares unequal and falls back to
    ''' LightSlateGray.
    ''' </summary>
    Private Sub MouseOut(control As Control)
        hoveredControl = Nothing
        Using gr As Graphics = control.CreateGraphics
            DrawBorder(control, gr)
        End Using
    End Sub

    ''' <summary>
    ''' Serves both the Paint path, using e.Graphics, and the hover path, using CreateGraphics. The
    ''' colour is worked out again on every call, so the shared field never keeps a stale value
    ''' between tiles.
    ''' </summary>
    Private Sub DrawBorder(ByVal control As Control, ByVal gr As Graphics)
        borderColour = If(control Is hoveredControl, Color.DarkSlateGray, Color.LightSlateGray)
        ' Draws a 3-pixel solid line inside ClientRectangle on every side. The four groups are
        ' left, top, right and bottom, each given colour, width and style, and all four use the
        ' same values.
        ControlPaint.DrawBorder(gr, control.ClientRectangle, borderColour, 3,
            ButtonBorderStyle.Solid, borderColour, 3, ButtonBorderStyle.Solid,
            borderColour, 3, ButtonBorderStyle.Solid, borderColour,
            3, ButtonBorderStyle.Solid)
    End Sub

#Region "report style tables draw and mouse events"

    ''' <summary>
    ''' Draws the border after the table has painted itself. Without this handler, a resize or an
    ''' uncovered window would wipe out the outline until the next mouse event.
    ''' </summary>
    Private Sub PKFarmReportTable_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles PKFarmReportTable.Paint
        DrawBorder(PKFarmReportTable, e.Graphics)
    End Sub

    ''' <summary>
    ''' Also handles the two labels, so pointing at the text still highlights the whole tile. The
    ''' table is passed rather than sender, so the border always goes around the table and not
    ''' around a label.
    ''' </summary>
    Private Sub PKFarmReportTable_MouseEnter(sender As Object, e As EventArgs) Handles PKFarmReportTable.MouseEnter, PKFarmReportTitleLabel.MouseEnter, PKFarmReportDescriptionLabel.MouseEnter
        MouseIn(PKFarmReportTable)
    End Sub

    Private Sub PKFarmReportTable_MouseLeave(sender As Object, e As EventArgs) Handles PKFarmReportTable.MouseLeave, PKFarmReportTitleLabel.MouseLeave, PKFarmReportDescriptionLabel.MouseLeave
        MouseOut(PKFarmReportTable)
    End Sub

    ''' <summary>
    ''' Same wiring as the PK tile, aimed at the pH table and its labels.
    ''' </summary>
    Private Sub pHFarmReportTable_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles pHFarmReportTable.Paint
        DrawBorder(pHFarmReportTable, e.Graphics)
    End Sub
    Private Sub pHFarmReportTable_MouseEnter(sender As Object, e As EventArgs) Handles pHFarmReportTable.MouseEnter, pHFarmReportTitleLabel.MouseEnter, pHFarmReportDescriptionLabel.MouseEnter
        MouseIn(pHFarmReportTable)
    End Sub

    Private Sub pHFarmReportTable_MouseLeave(sender As Object, e As EventArgs) Handles pHFarmReportTable.MouseLeave, pHFarmReportTitleLabel.MouseLeave, pHFarmReportDescriptionLabel.MouseLeave
        MouseOut(pHFarmReportTable)
    End Sub

    ''' <summary>
    ''' The boundary, summary pH, PCN and PCN species tiles below repeat this paint, enter and leave
    ''' pattern, each for its own table.
    ''' </summary>
    Private Sub FarmBoundaryReportTable_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles FarmBoundaryReportTable.Paint
        DrawBorder(FarmBoundaryReportTable, e.Graphics)
    End Sub

    Private Sub FarmBoundaryReportTable_MouseEnter(sender As Object, e As EventArgs) Handles FarmBoundaryReportTable.MouseEnter, FarmBoundaryReportTitleLabel.MouseEnter, FarmBoundaryReportDescriptionLabel.MouseEnter
        MouseIn(FarmBoundaryReportTable)
    End Sub

    Private Sub FarmBoundaryReportTable_MouseLeave(sender As Object, e As EventArgs) Handles FarmBoundaryReportTable.MouseLeave, FarmBoundaryReportTitleLabel.MouseLeave, FarmBoundaryReportDescriptionLabel.MouseLeave
        MouseOut(FarmBoundaryReportTable)
    End Sub

    Private Sub pHFarmSummaryReportTable_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles pHFarmSummaryReportTable.Paint
        DrawBorder(pHFarmSummaryReportTable, e.Graphics)
    End Sub

    Private Sub pHFarmSummaryReportTable_MouseEnter(sender As Object, e As EventArgs) Handles pHFarmSummaryReportTable.MouseEnter, pHFarmSummaryReportTitleLabel.MouseEnter, pHFarmSummaryReportDescriptionLabel.MouseEnter
        MouseIn(pHFarmSummaryReportTable)
    End Sub

    Private Sub pHFarmSummaryReportTable_MouseLeave(sender As Object, e As EventArgs) Handles pHFarmSummaryReportTable.MouseLeave, pHFarmSummaryReportTitleLabel.MouseLeave, pHFarmSummaryReportDescriptionLabel.MouseLeave
        MouseOut(pHFarmSummaryReportTable)
    End Sub

    Private Sub PCNReportTable_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles PCNReportTable.Paint
        DrawBorder(PCNReportTable, e.Graphics)
    End Sub

    Private Sub PCNReportTable_MouseEnter(sender As Object, e As EventArgs) Handles PCNReportTable.MouseEnter, PCNReportTitleLabel.MouseEnter, PCNReportDescriptionLabel.MouseEnter
        MouseIn(PCNReportTable)
    End Sub

    Private Sub PCNReportTable_MouseLeave(sender As Object, e As EventArgs) Handles PCNReportTable.MouseLeave, PCNReportTitleLabel.MouseLeave, PCNReportDescriptionLabel.MouseLeave
        MouseOut(PCNReportTable)
    End Sub

    Private Sub PCNSpeciesReportTable_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles PCNSpeciesReportTable.Paint
        DrawBorder(PCNSpeciesReportTable, e.Graphics)
    End Sub

    Private Sub PCNSpeciesReportTable_MouseEnter(sender As Object, e As EventArgs) Handles PCNSpeciesReportTable.MouseEnter, PCNSpeciesReportTitleLabel.MouseEnter, PCNSpeciesReportDescriptionLabel.MouseEnter
        MouseIn(PCNSpeciesReportTable)
    End Sub

    Private Sub PCNSpeciesReportTable_MouseLeave(sender As Object, e As EventArgs) Handles PCNSpeciesReportTable.MouseLeave, PCNSpeciesReportTitleLabel.MouseLeave, PCNSpeciesReportDescriptionLabel.MouseLeave
        MouseOut(PCNSpeciesReportTable)
    End Sub

#End Region

#Region "report style tables on click method"

    ''' <summary>
    ''' New step controls are created on every click, so no wizard state carries over from an
    ''' earlier run of the same report. The list order is the order of the wizard steps: options,
    ''' then field selection, then the viewer.
    ''' </summary>
    Private Sub PKFarmReportTable_Click(sender As Object, e As EventArgs) Handles PKFarmReportTable.Click, PKFarmReportTitleLabel.Click, PKFarmReportDescriptionLabel.Click

        ' Empty in every click handler and passed to showWizardView without changes.
        Dim args() As String = {}
        ' The options step gets the FarmPKMGWorking module type and the same layout's wizardView
        ' that later receives this list.
        Dim userControlsList As New List(Of UserControl) From {
            New FarmSoilReportOptions(Alriria.BlackBoxAPI.Client.Model.ModuleDTO.ModuleTypeEnum.FarmPKMGWorking, frmMain.MainLayout1.mainView.ReportLayout.wizardView),
            New FarmReportSelectFields,
            New ReportViewer()
        }

        ' Every click handler calls this before showWizardView.
        frmMain.MainLayout1.mainView.UpdateTabs(False)
        frmMain.MainLayout1.mainView.ReportLayout.showWizardView(userControlsList, "Detailed PK Report", args)

    End Sub

    ''' <summary>
    ''' Same three-step shape as the PK report, but with the FarmPH module type and a pH-only field
    ''' selection step.
    ''' </summary>
    Private Sub pHFarmReportTable_Click(sender As Object, e As EventArgs) Handles pHFarmReportTable.Click, pHFarmReportTitleLabel.Click, pHFarmReportDescriptionLabel.Click
        Dim args() As String = {}
        Dim userControlsList As New List(Of UserControl) From {
            New FarmSoilReportOptions(Alriria.BlackBoxAPI.Client.Model.ModuleDTO.ModuleTypeEnum.FarmPH, frmMain.MainLayout1.mainView.ReportLayout.wizardView),
            New FarmReportpHOnlySelectFields,
            New ReportViewer()
        }
        frmMain.MainLayout1.mainView.UpdateTabs(False)
        frmMain.MainLayout1.mainView.ReportLayout.showWizardView(userControlsList, "Detailed pH Report", args)
    End Sub

    ''' <summary>
    ''' Only two steps here: this report has no options control ahead of field selection.
    ''' </summary>
    Private Sub FarmBoundaryReportTable_Click(sender As Object, e As EventArgs) Handles FarmBoundaryReportTable.Click, FarmBoundaryReportTitleLabel.Click, FarmBoundaryReportDescriptionLabel.Click
        Dim args() As String = {}
        Dim userControlsList As New List(Of UserControl) From {
            New BoundaryReportSelectFields,
            New ReportViewer()
        }
        frmMain.MainLayout1.mainView.UpdateTabs(False)
        frmMain.MainLayout1.mainView.ReportLayout.showWizardView(userControlsList, "Field Boundary Report", args)
    End Sub

    ''' <summary>
    ''' Also two steps, starting directly at the pH-only summary field selection.
    ''' </summary>
    Private Sub pHFarmSummaryReportTable_Click(sender As Object, e As EventArgs) Handles pHFarmSummaryReportTable.Click, pHFarmSummaryReportTitleLabel.Click, pHFarmSummaryReportDescriptionLabel.Click
        Dim args() As String = {}
        Dim userControlsList As New List(Of UserControl) From {
            New FarmSummaryReportpHOnlySelectFields,
            New ReportViewer()
        }
        frmMain.MainLayout1.mainView.UpdateTabs(False)
        frmMain.MainLayout1.mainView.ReportLayout.showWizardView(userControlsList, "Summary pH Report", args)
    End Sub

    ''' <summary>
    ''' PCNReportOptions receives only the wizard view and no module type, unlike
    ''' FarmSoilReportOptions.
    ''' </summary>
    Private Sub PCNReportTable_Click(sender As Object, e As EventArgs) Handles PCNReportTable.Click, PCNReportTitleLabel.Click, PCNReportDescriptionLabel.Click
        Dim args() As String = {}
        Dim userControlsList As New List(Of UserControl) From {
            New PCNReportOptions(frmMain.MainLayout1.mainView.ReportLayout.wizardView),
            New PCNReportSelectFields,
            New ReportViewer()
        }
        frmMain.MainLayout1.mainView.UpdateTabs(False)
        frmMain.MainLayout1.mainView.ReportLayout.showWizardView(userControlsList, "PCN Report", args)
    End Sub

    ''' <summary>
    ''' Two steps with no options step, like the boundary and summary reports.
    ''' </summary>
    Private Sub PCNSpeciesReportTable_Click(sender As Object, e As EventArgs) Handles PCNSpeciesReportTable.Click, PCNSpeciesReportTitleLabel.Click, PCNSpeciesReportDescriptionLabel.Click
        Dim args() As String = {}
        Dim userControlsList As New List(Of UserControl) From {
            New PCNSpeciesReportSelectFields,
            New ReportViewer()
        }
        frmMain.MainLayout1.mainView.UpdateTabs(False)
        frmMain.MainLayout1.mainView.ReportLayout.showWizardView(userControlsList, "PCN Species Report", args)
    End Sub


#End Region

End Class
