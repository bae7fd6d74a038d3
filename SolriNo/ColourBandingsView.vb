''' <summary>
''' Builds filter links for soil banding settings based on the mapping context flags, and shows the
''' matching settings form in MainBandingsView when a link is clicked. InitialiseComponent renders
''' the links, attaches LinkClicked to each one, and then selects the first link. LinkClicked
''' restyles all the links and uses the selected link's tag to choose the form the host view shows.
''' </summary>
Public Class ColourBandingsView
    Implements CanRender
    Public Sub InitialiseComponent()
        Dim filters As Dictionary(Of String, String) = New Dictionary(Of String, String)()
        ' The pH filter appears under either context, and the nutrient filters appear only under
        ' PKMappingContext.
        If CoreSecurity.PHMappingContext OrElse CoreSecurity.PKMappingContext Then
            filters.Add("pH", "PH")
        End If

        If CoreSecurity.PKMappingContext Then
            filters.Add("Phosphorus", "PHOSPHORUS")
            filters.Add("Potassium", "POTASSIUM")
            filters.Add("Magnesium", "MAGNESIUM")
        End If

        FilterLinksView.InitComponent(Nothing)
        FilterLinksView.Render(Of String)(filters)

        Dim links = FilterLinksView.GetFilterLinks()

        links.ToList.ForEach(Sub(filterLink)
                                 AddHandler filterLink.LinkClicked, AddressOf LinkClicked
                             End Sub)

        FilterLinksView.ResetFilterLinks()
        ' The links view's own handler runs before this class's handler, which reads the selected
        ' link.
        FilterLinksView.LinkClicked(links.First, Nothing)

        LinkClicked(links.First, Nothing)
    End Sub

    Public Sub render() Implements CanRender.render

    End Sub

    Private Sub LinkClicked(sender As LinkLabel, e As LinkLabelLinkClickedEventArgs)
        For Each link In FilterLinksView.GetFilterLinks()
            link.Font = New Font("Microsoft Sans Serif", 14)
            link.LinkColor = Color.Gray
            link.ActiveLinkColor = Color.Black
            link.LinkBehavior = LinkBehavior.NeverUnderline
        Next
        sender.LinkColor = Color.Black

        MainBandingsView.Controls.Clear()
        ' The host view must sit exactly three parents up.
        Dim hostView As ConfigView = Parent.Parent.Parent

        ' The tags are the dictionary values added in InitialiseComponent, and an unmatched tag
        ' leaves the panel empty.
        If FilterLinksView.getSelectedLink.Tag = "PH" Then
            hostView.ShowFormView(New PhMappingSettingsView(), "", {}, True, False, MainBandingsView, False, True, True)
        ElseIf FilterLinksView.getSelectedLink.Tag = "PHOSPHORUS" Then
            hostView.ShowFormView(New PSoilBandsView(), "", {}, True, False, MainBandingsView, False, True, True)
        ElseIf FilterLinksView.getSelectedLink.Tag = "POTASSIUM" Then
            hostView.ShowFormView(New KSoilBandsView(), "", {}, True, False, MainBandingsView, False, True, True)
        ElseIf FilterLinksView.getSelectedLink.Tag = "MAGNESIUM" Then
            hostView.ShowFormView(New MgSoilBandsView(), "", {}, True, False, MainBandingsView, False, True, True)
        End If

    End Sub
End Class
