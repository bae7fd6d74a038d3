''' <summary>
''' Lets the user start one of three imports (RPA boundaries, shape files or CSV files) and draws a
''' hover border on each button. Each Click handler builds a breadcrumb and an ordered list of new
''' step controls. It then calls UpdateTabs(False) on the main view and hands the list, a title and
''' the breadcrumb to showWizardView. Each button's border is light slate grey when painted and on
''' mouse leave, and dark slate grey on mouse enter.
''' </summary>
Public Class ImportView

    Private Sub DrawButtonBorder(ByVal button As PictureBox, ByVal gr As Graphics, ByVal borderColour As Color, ByVal borderWidth As Int16)
        ' The rectangle starts at the origin and is shrunk by the border width on both axes. For
        ' example, a 100 by 50 button with width 3 gives a 97 by 47 rectangle.
        Dim r As New Rectangle(New Point(0, 0), New Size(button.Size.Width - borderWidth, button.Size.Height - borderWidth))
        ' All four sides get the same colour, the same width and a solid style, so one colour and
        ' width parameter covers the whole border.
        ControlPaint.DrawBorder(gr, r, borderColour, borderWidth, ButtonBorderStyle.Solid, borderColour, borderWidth, ButtonBorderStyle.Solid, borderColour, borderWidth, ButtonBorderStyle.Solid, borderColour, borderWidth, ButtonBorderStyle.Solid)
    End Sub

    Private Sub RPAButton_Click(sender As Object, e As EventArgs) Handles RPAButton.Click
        ' The breadcrumb starts with CompanyName, followed by the name of this import.
        Dim breadcrumb() As String = {CompanyName, "RPA import"}

        ' New step controls are created on every click, so each wizard run starts with fresh
        ' instances, passed to showWizardView in this order.
        Dim tempList As New List(Of UserControl)
        tempList.Add(New RPALicenseForm())
        tempList.Add(New RPAMapForm())

        ' Every Click handler calls UpdateTabs(False) before showWizardView.
        My.Forms.frmMain.MainLayout1.mainView.UpdateTabs(False)
        My.Forms.frmMain.MainLayout1.mainView.DataExchangeLayout.showWizardView(tempList, "Rural Payments Agency Boundary Import", breadcrumb)

    End Sub

    Private Sub RPAButton_Paint(sender As Object, e As PaintEventArgs) Handles RPAButton.Paint
        DrawButtonBorder(RPAButton, e.Graphics, Color.LightSlateGray, 3)
    End Sub

    Private Sub RPAButton_MouseLeave(sender As Object, e As EventArgs) Handles RPAButton.MouseLeave
        ' CreateGraphics draws outside the paint cycle, so this border is not kept. The next Paint
        ' event redraws it in light slate grey. Disposing frees the Graphics object straight away.
        Dim gr As Graphics = RPAButton.CreateGraphics()
        DrawButtonBorder(RPAButton, gr, Color.LightSlateGray, 3)
        gr.Dispose()
    End Sub

    Private Sub RPAButton_MouseEnter(sender As Object, e As EventArgs) Handles RPAButton.MouseEnter
        Dim gr As Graphics = RPAButton.CreateGraphics()
        DrawButtonBorder(RPAButton, gr, Color.DarkSlateGray, 3)
        gr.Dispose()
    End Sub

    Private Sub ShapeFileButton_Click(sender As Object, e As EventArgs) Handles ShapeFileButton.Click
        Dim breadcrumb() As String = {CompanyName, "Shape import"}

        Dim tempList As New List(Of UserControl)
        ' The shape import wizard gets only one step control.
        tempList.Add(New ShapeImportSelectOptions())

        My.Forms.frmMain.MainLayout1.mainView.UpdateTabs(False)
        My.Forms.frmMain.MainLayout1.mainView.DataExchangeLayout.showWizardView(tempList, "Shape File Import", breadcrumb)
    End Sub

    Private Sub ShapeFileButton_Paint(sender As Object, e As PaintEventArgs) Handles ShapeFileButton.Paint
        DrawButtonBorder(ShapeFileButton, e.Graphics, Color.LightSlateGray, 3)
    End Sub

    Private Sub ShapeFileButton_MouseEnter(sender As Object, e As EventArgs) Handles ShapeFileButton.MouseEnter
        Dim gr As Graphics = ShapeFileButton.CreateGraphics()
        DrawButtonBorder(ShapeFileButton, gr, Color.DarkSlateGray, 3)
        gr.Dispose()
    End Sub

    Private Sub ShapeFileButton_MouseLeave(sender As Object, e As EventArgs) Handles ShapeFileButton.MouseLeave
        Dim gr As Graphics = ShapeFileButton.CreateGraphics()
        DrawButtonBorder(ShapeFileButton, gr, Color.LightSlateGray, 3)
        gr.Dispose()
    End Sub

    Private Sub CSVFileButton_Click(sender As Object, e As EventArgs) Handles CSVFileButton.Click

        Dim breadcrumb() As String = {CompanyName, "CSV File Import"}

        Dim tempList As New List(Of UserControl)
        ' The CSV wizard gets two controls: file selection first, then the options.
        tempList.Add(New CSVFileSelect())
        tempList.Add(New CSVFileSelectOptions())

        My.Forms.frmMain.MainLayout1.mainView.UpdateTabs(False)
        My.Forms.frmMain.MainLayout1.mainView.DataExchangeLayout.showWizardView(tempList, "CSV File Import", breadcrumb)

    End Sub

    Private Sub CSVFileButton_Paint(sender As Object, e As PaintEventArgs) Handles CSVFileButton.Paint
        DrawButtonBorder(CSVFileButton, e.Graphics, Color.LightSlateGray, 3)
    End Sub

    Private Sub CSVFileButton_MouseEnter(sender As Object, e As EventArgs) Handles CSVFileButton.MouseEnter
        Dim gr As Graphics = CSVFileButton.CreateGraphics()
        DrawButtonBorder(CSVFileButton, gr, Color.DarkSlateGray, 3)
        gr.Dispose()
    End Sub

    Private Sub CSVFileButton_MouseLeave(sender As Object, e As EventArgs) Handles CSVFileButton.MouseLeave
        Dim gr As Graphics = CSVFileButton.CreateGraphics()
        DrawButtonBorder(CSVFileButton, gr, Color.LightSlateGray, 3)
        gr.Dispose()
    End Sub

End Class
