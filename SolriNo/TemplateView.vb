''' <summary>
''' Shows a row of template links and fills MainTemplateView with the template view the selected
''' link names. InitialiseComponent builds the links, adding VR Lime only when either mapping
''' context flag is set, wires each one to LinkClicked, then opens the first. render redraws the
''' current view, so LinkClicked must have created it first.
''' </summary>
Public Class TemplateView
    Implements CanRender

    Private vrTemplateView As VRTemplateView
    Private soilAnalysisView As SoilAnalysisTemplateView

    Public Sub InitialiseComponent()
        Dim templates = New Dictionary(Of String, String) From {
            {"Soil Analysis", "SOIL_ANALYSIS"}
        }
        If CoreSecurity.PHMappingContext OrElse CoreSecurity.PKMappingContext Then
            templates.Add("VR Lime", "VR_LIME")
        End If



        FilterLinksView.InitComponent(Nothing)
        FilterLinksView.Render(templates)
        Dim filterLinksList = FilterLinksView.GetFilterLinks

        filterLinksList.ToList().ForEach(Sub(filterLink)
                                             AddHandler filterLink.LinkClicked, AddressOf LinkClicked
                                         End Sub)

        FilterLinksView.ResetFilterLinks()
        ' FilterLinksView hears of the click before LinkClicked runs, because LinkClicked reads
        ' getSelectedLink to choose the view.
        FilterLinksView.LinkClicked(filterLinksList.First(), Nothing)
        LinkClicked(filterLinksList.First(), Nothing)

    End Sub

    Public Sub render() Implements CanRender.render
        ' Any text other than "VR Lime" falls through to the soil analysis view.
        If FilterLinksView.getSelectedLink().Text = "VR Lime" Then
            vrTemplateView.render()
        Else 
            soilAnalysisView.render()
        End If
    End Sub

    Private Sub LinkClicked(sender As LinkLabel, e As LinkLabelLinkClickedEventArgs)
        ' Every link is reset to gray so only the clicked one ends up black.
        For Each link In FilterLinksView.GetFilterLinks
            link.Font = New Font("Microsoft Sans Serif", 14)
            link.LinkColor = Color.Gray
            link.ActiveLinkColor = Color.Black
            link.LinkBehavior = LinkBehavior.NeverUnderline

        Next

        sender.LinkColor = Color.Black

        ' The old view is cleared first so only one view fills the panel.
        UtilHelper.ClearAndDisposeControls(MainTemplateView)

        ' Three parents up is the configuration view both constructors receive.
        Dim configView = Me.Parent.Parent.Parent
        If FilterLinksView.getSelectedLink().Text = "VR Lime" Then
            vrTemplateView = New VRTemplateView(configView)
            vrTemplateView.Dock = DockStyle.Fill
            MainTemplateView.Controls.Add(vrTemplateView)
            vrTemplateView.render()
        Else
            soilAnalysisView = New SoilAnalysisTemplateView(configView)
            soilAnalysisView.Dock = DockStyle.Fill
            MainTemplateView.Controls.Add(soilAnalysisView)
            soilAnalysisView.render()
        End If
    End Sub
End Class
