' A dialog that lists the conductivity jobs given to its constructor in a combo box. On OK it
' stores the chosen job in a public field for the caller to read after closing.
Imports Alriria.BlackBoxAPI.Client.Model

Public Class SelectConductivityJob
    Dim conductivtyJobs As List(Of JobDTO)
    Public selectedConductivityJob As JobDTO
    Public Sub New(conductivtyJobs As List(Of JobDTO))
        InitializeComponent()
        Me.conductivtyJobs = conductivtyJobs
    End Sub
    Private Sub SelectFieldForImportDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'fill our combo box with the jobs
        ConductivityJobCombo.DisplayMember = "Value"
        ConductivityJobCombo.ValueMember = "Key"
        ' Each job is the key and its description plus start date is the shown text, so "Survey"
        ' displays as "Survey-" followed by the date.
        Dim KeyValueList As New List(Of KeyValuePair(Of JobDTO, String))
        conductivtyJobs.ForEach(
            Sub(job)

                KeyValueList.Add(New KeyValuePair(Of JobDTO, String)(job, job.Description + "-" + job.StartDate.ToString))
            End Sub)
        ConductivityJobCombo.DataSource = KeyValueList
        ' Needs at least one job; with an empty list index 0 is out of range and this throws.
        ConductivityJobCombo.SelectedIndex = 0
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        'ok the form and set our forms properties
        selectedConductivityJob = ConductivityJobCombo.SelectedValue
        Me.Close()


    End Sub
End Class
