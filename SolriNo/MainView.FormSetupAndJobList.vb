' Sets up the main user control. On load it fills its parent, builds the job grid and recentres
' the map on the account's address. Tab switching is gated by TabsEnabled and CurrentTab, and each
' tab change closes any open record form and re-renders the layout for the newly selected tab.
' SetupJobGrid adds the job grid's columns in a fixed order, and ResizeJobGrid and
' UpdateMapGridItem then reach several of them by index. A single checkbox overlaid on the header
' ticks or clears every row, then refreshes the map and toolbar.
Imports ClipperLib
Imports GMap.NET
Imports Alriria.BlackBoxAPI.Client.Model
Imports Alriria.Libraries.BBAPIWS


Partial Public Class MainView
    Inherits System.Windows.Forms.UserControl

#Region "Controls"


    ''' <summary>
    ''' Assigned from MapTablePanel inside render, so it is Nothing until render has run.
    ''' </summary>
    Public WithEvents MainMapDisplay As MapMainForm

#End Region

#Region "Form Setup"
    Private Sub Form_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If Not DesignMode Then
            Me.Dock = DockStyle.Fill
            ' render must come before the position update, because it is what assigns
            ' MainMapDisplay.
            Call render()

            'We will send the user back to his address location
            Dim UserLocation As GMap.NET.PointLatLng = CoreSecurity.getAccountLocationFromAddress()
            ' The map moves only when both latitude and longitude are non-zero, so a (0,0) result
            ' leaves the map where it is. So does a point lying exactly on either zero axis.
            If Not UserLocation.Lat = 0 And Not UserLocation.Lng = 0 Then
                MainMapDisplay.Map.Position = UserLocation
            End If
        End If
    End Sub

    Public Sub render()
        MainMapDisplay = MapTablePanel.MainMapDisplay

        NewBoundary.CurrentBoundaryMode = NewBoundaryMode.None

        ' The splitter is placed at 70% of the control's height. For example, a control 600 high
        ' gets a SplitterDistance of 420.
        SplitContainer3.SplitterDistance = CInt(Me.Height * 0.7)

        ' On the first render the grid may still have no columns, so ResizeJobGrid skips its
        ' column widths. SetupJobGrid, reached through UpdateMainForm, resizes again once the
        ' columns exist.
        ResizeAllObjects()
        UpdateMainForm()
    End Sub

    ''' <summary>
    ''' Inits the states
    ''' </summary>
    Friend Sub InitSoilData()
        ' Both lists are fetched before the store is updated, so SetSoilStates receives types and
        ' textures together.
        Dim stypes As List(Of SoilType) = SoilWS.GetSoilTypes
        Dim stextures As List(Of SoilTexture) = SoilWS.GetSoilTextures
        SoilStore.SetSoilStates(stypes, stextures)
    End Sub

    Public Sub UpdateMainForm()
        SetupJobGrid()
    End Sub

    Private Sub ResizeMe(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        If Not DesignMode Then
            ResizeAllObjects()
        End If
    End Sub

    Private Sub ResizeAllObjects()
        ResizeJobGrid()
    End Sub

    Private Sub SplitContainer2_SplitterMoved(sender As Object, e As System.Windows.Forms.SplitterEventArgs)
        ResizeAllObjects()
    End Sub

    Private Sub SplitContainer3_SplitterMoved(sender As System.Object, e As System.EventArgs) Handles SplitContainer3.SplitterMoved
        ResizeAllObjects()
    End Sub

    Public Sub UpdateTabs(ByVal state As Boolean)
        TabsEnabled = state
        ' Repaints the tab strip. The flag itself is only enforced in tabMain_Selecting.
        tabMain.Invalidate()
    End Sub

    Private Sub tabMain_Selecting(sender As System.Object, e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabMain.Selecting
        ' While tabs are disabled, selecting any tab other than CurrentTab is cancelled, but
        ' reselecting the current tab is still allowed.
        If Not TabsEnabled And Not e.TabPageIndex = CurrentTab Then
            e.Cancel = True
        End If
    End Sub


    Private Sub tabMain_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles tabMain.SelectedIndexChanged
        tabMain.Invalidate()
        ' Any open record form is closed before the new tab renders.
        If (CurrentOpenForm IsNot Nothing) Then
            RecordingLayout.formView.closeForm(False)
        End If

        If tabMain.SelectedTab.Equals(tabMap) Then
            CustomerData.ResetAllInCurrentViewFlags()

            ' Only FARM and FIELD selections refresh the map view and job toolbar. Any other
            ' selected type just resets the in-view flags.
            Dim type As CustomerSelectedAPIType = CustomerStoreAPI.GetState.getSelectedType()
            If type.Equals(CustomerSelectedAPIType.FARM) Then
                UpdateFarm()
                UpdateJobToolBar()
            ElseIf type.Equals(CustomerSelectedAPIType.FIELD) Then
                UpdateField()
                UpdateJobToolBar()
            End If

            ' The values 0 to 3 follow the tab order, which is what tabMain_Selecting compares
            ' against e.TabPageIndex.
            CurrentTab = 0
        End If
        If tabMain.SelectedTab.Equals(tabFieldRecords) Then
            RecordingLayout.render()
            CurrentTab = 1
        End If
        If tabMain.SelectedTab.Equals(tabDataExchange) Then
            DataExchangeLayout.render()
            CurrentTab = 2
        End If
        If tabMain.SelectedTab.Equals(tabReports) Then
            ReportLayout.render()
            CurrentTab = 3
        End If
    End Sub


#End Region

#Region "Job List"

    Private Function BuildJobCheckBox(ByVal headerText As String, ByVal name As String) As DataGridViewCheckBoxColumn
        Dim chk As New DataGridViewCheckBoxColumn
        chk.HeaderText = headerText
        chk.Name = name
        Return chk
    End Function

    Private Sub SetupJobGrid()
        JobGrid.Columns.Clear()

        ' The checkbox column must stay at index 0, because HeaderCheckboxChanged reads Cells(0)
        ' as a checkbox cell and ResizeJobGrid gives column 0 a width of 30.
        JobGrid.Columns.Add(Me.BuildJobCheckBox("", "chk"))

        JobGrid.Columns.Add("JobType", "Job Type")
        JobGrid.Columns.Add("LayerName", "Layer Name")
        JobGrid.Columns.Add("CreatedBy", "Created By")
        JobGrid.Columns.Add("DateCreated", "Date Created")
        ' Column positions matter: 4 (DateCreated) is used for sorting and by UpdateMapGridItem, 5
        ' holds the row kind and 6 the source object. Inserting a column before these shifts every
        ' indexed access.
        JobGrid.Columns.Add("Type", "")
        JobGrid.Columns.Add("DTO", "") 'hidden reference to source DTO. Required.

        JobGrid.Columns.Add("AllocatedUsers", "Allocated Operators")
        JobGrid.Columns.Add("AllocationIconColumn", "")
        JobGrid.Columns.Add("DeleteIconColumn", "")
        JobGrid.Columns.Add("EditIconColumn", "")
        JobGrid.Columns.Add("SplitMapIconColumn", "")
        JobGrid.Columns.Add("ExportIconColumn", "")
        JobGrid.Columns.Add("EmptyColumn", "")
        JobGrid.Columns.Add("MapSplit", "")

        JobGrid.Columns("AllocationIconColumn").Resizable = DataGridViewTriState.False
        JobGrid.Columns("DeleteIconColumn").Resizable = DataGridViewTriState.False
        JobGrid.Columns("EditIconColumn").Resizable = DataGridViewTriState.False
        JobGrid.Columns("SplitMapIconColumn").Resizable = DataGridViewTriState.False
        JobGrid.Columns("ExportIconColumn").Resizable = DataGridViewTriState.False
        JobGrid.Columns("EmptyColumn").Resizable = DataGridViewTriState.False

        JobGrid.ColumnHeadersVisible = True
        JobGrid.RowHeadersVisible = False
        JobGrid.DefaultCellStyle.WrapMode = DataGridViewTriState.False

        JobGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        JobGrid.ScrollBars = ScrollBars.Vertical

        'Sorts the grid based on the date created column, descending from latest to earliest 
        JobGrid.Sort(JobGrid.Columns(4), System.ComponentModel.ListSortDirection.Descending)

        Dim SplitPanel As SplitterPanel = JobGrid.Parent

        JobGrid.GridColor = System.Drawing.Color.FromArgb(229, 229, 229)
        JobGrid.BackgroundColor = System.Drawing.Color.FromArgb(248, 248, 248)
        JobGrid.ColumnHeadersDefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(249, 249, 249)
        JobGrid.RowHeadersDefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(249, 249, 249)
        Call ResizeJobGrid()

        ' This runs after the columns exist, because buildSelectAllCheckbox looks up the "chk"
        ' column by name.
        buildSelectAllCheckbox()
    End Sub

    Public Sub UpdateGridForCustomer()
        JobGrid.Rows.Clear()
        ' Every column from index 3 (Created By) onward is hidden, leaving the checkbox, Job Type
        ' and Layer Name. Layer Name takes the remaining width minus 20. For example, a grid 500
        ' wide with columns 30 and 100 gives 350.
        For i As Integer = 3 To JobGrid.Columns.Count - 1
            JobGrid.Columns(i).Visible = False
        Next
        If JobGrid.Columns.Count > 1 Then
            JobGrid.Columns(2).Width = JobGrid.Width - JobGrid.Columns(0).Width - JobGrid.Columns(1).Width - 20
        End If
    End Sub

    Private Sub UpdateGridForFarm()
        For i As Integer = 3 To JobGrid.Columns.Count - 1
            JobGrid.Columns(i).Visible = False
        Next
        ' This has no column-count guard, so it needs SetupJobGrid to have run first.
        JobGrid.Columns(2).Width = JobGrid.Width - JobGrid.Columns(0).Width - JobGrid.Columns(1).Width - 20
    End Sub

    Private Sub UpdateGridForField()
        For i As Integer = 3 To JobGrid.Columns.Count - 1
            ' All columns from 3 onward are made visible, and ResizeJobGrid then hides Type, DTO
            ' and MapSplit again.
            JobGrid.Columns(i).Visible = True
        Next
        ResizeJobGrid()
    End Sub

    Private Sub buildSelectAllCheckbox()

        JobGrid.Columns("chk").Resizable = DataGridViewTriState.False

        Dim ch As New CheckBox
        ch.Location = New Point(ch.Location.X + 10, ch.Location.Y + 4) '+4 on top, +10 on left
        ch.Size = New Size(14, 14)
        ch.BackColor = Color.White
        ch.Padding = New Padding(0, 2, 0, 0)
        ch.TextAlign = ContentAlignment.MiddleCenter

        ' Earlier header checkboxes are unhooked and disposed, so repeated SetupJobGrid calls
        ' leave one checkbox raising HeaderCheckboxChanged.
        For Each oldCh As CheckBox In JobGrid.Controls.OfType(Of CheckBox)().ToList()
            RemoveHandler oldCh.CheckedChanged, AddressOf HeaderCheckboxChanged
            oldCh.Dispose()
        Next
        JobGrid.Controls.Clear()
        JobGrid.Controls.Add(ch)
        AddHandler ch.CheckedChanged, AddressOf HeaderCheckboxChanged
    End Sub

    Private Sub ShowHeaderCheckBox()
        ' First throws if no checkbox is present, so this and HideHeaderCheckBox depend on
        ' buildSelectAllCheckbox having run.
        JobGrid.Controls.OfType(Of CheckBox)().First.Visible = True
    End Sub

    Private Sub HideHeaderCheckBox()
        JobGrid.Controls.OfType(Of CheckBox)().First.Visible = False
    End Sub

    Private Sub HeaderCheckboxChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Commits any pending cell edit, so a checkbox cell that is mid-edit does not keep its old
        ' value over the value set below.
        JobGrid.EndEdit()
        Dim ch As CheckBox = JobGrid.Controls.OfType(Of CheckBox)().First
        For Each r As DataGridViewRow In JobGrid.Rows
            Dim cc As DataGridViewCheckBoxCell = r.Cells(0)
            ' Rows are deselected while their checks are set. The map is then refreshed
            ' differently depending on whether a point job is being edited.
            r.Selected = False
            cc.Value = ch.Checked
        Next
        If NewPointJob.CurrentPointMode = NewPointMode.Editing Then
            UpdateMapEditPointJobMode()
        Else
            UpdateMapFromJobGrid(False)
            UpdateJobToolBar()
        End If
    End Sub

    Public Sub ResizeJobGrid()
        ' The grid starts directly below the toolbar.
        JobGrid.Top = toolJob.Height
        ' The grid sits under the toolbar inside Panel2. For example, a panel 300 high with a
        ' 25-high toolbar leaves 275 for the grid. Panel2's Size is read, since Mono's SplitterPanel
        ' gives Width and Height 0 while hidden (the Mapping tab behind Field Records).
        JobGrid.Height = SplitContainer3.Panel2.Size.Height - toolJob.Height
        JobGrid.Width = SplitContainer3.Panel2.Size.Width
        If JobGrid.Columns.Count > 0 Then
            JobGrid.Columns(0).Width = 30

            ' Widths are fractions of the grid width. For example, a grid 1000 wide gives 30, 200,
            ' 200, 100 and 100, and the icon columns take 30 each. Allocated Operators fills
            ' whatever remains.
            JobGrid.Columns(1).Width = JobGrid.Width * 0.2
            JobGrid.Columns(2).Width = JobGrid.Width * 0.2
            JobGrid.Columns(3).Width = JobGrid.Width * 0.1

            JobGrid.Columns(4).Width = JobGrid.Width * 0.1


            ' Type and DTO are hidden but keep the row kind and source object that other code
            ' reads by index.
            JobGrid.Columns(5).Visible = False
            JobGrid.Columns(6).Visible = False
            JobGrid.Columns("AllocatedUsers").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            JobGrid.Columns("AllocationIconColumn").Width = 30
            JobGrid.Columns("DeleteIconColumn").Width = 30
            JobGrid.Columns("EditIconColumn").Width = 30
            JobGrid.Columns("SplitMapIconColumn").Width = 30
            JobGrid.Columns("ExportIconColumn").Width = 30
            JobGrid.Columns("EmptyColumn").Width = 30

            JobGrid.Columns("MapSplit").Visible = False

        End If
    End Sub

    Public Sub UpdateMapGridItem(ByVal updatedMap As Alriria.BlackBoxAPI.Client.Model.MapDTO)
        ' Every row is scanned. Rows whose column 5 reads "Map" hold a MapDTO in column 6, and
        ' rows are matched by Id. The matching row gets the new DTO, its creation date in local
        ' time and its description, and the grid is refreshed after each match.
        For Each selectedRow In JobGrid.Rows
            If selectedRow.Cells(5).value = "Map" Then
                'Selected row is a map
                Dim dtoTest As MapDTO = selectedRow.Cells(6).value
                If dtoTest.Id = updatedMap.Id Then
                    selectedRow.Cells(6).value = updatedMap
                    selectedRow.cells(4).value = updatedMap.CreationDate.ToLocalTime()
                    selectedRow.cells(2).value = updatedMap.Description 'update the grid with latest name.
                    JobGrid.Refresh()
                End If
            End If
        Next
    End Sub

#End Region

End Class
