''' <summary>
''' Dialog anchored to the top right of the main map that lists details of one tracked device in a
''' two-column grid. Load builds the columns and positions the dialog. Callers then set
''' SelectedDeviceIndex and SelectedDeviceGuid and call UpdateDeviceInfoGrid, which rebuilds the
''' rows from CustomerData.Devices and asks BBCoreWSHelper to update the device on the server.
''' </summary>
Public Class frmTrackingData

    Public SelectedDeviceGuid As String = ""
    ''' <summary>
    ''' -1 means no device is selected, and the grid is then left unchanged.
    ''' </summary>
    Public SelectedDeviceIndex As Long = -1

    Public dialog As DialogHelper = New DialogHelper(Me) With {.anchorScope = MapHelper.MainMap, .anchorPoint = AnchorPoint.RIGHT_TOP, .padding = New Padding(0, 6, 0, 0)}

    Private Sub frmTrackingData_Load(sender As Object, e As EventArgs) Handles Me.Load
        SetupDeviceInfoGrid()
        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub SetupDeviceInfoGrid()
        grdInfo.Columns.Clear()

        '//Columns
        grdInfo.Columns.Add("Item", "")
        grdInfo.Columns.Add("Value", "")

        '//Width
        grdInfo.Columns(0).Width = 100
        grdInfo.Columns(1).Width = 130

        '//Styling
        grdInfo.Font = New Font("Arial", 9, FontStyle.Regular)
        grdInfo.ColumnHeadersVisible = False
        grdInfo.RowHeadersVisible = False
        grdInfo.DefaultCellStyle.WrapMode = DataGridViewTriState.True
    End Sub

    Public Sub UpdateDeviceInfoGrid()
        ' No columns means Load has not run yet, so there is nothing to fill.
        If grdInfo.Columns.Count > 0 Then
            Try
                If SelectedDeviceIndex <> -1 Then

                    '//Clear the grid
                    grdInfo.Rows.Clear()

                    '//Output the data
                    grdInfo.Rows.Add({"Device Name", CustomerData.Devices(SelectedDeviceIndex).Name})
                    grdInfo.Rows.Add({"Last Update", CustomerData.Devices(SelectedDeviceIndex).LastUpdated.ToString()})
                    grdInfo.Rows.Add({"Other", CustomerData.Devices(SelectedDeviceIndex).Other})
                    ' Row 2 is the Other row, made taller because cells wrap.
                    grdInfo.Rows(2).Height = 60

                    grdInfo.Rows.Add({"Target Rate", CustomerData.Devices(SelectedDeviceIndex).TargetRate.ToString()})
                    grdInfo.Rows.Add({"Actual Rate", CustomerData.Devices(SelectedDeviceIndex).ActualRate.ToString()})
                    grdInfo.Rows.Add({"Speed", CustomerData.Devices(SelectedDeviceIndex).Speed.ToString()})
                    ' These seven rows are in place before the server update below, so they stay
                    ' if that call throws.
                    grdInfo.Rows.Add({"Heading", CustomerData.Devices(SelectedDeviceIndex).Heading.ToString()})

                    '//Update serverside info aswell
                    BBCoreWSHelper.UpdateDeviceInfo(SelectedDeviceGuid)

                    '//Do we have operation data?
                    If CustomerData.Devices(SelectedDeviceIndex).Farm <> "" Then
                        ' Operation rows appear only when a farm name is set.
                        grdInfo.Rows.Add({"Farm", CustomerData.Devices(SelectedDeviceIndex).Farm})
                        grdInfo.Rows.Add({"Field", CustomerData.Devices(SelectedDeviceIndex).Field})
                        grdInfo.Rows.Add({"Vehicle", CustomerData.Devices(SelectedDeviceIndex).Vehicle})
                        grdInfo.Rows.Add({"Operator", CustomerData.Devices(SelectedDeviceIndex).OperatorName})
                        grdInfo.Rows.Add({"Implement", CustomerData.Devices(SelectedDeviceIndex).Implement})
                        grdInfo.Rows.Add({"Width", CStr(CustomerData.Devices(SelectedDeviceIndex).ImplementWidth)})
                        grdInfo.Rows.Add({"Job file", CustomerData.Devices(SelectedDeviceIndex).JobFilename})
                    End If
                End If
            Catch ex As Exception
                ' Any failure, such as an index outside Devices, adds an Error row after whatever
                ' rows were already added.
                grdInfo.Rows.Add({"Error", ex.Message})

            End Try
        End If
    End Sub

End Class
