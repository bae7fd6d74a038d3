' Lets the user pick a reporting period, then opens frmPKSummaryReport for the selected customer
' and farm. On load, it requests the farm's pH and PK/Mg summary records, defaults the period to a
' month, and sizes the dialog. Show Report sets the report's names and period in days, shows the
' report modally, then closes this dialog.
Imports Alriria.CoreUtility

Public Class frmPKSummaryReportSelectPeriod
  Public dialog As ModalHelper = New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}
  Private Sub frmSummaryReport_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
    'Make sure data is fresh
    Dim farmGUID As String = CustomerStore.GetState.selectedFarm.Guid
    BBCoreWSHelper.GetListOfPHSummaryRecordsForFarm(farmGUID)
    BBCoreWSHelper.GetListOfPKMgSummaryRecordsForFarm(farmGUID)
    ' Index 2 maps to 31 days in btnShowReport_Click.
    drpSamplePlan.SelectedIndex = 2 ' Default to reports for the last month

    dialog.UpdateSizeAndPosition()
  End Sub

  Private Sub btnShowReport_Click(sender As System.Object, e As System.EventArgs) Handles btnShowReport.Click

    Dim selectedCustomer As Customer = CustomerStore.GetState.selectedCustomer
    Dim selectedFarm As Farm = CustomerStore.GetState.selectedFarm

    ' Or evaluates both reference checks; either being Nothing stops the report before any of its
    ' properties are set.
    If selectedCustomer Is Nothing Or selectedFarm Is Nothing Then
      MsgBox("Please select a customer and farm to build the report", MsgBoxStyle.OkOnly, "Problem")
      Exit Sub
    End If

    frmPKSummaryReport.CustomerName = selectedCustomer.CompanyName
    frmPKSummaryReport.FarmName = selectedFarm.Name


    ' Configure this dialog to pass the desired paramater back
    If drpSamplePlan.SelectedIndex = 0 Then
      frmPKSummaryReport.DatePeriodInDays = 1
    End If
    If drpSamplePlan.SelectedIndex = 1 Then
      frmPKSummaryReport.DatePeriodInDays = 7
    End If
    If drpSamplePlan.SelectedIndex = 2 Then
      frmPKSummaryReport.DatePeriodInDays = 31
    End If
    If drpSamplePlan.SelectedIndex = 3 Then
      frmPKSummaryReport.DatePeriodInDays = 365
    End If
    If drpSamplePlan.SelectedIndex = 4 Then
      frmPKSummaryReport.DatePeriodInDays = 1460
    End If
    If drpSamplePlan.SelectedIndex = 5 Then
      frmPKSummaryReport.DatePeriodInDays = -1
    End If

    ' Now load the report and display it to the user.
    frmPKSummaryReport.ShowDialog()
    ' ShowDialog blocks until the report closes, so Dispose and Close run only afterwards.
    frmPKSummaryReport.Dispose()

    Me.Close()
  End Sub

  Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
    ' Closes without passing anything to the report.
    Me.Close()
  End Sub
End Class
