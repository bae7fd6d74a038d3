Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' Edits a VR lime template: the add form's inputs and pH band grid, filled from the template,
''' saved as an update, and deletable.
''' </summary>
Public Class EditVRTemplateForm
    Implements IsDeleteableForm

    ''' <summary>
    ''' The template passed to the constructor. Its Id is used as the target of Save and Delete, and
    ''' its Name appears in the delete prompt.
    ''' </summary>
    Private editingTemplate As VRTemplateDTO
    ''' <summary>
    ''' Set by Input_Changed, and cleared at the end of Load and after a successful Save.
    ''' </summary>
    Private isDirty As Boolean = False
    ''' <summary>
    ''' IsForm_Validate sets this on each call. Nothing means every check passed.
    ''' </summary>
    Private validationMessage As String

    Public Sub New(template As VRTemplateDTO)
        MyBase.New()
        ' This call is required by the designer.
        InitializeComponent()
        editingTemplate = template
    End Sub

    ''' <summary>
    ''' Runs after the add form's Load, which has filled the lime inputs and a default band grid;
    ''' the template's own values and bands replace them.
    ''' </summary>
    Private Sub EditVRTemplateForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TemplateNameInput.Text = editingTemplate.Name
        ' NumericUpDown.Value throws when it is given a value outside Minimum to Maximum, so
        ' stored values are clamped first. For example, with a Maximum of 14, a stored 15 shows as
        ' 14.
        TargetPHNumeric.Value = CDec(Math.Min(Math.Max(editingTemplate.TargetPhValue, TargetPHNumeric.Minimum), TargetPHNumeric.Maximum))
        MaxLimeRateNumeric.Value = CDec(Math.Min(Math.Max(editingTemplate.MaxLimeRate, MaxLimeRateNumeric.Minimum), MaxLimeRateNumeric.Maximum))
        For index As Integer = 0 To LimeInputDropDown.Items.Count - 1
            ' The drop-down item is matched by its display text. When no item matches, the
            ' selection made by the add form's Load stays.
            If LimeInputDropDown.GetItemText(LimeInputDropDown.Items(index)) = editingTemplate.LimeInputName Then
                LimeInputDropDown.SelectedIndex = index
                Exit For
            End If
        Next
        Dim bands As List(Of VRTBandDTO) = If(editingTemplate.VrtBands, New List(Of VRTBandDTO))
        ' When the template has no bands, the add form's default grid stays as it is.
        If bands.Count > 0 Then
            ' The grid is bound to the add form's band list, so the template's bands replace its items.
            Dim bandItems = CType(phDataGrid.DataSource, System.ComponentModel.BindingList(Of VRTemplateDataItem))
            bandItems.Clear()
            ' Bands are listed from highest pH to lowest, with pH shown to two places, for example
            ' 6 as "6.00" above 5.50. A band with no rate gets 0.
            For Each band In bands.OrderByDescending(Function(b) b.PhValue)
                bandItems.Add(New VRTemplateDataItem With {.PhValue = band.PhValue.ToString("F2"), .Rate = CInt(If(band.Rate, 0)), .Colour = band.Colour})
            Next
            ' Runs once after the whole list has been rebuilt, rather than once per band.
            reRenderRanges()
            ' The band count is set only when it fits within NumberOfBands.Maximum; otherwise the
            ' control keeps its value.
            If NumberOfBands.Maximum >= bands.Count Then NumberOfBands.Value = bands.Count
        End If
        ' The assignments above fire Input_Changed through the text, value and selection events,
        ' so the flag is reset last.
        isDirty = False
    End Sub

    ''' <summary>
    ''' Grid cell edits count as changes, as well as the name, pH, rate and lime input.
    ''' </summary>
    Private Sub Input_Changed(sender As Object, e As EventArgs) Handles TemplateNameInput.TextChanged, TargetPHNumeric.ValueChanged, MaxLimeRateNumeric.ValueChanged, LimeInputDropDown.SelectedIndexChanged, phDataGrid.CellValueChanged
        isDirty = True
    End Sub

    ''' <summary>
    ''' Finds the first missing value; the band grid keeps the add form's own cell checks.
    ''' </summary>
    Private Sub IsForm_Validate() Implements IsForm.Validate
        ' Cleared on each call, so a message from an earlier attempt cannot block a later save.
        validationMessage = Nothing
        If FormValidation.isInputEmpty(TemplateNameInput.Text) Then
            validationMessage = "Please enter a template name"
        ElseIf LimeInputDropDown.SelectedItem Is Nothing OrElse LimeInputDropDown.SelectedItem.key Is Nothing Then
            validationMessage = "Please select a lime input"
        ElseIf TargetPHNumeric.Value = 0 Then
            validationMessage = "Please enter a target ph value"
        ElseIf MaxLimeRateNumeric.Value = 0 Then
            validationMessage = "Please enter a max lime rate value"
        ElseIf phDataGrid.Rows.Count = 0 Then
            validationMessage = "Please add at least one pH band"
        End If
    End Sub

    Public Shadows Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus
        Return isDirty
    End Function

    Public Shadows Function Serialize() As Object Implements IsForm.Serialize
        Dim newTemplate As NewVRTemplateDTO = MyBase.Serialize()
        ' Every value except the Id comes from the add form's serialised template, so the update
        ' sends exactly what the add form would create.
        Return New UpdateVRTemplateDTO() With {.Id = editingTemplate.Id, .Name = newTemplate.Name, .LimeInputId = newTemplate.LimeInputId, .MaxLimeRate = newTemplate.MaxLimeRate, .TargetPhValue = newTemplate.TargetPhValue, .VrtBands = newTemplate.VrtBands}
    End Function

    Public Shadows Function Save() As Boolean Implements IsForm.Save
        ' The checks stop at the first problem, so the user sees one message at a time.
        IsForm_Validate()
        If validationMessage IsNot Nothing Then
            MessageBox.Show(validationMessage, "VR Lime Template", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        Dim update As UpdateVRTemplateDTO = Serialize()
        Dim user As AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext
        Dim result = ExceptionHandling.HandleRequest(Of VRTemplateDTO)(Function() BlackBoxAPI.vrtControllerApi.UpdateVRTemplate(user.Company.Id, user.Group.Id, editingTemplate.Id, update), Nothing, True, True)
        ' A failed request returns False and leaves isDirty set.
        If Not result.isSuccessful Then Return False
        isDirty = False
        Return True
    End Function

    Public Function Delete() As Boolean Implements IsDeleteableForm.Delete
        ' Answering No returns False without any request.
        If MessageBox.Show("Are you sure you want to delete the template " & editingTemplate.Name & "?", "Delete Template", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> DialogResult.Yes Then
            Return False
        End If
        Dim user As AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext
        Dim deleteTemplate As New DeleteVRTemplateDTO() With {.Id = editingTemplate.Id}
        ' The template's Id goes both in the call's path and in the delete body. The result is
        ' whether the request succeeded.
        Return ExceptionHandling.HandleRequest(Of Long)(Function() BlackBoxAPI.vrtControllerApi.DeleteVRTemplate(user.Company.Id, user.Group.Id, editingTemplate.Id, deleteTemplate), Nothing, True, True).isSuccessful
    End Function
End Class
