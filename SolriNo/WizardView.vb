''' <summary>
''' Hosts the pages of a report or data-exchange wizard one after another, with a title, the
''' breadcrumbs, an info line and Previous, Cancel and Next buttons. Cancel and Next are handed to
''' the page shown (IsWizardForm). The first page sits in FormPanel, so its Parent.Parent is this
''' view; the later pages are placed straight in this view, so their Parent is this view.
''' Pages pass data on through wizardData.
''' </summary>
Public Class WizardView

    Public wizardData As New List(Of Object)

    Private forms As New List(Of UserControl)
    Private currentIndex As Integer = -1
    Private owner As HasForms

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        resetButtons()
    End Sub

    ''' <summary>
    ''' Starts the wizard on the first of the pages. The owner gets closeWizardView called when the
    ''' wizard is closed.
    ''' </summary>
    Public Sub Init(wizardForms As List(Of UserControl), title As String, breadCrumbs As String(), wizardOwner As HasForms)
        RemoveForms()
        forms = New List(Of UserControl)(wizardForms)
        owner = wizardOwner
        wizardData.Clear()
        titleLabel.Text = title
        BreadCrumbLabel.Text = If(breadCrumbs Is Nothing, "", String.Join(" > ", breadCrumbs))
        currentIndex = -1
        ' The view is made visible before the first page goes in, so the page's Load runs as it is
        ' placed and finds its wizard.
        Me.Show()
        ShowNextForm()
    End Sub

    ''' <summary>
    ''' Moves on to the next page. After the last page the wizard closes.
    ''' </summary>
    Public Sub ShowNextForm()
        If currentIndex + 1 >= forms.Count Then
            CloseAllForms()
            Return
        End If
        ShowForm(currentIndex + 1)
    End Sub

    ''' <summary>
    ''' Puts the standard buttons back: Previous (from the second page on), Cancel and an enabled
    ''' Next. Buttons that a page added to ButtonBox are removed.
    ''' </summary>
    Public Sub resetButtons()
        For i = ButtonBox.Controls.Count - 1 To 0 Step -1
            Dim c As Control = ButtonBox.Controls(i)
            If c IsNot PreviousButton AndAlso c IsNot WizardCancelButton AndAlso c IsNot NextButton Then
                ButtonBox.Controls.Remove(c)
                c.Dispose()
            End If
        Next
        If Not ButtonBox.Controls.Contains(PreviousButton) Then ButtonBox.Controls.Add(PreviousButton)
        If Not ButtonBox.Controls.Contains(WizardCancelButton) Then ButtonBox.Controls.Add(WizardCancelButton)
        If Not ButtonBox.Controls.Contains(NextButton) Then ButtonBox.Controls.Add(NextButton)
        ButtonBox.Controls.SetChildIndex(PreviousButton, 0)
        ButtonBox.Controls.SetChildIndex(WizardCancelButton, 1)
        ButtonBox.Controls.SetChildIndex(NextButton, 2)

        PreviousButton.Visible = currentIndex > 0
        PreviousButton.Enabled = True
        WizardCancelButton.Visible = True
        WizardCancelButton.Enabled = True
        NextButton.Text = "Next"
        NextButton.Visible = True
        ButtonHelper.UpdatePrimaryEnabledButtonStyle(NextButton)
    End Sub

    Public Sub resetInfoText()
        InfoText.Text = ""
        InfoText.Visible = True
    End Sub

    ''' <summary>
    ''' Closes the wizard: every page is removed and disposed, the customer tree that the field pages
    ''' disabled is enabled again and the owner shows its own view again.
    ''' </summary>
    Public Sub CloseAllForms()
        RemoveForms()
        frmMain.MainLayout1.mainView.CustomerView.EnableTree()
        forms.Clear()
        currentIndex = -1
        wizardData.Clear()
        Me.Hide()
        If owner IsNot Nothing Then
            Dim closingOwner As Object = owner
            owner = Nothing
            closingOwner.closeWizardView()
        End If
    End Sub

    ''' <summary>
    ''' Closes the wizard and brings the map tab to the front, where the imported or exported
    ''' records are shown.
    ''' </summary>
    Public Sub CloseAllFormsAndSelectMappingTab()
        CloseAllForms()
        Dim mainView = frmMain.MainLayout1.mainView
        mainView.tabMain.SelectedTab = mainView.tabMap
    End Sub

    Private Sub ShowForm(index As Integer)
        HideCurrentForm()
        currentIndex = index
        resetButtons()
        resetInfoText()

        Dim page As UserControl = forms(index)
        page.Dock = DockStyle.Fill
        If index = 0 Then
            FormPanel.Controls.Add(page)
            FormPanel.Visible = True
        Else
            FormPanel.Visible = False
            Me.Controls.Add(page)
            page.BringToFront()
        End If
        page.Show()

        Dim wizardPage = TryCast(page, IsWizardForm)
        If wizardPage IsNot Nothing Then
            wizardPage.UpdateNextButton(NextButton)
        End If
    End Sub

    Private Sub HideCurrentForm()
        If currentIndex >= 0 AndAlso currentIndex < forms.Count Then
            Dim page As UserControl = forms(currentIndex)
            If page.Parent IsNot Nothing Then page.Parent.Controls.Remove(page)
        End If
    End Sub

    Private Sub RemoveForms()
        For Each page In forms
            If page.Parent IsNot Nothing Then page.Parent.Controls.Remove(page)
            page.Dispose()
        Next
        FormPanel.Visible = True
    End Sub

    Private Function CurrentWizardPage() As IsWizardForm
        If currentIndex < 0 OrElse currentIndex >= forms.Count Then Return Nothing
        Return TryCast(forms(currentIndex), IsWizardForm)
    End Function

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Dim page = CurrentWizardPage()
        If page Is Nothing OrElse page.ProcessNextButton() Then
            ' A page may already have closed the wizard or moved it on from its own Next.
            If currentIndex >= 0 AndAlso forms.Count > 0 AndAlso page Is CurrentWizardPage() Then
                ShowNextForm()
            End If
        End If
    End Sub

    Private Sub PreviousButton_Click(sender As Object, e As EventArgs) Handles PreviousButton.Click
        If currentIndex > 0 Then
            ShowForm(currentIndex - 1)
        End If
    End Sub

    Private Sub WizardCancelButton_Click(sender As Object, e As EventArgs) Handles WizardCancelButton.Click
        Dim page = CurrentWizardPage()
        If page IsNot Nothing Then
            page.ProcessCancelButton()
        End If
        CloseAllForms()
    End Sub
End Class
