Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' First step of the RPA boundary import. Once a farm is selected the user enters the business's
''' SBI number and checks it against the land-parcel service, accepts the licence terms, chooses the
''' land-cover categories to bring in and whether every parcel becomes a new field named after its
''' map reference. On Next the parcels are fetched with those choices and handed to RPAMapForm as
''' wizardData(0).
''' </summary>
Public Class RPALicenseForm
    Implements IsWizardForm

    Private Const OrdnanceSurveyLicenceURL As String = "https://www.ordnancesurvey.co.uk/licensing"

    Private wizardForm As WizardView

    ''' <summary>
    ''' The SBI number whose parcels were last found by CheckSBIButton; empty until a check finds
    ''' parcels.
    ''' </summary>
    Private checkedSBI As String = ""

    ''' <summary>
    ''' The first wizard page sits in the wizard's FormPanel, so the wizard is Parent.Parent.
    ''' </summary>
    Private Sub RPALicenseForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        wizardForm = Parent.Parent
        Dock = DockStyle.Fill
        AddHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
        Render()
    End Sub

    Private Sub RPALicenseForm_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        RemoveHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
    End Sub

    Private Sub RPALicenseForm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Visible Then
            Render()
        End If
    End Sub

    Private Sub HandleCustomerStateChange(customerState As CustomerAPIState)
        Render()
    End Sub

    ''' <summary>
    ''' The SBI and licence sections are usable only with a farm selected, because the parcels are
    ''' matched to that farm's fields in the next step. The filter choices show once parcels are found.
    ''' </summary>
    Private Sub Render()
        Dim selectedFarm As FarmDTO = CustomerStoreAPI.GetState().selectedFarm
        If selectedFarm Is Nothing Then
            FarmSelectionLabel.Text = "Please select a farm from the panel on the left"
        Else
            FarmSelectionLabel.Text = "RPA boundaries will be imported into " & selectedFarm.Name
        End If
        SBINumberLayoutPanel.Enabled = selectedFarm IsNot Nothing
        LicenseLayoutPanel.Enabled = selectedFarm IsNot Nothing AndAlso checkedSBI <> ""
        FilterLabel.Visible = checkedSBI <> ""
        RPAFilterPanel.Visible = checkedSBI <> ""
        AllFieldsAsRPAMapReferenceCheckBox.Visible = checkedSBI <> ""
        UpdateButtons()
    End Sub

    ''' <summary>
    ''' Next is enabled only once the terms are accepted and the SBI number has been checked.
    ''' </summary>
    Private Sub UpdateButtons()
        If wizardForm Is Nothing Then
            Return
        End If
        Dim canGoOn As Boolean = CanGoToNextStep()
        wizardForm.NextButton.Enabled = canGoOn
        If canGoOn Then
            ButtonHelper.UpdatePrimaryEnabledButtonStyle(wizardForm.NextButton)
        Else
            ButtonHelper.UpdatePrimaryDisabledButtonStyle(wizardForm.NextButton)
        End If
    End Sub

    Private Function CanGoToNextStep() As Boolean
        Return AcceptTermsCheckBox.Checked AndAlso checkedSBI <> "" AndAlso CustomerStoreAPI.GetState().selectedFarm IsNot Nothing
    End Function

    Private Sub ShowStatus(message As String, isError As Boolean)
        StatusLabel.Text = message
        StatusLabel.ForeColor = If(isError, Color.Red, Color.DarkGreen)
        StatusLabel.Visible = True
    End Sub

    ''' <summary>
    ''' Asks the land-parcel service for the parcels of the SBI number and says how many it found.
    ''' The land-cover categories found become the filter choices, all ticked.
    ''' </summary>
    Private Sub CheckSBIButton_Click(sender As Object, e As EventArgs) Handles CheckSBIButton.Click
        Dim sbi As String = SBINumber.Text.Trim()
        checkedSBI = ""
        RPAFilterPanel.Controls.Clear()

        If sbi = "" Then
            ShowStatus("Please enter the SBI number of the business.", True)
        ElseIf Not sbi.All(AddressOf Char.IsDigit) Then
            ShowStatus("The SBI number must contain digits only.", True)
        Else
            Cursor = Cursors.WaitCursor
            Dim boundaries As List(Of RPABoundary) = RPAWSHelper.RPARequest(sbi)
            Cursor = Cursors.Default

            If boundaries Is Nothing Then
                ShowStatus("The RPA land parcel service could not be reached. Please try again later.", True)
            ElseIf boundaries.Count = 0 Then
                ShowStatus("No land parcels were found for SBI number " & sbi & ".", True)
            Else
                checkedSBI = sbi
                ShowStatus(boundaries.Count.ToString() & " land parcels were found for SBI number " & sbi & ".", False)
                For Each category In boundaries.GroupBy(Function(b) b.parcelCode).OrderBy(Function(g) g.Key)
                    Dim description As String = category.First().parcelDescription
                    Dim categoryCheckBox As New CheckBox With {
                        .AutoSize = True,
                        .Checked = True,
                        .Font = AllFieldsAsRPAMapReferenceCheckBox.Font,
                        .Tag = category.Key,
                        .Text = If(String.IsNullOrEmpty(description), category.Key.ToString(), description & " (" & category.Key.ToString() & ")") & " - " & category.Count().ToString() & " parcels"
                    }
                    RPAFilterPanel.Controls.Add(categoryCheckBox)
                Next
            End If
        End If

        Render()
    End Sub

    Private Sub AcceptTermsCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles AcceptTermsCheckBox.CheckedChanged
        UpdateButtons()
    End Sub

    Private Sub OrdnanceSurveyLink_Click(sender As Object, e As EventArgs) Handles OrdnanceSurveyLink.Click
        Process.Start(OrdnanceSurveyLicenceURL)
    End Sub

    ''' <summary>
    ''' The filter heading and the new-fields option each start a section; their top padding leaves
    ''' room for a rule above them, drawn from where their text starts.
    ''' </summary>
    Private Sub FilterLabel_Paint(sender As Object, e As PaintEventArgs) Handles FilterLabel.Paint
        DrawSectionRule(FilterLabel, e.Graphics)
    End Sub

    Private Sub AllFieldsAsRPAMapReferenceCheckBox_Paint(sender As Object, e As PaintEventArgs) Handles AllFieldsAsRPAMapReferenceCheckBox.Paint
        DrawSectionRule(AllFieldsAsRPAMapReferenceCheckBox, e.Graphics)
    End Sub

    Private Sub DrawSectionRule(control As Control, gr As Graphics)
        gr.DrawLine(Pens.LightGray, control.Padding.Left, 0, control.Width - 1, 0)
    End Sub

#Region "IWizard Interface"
    Public Sub UpdateNextButton(ByRef nextButton As Button) Implements IsWizardForm.UpdateNextButton
        UpdateButtons()
    End Sub

    ''' <summary>
    ''' Fetches the parcels of the checked SBI number in the ticked categories and hands them on to
    ''' RPAMapForm.
    ''' </summary>
    ''' <returns>True when the parcels were fetched</returns>
    Public Function ProcessNextButton() As Boolean Implements IsWizardForm.ProcessNextButton
        If Not CanGoToNextStep() Then
            Return False
        End If

        Dim chosenParcelCodes As List(Of Integer) = (From categoryCheckBox In RPAFilterPanel.Controls.OfType(Of CheckBox)()
                                                     Where categoryCheckBox.Checked Select CInt(categoryCheckBox.Tag)).ToList
        If chosenParcelCodes.Count = 0 Then
            ShowStatus("Please tick at least one category of boundaries to import.", True)
            Return False
        End If

        Cursor = Cursors.WaitCursor
        Dim boundaries As List(Of RPABoundary) = RPAWSHelper.RPARequest(checkedSBI, chosenParcelCodes, AllFieldsAsRPAMapReferenceCheckBox.Checked)
        Cursor = Cursors.Default
        If boundaries Is Nothing Then
            ShowStatus("The RPA land parcel service could not be reached. Please try again later.", True)
            Return False
        End If

        ' RPAMapForm reads the parcel list as wizardData(0).
        wizardForm.wizardData.Clear()
        wizardForm.wizardData.Add(boundaries)
        Return True
    End Function

    Public Sub ProcessCancelButton() Implements IsWizardForm.ProcessCancelButton
        'do nothing
    End Sub
#End Region

End Class
