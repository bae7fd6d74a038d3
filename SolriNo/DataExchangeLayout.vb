''' <summary>
''' Hosts three child views in one control and decides which one is visible: normally the data
''' exchange view, or the wizard while one is open. The constructor adds all three children, and on
''' load the layout subscribes to customer store state changes. Each change closes dialogs,
''' re-renders the data exchange view, shows only that view and refreshes the main tabs, but only
''' while the wizard flag is clear. showWizardView hides every child, sets the flag and starts the
''' wizard with this layout as owner. closeWizardView clears the flag and re-renders from the
''' store's current state.
''' </summary>
Public Class DataExchangeLayout
    Implements HasForms

    Dim dataExchangeView As DataExchangeView = New DataExchangeView
    Dim buyALicenseView As BuyALicence = New BuyALicence("Please purchase a mapping license")
    Public wizardView As WizardView = New WizardView
    Private inAWizard As Boolean = False

    Public Sub New()
        InitializeComponent()

        Me.Controls.Add(dataExchangeView)
        Me.Controls.Add(wizardView)
        Me.Controls.Add(buyALicenseView)
        inAWizard = False

    End Sub

    Private Sub DataExchangeLayout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        EventInit()
    End Sub

    Public Sub showWizardView(forms As List(Of UserControl), title As String, breadCrumbs As String())
        For Each c As Control In Me.Controls
            c.Hide()
        Next
        inAWizard = True
        wizardView.Init(forms, title, breadCrumbs, Me)
        wizardView.Show()
    End Sub

    Public Sub closeWizardView()
        inAWizard = False
        render()
    End Sub
    Private Sub EventInit()
        AddHandler CustomerStore.stateChange, AddressOf HandleCustomerStateChange
    End Sub

    Private Sub HandleCustomerStateChange(customerState As CustomerState)

        RenderLayout(customerState)

    End Sub
    Private Sub showCurrent(controlToShow As Control)
        For Each control As Control In Me.Controls
            If control Is controlToShow Then
                control.Show()
            Else
                control.Hide()
            End If
        Next
    End Sub

    Public Sub render()
        RenderLayout(CustomerStore.GetState())
    End Sub

    Private Sub RenderLayout(customerState As CustomerState)
        If inAWizard = False Then
            DialogHelper.CloseDialogs()
            dataExchangeView.render()

            showCurrent(dataExchangeView)
            frmMain.MainLayout1.mainView.UpdateTabs(True)
        End If

    End Sub
    Public Sub renderWizard()
        showCurrent(wizardView)
    End Sub
    Public Sub CloseForm() Implements HasForms.CloseForm

    End Sub

End Class
