''' <summary>
''' Lets the user pick a destination customer, farm and field from three cascading dropdowns, then
''' moves jobs there from the customer, farm and field currently selected in CustomerStore state.
''' The index and guid fields hold the picks, with -1 and "" meaning nothing chosen. Picking a
''' customer clears the farm and field picks, refreshes that customer's farms through BBCoreWSHelper
''' and refills both lower lists. Picking a farm refreshes and refills its fields. Move does nothing
''' until all three guids are set.
''' </summary>
Public Class frmMoveJobs
    ''' <summary>
    ''' Index into CustomerData.Customers; the farm and field indexes below are positions within the
    ''' selected parent's lists.
    ''' </summary>
    Dim SelectedCustomerIndex As Long = -1
    Dim SelectedCustomerGuid As String
    Dim SelectedFarmIndex As Long = -1
    Dim SelectedFarmGuid As String
    Dim SelectedFieldIndex As Long = -1
    Dim SelectedFieldGuid As String
    Public dialog As New ModalHelper(Me) With {.anchorScope = My.Forms.frmMain.MainLayout1.mainView}


    Private Sub frmMoveJobs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The fields keep their values between showings of the same instance, so they are cleared
        ' here to stop an earlier pick being reused.
        SelectedCustomerGuid = ""
        SelectedCustomerIndex = -1
        SelectedFarmGuid = ""
        SelectedFarmIndex = -1
        SelectedFieldGuid = ""
        SelectedFieldIndex = -1

        ' With every index just reset to -1, the farm and field calls only clear their lists.
        FillCustomerList()
        FillFarmList()
        FillFieldList()

        dialog.UpdateSizeAndPosition()
    End Sub
    Private Sub FillCustomerList()
        Me.drpCustomer.DataSource = Nothing
        Me.drpCustomer.DisplayMember = "DeviceDisplayName"
        Me.drpCustomer.ValueMember = "Value"
        Me.drpCustomer.Items.Clear()
        For i As Integer = 0 To CustomerData.Customers.Count - 1 Step 1
            drpCustomer.Items.Add(CustomerData.Customers(i))
        Next
        ' Setting SelectedIndex raises drpCustomer_SelectedIndexChanged, so a lone customer is
        ' picked and its farms loaded without a click.
        If drpCustomer.Items.Count = 1 Then
            drpCustomer.SelectedIndex = 0
        End If
        ' Called only from Load, after the index has been reset, so this branch does not run in
        ' the shown flow.
        If SelectedCustomerIndex <> -1 Then
            drpCustomer.SelectedIndex = SelectedCustomerIndex
        End If
    End Sub

    Private Sub FillFarmList()
        Me.drpFarm.DataSource = Nothing
        Me.drpFarm.DisplayMember = "DeviceDisplayName"
        Me.drpFarm.ValueMember = "Value"
        Me.drpFarm.Items.Clear()
        If SelectedCustomerIndex <> -1 Then
            ' Reads the in-memory farm list, which the customer handler refreshes before calling
            ' this.
            For i As Integer = 0 To CustomerData.Customers(SelectedCustomerIndex).Farms.Count - 1 Step 1
                drpFarm.Items.Add(CustomerData.Customers(SelectedCustomerIndex).Farms(i))
            Next
            If drpFarm.Items.Count = 1 Then
                drpFarm.SelectedIndex = 0
            End If
            If SelectedFarmIndex <> -1 Then
                drpFarm.SelectedIndex = SelectedFarmIndex
            End If
        End If
    End Sub

    Private Sub FillFieldList()
        Me.drpField.DataSource = Nothing
        Me.drpField.DisplayMember = "DeviceDisplayName"
        Me.drpField.ValueMember = "Value"
        Me.drpField.Items.Clear()
        ' Only the farm index is checked, because a farm can be picked only after a customer, and
        ' a customer change resets the farm index.
        If SelectedFarmIndex <> -1 Then
            For i As Integer = 0 To CustomerData.Customers(SelectedCustomerIndex).Farms(SelectedFarmIndex).Fields.Count - 1 Step 1
                drpField.Items.Add(CustomerData.Customers(SelectedCustomerIndex).Farms(SelectedFarmIndex).Fields(i))
            Next
            If drpField.Items.Count = 1 Then
                drpField.SelectedIndex = 0
            End If
        End If

    End Sub
    ''' <summary>
    ''' If the refreshed customer has a single farm, FillFarmList auto-selects it, which in turn
    ''' fetches and fills that farm's fields.
    ''' </summary>
    Private Sub drpCustomer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles drpCustomer.SelectedIndexChanged
        Dim selectedCustomer As Customer = Me.drpCustomer.SelectedItem
        SelectedCustomerIndex = CustomerData.GetCustomerIndexFromGuid(selectedCustomer.Guid)
        SelectedCustomerGuid = selectedCustomer.Guid
        SelectedFarmGuid = ""
        SelectedFarmIndex = -1
        SelectedFieldGuid = ""
        SelectedFieldIndex = -1
        BBCoreWSHelper.UpdateListOfFarmsFaster(SelectedCustomerGuid)
        FillFarmList()
        FillFieldList()
    End Sub

    Private Sub drpFarm_SelectedIndexChanged(sender As Object, e As EventArgs) Handles drpFarm.SelectedIndexChanged
        Dim selectedFarm As Farm = Me.drpFarm.SelectedItem
        ' The index comes from a guid lookup rather than the dropdown position, so it stays tied
        ' to CustomerData.
        SelectedFarmIndex = CustomerData.GetFarmIndexFromGuid(SelectedCustomerGuid, selectedFarm.Guid)
        SelectedFarmGuid = selectedFarm.Guid
        BBCoreWSHelper.UpdateListOfFieldsFaster(SelectedCustomerGuid, SelectedFarmGuid)
        FillFieldList()
    End Sub

    Private Sub drpField_SelectedIndexChanged(sender As Object, e As EventArgs) Handles drpField.SelectedIndexChanged
        Dim selectedField As Field = Me.drpField.SelectedItem
        ' The field lookup takes the parent indexes, not guids, unlike the farm lookup.
        SelectedFieldIndex = CustomerData.GetFieldIndexByGuid(SelectedCustomerIndex, SelectedFarmIndex, selectedField.Guid)
        SelectedFieldGuid = selectedField.Guid
    End Sub

    Private Sub btnMove_Click(sender As Object, e As EventArgs) Handles btnMove.Click
        ' The move source is the selection held in the store. The target is this form's picks.
        Dim state = CustomerStore.GetState
        ' Returns without closing, so the user can finish picking.
        If SelectedCustomerGuid = "" OrElse SelectedFarmGuid = "" OrElse SelectedFieldGuid = "" Then
            Exit Sub
        End If
        Dim result As MsgBoxResult = MsgBox("Are you sure", MsgBoxStyle.YesNo, "Warning")
        If result = MsgBoxResult.Yes Then
            frmPleaseWait.ShowForm("Moving jobs")
            ' Local storage is keyed by the destination field guid and is cleared before the jobs
            ' are moved into it.
            FileHelper.DeleteLocalStorageForThisField(SelectedFieldGuid)
            BBCoreWSHelper.MoveJobs(state.selectedCustomer.Guid, state.selectedFarm.Guid, state.selectedField.Guid, SelectedCustomerGuid, SelectedFarmGuid, SelectedFieldGuid)
            frmPleaseWait.Hide()
        End If
        ' Reached whether or not the user confirmed, so declining also closes the form.
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
