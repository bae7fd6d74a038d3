''' <summary>
''' Dialog for adding or editing a lime product: its name, amount per tonne, target pH, highest rate
''' and method, plus, for the manual method, a table of pH bands each with a rate and an optional
''' colour. The caller sets EditMode and the Product fields before showing it. Load copies those
''' fields into the controls; the Add/Update button validates the text boxes, writes them back into
''' the public fields and closes, while Cancel closes with Cancel set to True. ProductRange is the
''' shared state behind the table: BuildGrid recreates the columns and PopulateGrid copies the list
''' into rows, then cell edits, the row-count box and colour picks write back into the list, so the
''' list rather than the grid holds the result. ResizeGrid sets widths, visibility and colour
''' swatches and relies on the grid already having a row for each list entry.
''' </summary>
Public Class frmEditProduct
    Public EditMode As Boolean
    Public Cancel As Boolean = False
    Public ProductName As String = ""
    ''' <summary>
    ''' Shown rounded to one decimal place in edit mode and accepted only between 5.5 and 7 on save.
    ''' </summary>
    Public ProductTargetpH As Single = 0
    ''' <summary>
    ''' Shown rounded to a whole number in edit mode; the 10 to 5000 range is enforced only when
    ''' ProductMethod is 0.
    ''' </summary>
    Public ProductAmountPer1T As Single = 0
    Public ProductHighestRate As Double = 0
    ''' <summary>
    ''' pH bands in table order, first row highest; PopulateGrid forces the last entry's Lower to 0,
    ''' and rows are added or removed only at the end of the list.
    ''' </summary>
    Public ProductRange As New List(Of LimeProductsRange)
    ''' <summary>
    ''' 0 when the per-point-one radio button is chosen, 1 for the manual method; both radio
    ''' handlers keep it in step.
    ''' </summary>
    Public ProductMethod As Int16 = 0
    ''' <summary>
    ''' Decimal places for displayed pH values and the gap between adjacent bands in CellEndEdit (2
    ''' gives 10^-2 = 0.01).
    ''' </summary>
    Public NumDecimals = 2
    Public CustomColours As Boolean
    ''' <summary>
    ''' Its size and position are refreshed once, at the end of Load, after the grid has been built.
    ''' </summary>
    Public dialog As ModalHelper = New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub frmEditProduct_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '===initialise variables===
        Cancel = False
        ' Setting the radio buttons here raises their CheckedChanged handlers, which set
        ' ProductMethod and may rebuild the grid before the explicit calls below.
        If EditMode = True Then 'if product is being edited insert current values into fields for editing
            Me.Text = "Edit Product"
            btnAdd.Text = "Update"
            txtProductName.Text = ProductName
            txtAmountPer1T.Text = Math.Round(ProductAmountPer1T).ToString
            txtTargetpH.Text = Math.Round(ProductTargetpH, 1).ToString
            txtHighestRate.Text = ProductHighestRate.ToString
            If ProductMethod = 0 Then
                radMethodPerPointOne.Checked = True
                radManualMethod.Checked = False
            Else
                radMethodPerPointOne.Checked = False
                radManualMethod.Checked = True

                BuildGrid()

                ' Raising CustomColoursCheckBox_CheckedChanged copies the value back into
                ' CustomColours and reapplies the colour column.
                CustomColoursCheckBox.Checked = CustomColours
            End If
        Else ' determine correct default parameters
            Me.Text = "Add Product"
            btnAdd.Text = "Add"
            txtProductName.Text = ""
            txtAmountPer1T.Text = "0"
            txtTargetpH.Text = ""
            txtHighestRate.Text = "7500"
        End If
        ' Runs in every mode, so the table always has its six columns before ResizeGrid or any
        ' cell event touches them by index.
        BuildGrid()
        dialog.UpdateSizeAndPosition()

    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        'if nothing is entered cancel function
        If txtProductName.Text = "" Then
            MsgBox("Please enter a product name", MsgBoxStyle.OkOnly, "Problem")
            Exit Sub
        End If
        ' 50 characters is the longest name accepted.
        If txtProductName.Text.Length > 50 Then
            MsgBox("The product name is too long", MsgBoxStyle.OkOnly, "Problem")
            Exit Sub
        End If
        If IsNumeric(txtAmountPer1T.Text) = False Then 'check input is valid
            MsgBox("Please enter a number for amount per one tonne of product", MsgBoxStyle.OkOnly, "Problem")
            Exit Sub
        Else
            If ProductMethod = 0 Then
                ' Val reads the leading number, so a value IsNumeric accepted such as "10" passes
                ' while "9.5" is rejected.
                If Val(txtAmountPer1T.Text) < 10 Or Val(txtAmountPer1T.Text) > 5000 Then
                    MsgBox("Amount per one tonne of product must be between 10kg and 5000kg", MsgBoxStyle.OkOnly, "Problem")
                    Exit Sub
                End If
            End If
        End If
        If IsNumeric(txtTargetpH.Text) = False Then 'check input is valid
            MsgBox("Please enter a number for target pH", MsgBoxStyle.OkOnly, "Problem")
            Exit Sub
        Else
            If Val(txtTargetpH.Text) < 5.5 Or Val(txtTargetpH.Text) > 7 Then
                MsgBox("Target pH must be between 5.5 and 7", MsgBoxStyle.OkOnly, "Problem")
                Exit Sub
            End If
        End If
        ' Highest Rate has no range check, only a numeric one.
        If IsNumeric(txtHighestRate.Text) = False Then 'check input is valid
            MsgBox("Please enter a number for Highest Rate", MsgBoxStyle.OkOnly, "Problem")
            Exit Sub
        End If
        'otherwise process data
        ProductName = txtProductName.Text
        ProductAmountPer1T = Val(txtAmountPer1T.Text)
        ProductTargetpH = Val(txtTargetpH.Text)
        ProductHighestRate = Val(txtHighestRate.Text)

        ' Cancel stays False on this path because Load reset it, which tells the caller the fields
        ' hold accepted values.
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Cancel = True
        Me.Close()
    End Sub

    Private Sub BuildGrid()

        'set up  the grid
        grdColorScheme.AllowUserToAddRows = True

        grdColorScheme.Rows.Clear()
        grdColorScheme.Columns.Clear()

        'add the column headers
        grdColorScheme.Columns.Add("pH", "pH")
        grdColorScheme.Columns.Add("Lower", "Lower")
        ' Unnamed column that only shows the ">", "-" or "<" separator between Lower and Upper.
        grdColorScheme.Columns.Add("", "")
        grdColorScheme.Columns.Add("Upper", "Upper")
        grdColorScheme.Columns.Add("Rate", "Rate")
        grdColorScheme.Columns.Add("Colour", "Colour")

        'fill cells with values
        PopulateGrid()


        'heading and header settings
        grdColorScheme.ColumnHeadersVisible = True
        grdColorScheme.RowHeadersVisible = False
        grdColorScheme.AllowUserToResizeRows = False
        grdColorScheme.AllowUserToResizeColumns = False
        grdColorScheme.DefaultCellStyle.WrapMode = DataGridViewTriState.False
        grdColorScheme.ScrollBars = ScrollBars.Vertical
        grdColorScheme.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        'set locking modes for all columns
        grdColorScheme.Columns(1).ReadOnly = True
        grdColorScheme.Columns(2).ReadOnly = True
        grdColorScheme.Columns(3).ReadOnly = True


        If CustomColours = True Then
            grdColorScheme.Columns(5).Visible = True
        Else
            grdColorScheme.Columns(5).Visible = False
        End If

        ResizeGrid()

    End Sub
    ''' <summary>
    ''' Column widths are fractions of the grid width: with the range shown 0.2+0.2+0.05+0.2+0.2 =
    ''' 0.85, leaving room for the 50-pixel colour column; without it pH and Rate take 0.4 each.
    ''' </summary>
    Public Sub ResizeGrid()
        Dim i As Integer = 0


        If grdColorScheme.Columns.Count > 0 Then
            If chkShowRange.Checked = True Then
                'work out width of each column
                grdColorScheme.Columns(0).Width = (grdColorScheme.Width * 0.2)
                grdColorScheme.Columns(1).Width = (grdColorScheme.Width * 0.2)
                grdColorScheme.Columns(2).Width = (grdColorScheme.Width * 0.05)
                grdColorScheme.Columns(3).Width = (grdColorScheme.Width * 0.2)
                grdColorScheme.Columns(4).Width = (grdColorScheme.Width * 0.2)

                'Make columns visible
                grdColorScheme.Columns(1).Visible = True
                grdColorScheme.Columns(2).Visible = True
                grdColorScheme.Columns(3).Visible = True
            Else
                'work out width of each column
                grdColorScheme.Columns(0).Width = (grdColorScheme.Width * 0.4)
                grdColorScheme.Columns(4).Width = (grdColorScheme.Width * 0.4)


                'make columns invisible
                grdColorScheme.Columns(1).Visible = False
                grdColorScheme.Columns(2).Visible = False
                grdColorScheme.Columns(3).Visible = False
            End If
        End If

        If CustomColours = True Then
            grdColorScheme.Columns(5).Visible = True
            grdColorScheme.Columns(5).ReadOnly = True
            grdColorScheme.Columns(5).Width = 50

            ' Indexes grid rows by list position, so PopulateGrid must already have added one row
            ' per ProductRange entry.
            For i = 0 To ProductRange.Count - 1
                ' Entries without a colour keep the default cell background; others are parsed
                ' from the stored HTML-style string.
                If ProductRange(i).Colour <> "" Then
                    grdColorScheme.Rows(i).Cells(5).Style.BackColor = System.Drawing.ColorTranslator.FromHtml(ProductRange(i).Colour)
                End If
            Next

        Else
            grdColorScheme.Columns(5).Visible = False
        End If

    End Sub

    Private Sub PopulateGrid()
        Dim i As Integer
        ' An empty list leaves the grid without rows and sets no row count.
        If ProductRange.Count <> 0 Then
            grdColorScheme.Rows.Clear()
            grdColorScheme.Rows.Add(ProductRange.Count)
            'populate grid
            'check that last value is 0 as program assumes last value is the limit
            If ProductRange(ProductRange.Count - 1).Lower <> 0 Then
                ProductRange(ProductRange.Count - 1).Lower = 0
            End If
            txtNumberOfValues.Text = ProductRange.Count.ToString


            For i = 0 To ProductRange.Count - 1

                grdColorScheme(4, i).Value = ProductRange(i).Rate

                ' The first row is shown as "> Lower" with its own pH in column 0; its range cells
                ' are greyed because they are derived.
                If i = 0 Then 'insert first row

                    grdColorScheme(0, i).Value = Math.Round(ProductRange(i).Higher, NumDecimals)

                    grdColorScheme(1, i).Style.BackColor = Color.Gray
                    grdColorScheme(2, i).Style.BackColor = Color.Gray
                    grdColorScheme(3, i).Style.BackColor = Color.Gray

                    grdColorScheme(3, i).Value = Math.Round(ProductRange(i).Lower, NumDecimals)

                    grdColorScheme(2, i).Value = ">"


                ElseIf i = ProductRange.Count - 1 Then 'insert last row
                    grdColorScheme(0, i).Value = Math.Round(ProductRange(i).Lower, NumDecimals)

                    grdColorScheme(1, i).Value = Math.Round(ProductRange(i).Higher, NumDecimals)
                    grdColorScheme(2, i).Value = "<"

                    grdColorScheme(0, i).Style.BackColor = Color.Gray
                    grdColorScheme(1, i).Style.BackColor = Color.Gray
                    grdColorScheme(2, i).Style.BackColor = Color.Gray
                    grdColorScheme(3, i).Style.BackColor = Color.Gray
                    ' The last row's pH is its Lower, fixed at 0 above, so it is locked.
                    grdColorScheme(0, i).ReadOnly = True


                Else
                    ' A middle row's pH is its Lower plus 0.05, the inverse of the 0.05
                    ' subtraction CellEndEdit applies; with Lower 5.95 the cell shows 6.
                    grdColorScheme(0, i).Value = ProductRange(i).Lower + 0.05

                    grdColorScheme(1, i).Value = Math.Round(ProductRange(i).Lower, NumDecimals)

                    grdColorScheme(3, i).Value = Math.Round(ProductRange(i).Higher, NumDecimals)

                    grdColorScheme(1, i).Style.BackColor = Color.Gray
                    grdColorScheme(2, i).Style.BackColor = Color.Gray
                    grdColorScheme(3, i).Style.BackColor = Color.Gray


                    grdColorScheme(2, i).Value = "-"

                End If

                'deselect the row
                grdColorScheme.Rows(i).Selected = False


            Next

            grdColorScheme.AllowUserToAddRows = False


        End If
    End Sub

    Private Sub radMethodPerPointOne_CheckedChanged(sender As Object, e As EventArgs) Handles radMethodPerPointOne.CheckedChanged
        If radMethodPerPointOne.Checked = True Then
            grpPointOneMethod.Enabled = True
            grpManual.Enabled = False
            ' Only the grid rows are cleared; ProductRange keeps its entries, so switching back to
            ' manual rebuilds the same table.
            grdColorScheme.Rows.Clear()

            ProductMethod = 0

        Else
            grpPointOneMethod.Enabled = False
            grpManual.Enabled = True

            ProductMethod = 1

            ' Rebuilds from ProductRange so the table reappears when the manual method is
            ' selected.
            BuildGrid()


        End If




    End Sub

    ''' <summary>
    ''' Both radio handlers run on one change, one for the button turned on and one for the button
    ''' turned off, and each sets ProductMethod to the same value.
    ''' </summary>
    Private Sub radManualMethod_CheckedChanged(sender As Object, e As EventArgs) Handles radManualMethod.CheckedChanged
        If radManualMethod.Checked = True Then
            grpPointOneMethod.Enabled = False
            grpManual.Enabled = True

            ProductMethod = 1
        Else
            grpPointOneMethod.Enabled = True
            grpManual.Enabled = False
            grdColorScheme.Rows.Clear()

            ProductMethod = 0
        End If
    End Sub

    Private Sub btnUpdateGrid_Click(sender As Object, e As EventArgs) Handles btnUpdateGrid.Click
        Dim tmpnumOfValues As Int16
        Dim i As Integer

        ' Int16.TryParse rejects decimals and values beyond 32767, and negative counts are refused
        ' too; 0 empties the list.
        If Not Int16.TryParse(txtNumberOfValues.Text, tmpnumOfValues) OrElse tmpnumOfValues < 0 Then
            MsgBox("Please enter a whole number for number of values", MsgBoxStyle.OkOnly, "Problem")
            Exit Sub
        End If

        ' Example: 3 entries and 5 entered adds two blank bands (0, 0, 0, no colour); entering 1
        ' removes the last two entries.
        If tmpnumOfValues <> ProductRange.Count Then
            If tmpnumOfValues > ProductRange.Count Then
                'add empty rows
                For i = 0 To (tmpnumOfValues - ProductRange.Count) - 1
                    ProductRange.Add(New LimeProductsRange(0, 0, 0, ""))
                Next
            Else
                For i = 0 To (ProductRange.Count - tmpnumOfValues) - 1
                    ProductRange.RemoveAt(ProductRange.Count - 1)
                Next
            End If
            BuildGrid()
        End If


    End Sub

    Private Sub grdColorScheme_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles grdColorScheme.CellEndEdit
        Dim RowIndex As Int16 = e.RowIndex
        Dim ColIndex As Int16 = e.ColumnIndex
        ' With NumDecimals 2 this is 0.01, the gap left between one band's Lower and the next
        ' band's Higher.
        Dim minRange As Double = Math.Pow(10, NumDecimals * -1)


        ' Only an edited pH in column 0 reshapes the bands, and only for rows that have a
        ' ProductRange entry; a non-numeric entry changes nothing.
        If ColIndex = 0 And RowIndex < ProductRange.Count AndAlso IsNumeric(grdColorScheme(ColIndex, RowIndex).Value) Then
            ' For the first row, typing 6.5 sets its Lower and Higher to 6.5 and the next band's
            ' Higher to 6.49, and both Upper cells are redrawn.
            If RowIndex = 0 Then

                ProductRange(RowIndex).Lower = Math.Round(Convert.ToDouble(grdColorScheme(ColIndex, RowIndex).Value), 2)

                ProductRange(RowIndex).Higher = Math.Round(Convert.ToDouble(grdColorScheme(ColIndex, RowIndex).Value), 2)

                If RowIndex + 1 < ProductRange.Count Then
                    ProductRange(RowIndex + 1).Higher = Math.Round(Convert.ToDouble(grdColorScheme(ColIndex, RowIndex).Value - minRange), 2)
                End If

                grdColorScheme(ColIndex + 3, RowIndex).Value = ProductRange(RowIndex).Higher

                If RowIndex + 1 < ProductRange.Count Then
                    grdColorScheme(ColIndex + 3, RowIndex + 1).Value = ProductRange(RowIndex + 1).Higher
                End If

            ElseIf RowIndex > 0 And RowIndex < (ProductRange.Count - 1) Then

                ' A middle row's pH is 0.05 above its Lower: typing 6 gives Lower 5.95 and the
                ' next band's Higher 5.94.
                ProductRange(RowIndex).Lower = Math.Round(Convert.ToDouble(grdColorScheme(ColIndex, RowIndex).Value) - 0.05, 2)

                ProductRange(RowIndex + 1).Higher = Math.Round(Convert.ToDouble(grdColorScheme(ColIndex, RowIndex).Value - 0.05 - minRange), 2)

                grdColorScheme(ColIndex + 1, RowIndex).Value = ProductRange(RowIndex).Lower
                ' The next row keeps its own Lower. The last row has no Upper cell, so only a
                ' middle row shows its new Higher there.
                If RowIndex <> ProductRange.Count - 2 Then
                    grdColorScheme(ColIndex + 3, RowIndex + 1).Value = ProductRange(RowIndex + 1).Higher

                End If
            ElseIf RowIndex = ProductRange.Count - 1 Then

                ' The last row's column 0 is read-only after PopulateGrid, so this branch is
                ' reached only if an edit gets past that lock.
                ProductRange(RowIndex).Lower = Math.Round(Convert.ToDouble(grdColorScheme(ColIndex, RowIndex).Value) - 0.05, 2)

                grdColorScheme(ColIndex + 1, RowIndex).Value = ProductRange(RowIndex).Lower

            End If

        End If

        ' Rates are stored to one decimal place; a non-numeric entry is replaced by the stored
        ' rate.
        If ColIndex = 4 AndAlso RowIndex < ProductRange.Count Then
            If IsNumeric(grdColorScheme(ColIndex, RowIndex).Value) Then
                ProductRange(RowIndex).Rate = Math.Round(Convert.ToDouble(grdColorScheme(ColIndex, RowIndex).Value), 1)
            Else
                grdColorScheme(ColIndex, RowIndex).Value = ProductRange(RowIndex).Rate
            End If

        End If


    End Sub

    Private Sub chkShowRange_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowRange.CheckedChanged
        ResizeGrid()
    End Sub


    ''' <summary>
    ''' Copying the check state into CustomColours first matters because ResizeGrid reads the field,
    ''' not the checkbox.
    ''' </summary>
    Private Sub CustomColoursCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles CustomColoursCheckBox.CheckedChanged
        CustomColours = CustomColoursCheckBox.Checked
        ResizeGrid()
    End Sub

    Private Sub grdColorScheme_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdColorScheme.CellClick


        ' Only the colour column of rows backed by a ProductRange entry opens the picker; header
        ' clicks give row -1 and are ignored.
        If e.ColumnIndex = 5 AndAlso e.RowIndex >= 0 AndAlso e.RowIndex < ProductRange.Count Then

            ' Show the color dialog
            If ColorDialog.ShowDialog() = DialogResult.OK Then
                ' The colour is stored as a hex string and read back through
                ' ColorTranslator.FromHtml, the same path ResizeGrid uses.
                ProductRange(e.RowIndex).Colour = ColourHelper.ColorToHexString(ColorDialog.Color)

                grdColorScheme.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = System.Drawing.ColorTranslator.FromHtml(ProductRange(e.RowIndex).Colour)

                ' Clearing the selection keeps the new background from being hidden behind the
                ' selection highlight.
                grdColorScheme.ClearSelection()
            End If
        End If

    End Sub
End Class
