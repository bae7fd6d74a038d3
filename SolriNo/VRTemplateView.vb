' Shows one page of VR lime templates for the logged-in user's company and group as clickable
' cards, and opens edit or add forms through the owning config view. render and the search
' handlers read the page number and size from the pagination control, fetch that page through the
' API, rebuild the pagination page list from the returned total, and replace the cards. Clicking a
' card passes its template, held in the card's Tag, to the edit form.
Imports Alriria.BlackBoxAPI.Client.Model

Public Class VRTemplateView
    Implements CanRender
    Private paginationControl As Pagination
    Private configView As ConfigView
    Public Sub New(configView As ConfigView)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.configView = configView

        paginationControl = New Pagination(Me)
        paginationControl.Dock = DockStyle.Fill
        ' Index 1 of the page-size list is selected up front, so SelectedItem already holds a size
        ' when render first converts it.
        paginationControl.pageSize.SelectedIndex = 1
        PaginationPanel.Controls.Add(paginationControl)
    End Sub
    Public Sub render() Implements CanRender.render
        ' A page number text that is not numeric makes Convert.ToInt16 throw here.
        Dim pageNumber As Int16 = Convert.ToInt16(paginationControl.pageNumber.Text)
        Dim pageSize As Int16 = Convert.ToInt16(paginationControl.pageSize.SelectedItem)

        Dim vrTemplates = GetVrTemplates(TemplateHandler.GetPageableById(pageNumber, pageSize), TemplateSearchBox.Text)

        InitVRCards(vrTemplates)
    End Sub
    Private Sub InitVRCards(vrTemplates As List(Of VRTemplateDTO))
        ' The panel stays hidden while its old children are disposed and the new ones are added,
        ' then is shown once at the end.
        CardLayoutPanel.Hide()

        UtilHelper.ClearAndDisposeControls(CardLayoutPanel)

        ' GetVrTemplates returns Nothing when the request fails, so a failure and an empty page
        ' both show a single bold label instead of cards.
        If vrTemplates Is Nothing OrElse vrTemplates.Count < 1 Then
            Dim l As Label = New Label()
            l.Text = "No VR Templates available"
            l.Font = New Font("Microsoft Sans Serif", 9.75, FontStyle.Bold)
            l.AutoSize = True

            CardLayoutPanel.Controls.Add(l)

            CardLayoutPanel.Show()
            Exit Sub
        End If

        ' Each card shows the name, the target pH to two decimals (7.5 becomes "7.50") and the
        ' lime input name, and keeps its DTO in Tag for VRCardClicked.
        Dim vrTemplateCards = (From vrTemplate In vrTemplates
                              Select New ConfigCard(vrTemplate.Name, "VRT Lime" & vbCrLf & "Target pH: " & vrTemplate.TargetPhValue.ToString("F2") & vbCrLf & vrTemplate.LimeInputName, False) With {.Tag = vrTemplate}).ToArray()

        For Each card As ConfigCard In vrTemplateCards
            AddHandler card.CardClicked, AddressOf VRCardClicked
        Next
        CardLayoutPanel.Controls.AddRange(vrTemplateCards)
        CardLayoutPanel.Show()

    End Sub

    Private Function GetVrTemplates(pageable As Pageable, Optional nameSearch As String = Nothing) As List(Of VRTemplateDTO)
        Dim user As AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext
        Dim response = ExceptionHandling.HandleRequest(Of PageVRTemplateDTO)(Function() BlackBoxAPI.vrtControllerApi.QueryVRTemplatesByGroupId(user.Company.Id, user.Group.Id, pageable, nameSearch), Nothing, True, True)
        ' On failure the pagination page list is left as it was.
        If Not response.isSuccessful Then
            Return Nothing
        End If

        ' The TextChanged handler is detached while the data source is replaced, so rebinding the
        ' page list does not fire pageNumber_Changed during this fetch; it is attached again
        ' afterwards.
        RemoveHandler paginationControl.pageNumber.TextChanged, AddressOf paginationControl.pageNumber_Changed
        paginationControl.PaginationSource.DataSource =
            (New Int32(response.getData().TotalPages - 1) {})
        AddHandler paginationControl.pageNumber.TextChanged, AddressOf paginationControl.pageNumber_Changed

        Return response.getData().Content
    End Function
    Private Sub VRCardClicked(sender As ConfigCard, e As EventArgs)
        Dim template As VRTemplateDTO = sender.Tag
        configView.ShowFormView(New EditVRTemplateForm(template), "VR Lime Template Details", {"Configuration", "Template"}, False, False, Nothing, True, False, False)
    End Sub
    Private Sub AddTemplateButton_Click(sender As Object, e As EventArgs) Handles AddTemplateButton.Click
        configView.ShowFormView(New AddVRTemplateForm(), "Add VR Lime Template", New String() {}, False, False, Nothing, True, False, False)
    End Sub
    Private Sub TemplateSearchButton_Click(sender As Object, e As EventArgs) Handles TemplateSearchButton.Click
        ' Moves to the first page before the page number is read, so every new search starts from
        ' page one.
        paginationControl.firstPage.PerformClick()

        Dim name = TemplateSearchBox.Text
        Dim pageNumber As Int16 = Convert.ToInt16(paginationControl.pageNumber.Text)
        Dim pageSize As Int16 = Convert.ToInt16(paginationControl.pageSize.SelectedItem)

        Dim vrTemplates = GetVrTemplates(TemplateHandler.GetPageableById(pageNumber, pageSize), name)

        InitVRCards(vrTemplates)

    End Sub

    Private Sub TemplateSearchBox_KeyDown(sender As Object, e As KeyEventArgs) Handles TemplateSearchBox.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter runs the same search as the button, and the key is marked handled and
            ' suppressed so it goes no further into the text box.
            TemplateSearchButton_Click(TemplateSearchButton, New EventArgs())
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub ClearButton_Click(sender As Object, e As EventArgs) Handles ClearButton.Click
        ' Clearing the box and then searching reloads the unfiltered first page.
        TemplateSearchBox.Text = ""
        TemplateSearchButton_Click(TemplateSearchButton, New EventArgs())
    End Sub
End Class
