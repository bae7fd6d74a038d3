' Shows results for one customer and field by swapping two child controls inside ResultsPanel. On
' load it shows a ViewEditResults control. That control's AddButtonClicked event swaps in an
' AddResults control, and AddResults' ExitAddScreen event swaps the view back. Each swap disposes
' any existing child and clears the panel before building a new one, so the panel holds a single,
' freshly created control. The customer and field given to the constructor are passed to each new
' control.
Imports Alriria.BlackBoxAPI.Client.Model

Public Class EnterResultsDialog

    Private viewEditResults As ViewEditResults
    Private addResults As AddResults
    Private selectedCustomer As CustomerDTO
    Private selectedField As FieldDTO


    Public Sub New(ByVal customer As CustomerDTO, ByVal field As FieldDTO)

        ' This call is required by the designer.
        InitializeComponent()

        selectedCustomer = customer
        selectedField = field
    End Sub

    Private Sub EnterResultsDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        showViewEditResults()
    End Sub

    Private Sub showViewEditResults()
        If addResults IsNot Nothing Then addResults.Dispose()
        If viewEditResults IsNot Nothing Then viewEditResults.Dispose()
        ResultsPanel.Controls.Clear()
        ' Only the view control is handed a reference to this dialog; AddResults gets just the
        ' customer and field.
        viewEditResults = New ViewEditResults(selectedCustomer, selectedField, Me)
        viewEditResults.Dock = DockStyle.Fill
        AddHandler viewEditResults.AddButtonClicked, AddressOf AddButtonClicked
        ResultsPanel.Controls.Add(viewEditResults)
    End Sub

    Private Sub AddButtonClicked(sender As Object, e As EventArgs)
        showAddResults()
    End Sub

    Private Sub ExitAddScreen(sender As Object, e As EventArgs)
        showViewEditResults()
    End Sub

    Private Sub showAddResults()
        If viewEditResults IsNot Nothing Then viewEditResults.Dispose()
        If addResults IsNot Nothing Then addResults.Dispose()
        ResultsPanel.Controls.Clear()


        addResults = New AddResults(selectedCustomer, selectedField)
        addResults.Dock = DockStyle.Fill
        AddHandler addResults.ExitAddScreen, AddressOf ExitAddScreen
        ResultsPanel.Controls.Add(addResults)
    End Sub

End Class
