''' <summary>
''' Shows a row of clickable filter links in FilterOptionsPanel next to an optional show-all link,
''' and tracks which one is selected. Render turns each dictionary entry into a LinkLabel, replaces
''' any earlier set, and hooks every new link to LinkClicked. A click, or ResetFilterLinks for the
''' show-all link, greys and hover-underlines every link, then marks the chosen one blue and always
''' underlined and stores it for getSelectedLink. Render must run before any click or
''' ResetFilterLinks, because both walk filterLinks.
''' </summary>
Public Class FilterLinksView
    Private filterLinks() As System.Windows.Forms.LinkLabel
    Private clickedLink As LinkLabel

    Public Sub InitComponent(
                Optional ByVal showAllText As String = Nothing
            )
        ' With no text, the show-all link is hidden and its Tag is left unset.
        If showAllText Is Nothing Then
            Me.AllObjectsLink.Hide()
            Return
        End If

        Me.AllObjectsLink.Text = showAllText
        Me.AllObjectsLink.Tag = "ALL"
    End Sub

    Public Sub Render(Of T)(options As Dictionary(Of String, T))
        Dim filters As LinkLabel() = GetOptionLinks(options)
        If filterLinks IsNot Nothing Then
            For Each oldLink As LinkLabel In filterLinks
                FilterOptionsPanel.Controls.Remove(oldLink)
                oldLink.Dispose()
            Next
        End If
        filterLinks = filters
        ' New links follow the show-all link in dictionary order. Each call replaces the
        ' previous call's links, so filterLinks matches the panel.
        FilterOptionsPanel.Controls.AddRange(filters)
    End Sub

    Public Function GetFilterLinks() As LinkLabel()
        Return filterLinks
    End Function

    Private Function GetOptionLinks(Of T)(options As Dictionary(Of String, T)) As LinkLabel()
        Return options.Select(Of LinkLabel)(
            Function(opt)
                Dim optionLink As LinkLabel = New LinkLabel()
                optionLink.Text = opt.Key
                ' The option's value is kept in Tag, so callers read it back from the selected
                ' link.
                optionLink.Tag = opt.Value
                optionLink.AutoSize = True
                optionLink.Font = New Font("Microsoft Sans Serif", 9.75!, FontStyle.Regular)
                optionLink.Margin = New Padding(0, 8, 10, 0)
                optionLink.LinkColor = Color.FromArgb(100, 100, 100)
                optionLink.LinkBehavior = LinkBehavior.HoverUnderline
                optionLink.ActiveLinkColor = Color.FromArgb(0, 0, 255)

                AddHandler optionLink.LinkClicked, AddressOf LinkClicked
                Return optionLink
            End Function
        ).ToArray()
    End Function

    Sub LinkClicked(sender As System.Windows.Forms.LinkLabel, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        AllObjectsLink.LinkColor = Color.FromArgb(100, 100, 100)
        AllObjectsLink.LinkBehavior = LinkBehavior.HoverUnderline

        ' Every option link, the clicked one included, is reset first, so only the sender ends up
        ' highlighted.
        filterLinks.ToList().ForEach(
            Sub(filterLink)
                filterLink.LinkColor = Color.FromArgb(100, 100, 100)
                filterLink.LinkBehavior = LinkBehavior.HoverUnderline
            End Sub
        )

        sender.LinkColor = Color.FromArgb(0, 0, 255)
        sender.LinkBehavior = LinkBehavior.AlwaysUnderline
        clickedLink = sender
    End Sub

    Public Sub ResetFilterLinks()
        ' The handler does not use its event args, so Nothing is passed.
        AllObjectsLink_LinkClicked(AllObjectsLink, Nothing)
    End Sub

    Private Sub AllObjectsLink_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles AllObjectsLink.LinkClicked
        AllObjectsLink.LinkColor = Color.FromArgb(0, 0, 255)
        AllObjectsLink.LinkBehavior = LinkBehavior.AlwaysUnderline

        filterLinks.ToList().ForEach(
            Sub(filterLink)
                filterLink.LinkColor = Color.FromArgb(100, 100, 100)
                filterLink.LinkBehavior = LinkBehavior.HoverUnderline
            End Sub
        )

        clickedLink = sender
    End Sub

    ''' <summary>
    ''' Returns Nothing until a link is clicked or reset. After a reset it is the show-all link,
    ''' whose Tag is "ALL" when InitComponent got text.
    ''' </summary>
    Public Function getSelectedLink() As LinkLabel
        Return clickedLink
    End Function
End Class
