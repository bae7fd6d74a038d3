' Draws an ObjectListView cell so it looks like a closed drop-down: a white box with a black
' border, the cell text, and a small chevron near the right edge. Whole-row drawing and hit
' testing are left to the list view, and the edit area covers the full cell.
Imports BrightIdeasSoftware

Public Class ComboBoxRenderer
    Implements BrightIdeasSoftware.IRenderer

    Public Sub HitTest(ByVal hti As OlvListViewHitTestInfo, ByVal x As Integer, ByVal y As Integer) Implements IRenderer.HitTest

    End Sub

    Public Function RenderItem(ByVal e As System.Windows.Forms.DrawListViewItemEventArgs, ByVal g As System.Drawing.Graphics, ByVal itemBounds As System.Drawing.Rectangle, ByVal rowObject As Object) As Boolean Implements IRenderer.RenderItem
        ' Returning False lets the list view draw the row itself, so only subitems get custom
        ' drawing.
        Return False
    End Function

    Public Function RenderSubItem(ByVal e As System.Windows.Forms.DrawListViewSubItemEventArgs, ByVal g As System.Drawing.Graphics, ByVal cellBounds As System.Drawing.Rectangle, ByVal rowObject As Object) As Boolean Implements IRenderer.RenderSubItem

        Using p As New Pen(Color.Black), f As New Font("Microsoft Sans Serif", 8)
        g.FillRectangle(Brushes.White, cellBounds)
        ' Width and height are reduced by one so the right and bottom border lines land inside the
        ' cell and not on the neighbouring cell.
        g.DrawRectangle(p, cellBounds.X, cellBounds.Y, cellBounds.Width - 1, cellBounds.Height - 1)

        g.DrawString(e.SubItem.Text, f, Brushes.Black, cellBounds.X + 2, cellBounds.Y + 4)
        ' Together the two lines form a "v" from (right-14, top+8) down to (right-10, top+12) and
        ' back up to (right-6, top+8). For a 100-pixel-wide cell at X 0, that runs 86 to 90 to 94.
        g.DrawLine(p, New Point((cellBounds.X + (cellBounds.Width - 14)), (cellBounds.Y + 8)), New Point((cellBounds.X + ((cellBounds.Width - 10))), (cellBounds.Y + 12)))
        g.DrawLine(p, New Point((cellBounds.X + ((cellBounds.Width - 10))), (cellBounds.Y + 12)), New Point((cellBounds.X + ((cellBounds.Width - 6))), (cellBounds.Y + 8)))
        End Using
        ' True tells the list view the cell is fully drawn, so no default rendering follows.
        Return True
    End Function
    Public Function GetEditRectangle(ByVal g As System.Drawing.Graphics, ByVal cellBounds As System.Drawing.Rectangle, ByVal item As BrightIdeasSoftware.OLVListItem, ByVal subItemIndex As Integer, ByVal preferredSize As System.Drawing.Size) As System.Drawing.Rectangle Implements BrightIdeasSoftware.IRenderer.GetEditRectangle
        Return cellBounds
    End Function
End Class
