Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' Collects what the P, K and Mg recommendations are built from: the cropping of up to four years
''' (one PKCropView each; year 1 is required), the fertiliser product for each nutrient in the
''' sample result, and the VR lime template when the result has pH. OK leaves the choices in
''' PKRecommendationResult.
''' </summary>
Public Class PKCroppingDialog

    ''' <summary>
    ''' Assigned only by OK after validation passes, so it stays Nothing when the dialog is
    ''' cancelled.
    ''' </summary>
    Public PKRecommendationResult As PKRecommendation

    Private sampleResult As SampleResultDTO
    Private yearViews As List(Of PKCropView)

    Public Sub New(sampleResult As SampleResultDTO)
        ' This call is required by the designer.
        InitializeComponent()
        Me.sampleResult = sampleResult
        ' List order is year order: index 0 is year 1, and IsInputValid and OKButton_Click rely on
        ' it.
        yearViews = New List(Of PKCropView) From {Year1CropView, Year2CropView, Year3CropView, Year4CropView}
    End Sub

    ''' <summary>
    ''' True when any test item in the result has exactly this element name; a missing result or
    ''' item list gives False, which hides the matching choice.
    ''' </summary>
    Private Function HasElement(element As String) As Boolean
        Return sampleResult IsNot Nothing AndAlso sampleResult.ResultTestItems IsNot Nothing AndAlso
            sampleResult.ResultTestItems.Exists(Function(item) item.TestItem IsNot Nothing AndAlso item.TestItem.Element = element)
    End Function

    Private Sub PKCroppingDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim user As AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext
        ' The service may return one row per crop variety; grouping by id keeps one CropDTO per
        ' crop, named from its first row, e.g. two rows with id 7 give one entry. A Nothing result
        ' becomes an empty list.
        Dim crops As List(Of CropDTO) = If(FieldInfoWS.GetCrops(), New List(Of CropWithVariety)).
            GroupBy(Function(crop) crop.id).Select(Function(group) New CropDTO() With {.Id = group.First.id, .CropName = group.First.cropName}).ToList()
        Dim organics = GetInputs(user, "ORGANIC")
        ' All four year views get the same crop and organic lists.
        yearViews.ForEach(Sub(view) view.Init(crops, organics))

        Dim fertilisers = GetInputs(user, "FERTILISER")
        ' Each combo gets its own list because FillCombo inserts its placeholder into the list it
        ' receives; one shared list would gain a placeholder per call and be bound to all three
        ' combos.
        FillCombo(PProductCombo, fertilisers.Select(Function(p) New KeyValuePair(Of Object, String)(p, p.Name)).ToList(), "Please select a product")
        FillCombo(KProductCombo, fertilisers.Select(Function(p) New KeyValuePair(Of Object, String)(p, p.Name)).ToList(), "Please select a product")
        FillCombo(MgProductCombo, fertilisers.Select(Function(p) New KeyValuePair(Of Object, String)(p, p.Name)).ToList(), "Please select a product")
        ' Product choices appear only for nutrients the sample result contains, and IsInputValid
        ' checks only visible groups.
        PProductGroupBox.Visible = HasElement("P")
        KProductGroupBox.Visible = HasElement("K")
        MgProductGroupBox.Visible = HasElement("Mg")

        ' Templates are queried by both company and group, unlike the input products, which use
        ' only the group.
        Dim templatesResponse = ExceptionHandling.HandleRequest(Of PageVRTemplateDTO)(Function() BlackBoxAPI.vrtControllerApi.QueryVRTemplatesByGroupId(user.Company.Id, user.Group.Id, TemplateHandler.GetPageableByName(0, 1000), Nothing), Nothing, True, True)
        Dim templates As List(Of VRTemplateDTO) = If(templatesResponse.isSuccessful AndAlso templatesResponse.getData.Content IsNot Nothing, templatesResponse.getData.Content, New List(Of VRTemplateDTO))
        FillCombo(LimeTemplateCombo, templates.Select(Function(t) New KeyValuePair(Of Object, String)(t, t.Name)).ToList(), "Please select a VR lime template")
        LimeTemplateGroupBox.Visible = HasElement("pH")
    End Sub

    ''' <summary>
    ''' inputType filters the group's input products by kind, here "ORGANIC" or "FERTILISER"; a
    ''' failed request gives an empty list.
    ''' </summary>
    Private Function GetInputs(user As AppUserWithMoreDetailDTO, inputType As String) As List(Of InputProductDTOType)
        Dim response = ExceptionHandling.HandleRequest(Of PageInputProductDTOType)(Function() BlackBoxAPI.inputProductControllerApi.QueryInputProductsByGroupId(user.Group.Id, TemplateHandler.GetPageableByName(0, 1000), Nothing, inputType), Nothing, True, True)
        Return If(response.isSuccessful AndAlso response.getData.Content IsNot Nothing, response.getData.Content, New List(Of InputProductDTOType))
    End Function

    ''' <summary>
    ''' Index 0 is a placeholder whose key is Nothing.
    ''' </summary>
    Private Sub FillCombo(combo As ComboBox, items As List(Of KeyValuePair(Of Object, String)), placeholder As String)
        ' With the placeholder at index 0, SelectedIndex <= 0 means nothing was chosen, and
        ' SelectedValue of the placeholder is Nothing.
        items.Insert(0, New KeyValuePair(Of Object, String)(Nothing, placeholder))
        combo.DisplayMember = "Value"
        combo.ValueMember = "Key"
        combo.DataSource = items
        combo.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Year 1 is always checked; a later year only when a crop is chosen for it.
    ''' </summary>
    Private Function IsInputValid() As Boolean
        Dim valid As Boolean = True
        For index As Integer = 0 To yearViews.Count - 1
            Dim view = yearViews(index)
            ' Every invalid year is validated and flagged, but the tab ends on the last invalid
            ' one, e.g. years 2 and 4 invalid leaves year 4 shown.
            If index = 0 OrElse view.CropComboBox.SelectedIndex > 0 Then
                view.ValidateCropping()
                If Not view.IsValid() Then
                    valid = False
                    YearTabs.SelectedIndex = index
                End If
            End If
        Next
        Dim missing As New List(Of String)
        ' An index of -1 (no item selected) also counts as missing.
        If PProductGroupBox.Visible AndAlso PProductCombo.SelectedIndex <= 0 Then missing.Add("a phosphorus product")
        If KProductGroupBox.Visible AndAlso KProductCombo.SelectedIndex <= 0 Then missing.Add("a potassium product")
        If MgProductGroupBox.Visible AndAlso MgProductCombo.SelectedIndex <= 0 Then missing.Add("a magnesium product")
        If LimeTemplateGroupBox.Visible AndAlso LimeTemplateCombo.SelectedIndex <= 0 Then missing.Add("a VR lime template")
        If missing.Count > 0 Then
            ' All missing choices go in one message, e.g. "Please select a phosphorus product, a
            ' VR lime template."
            MessageBox.Show("Please select " & String.Join(", ", missing) & ".", "Recommendations", MessageBoxButtons.OK, MessageBoxIcon.Information)
            valid = False
        End If
        Return valid
    End Function

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        If Not IsInputValid() Then Return
        ' Years with no crop chosen are stored as Nothing, and hidden combos left on the
        ' placeholder give Nothing for their product or template.
        Dim recommendation As New PKRecommendation With {
            .Year1 = yearViews(0).Serialise(),
            .Year2 = If(yearViews(1).CropComboBox.SelectedIndex > 0, yearViews(1).Serialise(), Nothing),
            .Year3 = If(yearViews(2).CropComboBox.SelectedIndex > 0, yearViews(2).Serialise(), Nothing),
            .Year4 = If(yearViews(3).CropComboBox.SelectedIndex > 0, yearViews(3).Serialise(), Nothing),
            .PProduct = PProductCombo.SelectedValue,
            .KProduct = KProductCombo.SelectedValue,
            .MgProduct = MgProductCombo.SelectedValue,
            .VRLimeTemplate = LimeTemplateCombo.SelectedValue
        }
        PKRecommendationResult = recommendation
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub CancelDialogButton_Click(sender As Object, e As EventArgs) Handles CancelDialogButton.Click
        ' Cancel leaves PKRecommendationResult unset.
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
