' Shows one to four synchronized map views in a table layout, with the first view acting as the
' main map that drives the position and zoom of the others. render creates the main view, keeps
' the second row style and collapses the table to one map, and reloadMaps later adds or removes
' secondary views and switches the grid between one and two columns and rows. Overlay buttons for
' zoom, place search, view menu and report printing live only on the main view, while each
' secondary view gets a close button, a caption and a crosshair marker. MapDisplays is the shared
' state: index 0 is always the main view, and every handler looks views up in it.
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports Geocoding
Imports Geocoding.Google
Public Class MapTablePanel
    ''' <summary>
    ''' Index 0 is always the main view because render calls addMap(True) before anything else is
    ''' added; the loops below skip index 0 for secondary-only work.
    ''' </summary>
    Public MapDisplays As List(Of MapMainForm) = New List(Of MapMainForm)
    Public WithEvents MainMapDisplay As MapMainForm
    ''' <summary>
    ''' Holds only the most recently created close button; MapTable_Resize uses it just to tell
    ''' whether any secondary view has been created yet.
    ''' </summary>
    Dim closeButton As Button
    Dim zoomInButton As Button
    Dim zoomOutButton As Button
    Dim searchButton As Button
    Dim viewButton As Button
    Dim printButton As Button
    Dim searchBar As SearchBar
    Dim searchTable As TableLayoutPanel
    Dim searchTextBox As TextBox
    Public showFieldNames As Boolean = True
    Dim mapHeader As Label
    ''' <summary>
    ''' Copy of the table's second RowStyle, kept so reloadMaps can add that row back after removing
    ''' it.
    ''' </summary>
    Public secondRowStyle As RowStyle

    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        render()
    End Sub

    ''' <summary>
    ''' The order matters: addMap must run first so MapDisplays(0) and MainMapDisplay exist, and the
    ''' row style must be captured before reloadMaps(1) removes row 1.
    ''' </summary>
    Private Sub render()
        Call addMap(True)

        ' When the Map Table is switched to two rows it deletes the second row and the following line re-adds it back in
        ' For some reason if the entire row is deleted then the mapDisplay just doesn't render and resize
        secondRowStyle = MapTable.RowStyles.Item(1)
        Call reloadMaps(1)
    End Sub

    ''' <summary>
    ''' The three buttons are stacked down the left edge at y = 12, 50 and 86, each 32 pixels tall,
    ''' with the zoom buttons placed separately near the bottom.
    ''' </summary>
    Private Sub AddMapButtons()
        searchButton = New Button()
        searchButton.FlatStyle = FlatStyle.Flat
        searchButton.FlatAppearance.MouseOverBackColor = Color.LightSlateGray
        searchButton.FlatAppearance.MouseDownBackColor = Color.LightSlateGray
        searchButton.BackColor = Color.White
        searchButton.Image = New Bitmap(My.Resources.map_search32, 20, 20)
        searchButton.Location = New System.Drawing.Point(12, 12)
        searchButton.Size = New System.Drawing.Size(32, 32)

        viewButton = New Button()
        viewButton.FlatStyle = FlatStyle.Flat
        viewButton.FlatAppearance.MouseOverBackColor = Color.LightSlateGray
        viewButton.FlatAppearance.MouseDownBackColor = Color.LightSlateGray
        viewButton.BackColor = Color.White
        viewButton.Image = New Bitmap(My.Resources.map_eye32, 20, 20)
        viewButton.Location = New System.Drawing.Point(12, 50)
        viewButton.Size = New System.Drawing.Size(32, 32)

        printButton = New Button()
        printButton.FlatStyle = FlatStyle.Flat
        printButton.FlatAppearance.MouseOverBackColor = Color.LightSlateGray
        printButton.FlatAppearance.MouseDownBackColor = Color.LightSlateGray
        printButton.BackColor = Color.White
        printButton.Image = New Bitmap(My.Resources.map_print32, 20, 20)
        printButton.Location = New System.Drawing.Point(12, 86)
        printButton.Size = New System.Drawing.Size(32, 32)

        AddHandler searchButton.Click, AddressOf SearchButton_Click
        AddHandler searchButton.MouseEnter, AddressOf Button_MouseEnter
        AddHandler searchButton.MouseLeave, AddressOf Button_MouseLeave
        AddHandler viewButton.Click, AddressOf ViewButton_Click
        AddHandler viewButton.MouseEnter, AddressOf Button_MouseEnter
        AddHandler viewButton.MouseLeave, AddressOf Button_MouseLeave
        AddHandler printButton.Click, AddressOf PrintButton_Click
        AddHandler printButton.MouseEnter, AddressOf Button_MouseEnter
        AddHandler printButton.MouseLeave, AddressOf Button_MouseLeave
        MainMapDisplay.Map.Controls.Add(searchButton)
        MainMapDisplay.Map.Controls.Add(viewButton)
        MainMapDisplay.Map.Controls.Add(printButton)
    End Sub

    ''' <summary>
    ''' Toggles the search bar, always clearing the text so a reopened bar starts empty, and only
    ''' gives focus when the bar has just been shown.
    ''' </summary>
    Private Sub SearchButton_Click(sender As System.Object, e As System.EventArgs)
        setSearchBarVisible(Not searchBar.Visible)
        searchTextBox.Text = ""
        If searchBar.Visible Then searchTextBox.Focus()
    End Sub

    Private Sub ViewButton_Click(sender As System.Object, e As System.EventArgs)
        searchTable.Visible = False
        searchBar.Visible = False

        ' The menu opens 36 pixels to the right of the 32-pixel-wide button, so it appears just
        ' beside it rather than over it.
        frmMain.MainLayout1.mainView.MapViewContextMenu.Show(sender, New Point(36, 0))
    End Sub

    ''' <summary>
    ''' Hides every overlay control on the main view; PrintButton_Click restores them afterwards
    ''' from values it saved first.
    ''' </summary>
    Private Sub HideMapButtons()
        printButton.Visible = False
        searchButton.Visible = False
        viewButton.Visible = False
        zoomInButton.Visible = False
        zoomOutButton.Visible = False
        searchTable.Visible = False
        searchBar.Visible = False
    End Sub

    Private Sub PrintButton_Click(sender As System.Object, e As System.EventArgs)

        ' A report is built from the single main view only, so it is refused while any secondary
        ' view is open.
        If MapDisplays.Count > 1 Then
            Dim msg = "Please close any additional map displays before creating a map report." & vbCrLf
            Dim ex = New ExceptionMsgBox(msg, vbOKOnly, "Can't print map", "")
            ex.ShowDialog()
            printButton.Visible = True
            Exit Sub
        End If

        Dim selectedFarm = CustomerStoreAPI.GetState().selectedFarm
        Dim selectedField = CustomerStoreAPI.GetState().selectedField

        ' At least one of farm or field must be selected; either one alone is enough.
        If selectedField Is Nothing AndAlso selectedFarm Is Nothing Then
            Dim msg = "Please select a farm or a field before creating a map report." & vbCrLf
            Dim ex = New ExceptionMsgBox(msg, vbOKOnly, "Can't print map", "")
            ex.ShowDialog()
            printButton.Visible = True
            Exit Sub
        End If

        'Hold current main view button visibility
        Dim searchButtonIsVisible = searchButton.Visible
        Dim viewButtonIsVisible = viewButton.Visible
        Dim zoomInButtonIsVisible = zoomInButton.Visible
        Dim zoomOutButtonIsVisible = zoomOutButton.Visible

        'Hide buttons and create report
        HideMapButtons()
        UtilHelper.ShowPleaseWait("Building report")
        Dim selectedJobs = frmMain.MainLayout1.mainView.GetSelectedJobsForField()
        ' The report is always written to the same file name in the temp folder, so each new
        ' report replaces the previous one.
        Dim fileName = FileHelper.TempFolder & "MapReport.pdf"
        PrintMapReportBuilder.PrintMapReport(fileName, frmMain.MainLayout1.mainView.MainMapDisplay, selectedFarm, selectedField, selectedJobs)
        printButton.Visible = True
        ' The print button is always shown again, while the others return to the visibility they
        ' had before printing.
        searchButton.Visible = searchButtonIsVisible
        viewButton.Visible = viewButtonIsVisible
        zoomInButton.Visible = zoomInButtonIsVisible
        zoomOutButton.Visible = zoomOutButtonIsVisible
        Dim reportForm As New ReportDialog(fileName)
        reportForm.WindowState = FormWindowState.Maximized
        reportForm.ShowDialog()
        reportForm.Dispose()
    End Sub

    Private Sub AddSearchTextBox()
        searchBar = New SearchBar()
        searchBar.Location = New Point(48, 12)
        ' searchTable and searchTextBox point at controls inside the SearchBar instance, so the
        ' handlers here work on the bar's own controls.
        searchTable = searchBar.searchTable
        setSearchBarVisible(False)

        searchTextBox = searchBar.searchTextBox
        AddHandler searchTextBox.KeyPress, AddressOf SearchKeyPress

        MainMapDisplay.Map.Controls.Add(searchBar)
    End Sub

    ''' <summary>
    ''' All four visibility flags and the border are switched together so a hidden bar leaves no
    ''' empty bordered frame on the map.
    ''' </summary>
    Public Sub setSearchBarVisible(visible As Boolean)
        searchTable.Visible = visible
        searchBar.Visible = visible
        searchBar.searchLabel.Visible = visible
        searchBar.searchTextBox.Visible = visible
        searchBar.BorderStyle = If(visible, BorderStyle.FixedSingle, BorderStyle.None)
    End Sub

    ''' <summary>
    ''' Only the Enter key triggers a search; on success the bar is cleared and closed, on failure
    ''' CenterOnText has already cleared the text and the bar stays open.
    ''' </summary>
    Public Sub SearchKeyPress(sender As Object, e As KeyPressEventArgs)
        If e.KeyChar = vbCr Then
            If CenterOnText(searchTextBox.Text) Then
                searchTextBox.Text = ""
                setSearchBarVisible(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns False at once for empty text without calling the geocoder; otherwise it uses the
    ''' first geocoded result and moves every view to it at zoom level 14. Exceptions thrown by the
    ''' geocoder are not caught here.
    ''' </summary>
    Public Function CenterOnText(searchText As String) As Boolean
        If searchText = "" Then Return False

        Dim geocoder As IGeocoder = New GoogleGeocoder(BuildConfig.GoogleGeoCodeKey.ToString())
        Dim addresses = geocoder.Geocode(searchText)
        If addresses.Count > 0 Then
            Dim tgtCoord As Location = addresses.First.Coordinates
            For Each mapDisplay In frmMain.MainLayout1.mainView.MapTablePanel.MapDisplays
                mapDisplay.Map.Position = New PointLatLng(tgtCoord.Latitude, tgtCoord.Longitude)
                mapDisplay.Map.Zoom = 14
            Next
            ' need to do a full refresh here of the table or all the overlays don't display
            Me.Refresh()
            Return True
        Else
            searchTextBox.Text = ""
            MsgBox("No Results Found.", MsgBoxStyle.OkOnly, "Search Failed")
            Return False
        End If
    End Function

    Private Sub SetupContextMenus()
        frmMain.MainLayout1.mainView.MapViewMenuShowFieldNames.Checked = showFieldNames
    End Sub

    ''' <summary>
    ''' Close buttons are only added to secondary views, so the main view can never be closed.
    ''' </summary>
    Private Sub AddCloseButton(mapDisplay As MapMainForm)
        closeButton = New Button()
        closeButton.FlatStyle = FlatStyle.Flat
        closeButton.FlatAppearance.MouseOverBackColor = Color.LightSlateGray
        closeButton.FlatAppearance.MouseDownBackColor = Color.LightSlateGray
        closeButton.BackColor = Color.White
        closeButton.Image = New Bitmap(My.Resources.close_FILL0_wght400_GRAD0_opsz24, 20, 20)
        ' Places the button 44 pixels left of half the map width: with a width of 1000 it sits at
        ' x = 456 and ends at 488, 12 pixels short of the half-width column edge at 500.
        closeButton.Location = New System.Drawing.Point(((mapDisplay.Map.Width / 2) - 30) - 14, 12)
        closeButton.Size = New System.Drawing.Size(32, 32)
        AddHandler closeButton.Click, AddressOf CloseButton_Click
        AddHandler closeButton.MouseEnter, AddressOf Button_MouseEnter
        AddHandler closeButton.MouseLeave, AddressOf Button_MouseLeave
        mapDisplay.Map.Controls.Add(closeButton)
    End Sub

    ''' <summary>
    ''' Both buttons are anchored bottom-left so they keep their distance from the bottom edge when
    ''' the view resizes.
    ''' </summary>
    Private Sub AddZoomButtons(mapDisplay As MapMainForm)
        zoomOutButton = New Button()
        zoomOutButton.FlatStyle = FlatStyle.Flat
        zoomOutButton.FlatAppearance.MouseOverBackColor = Color.LightSlateGray
        zoomOutButton.FlatAppearance.MouseDownBackColor = Color.LightSlateGray
        zoomOutButton.BackColor = Color.White
        zoomOutButton.Image = New Bitmap(My.Resources.ZoomOut, 20, 20)
        zoomOutButton.Size = New System.Drawing.Size(32, 32)
        ' With a map height of 600 this puts zoom-out at y = 600 - 32 - 30 = 538.
        zoomOutButton.Location = New System.Drawing.Point(12, mapDisplay.Map.Height - zoomOutButton.Height - 30)
        zoomOutButton.Anchor = AnchorStyles.Left Or AnchorStyles.Bottom

        zoomInButton = New Button()
        zoomInButton.FlatStyle = FlatStyle.Flat
        zoomInButton.FlatAppearance.MouseOverBackColor = Color.LightSlateGray
        zoomInButton.FlatAppearance.MouseDownBackColor = Color.LightSlateGray
        zoomInButton.BackColor = Color.White
        zoomInButton.Image = New Bitmap(My.Resources.ZoomIn, 20, 20)
        zoomInButton.Size = New System.Drawing.Size(32, 32)
        ' Zoom-in sits 4 pixels above zoom-out: with zoom-out at 538 it lands at 538 - 32 - 4 =
        ' 502.
        zoomInButton.Location = New System.Drawing.Point(12, zoomOutButton.Location.Y - zoomInButton.Size.Height - 4)
        zoomInButton.Anchor = AnchorStyles.Left Or AnchorStyles.Bottom

        AddHandler zoomOutButton.Click, AddressOf ZoomOutButton_Click
        AddHandler zoomOutButton.MouseEnter, AddressOf Button_MouseEnter
        AddHandler zoomOutButton.MouseLeave, AddressOf Button_MouseLeave
        AddHandler zoomInButton.Click, AddressOf ZoomInButton_Click
        AddHandler zoomInButton.MouseEnter, AddressOf Button_MouseEnter
        AddHandler zoomInButton.MouseLeave, AddressOf Button_MouseLeave

        mapDisplay.Map.Controls.Add(zoomOutButton)
        mapDisplay.Map.Controls.Add(zoomInButton)
    End Sub

    Private Sub AddMapHeader(mapDisplay As MapMainForm, headerText As String)
        mapHeader = New Label()
        mapHeader.CreateGraphics().Dispose()
        mapHeader.ForeColor = Color.White
        ' An alpha of 50 gives a mostly transparent black strip behind the white caption text.
        mapHeader.BackColor = Color.FromArgb(50, 0, 0, 0)
        mapHeader.Location = New System.Drawing.Point(12, 12)
        ' Widens the measured text by 30 percent and rounds up: a measured width of 100 gives
        ' Ceiling(130) - 2 = 128 pixels.
        mapHeader.Size = New System.Drawing.Size(Math.Ceiling(TextRenderer.MeasureText(headerText, mapHeader.Font).Width * 1.3) - 2, 18)
        mapHeader.Text = headerText
        mapDisplay.Map.Controls.Add(mapHeader)
    End Sub

    Private Sub CloseButton_Click(sender As Button, e As EventArgs)
        searchTable.Visible = False
        searchBar.Visible = False
        ' The view is found by matching its map control to the button's parent, since each close
        ' button was added straight into its own map's controls.
        Dim mapDisplay As MapMainForm = MapDisplays.Find(Function(x) x.Map.Equals(sender.Parent))
        If mapDisplay IsNot Nothing Then
            MapDisplays.Remove(mapDisplay)
            mapDisplay.Map.Dispose()
        End If
        ' Re-lays the table for the new count, for example going from 3 to 2 views switches back
        ' to two columns in one row.
        Call reloadMaps(MapDisplays.Count)
        ' Because there could be jobs on a different page of the grid that is why we have to also loop over those job
        Dim dataGridView = frmMain.MainLayout1.mainView.JobGrid
        For Each row As DataGridViewRow In dataGridView.Rows
            ' Clears the first grid row whose MapSplit value is the closed view, so that job no
            ' longer points at a view that has been disposed.
            If Not row.Cells("MapSplit").Value Is Nothing AndAlso row.Cells("MapSplit").Value.Equals(mapDisplay) Then
                row.Cells("MapSplit").Value = Nothing
                Exit For
            End If
        Next
        dataGridView.Refresh()
        frmMain.MainLayout1.mainView.UpdateJobToolBar()

    End Sub

    ''' <summary>
    ''' Zoom changes on the main view reach the others through MainMapDisplay_MapZoomChanged.
    ''' </summary>
    Private Sub ZoomInButton_Click(sender As Button, e As EventArgs)
        searchTable.Visible = False
        searchBar.Visible = False
        Dim mapDisplay As MapMainForm = MapDisplays.Find(Function(x) x.Map.Equals(sender.Parent))
        If mapDisplay IsNot Nothing Then
            mapDisplay.Map.Zoom += 1
        End If
    End Sub

    Private Sub ZoomOutButton_Click(sender As Button, e As EventArgs)
        searchTable.Visible = False
        searchBar.Visible = False
        Dim mapDisplay = MapDisplays.Find(Function(x) x.Map.Equals(sender.Parent))
        If mapDisplay IsNot Nothing Then
            mapDisplay.Map.Zoom -= 1
        End If
    End Sub

    ''' <summary>
    ''' Late-bound access to Cursor works for any control this handler is attached to.
    ''' </summary>
    Private Sub Button_MouseEnter(sender As Object, e As EventArgs)
        sender.Cursor = Cursors.Hand
    End Sub

    Private Sub Button_MouseLeave(sender As Object, e As EventArgs)
        sender.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Each view is initialized at the full table size; docking with fill and zero margin then fits
    ''' it to its cell.
    ''' </summary>
    Private Sub addMap(isFirstMap As Boolean, Optional newMapName As String = "")
        Dim mapDisplay As New MapMainForm()
        mapDisplay.InitEvents()
        mapDisplay.Init(MapTable.Width, MapTable.Height, MapType.Satellite, True)
        If isFirstMap Then
            MainMapDisplay = mapDisplay
            mapDisplay.Map.Enabled = True
            AddZoomButtons(mapDisplay)
            AddMapButtons()
            AddSearchTextBox()
            SetupContextMenus()
        Else
            ' Secondary views start at the main view's zoom and position and cannot be dragged, so
            ' panning is only ever driven by the main view.
            mapDisplay.Map.Zoom = MainMapDisplay.Map.Zoom ' Set zoom first, because it has a value that depends on display height
            mapDisplay.Map.Position = MainMapDisplay.Map.Position
            mapDisplay.Map.CanDragMap = False
            Dim mouseCursorOverlay = New GMapOverlay("MouseCursor")
            ' The crosshair starts hidden at 0,0 and is shown and moved by
            ' MainMapDisplay_MapMouseMoveEvent.
            Dim mouseCursorMarker As New GMarkerGoogle(New PointLatLng(0, 0), New Bitmap(My.Resources.crosshair, 32, 32))
            ' Shifting the 32 by 32 bitmap by -16,-16 centres the crosshair on the marker position
            ' instead of hanging it from its corner.
            mouseCursorMarker.Offset = New Point(-16, -16)
            mouseCursorMarker.IsVisible = False
            mouseCursorOverlay.Markers.Add(mouseCursorMarker)
            mapDisplay.Map.Overlays.Add(mouseCursorOverlay)
            AddHandler mapDisplay.MapZoomChanged, AddressOf OtherMapDisplay_MapZoomChanged
            AddHandler mapDisplay.MapMouseMoveEvent, AddressOf OtherMapDisplay_MapMouseMoveEvent
            AddCloseButton(mapDisplay)
            AddMapHeader(mapDisplay, newMapName)
        End If
        mapDisplay.Map.DisableFocusOnMouseEnter = True
        mapDisplay.Map.Anchor = AnchorStyles.Top Or AnchorStyles.Left
        mapDisplay.Map.Dock = DockStyle.Fill
        mapDisplay.Map.Margin = New Padding(0)
        ' Every view, main included, forwards its mouse moves to MapTable_MouseMove so the table
        ' cursor is updated over any view.
        AddHandler mapDisplay.MapMouseMoveEvent, AddressOf MapTable_MouseMove
        ' Views are added to the list and the table in the same order, so list order matches table
        ' cell order.
        MapDisplays.Add(mapDisplay)
        MapTable.Controls.Add(mapDisplay.Map)
    End Sub

    ''' <summary>
    ''' Layouts: 1 is a single cell; 2 is two columns in one row; 3 is two columns and two rows with
    ''' the main view spanning both rows on the left; 4 is a 2 by 2 grid. Layout is suspended so all
    ''' changes apply together.
    ''' </summary>
    Public Sub reloadMaps(mapCount As Integer, Optional newMapName As String = "")
        MapTable.SuspendLayout()

        If mapCount = 1 Then
            ' The Microsoft docs specify that ColumnCount can be changed at design time or WAY before
            ' form loads, but that RowCount can not change at design time or after form load
            If MapDisplays.Count > mapCount Then
                ' Always removes the view at index 1, once per surplus view: going from [A, B, C,
                ' D] to 1 removes B, then C, then D, leaving only the main view A.
                For i As Integer = mapCount To MapDisplays.Count - 1
                    Dim mapDisplay = MapDisplays(1)
                    MapTable.Controls.Remove(mapDisplay.Map)
                    MapDisplays.Remove(mapDisplay)
                    mapDisplay.Map.Dispose()
                Next
            End If
            MapTable.ColumnCount = 1
            If MapTable.RowCount = 2 Then
                ' Only the second style is removed; render captured it earlier so the three and
                ' four view layouts can add it back.
                MapTable.RowStyles.RemoveAt(1)
                MapTable.RowCount = 1
            End If
            MapTable.SetRowSpan(MapDisplays(0).Map, 1)
        ElseIf mapCount = 2 Then
            If MapDisplays.Count < mapCount Then
                Call addMap(False, newMapName)
            ElseIf MapDisplays.Count > mapCount Then
                ' Going from [A, B, C, D] to 2 removes B and then C, leaving [A, D].
                For i As Integer = mapCount To MapDisplays.Count - 1
                    Dim mapDisplay = MapDisplays(1)
                    MapTable.Controls.Remove(mapDisplay.Map)
                    MapDisplays.Remove(mapDisplay)
                    mapDisplay.Map.Dispose()
                Next
            End If
            MapTable.ColumnCount = 2
            If MapTable.RowCount = 2 Then
                MapTable.RowStyles.RemoveAt(1)
                MapTable.RowCount = 1
            End If
            MapTable.SetRowSpan(MapDisplays(0).Map, 1)
        ElseIf mapCount = 3 Then
            If MapDisplays.Count < mapCount Then
                ' Adds one secondary view per missing slot, all with the same caption text.
                For i As Integer = MapDisplays.Count To mapCount - 1
                    Call addMap(False, newMapName)
                Next
            ElseIf MapDisplays.Count > mapCount Then
                For i As Integer = mapCount To MapDisplays.Count - 1
                    Dim mapDisplay = MapDisplays(1)
                    MapTable.Controls.Remove(mapDisplay.Map)
                    MapDisplays.Remove(mapDisplay)
                    mapDisplay.Map.Dispose()
                Next
            End If
            MapTable.ColumnCount = 2
            If MapTable.RowCount = 1 Then
                MapTable.RowStyles.Add(secondRowStyle)
                MapTable.RowCount = 2
            End If
            ' The main view spans both rows so the two secondary views stack in the right column.
            MapTable.SetRowSpan(MapDisplays(0).Map, 2)
        Else
            If MapDisplays.Count < mapCount Then
                For i As Integer = MapDisplays.Count To mapCount - 1
                    Call addMap(False, newMapName)
                Next
            End If
            MapTable.ColumnCount = 2
            If MapTable.RowCount = 1 Then
                MapTable.RowStyles.Add(secondRowStyle)
                MapTable.RowCount = 2
            End If
            ' With four views the span goes back to one so all four cells are equal.
            MapTable.SetRowSpan(MapDisplays(0).Map, 1)
        End If
        ' Runs after the rearrangement so the main view fits its saved extents at its new size.
        MainMapDisplay.ZoomToSavedExtents()
        setSearchBarVisible(False)
        MapTable.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Shows a "no" cursor over areas of the table used by secondary views: the right half whenever
    ''' there are two columns, and the lower half with two rows and four views. For an 800 by 600
    ''' table the right area starts at x = 400 and is 398 wide.
    ''' </summary>
    Private Sub MapTable_MouseMove(sender As Object, e As EventArgs) Handles MapTable.MouseMove
        Dim m = MapTable.PointToClient(Cursor.Position)
        Dim leftQuad As New Rectangle(MapTable.Left, MapTable.Height / 2, MapTable.Width - 2, (MapTable.Height / 2) - 2)
        Dim rightQuad As New Rectangle(MapTable.Width / 2, MapTable.Top, (MapTable.Width / 2) - 2, MapTable.Height - 2)

        If (leftQuad.Contains(m) AndAlso MapTable.RowCount = 2 AndAlso MapDisplays.Count = 4) _
          OrElse (rightQuad.Contains(m) AndAlso MapTable.ColumnCount = 2) Then
            Cursor = Cursors.No
        Else
            Cursor = Cursors.Default
        End If
    End Sub

    Private Sub MapTable_MouseLeave(sender As Object, e As EventArgs)
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the main view's position to every view, the main view included.
    ''' </summary>
    Private Sub MainMapDisplay_MapDrag() Handles MainMapDisplay.MapDrag
        For i As Integer = 0 To MapDisplays.Count - 1
            MapDisplays(i).Map.Position = MainMapDisplay.Map.Position
        Next
    End Sub

    ''' <summary>
    ''' Both zoom and position are copied so a zoom that also moved the centre stays matched in
    ''' every view.
    ''' </summary>
    Private Sub MainMapDisplay_MapZoomChanged(newZoomLevel As Integer) Handles MainMapDisplay.MapZoomChanged
        For i As Integer = 0 To MapDisplays.Count - 1
            MapDisplays(i).Map.Zoom = MainMapDisplay.Map.Zoom
            MapDisplays(i).Map.Position = MainMapDisplay.Map.Position
        Next
    End Sub

    ''' <summary>
    ''' Any zoom change on a secondary view is overwritten with the main view's zoom and position,
    ''' so secondary views cannot keep a zoom of their own.
    ''' </summary>
    Private Sub OtherMapDisplay_MapZoomChanged()
        For i As Integer = 0 To MapDisplays.Count - 1
            MapDisplays(i).Map.Zoom = MainMapDisplay.Map.Zoom
            MapDisplays(i).Map.Position = MainMapDisplay.Map.Position
        Next
    End Sub

    ''' <summary>
    ''' closeButton being set means at least one secondary view has been created.
    ''' </summary>
    Private Sub MapTable_Resize(sender As Object, e As EventArgs) Handles MapTable.Resize
        If closeButton IsNot Nothing Then
            'Re-center the Close buttons when a MapDisplay is maximized (IE when the MapTable is resized)
            For i As Integer = 1 To MapDisplays.Count - 1
                ' Controls(0) is the close button because addMap adds it to a secondary view
                ' before the caption; the x value follows the same rule as AddCloseButton.
                MapDisplays(i).Map.Controls(0).Location = New System.Drawing.Point(((MapTable.Width / 2) - 30) - 14, 12)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the mouse position on the main view as a crosshair on every secondary view, by
    ''' converting the main view's local pixel position to latitude and longitude.
    ''' </summary>
    Private Sub MainMapDisplay_MapMouseMoveEvent(sender As GMapControl, e As MouseEventArgs) Handles MainMapDisplay.MapMouseMoveEvent
        If MapDisplays.Count = 1 Then Exit Sub
        For i = 1 To MapDisplays.Count - 1 ' Don't change the mouse cursor for the main map display
            Dim mapDisplay = MapDisplays(i)
            Dim i2 = mapDisplay.FindOverlayIndex("MouseCursor")
            Dim mouseLocation = MainMapDisplay.Map.FromLocalToLatLng(e.X, e.Y)
            If i2 IsNot Nothing Then
                mapDisplay.Map.Overlays(i2).Markers.First.IsVisible = True
                mapDisplay.Map.Overlays(i2).Markers.First.Position = mouseLocation
            End If
        Next
    End Sub

    ''' <summary>
    ''' Moving the mouse over any secondary view hides the crosshairs on all secondary views until
    ''' the mouse moves over the main view again.
    ''' </summary>
    Private Sub OtherMapDisplay_MapMouseMoveEvent(sender As GMapControl, e As MouseEventArgs)
        For i = 1 To MapDisplays.Count - 1 ' Don't change the mouse cursor for the main map display
            Dim mapDisplay = MapDisplays(i)
            Dim i2 = mapDisplay.FindOverlayIndex("MouseCursor")
            If i2 IsNot Nothing Then mapDisplay.Map.Overlays(i2).Markers.First.IsVisible = False
        Next
    End Sub

End Class
