Imports System.Drawing.Drawing2D

''' <summary>
''' Text drawing for printed reports and report images. Sizes are font sizes in points (Arial);
''' x and y give the anchor point, with y the top of the text.
''' </summary>
Public Class ReportHelper
    Private Const ReportFontName As String = "Arial"

    ''' <summary>
    ''' Text centred on x.
    ''' </summary>
    Public Shared Sub DrawCenterText(ByVal g As Graphics, ByVal text As String, ByVal size As Single, ByVal x As Single, ByVal y As Single, ByVal bold As Boolean)
        DrawCenterText(g, text, size, x, y, bold, Color.Black)
    End Sub

    Public Shared Sub DrawCenterText(ByVal g As Graphics, ByVal text As String, ByVal size As Single, ByVal x As Single, ByVal y As Single, ByVal bold As Boolean, ByVal colour As Color)
        Using font As New Font(ReportFontName, size, If(bold, FontStyle.Bold, FontStyle.Regular)),
              brush As New SolidBrush(colour)
            Dim width As Single = g.MeasureString(text, font).Width
            g.DrawString(text, font, brush, x - width / 2, y)
        End Using
    End Sub

    ''' <summary>
    ''' Text starting at x.
    ''' </summary>
    Public Shared Sub DrawLeftText(ByVal g As Graphics, ByVal text As String, ByVal size As Single, ByVal x As Single, ByVal y As Single)
        Using font As New Font(ReportFontName, size, FontStyle.Regular)
            g.DrawString(text, font, Brushes.Black, x, y)
        End Using
    End Sub

    Public Shared Sub DrawLeftBoldText(ByVal g As Graphics, ByVal text As String, ByVal size As Single, ByVal x As Single, ByVal y As Single)
        Using font As New Font(ReportFontName, size, FontStyle.Bold)
            g.DrawString(text, font, Brushes.Black, x, y)
        End Using
    End Sub

    ''' <summary>
    ''' Text ending at x.
    ''' </summary>
    Public Shared Sub DrawRightText(ByVal g As Graphics, ByVal text As String, ByVal size As Single, ByVal x As Single, ByVal y As Single, ByVal bold As Boolean)
        Using font As New Font(ReportFontName, size, If(bold, FontStyle.Bold, FontStyle.Regular))
            Dim width As Single = g.MeasureString(text, font).Width
            g.DrawString(text, font, Brushes.Black, x - width, y)
        End Using
    End Sub

    ''' <summary>
    ''' Black text with a white outline, centred on a map pixel position, so a label stays
    ''' readable over any map colour.
    ''' </summary>
    Public Shared Sub DrawOutlineText(ByVal g As Graphics, ByVal position As GMap.NET.GPoint, ByVal text As String, ByVal font As Font)
        Dim emSize As Single = g.DpiY * font.SizeInPoints / 72
        Using path As New GraphicsPath(),
              outline As New Pen(Color.White, 3) With {.LineJoin = LineJoin.Round}
            path.AddString(text, font.FontFamily, CInt(font.Style), emSize, New PointF(0, 0), StringFormat.GenericDefault)
            Dim bounds As RectangleF = path.GetBounds()
            Using shift As New Matrix()
                shift.Translate(position.X - bounds.X - bounds.Width / 2, position.Y - bounds.Y - bounds.Height / 2)
                path.Transform(shift)
            End Using
            Dim oldMode As SmoothingMode = g.SmoothingMode
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.DrawPath(outline, path)
            g.FillPath(Brushes.Black, path)
            g.SmoothingMode = oldMode
        End Using
    End Sub
End Class
