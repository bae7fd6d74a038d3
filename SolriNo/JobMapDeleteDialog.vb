Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' Asks before deleting the given maps and jobs, then deletes them through MapHandler and
''' JobHandler and returns OK. Cancel deletes nothing. When a boundary is among the maps the user
''' may choose to redraw it instead: the dialog then returns Cancel with
''' navigateToFieldRecordScreen set, and the caller opens the boundary drawing screen.
''' </summary>
Public Class JobMapDeleteDialog
    Public navigateToFieldRecordScreen As Boolean = False

    Private jobsToDelete As List(Of JobDTO)
    Private mapsToDelete As List(Of MapDTO)

    Public Sub New(jobs As List(Of JobDTO), maps As List(Of MapDTO))
        ' This call is required by the designer.
        InitializeComponent()
        jobsToDelete = If(jobs, New List(Of JobDTO))
        mapsToDelete = If(maps, New List(Of MapDTO))
    End Sub

    Private Sub JobMapDeleteDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        navigateToFieldRecordScreen = False
        lstItems.Items.Clear()
        For Each map In mapsToDelete
            lstItems.Items.Add(MapHandler.GetMapTypeAsString(map.MapType.GetValueOrDefault) & " - " & DescribeDate(map.CreationDate) & " " & map.Description)
        Next
        For Each job In jobsToDelete
            lstItems.Items.Add(JobHandler.GetJobTypeAsString(job.JobType.GetValueOrDefault, job.AwaitingSampleResults, If(job.Status, JobDTO.StatusEnum.SCHEDULED)) & " - " & DescribeDate(job.StartDate) & " " & job.Description)
        Next

        If lstItems.Items.Count = 0 Then
            lblMessage.Text = "Nothing is selected to delete."
            btnDelete.Enabled = False
        Else
            lblMessage.Text = "The following will be deleted. This cannot be undone."
            btnDelete.Enabled = True
        End If
        btnRedrawBoundary.Visible = HasBoundary()
    End Sub

    Private Shared Function DescribeDate(value As Date?) As String
        Return If(value.HasValue, value.Value.ToShortDateString, "")
    End Function

    Private Function HasBoundary() As Boolean
        Return mapsToDelete.Exists(Function(map) map.MapType.GetValueOrDefault = MapDTO.MapTypeEnum.FieldBoundary OrElse map.MapType.GetValueOrDefault = MapDTO.MapTypeEnum.WorkingBoundary)
    End Function

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Me.Cursor = Cursors.WaitCursor
        For Each job In jobsToDelete
            JobHandler.DeleteJob(customer, job)
        Next
        For Each map In mapsToDelete
            MapHandler.DeleteMap(customer, map)
        Next
        Me.Cursor = Cursors.Default
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnRedrawBoundary_Click(sender As Object, e As EventArgs) Handles btnRedrawBoundary.Click
        navigateToFieldRecordScreen = True
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
