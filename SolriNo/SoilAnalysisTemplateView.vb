''' <summary>
''' Shows one page of soil analysis templates as clickable cards above a pagination control. render
''' and the search handlers build a Pageable from the pagination control and fetch a page through
''' GetSoilAnalysisTemplates. That method also resizes the page list and drops PCN templates when
''' the PCN module context is off. InitSoilAnalysisCards then replaces the cards, and clicking a
''' card opens either a read-only view or an edit form through the shared configView, depending on
''' the template's ReadOnly flag.
''' </summary>
Public Class SoilAnalysisTemplateView
    Implements CanRender

    Public Sub New(configView As ConfigView)
        InitializeComponent()

        Me.configView = configView

        Me.paginationControl = New Pagination(Me)
        Me.paginationControl.Dock = DockStyle.Fill
        ' Selects the second page-size entry as the default; GetPageable parses the selected item
        ' as an integer, so every entry must be numeric text.
        Me.paginationControl.pageSize.SelectedIndex = 1


        Me.PaginationPanel.Controls.Add(paginationControl)
    End Sub

    Private paginationControl As Pagination

    Private configView As ConfigView

    ''' <summary>
    ''' Render applies the search box text as the name filter.
    ''' </summary>
    Public Sub render() Implements CanRender.render
        ' Reads page number and size from the pagination control on each call, so paging and
        ' searching go through the same fetch.
        Dim soilTypeTemplates = GetSoilAnalysisTemplates(GetPageable(), TemplateSearchBox.Text)
        InitSoilAnalysisCards(soilTypeTemplates)

    End Sub

    Private Sub InitSoilAnalysisCards(soilAnalysisTemplates As List(Of Alriria.BlackBoxAPI.Client.Model.SoilAnalysisTemplateDTO))
        ' Nothing signals a failed request, so the cards already shown are left in place.
        If soilAnalysisTemplates Is Nothing Then
            Return
        End If

        ' Kept hidden while cards are swapped so the panel is not redrawn for each removal and
        ' addition.
        CardLayoutPanel.Hide()
        ' Copied to a list first because disposing a control removes it from Controls, which would
        ' break enumerating the live collection.
        For Each oldControl As Control In CardLayoutPanel.Controls.Cast(Of Control)().ToList()
            ' Only labels have their font captured, which covers the empty-state label that was
            ' given its own Font below.
            Dim oldFont As Font = If(TypeOf oldControl Is Label, oldControl.Font, Nothing)
            oldControl.Dispose()
            If oldFont IsNot Nothing Then
                oldFont.Dispose()
            End If
        Next
        CardLayoutPanel.Controls.Clear()
        If soilAnalysisTemplates.Count < 1 Then
            Dim emptyCard As New Label
            emptyCard.Text = "No Soil Analysis available"

            emptyCard.Font = New Font("Microsoft Sans Serif", 9.75, FontStyle.Bold)

            emptyCard.AutoSize = True
            CardLayoutPanel.Controls.Add(emptyCard)
        Else
            Dim cards = soilAnalysisTemplates.Select(
                Function(soilAnalysisTemplate As Alriria.BlackBoxAPI.Client.Model.SoilAnalysisTemplateDTO)
                    Dim cardTitle = soilAnalysisTemplate.Name
                    Dim testItems = soilAnalysisTemplate.TestItems
                    ' Sorts the DTO's list in place, so the template stored in Tag keeps this
                    ' order too; ids 3, 1, 2 produce elements listed in id order 1, 2, 3.
                    testItems.Sort(Function(a, b) a.Id.CompareTo(b.Id))
                    Dim cardContent As String = "Soil Analysis"
                    ' One PCN item is enough to label the whole card "PCN Analysis" instead of
                    ' "Soil Analysis".
                    If testItems.Find(Function(testItem) testItem.Category.Equals(Alriria.BlackBoxAPI.Client.Model.TestItemDTO.CategoryEnum.PCN)) IsNot Nothing Then
                        cardContent = "PCN Analysis"
                    End If
                    cardContent = cardContent & vbNewLine & Join(testItems.Select(Function(testItem) testItem.Element).ToArray(), ", ")
                    ' Tag carries the DTO so the click handler can open it without another
                    ' request.
                    Dim soilAnalysisCard As ConfigCard = New ConfigCard(cardTitle, cardContent, soilAnalysisTemplate.ReadOnly) With {.Tag = soilAnalysisTemplate}
                    AddHandler soilAnalysisCard.CardClicked, AddressOf SoilAnalysisCardClicked
                    Return soilAnalysisCard
                End Function).ToArray()
            CardLayoutPanel.Controls.AddRange(cards)
        End If
        CardLayoutPanel.Show()

    End Sub

    Private Function GetPageable() As Alriria.BlackBoxAPI.Client.Model.Pageable
        ' The shown page number is 1-based but the request is 0-based, so "3" becomes page index
        ' 2.
        Return New Alriria.BlackBoxAPI.Client.Model.Pageable(Integer.Parse(paginationControl.pageNumber.Text) - 1, Integer.Parse(CStr(paginationControl.pageSize.SelectedItem)), New List(Of String) From {"id,asc"})
    End Function

    Private Function GetSoilAnalysisTemplates(pageable As Alriria.BlackBoxAPI.Client.Model.Pageable, Optional nameSearch As String = Nothing) As List(Of Alriria.BlackBoxAPI.Client.Model.SoilAnalysisTemplateDTO)
        Dim currentUser As Alriria.BlackBoxAPI.Client.Model.AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext

        Dim response As APIResponsePayload(Of Alriria.BlackBoxAPI.Client.Model.PageSoilAnalysisTemplateDTO) = ExceptionHandling.HandleRequest(Of Alriria.BlackBoxAPI.Client.Model.PageSoilAnalysisTemplateDTO)(Function() BlackBoxAPI.soilAnalysisTemplateControllerApi.QuerySoilAnalysisTemplates(currentUser.Group.Id, pageable, nameSearch, False), Nothing, True, True)
        If Not response.isSuccessful Then
            Return Nothing
        End If

        ' Detached while the page list is rebound so that rebinding does not raise
        ' pageNumber_Changed.
        RemoveHandler paginationControl.pageNumber.TextChanged, AddressOf paginationControl.pageNumber_Changed
        ' Only the array's length matters: TotalPages 4 gives four entries, and 0 gives an empty
        ' list.
        paginationControl.PaginationSource.DataSource = New Integer(0 To response.getData.TotalPages - 1) {}
        AddHandler paginationControl.pageNumber.TextChanged, AddressOf paginationControl.pageNumber_Changed

        ' The PCN filter runs after paging, so a page can show fewer cards than the page size.
        If Not CoreSecurity.PCNModuleContext Then
            Return (From template In response.getData.Content
                   Where template.TestItems.Find(Function(testItem) testItem.Category.Value = Alriria.BlackBoxAPI.Client.Model.TestItemDTO.CategoryEnum.PCN) Is Nothing).ToList()
        Else
            Return response.getData.Content
        End If

    End Function

    Private Sub SoilAnalysisCardClicked(sender As ConfigCard, e As EventArgs)
        Dim template = DirectCast(sender.Tag, Alriria.BlackBoxAPI.Client.Model.SoilAnalysisTemplateDTO)
        ' Read-only templates open in a view form, others in an edit form, with different flags
        ' passed to ShowFormView.
        If template.ReadOnly = True Then
            configView.ShowFormView(New ViewSoilAnalysisTemplate(template), "Soil Analysis Template Details", {"Configuration", "Template"}, False, True, Nothing, True, True, False)
        Else
            configView.ShowFormView(New EditSoilAnalysisTemplate(template), "Soil Analysis Template Details", {"Configuration", "Template"}, False, False, Nothing, True, False, False)
        End If
    End Sub

    Private Sub AddTemplateButton_Click(sender As Object, e As EventArgs) Handles AddTemplateButton.Click
        configView.ShowFormView(New AddSoilAnalysisTemplate, "Add Soil Analysis Template", New String() {}, False, False, Nothing, True, True, False)
    End Sub


    Private Sub TemplateSearchButton_Click(sender As Object, e As EventArgs) Handles TemplateSearchButton.Click
        ' Returns to the first page before searching so new results start at page 1.
        paginationControl.firstPage.PerformClick()
        Dim nameSearch As String = TemplateSearchBox.Text
        Dim soilTypeTemplates = GetSoilAnalysisTemplates(GetPageable(), nameSearch)
        InitSoilAnalysisCards(soilTypeTemplates)
    End Sub

    Private Sub TemplateSearchBox_KeyDown(sender As Object, e As KeyEventArgs) Handles TemplateSearchBox.KeyDown
        If e.KeyCode = Keys.Enter Then
            TemplateSearchButton_Click(TemplateSearchButton, New EventArgs)
            e.Handled = True
            ' Stops the Enter key from also reaching the text box.
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub ClearButton_Click(sender As Object, e As EventArgs) Handles ClearButton.Click
        ' Searching with empty text reloads the first page with no name filter.
        TemplateSearchBox.Text = ""
        TemplateSearchButton_Click(TemplateSearchButton, New EventArgs)
    End Sub
End Class
