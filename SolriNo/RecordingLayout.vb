''' <summary>
''' Shows one of several recording views, or a form, inside this control according to the selected
''' customer, farm or field. On load it subscribes to the customer store's state changes. Each
''' change, render or CloseForm closes open dialogs, renders the matching view and hides every other
''' child. showFormView instead hides all views and places a form in formView until the selection is
''' rendered again.
''' </summary>
Public Class RecordingLayout
    Inherits System.Windows.Forms.UserControl
    Implements HasForms

    Dim fieldRecordingView As New FieldRecordingView
    Dim farmRecordingView As New FarmRecordingView
    Dim customerRecordingView As New CustomerRecordingView
    Dim noRecordingView As New NoRecordingView
    Public formView As New FormView(Me, True)

    Private Sub RecordingLayout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not Me.DesignMode Then
            EventInit()
        End If
    End Sub

    Public Sub New()
        If Not Me.DesignMode Then
            ' All views are added up front and toggled by visibility rather than recreated.
            Me.Controls.Add(noRecordingView)
            Me.Controls.Add(customerRecordingView)
            Me.Controls.Add(farmRecordingView)
            Me.Controls.Add(fieldRecordingView)
            Me.Controls.Add(formView)
        End If
    End Sub

    Private Sub EventInit()
        AddHandler CustomerStoreAPI.stateChange, AddressOf HandleCustomerStateChange
    End Sub

    Private Sub HandleCustomerStateChange(customerState As CustomerAPIState)
        RenderLayout(customerState)
    End Sub

    Private Sub showCurrent(controlToShow As Control)
        ' Exactly one child stays visible; formView is hidden too unless it is the one passed.
        For Each control As Control In Me.Controls
            If control Is controlToShow Then
                control.Show()
            Else
                control.Hide()
            End If
        Next
    End Sub

    Public Sub showFormView(newForm As UserControl, title As String, breadCrumbs As String(), Optional showButtons As Boolean = True, Optional showHeader As Boolean = True)
        newForm.Dock = DockStyle.Fill
        For Each control As Control In Me.Controls
            control.Hide()
        Next
        formView.ShowForm(newForm)
        ' An empty array keeps the breadcrumbs already on formView.
        If breadCrumbs.Length > 0 Then
            formView.SetBreadcrumbs(breadCrumbs)
        End If
        formView.SetTitle(title)
        formView.SetControlStyle(False, showButtons, showHeader)
        ' A saved form returns to the page of the selection.
        formView.SetCanClose(True)
        formView.Show()
    End Sub

    Public Sub render()
        RenderLayout(CustomerStoreAPI.GetState())
    End Sub

    Private Sub RenderLayout(customerState As CustomerAPIState)
        DialogHelper.CloseDialogs()

        ' A selected type matching none of these four values leaves the current view as it is.
        If customerState.getSelectedType.Equals(CustomerSelectedAPIType.NONE) Then
            showCurrent(noRecordingView)
        End If

        If customerState.getSelectedType.Equals(CustomerSelectedAPIType.CUSTOMER) Then
            ' Each view refreshes its content before it becomes visible.
            customerRecordingView.render()
            showCurrent(customerRecordingView)
        End If

        If customerState.getSelectedType.Equals(CustomerSelectedAPIType.FARM) Then
            farmRecordingView.render()
            showCurrent(farmRecordingView)
        End If

        If customerState.getSelectedType.Equals(CustomerSelectedAPIType.FIELD) Then
            fieldRecordingView.render()
            showCurrent(fieldRecordingView)
        End If
    End Sub

    Public Sub UpdateForm()
        render()
    End Sub

    Public Sub CloseForm() Implements HasForms.CloseForm
        ' Closing a form re-renders the current selection, which hides formView.
        RenderLayout(CustomerStoreAPI.GetState())
    End Sub
End Class
