' Lets the user pick a field operator and remove chosen job allocations from them. Loading the
' dialog fetches the operators and builds one button for each, with the operator record in its
' Tag. Clicking a button fetches that operator's allocations and rebuilds JobFieldList as one
' panel per farm, holding checkboxes tagged with allocation records. Every checkbox change, and
' every clearing of that list, recomputes whether Unallocate is enabled. Unallocate reads the
' checked tags, asks for confirmation, sends one delete request for the operator in
' lastSelectedUser, then closes with OK.
Imports Alriria.BlackBoxAPI.Client.Model

Public Class JobsByFieldOpDialog

    ''' <summary>
    ''' Operator whose allocations are listed. It is set only after a successful fetch, so it still
    ''' matches the shown checkboxes when a later fetch fails, and it supplies the team and user ids
    ''' for the delete.
    ''' </summary>
    Dim lastSelectedUser As AppUserWithMoreDetailDTO

    ''' <summary>
    ''' One font shared by every farm heading label, released once in the Disposed handler below.
    ''' </summary>
    Dim farmHeadingFont As New Font("Microsoft Sans Serif", 12, FontStyle.Bold)

    Private Sub JobsByFieldOpDialog_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        farmHeadingFont.Dispose()
    End Sub

    Private Sub ClearJobFieldList()
        ' Recomputes the button state after clearing: with no checkboxes left, none is checked, so
        ' Unallocate is disabled. checkboxClicked ignores both arguments, so Nothing can be
        ' passed.
        UtilHelper.ClearAndDisposeControls(JobFieldList)
        checkboxClicked(Nothing, Nothing)
    End Sub

    Private Sub JobsByFieldOpDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
        Dim sortOrder As New List(Of String)({"firstName,asc", "lastName,asc"})

        ' Requests only page 0, holding up to 1000 operators sorted by first then last name, so
        ' the buttons appear in that order.
        Dim pageable = New Pageable(0, 1000, sortOrder)
        Dim fieldOps = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.appUserControllerApi.GetFieldOperatorsInTeams(pageable, Nothing), Nothing, True, True)

        If fieldOps.isSuccessful Then
            Dim allocatedButtons = fieldOps.getData.Content.Select(
                Function(fieldOp)
                    Dim btn = New Button
                    btn.Text = fieldOp.FirstName + " " + fieldOp.LastName
                    btn.FlatStyle = FlatStyle.Flat
                    ButtonHelper.UpdateGeneralButtonStyle(btn)
                    btn.FlatAppearance.MouseOverBackColor = SystemColors.ActiveCaption
                    ' Fits the button to the list width, e.g. a 300-pixel list with 3-pixel
                    ' margins on each side gives 274.
                    btn.Width = AllocatedUserList.Width - (btn.Margin.Left + btn.Margin.Right) - 20
                    btn.Height = 40
                    ' userSelected reads this record back to fetch the operator's allocations.
                    btn.Tag = fieldOp
                    AddHandler btn.Click, AddressOf userSelected
                    Return btn
                End Function).ToArray()

            ' With no operators, a label is shown instead and the cursor is restored before the
            ' early exit.
            If allocatedButtons.Count = 0 Then
                Dim noFieldOpsLabel = New Label
                noFieldOpsLabel.Text = "No Field Operators available"
                AllocatedUserList.Controls.Add(noFieldOpsLabel)
                HideWaitCursor()
                Exit Sub
            End If

            AllocatedUserList.Controls.AddRange(allocatedButtons)

            ' Greyed because no allocation is checked yet.
            UnallocateButton.BackColor = SystemColors.GrayText

            HideWaitCursor()
        Else
            HideWaitCursor()
        End If

    End Sub


    ''' <summary>
    ''' Highlights the clicked operator and replaces the job list with that operator's allocations,
    ''' grouped by farm.
    ''' </summary>
    Private Sub userSelected(sender As Object, e As EventArgs)
        ShowWaitCursor()
        Dim clickedButton = CType(sender, Button)
        ' Every operator button is reset first, so only the clicked one stays highlighted.
        Dim userButtons As List(Of Control) = GetAll(AllocatedUserList, GetType(Button))
        userButtons.ForEach(Sub(userButton)

                                userButton.BackColor = Color.AliceBlue

                            End Sub)

        clickedButton.BackColor = SystemColors.ActiveCaption

        Me.Cursor = Cursors.WaitCursor
        Dim selectedUser As AppUserWithMoreDetailDTO = clickedButton.Tag
        ' Allocations are requested for the operator's first team only; First throws if Teams is
        ' empty.
        Dim allocatedJobs = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.jobUserAllocationControllerApi.GetAllocatedJobsForUser(selectedUser.Teams.First.Id, selectedUser.Id), Nothing, True, True)

        If allocatedJobs.isSuccessful Then
            lastSelectedUser = selectedUser

            ' The old list is cleared, which also disables Unallocate, before the message is
            ' shown.
            If allocatedJobs.getData.Count = 0 Then
                Dim noAlloctionsLabel = New Label
                noAlloctionsLabel.AutoSize = True
                noAlloctionsLabel.Text = "No Job Allocations found for this Field Operator"
                ClearJobFieldList()
                JobFieldList.Controls.Add(noAlloctionsLabel)
                HideWaitCursor()
                Exit Sub
            End If

            ' Ordering by farm name before Distinct keeps the farms in name order, because
            ' Distinct keeps first occurrences in order. E.g. allocations on farms B(2), A(1),
            ' B(2) sort to A, B, B and give ids [1, 2].
            Dim fieldIds = allocatedJobs.getData.OrderBy(Function(jobAllocation) jobAllocation.FarmName).Select(Function(jobAllocation) jobAllocation.FarmId).Distinct.ToList()
            Dim controlsToAdd = fieldIds.Select(Function(farmId)
                                                    Dim panel = New FlowLayoutPanel
                                                    panel.AutoSize = True
                                                    panel.Width = JobFieldList.Width - (panel.Margin.Left + panel.Margin.Right)
                                                    panel.FlowDirection = FlowDirection.TopDown

                                                    ' The group is never empty, because its id came from
                                                    ' these same allocations, so First below always has
                                                    ' an item to name the heading.
                                                    Dim allocationsInField = allocatedJobs.getData.FindAll(Function(jobAllocation) jobAllocation.FarmId = farmId)
                                                    Dim sortedAllocations = allocationsInField.OrderBy(Function(jobAllocation) jobAllocation.FieldName).ToList

                                                    Dim firstLabel = New Label
                                                    firstLabel.AutoSize = True
                                                    firstLabel.Font = farmHeadingFont
                                                    firstLabel.Text = sortedAllocations.First.FarmName
                                                    panel.Controls.Add(firstLabel)

                                                    Dim controlsInThisFarm = sortedAllocations.Select(Function(jobAllocation)


                                                                                                          Dim newControl = New CheckBox
                                                                                                          newControl.AutoSize = True
                                                                                                          newControl.Checked = False
                                                                                                          ' Shows when the selected operator was associated
                                                                                                          ' with this allocation, in local time. The code
                                                                                                          ' expects the operator to be among AllocatedUsers
                                                                                                          ' with a date set.
                                                                                                          Dim associationDate = jobAllocation.AllocatedUsers.Find(Function(allocatedUser) allocatedUser.Id.Equals(selectedUser.Id)).AssociationDate
                                                                                                          Dim datewithTime = associationDate.Value
                                                                                                          Dim localDate = datewithTime.ToLocalTime()
                                                                                                          Dim formattedDate = localDate.ToString("dd/MM/yyyy")
                                                                                                          newControl.Text = jobAllocation.FieldName + " (" + JobHandler.GetJobTypeAsString(jobAllocation.JobType, False, jobAllocation.Status) + ") " + formattedDate
                                                                                                          ' Unallocate reads this record's Id back from the
                                                                                                          ' Tag.
                                                                                                          newControl.Tag = jobAllocation
                                                                                                          AddHandler newControl.CheckedChanged, AddressOf checkboxClicked

                                                                                                          Return newControl

                                                                                                      End Function).ToArray()

                                                    panel.Controls.AddRange(controlsInThisFarm)

                                                    Return panel

                                                End Function).ToArray()
            ' The old list is cleared only after the new controls are built, then replaced in a
            ' single AddRange.
            ClearJobFieldList()
            JobFieldList.Controls.AddRange(controlsToAdd)
            HideWaitCursor()

        Else
            HideWaitCursor()
        End If

    End Sub

    ''' <summary>
    ''' Enables Unallocate only while at least one checkbox in any farm panel is checked; both
    ''' arguments are unused.
    ''' </summary>
    Public Sub checkboxClicked(sender As Object, e As EventArgs)
        Dim jobAllocationCheckboxes = GetAll(JobFieldList, GetType(CheckBox))
        Dim checkboxChecked = jobAllocationCheckboxes.FirstOrDefault(Function(control) DirectCast(control, CheckBox).Checked)

        If checkboxChecked Is Nothing Then
            UnallocateButton.Enabled = False
            UnallocateButton.BackColor = SystemColors.GrayText
        Else
            UnallocateButton.Enabled = True
            UnallocateButton.BackColor = Color.FromArgb(41, 78, 160)
        End If
    End Sub

    ''' <summary>
    ''' Searches recursively and keeps only controls whose type is exactly the given type, so
    ''' subclasses don't match. In the result, nested matches come before direct children.
    ''' </summary>
    Public Function GetAll(ByVal control As Control, ByVal type As Type) As List(Of Control)
        Dim controls = control.Controls.Cast(Of Control)
        Return controls.SelectMany(Function(ctrl) GetAll(ctrl, type)).Concat(controls).Where(Function(ctrl) ctrl.GetType = type).ToList()
    End Function

    Private Sub UnallocateButton_Click(sender As Object, e As EventArgs) Handles UnallocateButton.Click
        Dim allAllocatedJobsCheckboxes = GetAll(JobFieldList, GetType(CheckBox))
        Dim selectedCheckboxes = allAllocatedJobsCheckboxes.FindAll(Function(checkbox) CType(checkbox, CheckBox).Checked)
        ' Each Tag is the AllocatedJobDTO set when the list was built.
        Dim selectedAllocationIds = selectedCheckboxes.Select(Function(checkbox) CType(checkbox.Tag, AllocatedJobDTO).Id).ToList()

        Dim answer = MsgBox($"You are about to Unallocate {selectedAllocationIds.Count} jobs from {lastSelectedUser.FirstName} {lastSelectedUser.LastName}. Do you wish to continue?", MsgBoxStyle.YesNo, "Unallocate jobs")

        ' With a Yes/No box, anything other than No means Yes.
        If Not answer = MsgBoxResult.No Then

            Dim body = New DeleteJobAllocationDTO(selectedAllocationIds, 0)
            Dim deleteResult = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.jobUserAllocationControllerApi.DeleteJobAllocations(lastSelectedUser.Teams.First.Id, lastSelectedUser.Id, body), Nothing, True, True)
            ' On failure the dialog stays open and the checked boxes stay as they were.
            If deleteResult.isSuccessful Then
                DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Dispose()
            End If
        End If
    End Sub

    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelButton.Click
        ' Disposing the dialog closes it, and the caller reads Cancel from DialogResult.
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Dispose()
    End Sub

    Public Sub ShowWaitCursor()
        Me.Cursor = Cursors.WaitCursor
        ' DoEvents lets the cursor change paint before the blocking request that follows.
        Application.DoEvents()
    End Sub

    Public Sub HideWaitCursor()
        ' DoEvents lets the default cursor paint at once, before any further work.
        Me.Cursor = Cursors.Default
        Application.DoEvents()
    End Sub

End Class
