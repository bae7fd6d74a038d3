''' <summary>
''' A dialog that moves every job whose guid is in ListOfJobGuids to a customer, farm and field
''' chosen through three cascading drop-downs. Each lower list is filled from CustomerData by
''' indexing through the level above. The selected indexes and guids kept in the form's fields must
''' therefore stay consistent. Picking a customer clears the farm and field choices and refills both
''' lists, and picking a farm refills the fields. On confirmation, each job's local XML file is
''' deleted before the move request for that job is sent.
''' </summary>
Public Class frmMoveListOfJobs
    ''' <summary>
    ''' -1 means nothing is chosen; the fill methods test these indexes, not the guids, to decide
    ''' whether a level has a selection.
    ''' </summary>
    Dim SelectedCustomerIndex As Long = -1
    Dim SelectedCustomerGuid As String
    Dim SelectedFarmIndex As Long = -1
    Dim SelectedFarmGuid As String
    Dim SelectedFieldIndex As Long = -1
    Dim SelectedFieldGuid As String
    ''' <summary>
    ''' Read only by btnMove_Click, which sends one move per guid in list order.
    ''' </summary>
    Public ListOfJobGuids As New List(Of String)

    Public dialog As New ModalHelper(Me) With {.anchorScope = My.Forms.frmMain.MainLayout1.mainView}

    Private Sub MoveSingleJob_Load(sender As Object, e As EventArgs) Handles Me.Load
        SelectedCustomerGuid = ""
        SelectedCustomerIndex = -1

        SelectedFarmGuid = ""
        SelectedFarmIndex = -1

        SelectedFieldGuid = ""
        SelectedFieldIndex = -1
        ' Order matters: FillFarmList reads SelectedCustomerIndex and FillFieldList reads
        ' SelectedFarmIndex, so the lists are built top down after all three are reset.
        FillCustomerList()
        FillFarmList()
        FillFieldList()
        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub FillCustomerList()
        ' DataSource is cleared first because WinForms does not allow direct Items changes on a
        ' bound ComboBox.
        drpCustomer.DataSource = Nothing
        drpCustomer.DisplayMember = "DeviceDisplayName"
        drpCustomer.ValueMember = "Value"
        drpCustomer.Items.Clear()

        For i = 0 To CustomerData.Customers.Count - 1
            drpCustomer.Items.Add(CustomerData.Customers(i))
        Next

        ' Assigning SelectedIndex raises SelectedIndexChanged, so a lone customer is picked
        ' automatically and its farms and fields load through that handler.
        If drpCustomer.Items.Count = 1 Then
            drpCustomer.SelectedIndex = 0
        End If

        If SelectedCustomerIndex <> -1 Then
            drpCustomer.SelectedIndex = SelectedCustomerIndex
        End If

    End Sub

    Private Sub FillFarmList()
        drpFarm.DataSource = Nothing
        drpFarm.DisplayMember = "DeviceDisplayName"
        drpFarm.ValueMember = "Value"
        drpFarm.Items.Clear()

        If SelectedCustomerIndex <> -1 Then
            ' Farms come from the customer at SelectedCustomerIndex, which must be a valid
            ' position in CustomerData.Customers.
            For i = 0 To CustomerData.Customers(SelectedCustomerIndex).Farms.Count - 1
                drpFarm.Items.Add(CustomerData.Customers(SelectedCustomerIndex).Farms(i))
            Next

            If drpFarm.Items.Count = 1 Then
                drpFarm.SelectedIndex = 0
            End If

            If SelectedFarmIndex <> -1 Then
                drpFarm.SelectedIndex = SelectedFarmIndex
            End If

        Else
            '' No customer selected

        End If

    End Sub

    Private Sub FillFieldList()
        drpField.DataSource = Nothing
        drpField.DisplayMember = "DeviceDisplayName"
        drpField.ValueMember = "Value"
        drpField.Items.Clear()

        If SelectedFarmIndex <> -1 Then
            ' Only the farm index is tested, yet both indexes are used; this relies on farms being
            ' listed only after a customer has been chosen.
            For i = 0 To CustomerData.Customers(SelectedCustomerIndex).Farms(SelectedFarmIndex).Fields.Count - 1
                drpField.Items.Add(CustomerData.Customers(SelectedCustomerIndex).Farms(SelectedFarmIndex).Fields(i))
            Next

            If drpField.Items.Count = 1 Then
                drpField.SelectedIndex = 0
            End If

        Else
            '' No farm selected
        End If

    End Sub

    Private Sub drpCustomer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles drpCustomer.SelectedIndexChanged
        Dim CustObj As Customer = drpCustomer.SelectedItem
        ' The index kept for later lookups comes from CustomerData by guid, not from the
        ' drop-down's SelectedIndex.
        SelectedCustomerIndex = CustomerData.GetCustomerIndexFromGuid(CustObj.Guid)
        SelectedCustomerGuid = CustObj.Guid

        ' Farm and field choices are reset before refilling, because otherwise the previous
        ' customer's farm index would be applied to the new customer's farm list.
        SelectedFarmGuid = ""
        SelectedFarmIndex = -1
        SelectedFieldGuid = ""
        SelectedFieldIndex = -1
        FillFarmList()
        FillFieldList()
    End Sub

    Private Sub drpFarm_SelectedIndexChanged(sender As Object, e As EventArgs) Handles drpFarm.SelectedIndexChanged
        Dim FarmObj As Farm = drpFarm.SelectedItem
        ' The farm is located by guid within the customer chosen above.
        SelectedFarmIndex = CustomerData.GetFarmIndexFromGuid(SelectedCustomerGuid, FarmObj.Guid)
        SelectedFarmGuid = FarmObj.Guid
        FillFieldList()

    End Sub

    Private Sub drpField_SelectedIndexChanged(sender As Object, e As EventArgs) Handles drpField.SelectedIndexChanged
        Dim FieldObj As Field = drpField.SelectedItem
        SelectedFieldIndex = CustomerData.GetFieldIndexByGuid(SelectedCustomerIndex, SelectedFarmIndex, FieldObj.Guid)
        SelectedFieldGuid = FieldObj.Guid

    End Sub

    Private Sub btnMove_Click(sender As Object, e As EventArgs) Handles btnMove.Click
        Dim result As MsgBoxResult = MsgBox("Are you sure", vbYesNo, "Warning")
        If result = MsgBoxResult.Yes Then
            frmPleaseWait.ShowForm("Moving jobs")
            For i = 0 To ListOfJobGuids.Count - 1
                Dim JobIndex As Long = CustomerData.FindJobIndexByGuid(ListOfJobGuids(i))
                ' Any local copy of the job's XML, found under FileHelper.LocalStorage by the
                ' job's XMLFilename, is removed before the move request for that job.
                If System.IO.File.Exists(FileHelper.LocalStorage & CustomerData.Jobs(JobIndex).XMLFilename) = True Then
                    System.IO.File.Delete(FileHelper.LocalStorage & CustomerData.Jobs(JobIndex).XMLFilename)
                End If
                BBCoreWSHelper.MoveListOfJobs(ListOfJobGuids(i), SelectedCustomerGuid, SelectedFarmGuid, SelectedFieldGuid)
            Next i
            frmPleaseWait.Hide()
        End If

        ' The dialog closes whether or not the move was confirmed.
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
