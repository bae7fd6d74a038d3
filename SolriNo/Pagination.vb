''' <summary>
''' Toolbar paging controls that ask the parent view to re-render whenever the page size or page
''' number changes; choosing a new size resets the page to 1 first.
''' </summary>
Public Class Pagination
    Private parentView As CanRender

    Sub New(parentView As CanRender)
        InitializeComponent()
        Me.parentView = parentView
    End Sub

    Sub pageSize_Click(sender As ToolStripComboBox, e As EventArgs) Handles pageSize.DropDownClosed
        pageNumber.Text = "1"
        parentView.render()
    End Sub

    Sub pageNumber_Changed(sender As Object, e As EventArgs)
        ' An empty box or "0" does not trigger a render, so clearing the field while typing a new
        ' number does not redraw.
        If sender.Text <> "0" AndAlso sender.Text <> "" Then
            parentView.render()
        End If
    End Sub

End Class

Public Class PanelNoScrollOnFocus
    Inherits Panel
    ''' <summary>
    ''' Returning the current display location keeps the scroll position unchanged when a child
    ''' control gains focus.
    ''' </summary>
    Protected Overrides Function ScrollToControl(control As Control) As Point
        Return DisplayRectangle.Location
    End Function
End Class
