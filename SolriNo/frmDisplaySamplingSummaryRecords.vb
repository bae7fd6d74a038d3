Public Class frmDisplaySamplingSummaryRecords
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The dialog is positioned relative to the main view, so frmMain.MainLayout1 must exist before
    ''' this form is created.
    ''' </summary>
    Public dialog As New ModalHelper(Me) With {
        .anchorScope = frmMain.MainLayout1.mainView
    }

    Private Sub frmDisplaySamplingSummaryRecords_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call BuildGrid()
        dialog.UpdateSizeAndPosition()
    End Sub
    ''' <summary>
    ''' Requires a selected field. Grid row i always matches list entry i because the grid is
    ''' cleared first and has no new-row placeholder.
    ''' </summary>
    Private Sub BuildGrid()
        Dim selectedField As Field = CustomerStore.GetState().selectedField
        Dim i As Integer

        grdSummaryRecords.Rows.Clear()
        ' The call fills ReportHistoryHelper.ReportpHList, which is read straight after it.
        Call BBCoreWSHelper.GetListOfPHSummaryRecordsForField(selectedField.Guid)

        If ReportHistoryHelper.ReportpHList.Count > 0 Then
            For i = 0 To ReportHistoryHelper.ReportpHList.Count - 1

                grdSummaryRecords.Rows.Add()
                grdSummaryRecords.Rows(i).Cells(0).Value = ReportHistoryHelper.ReportpHList(i).SamplePlanDate.ToShortDateString() 'Date of sampling
                ' Rounded to three decimals for display only, e.g. 12.34567 shows as 12.346.
                grdSummaryRecords.Rows(i).Cells(1).Value = Math.Round(ReportHistoryHelper.ReportpHList(i).FieldSize, 3).ToString() 'Field size
                grdSummaryRecords.Rows(i).Cells(2).Value = Math.Round(ReportHistoryHelper.ReportpHList(i).TotalLime, 3).ToString() 'Total Lime Required
                grdSummaryRecords.Rows(i).Cells(3).Value = ReportHistoryHelper.ReportpHList(i).LimeProductName 'Name of final product line used
                ' Goes into the hidden JobID column. The delete handler reads it back from cell 4,
                ' so keep the column order.
                grdSummaryRecords.Rows(i).Cells(4).Value = ReportHistoryHelper.ReportpHList(i).pkSummaryId.ToString 'Primary Key use to query deletions of the record from the database.

            Next
        End If
    End Sub

    Private Sub btnDeleteRecord_Click(sender As Object, e As EventArgs) Handles btnDeleteRecord.Click
        Dim count As Integer
        Dim boolRowSelected As Boolean = False

        ' Each selected row gets its own confirmation and its own delete call.
        For count = 0 To grdSummaryRecords.Rows.Count - 1

            If grdSummaryRecords.Rows(count).Selected = True Then

                'Ask for confirmation that you are sure you wish to proceed. It's not undelete friendly.
                Dim iResult As Integer = MsgBox("Are you sure you want to delete this record?", MsgBoxStyle.YesNo, "Delete?")
                If iResult = MsgBoxResult.Yes Then

                    'Now we call the webservice to delete the record.
                    'grdSummaryRecords.Rows(count).Cells(4).Value is the primary key for the record and is used to delete it.
                    If BBCoreWSHelper.DeletepHSummaryRecord(Convert.ToInt32(grdSummaryRecords.Rows(count).Cells(4).Value)) = True Then
                        MsgBox("The record was successfully deleted")

                    End If
                End If
                ' This is set even when the user answers No or the delete fails, so the form
                ' closes anyway.
                boolRowSelected = True
            End If
        Next

        If boolRowSelected = False Then
            MsgBox("No record has been selected to delete")
        Else
            ' The grid is not rebuilt; reopening the form shows the remaining records.
            Me.Close()
        End If

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
