''' <summary>
''' Switches this user control between a report view and a wizard view, both added as child controls
''' at construction. When no wizard is open, each customer-store state change or call to render
''' closes dialogs, shows only the report view and refreshes the main view's tabs. Opening a wizard
''' hides every child control, sets the in-wizard flag and initializes the wizard with this layout
''' as its owner. Closing the wizard clears the flag and renders again.
''' </summary>
Public Class ReportLayout : Inherits UserControl : Implements HasForms
    Dim reportView As AllReportView = New AllReportView()

    Public wizardView As WizardView = New WizardView()
    ''' <summary>
    ''' While this is True, RenderLayout does nothing, so customer-store updates cannot switch away
    ''' from an open wizard.
    ''' </summary>
    Dim inAWizard As Boolean = False

    Public Sub New()

        InitializeComponent()

        Controls.Add(reportView)
        Controls.Add(wizardView)

        inAWizard = False

    End Sub

    Private Sub DataExchangeLayout_Load(sender As Object, e As EventArgs) Handles Me.Load
        EventInit()
    End Sub

    Public Sub showWizardView(forms As List(Of UserControl), title As String, breadCrumbs As String())
        For Each c As Control In Controls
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

    Private Sub HandleCustomerStateChange(state As CustomerState)
        RenderLayout(state)
    End Sub

    Private Sub showCurrent(controlToShow As Control)
        For Each c As Control In Controls
            If (c Is controlToShow) Then
                c.Show()
            Else
                c.Hide()
            End If
        Next
    End Sub

    Public Sub render()
        RenderLayout(CustomerStore.GetState())
    End Sub

    Private Sub RenderLayout(state As CustomerState)
        If Not inAWizard Then
            DialogHelper.CloseDialogs()
            showCurrent(reportView)
            frmMain.MainLayout1.mainView.UpdateTabs(True)
        End If

    End Sub

    Public Sub renderWizard()
        showCurrent(wizardView)
    End Sub

    Public Sub CloseForm() Implements HasForms.CloseForm

    End Sub
End Class
