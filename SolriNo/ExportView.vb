''' <summary>
''' Presents three picture-box tiles that each open an export wizard, and draws a hover border on
''' each tile. For every tile, Paint and MouseLeave draw a LightSlateGray border and MouseEnter
''' draws a DarkSlateGray one, all through DrawButtonBorder with width 3. Each Click handler builds
''' a breadcrumb array and a list of wizard pages, calls UpdateTabs(False) on the main view, and
''' then hands both to DataExchangeLayout.showWizardView. Load reveals the Fenvilia tile only for
''' Fenvilia accounts.
''' </summary>
Public Class ExportView
    Private Sub DrawButtonBorder(button As PictureBox, gr As Graphics, borderColour As Color, borderWidth As Int16)
        ' The rectangle starts at the control's origin but is shrunk by the border width. For
        ' example, a 100x60 tile with width 3 gives a 97x57 rectangle, so the right and bottom
        ' edges stop 3 pixels short of the control's edge.
        Dim rect As Rectangle = New Rectangle(New Point(0, 0), New Size(button.Size.Width - borderWidth, button.Size.Height - borderWidth))

        ' All four sides are given the same colour, width and Solid style, so the border is
        ' uniform.
        ControlPaint.DrawBorder(gr,
            rect,
            borderColour,
            borderWidth,
            ButtonBorderStyle.Solid,
            borderColour,
            borderWidth,
            ButtonBorderStyle.Solid,
            borderColour,
            borderWidth,
            ButtonBorderStyle.Solid,
            borderColour,
            borderWidth,
            ButtonBorderStyle.Solid)
    End Sub
    ''' <summary>
    ''' Paint redraws the resting light border on every repaint, so it also replaces any hover
    ''' border the next time the tile repaints.
    ''' </summary>
    Private Sub FenviliaButton_Paint(sender As Object, e As PaintEventArgs) Handles FenviliaButton.Paint
        DrawButtonBorder(FenviliaButton, e.Graphics(), Color.LightSlateGray, 3)
    End Sub

    Private Sub FenviliaButton_MouseLeave(sender As Object, e As EventArgs) Handles FenviliaButton.MouseLeave
        ' Hover changes are drawn outside Paint on a Graphics from CreateGraphics, which Using
        ' disposes. The result lasts only until the control next repaints.
        Using gr As Graphics = FenviliaButton.CreateGraphics()
            DrawButtonBorder(FenviliaButton, gr, Color.LightSlateGray, 3)
        End Using
    End Sub

    Private Sub FenviliaButton_MouseEnter(sender As Object, e As EventArgs) Handles FenviliaButton.MouseEnter
        Using gr As Graphics = FenviliaButton.CreateGraphics()
            ' The darker colour is the only visual change on hover, because the width stays at 3.
            DrawButtonBorder(FenviliaButton, gr, Color.DarkSlateGray, 3)
        End Using
    End Sub

    Private Sub FenviliaButton_Click(sender As Object, e As EventArgs) Handles FenviliaButton.Click
        ' The first crumb is the CompanyName property and the second is the wizard's name.
        Dim navCrumbs() As String = {CompanyName, "Fenvilia Export"}
        Dim views As New list(Of UserControl)
        views.Add(New FenviliaExport)
        ' The main view's tabs are updated with False before the wizard is shown, and all three
        ' Click handlers keep this order.
        frmMain.mainlayout1.mainView.UpdateTabs(False)
        ' The Fenvilia wizard is given a list holding one page.
        frmMain.mainlayout1.mainView.DataExchangeLayout.showWizardView(views, "Fenvilia Digital Data Export", navCrumbs)
    End Sub

    Private Sub ShapeFileButton_Paint(sender As Object, e As PaintEventArgs) Handles ShapeFileButton.Paint
        DrawButtonBorder(ShapeFileButton, e.Graphics(), Color.LightSlateGray, 3)
    End Sub

    Private Sub ShapeFileButton_MouseLeave(sender As Object, e As EventArgs) Handles ShapeFileButton.MouseLeave
        Using gr As Graphics = ShapeFileButton.CreateGraphics()
            DrawButtonBorder(ShapeFileButton, gr, Color.LightSlateGray, 3)
        End Using
    End Sub

    Private Sub ShapeFileButton_MouseEnter(sender As Object, e As EventArgs) Handles ShapeFileButton.MouseEnter
        Using gr As Graphics = ShapeFileButton.CreateGraphics()
            DrawButtonBorder(ShapeFileButton, gr, Color.DarkSlateGray, 3)
        End Using
    End Sub

    Private Sub ShapeFileButton_Click(sender As Object, e As EventArgs) Handles ShapeFileButton.Click
        Dim navCrumbs() As String = {CompanyName, "Export to Shapefile"}
        Dim views As New List(Of UserControl)
        ' Two pages are added in this order and passed as one list, whereas the Fenvilia wizard
        ' gets a single page.
        views.Add(New ShapeExportSelectOptions)
        views.Add(New ShapeExportSelectFields)
        frmMain.MainLayout1.mainView.UpdateTabs(False)
        frmMain.MainLayout1.mainView.DataExchangeLayout.showWizardView(views, "Export to Shapefile", navCrumbs)
    End Sub

    Private Sub ISOXMLButton_MouseEnter(sender As Object, e As EventArgs) Handles ISOXMLButton.MouseEnter
        Using gr As Graphics = ISOXMLButton.CreateGraphics()
            DrawButtonBorder(ISOXMLButton, gr, Color.DarkSlateGray, 3)
        End Using
    End Sub

    Private Sub ISOXMLButton_MouseLeave(sender As Object, e As EventArgs) Handles ISOXMLButton.MouseLeave
        Using gr As Graphics = ISOXMLButton.CreateGraphics()
            DrawButtonBorder(ISOXMLButton, gr, Color.LightSlateGray, 3)
        End Using
    End Sub

    Private Sub ISOXMLButton_Paint(sender As Object, e As PaintEventArgs) Handles ISOXMLButton.Paint
        DrawButtonBorder(ISOXMLButton, e.Graphics(), Color.LightSlateGray, 3)
    End Sub

    Private Sub ISOXMLButton_Click(sender As Object, e As EventArgs) Handles ISOXMLButton.Click
        ' The last crumb and the wizard title passed below are the same string.
        Dim navCrumbs() As String = {CompanyName, "ISOXML File Export"}
        Dim views As New list(Of UserControl)
        views.Add(New ISOXMLExportSelectOptions)
        views.Add(New ISOXMLExportSelectfields)
        frmMain.MainLayout1.mainView.UpdateTabs(False)
        frmMain.MainLayout1.mainView.DataExchangeLayout.showWizardView(views, "ISOXML File Export", navCrumbs)
    End Sub

    Private Sub ExportView_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The Fenvilia button and label start hidden in the designer and are shown only for Fenvilia
        ' accounts. Nothing here hides them again once shown.
        If FenviliaSettings.IsFenviliaAccount = True Then
            FenviliaButton.Visible = True
            FenviliaLabel.Visible = True
        End If
    End Sub
End Class
